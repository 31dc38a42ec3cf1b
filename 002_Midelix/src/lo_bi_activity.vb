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
        Dim myFile, fileNameStub, InitialDir As String
        myFile = ""
        fileNameStub = JaltaDor.SVToolMain.PracticeCode & "_BI_" & JaltaDor.SVToolMain.AuditEnd.ToString("MMMyy")
        InitialDir = JaltaDor.SVToolMain.SubmissionDir
        If InitialDir.EndsWith("\") Then InitialDir = InitialDir.TrimEnd("\"c)

        Dim connection As New OleDb.OleDbConnection("Provider=SQLOLEDB;Data Source=" & JaltaDor.SVToolMain.ServerName & ";Initial Catalog=" & JaltaDor.SVToolMain.ReportsDB & ";Integrated Security=SSPI")
        Try
            connection.Open()
            Dim BIrows As New List(Of AuditData.AlcoholBIPatientsRow)
            For Each row As AuditData.AlcoholBIPatientsRow In MidelixMain.AuditDataSet.AlcoholBIPatients
                If Not row.IsLastBIDateNull Then
                    If row.LastBIDate >= JaltaDor.SVToolMain.AuditStart And row.LastBIDate <= JaltaDor.SVToolMain.AuditEnd Then
                        Dim command As New OleDb.OleDbCommand("SELECT PostCode FROM xv_patientsplusdeducted WHERE PatientKey = ?", connection)
                        command.Parameters.AddWithValue("PatientKey", row.PatientKey)
                        Dim postCode As Object = command.ExecuteScalar()
                        If postCode Is Nothing OrElse IsDBNull(postCode) Then
                            row.EncryptPostCode = ""
                        Else
                            row.EncryptPostCode = JaltaDor.SVToolMain.SimpleCrypt(CStr(postCode))
                        End If
                        BIrows.Add(row)
                    End If
                End If
            Next
            connection.Close()

            'pick the next free name, as the submission file does
            If Not System.IO.Directory.Exists(InitialDir) Then
                System.IO.Directory.CreateDirectory(InitialDir)
            End If
            If Not System.IO.File.Exists(InitialDir & "\" & fileNameStub & ".xml") Then
                myFile = fileNameStub & ".xml"
            End If
            Dim x As Integer = 1
            While myFile = ""
                If Not System.IO.File.Exists(InitialDir & "\" & fileNameStub & "_" & x & ".xml") Then
                    myFile = fileNameStub & "_" & x & ".xml"
                End If
                x = x + 1
            End While
            myFile = InitialDir & "\" & myFile

            Dim fs As New System.IO.FileStream(myFile, IO.FileMode.Create)
            Dim w As New System.Xml.XmlTextWriter(fs, System.Text.Encoding.Unicode)
            w.Formatting = Xml.Formatting.Indented
            w.Indentation = 4

            w.WriteProcessingInstruction("xml", "version='1.0'")
            w.WriteStartElement("root")
            For Each row As AuditData.AlcoholBIPatientsRow In BIrows
                'age in whole years on the day of the brief intervention
                Dim age As Integer = row.LastBIDate.Year - row.DateOfBirth.Year
                If row.DateOfBirth.AddYears(age) > row.LastBIDate Then age = age - 1

                w.WriteStartElement("BriefIntervention")
                w.WriteElementString("PostCode", row.EncryptPostCode)
                w.WriteElementString("Sex", row.Item("Sex").ToString)
                w.WriteElementString("Age", age.ToString)
                w.WriteElementString("BIDate", row.LastBIDate.ToString("yyyy-MM-dd"))
                w.WriteEndElement()
            Next
            w.WriteEndElement()
            w.Close()
            Return myFile

        Catch ex As Exception
            connection.Close()
            Return ""
        End Try
    End Function

End Module
