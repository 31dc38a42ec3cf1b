''' <summary>
''' The BI activity file that rides along with the monthly submission: one record per brief
''' intervention of the audit, with the patient's postcode SimpleCrypt-encoded.
''' </summary>
Module lo_bi_activity

    ''' <summary>
    ''' Writes the Alcohol BI patients whose last BI lies in the audit period (encoded postcode,
    ''' sex, age at the BI, BI date) to PracticeCode_BI_MMMyy.xml, or the next free name, in the
    ''' submission folder. Returns the file's path, or "" when it could not be written.
    ''' </summary>
    Public Function RunBIaudit() As String
        Dim connection As New OleDb.OleDbConnection(JaltaDor.SVToolMain.ConnectionString)
        Try
            connection.Open()
            Dim BIrows As New List(Of DataRow)
            For Each row As DataRow In MidelixMain.AuditDataSet.AlcoholBIPatients.Rows
                If Not IsDBNull(row("LastBIDate")) Then
                    If row("LastBIDate") >= JaltaDor.SVToolMain.AuditStart And row("LastBIDate") <= JaltaDor.SVToolMain.AuditEnd Then
                        Dim command As New OleDb.OleDbCommand("SELECT PostCode FROM xv_patientsplusdeducted WHERE PatientKey = ?", connection)
                        command.Parameters.AddWithValue("PatientKey", row("PatientKey"))
                        Dim postCode As Object = command.ExecuteScalar()
                        If postCode Is Nothing OrElse IsDBNull(postCode) Then
                            row("EncryptPostCode") = ""
                        Else
                            row("EncryptPostCode") = JaltaDor.SVToolMain.SimpleCrypt(CStr(postCode))
                        End If
                        BIrows.Add(row)
                    End If
                End If
            Next

            'the next free name, as the other submission files
            Dim myFile As String = lo_DrugMisuse.SubmissionFileName("BI")
            Dim fs As New System.IO.FileStream(myFile, IO.FileMode.Create)
            Dim w As New System.Xml.XmlTextWriter(fs, System.Text.Encoding.Unicode)
            w.Formatting = Xml.Formatting.Indented
            w.Indentation = 4

            w.WriteProcessingInstruction("xml", "version='1.0'")
            w.WriteStartElement("root")
            For Each row As DataRow In BIrows
                Dim BIdate As Date = row("LastBIDate")

                w.WriteStartElement("BriefIntervention")
                w.WriteElementString("PostCode", row("EncryptPostCode"))
                w.WriteElementString("Sex", row("Sex").ToString)
                w.WriteElementString("Age", GetAge(row("DateOfBirth"), BIdate))
                w.WriteElementString("BIDate", BIdate.ToString("yyyy-MM-dd"))
                w.WriteEndElement()
            Next
            w.WriteEndElement()
            w.Close()
            Return myFile

        Catch ex As Exception
            Return ""
        Finally
            connection.Close()
        End Try
    End Function

End Module
