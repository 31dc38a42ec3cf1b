' Adapts the shared tool window for one area: it registers two local audit services, shows their
' results once audits finish, and builds and sends the monthly claims submission. The constructor
' creates the AlcoholBI_New and DrugMisuse service objects over tables of the form's audit data
' set. ConfigureAvailableServices then places their controls in the base list of available
' services. After the audits run, finishAuditLocal adds the result tabs and report menus.
' sendSubmission or exportSubmissionFile then write the claims XML through createMidelixXML, with
' the extra drug misuse, BI and bloodborne virus files where they apply; sendSubmission emails
' them to the address listed for the chosen CHP.
Imports JaltaDor

Public Class MidelixMain
    Inherits SVToolMain

    ''' <summary>
    ''' Created in New over the AlcoholBIPatients table; ConfigureAvailableServices,
    ''' finishAuditLocal and DebugPatientLocal all use it, so it must be assigned before any of them
    ''' runs.
    ''' </summary>
    Private AlcoholBI_New As lo_AlcoholBI_New
    ''' <summary>
    ''' Created in New over the DrugMisusePatients table. Besides its own audit, its ServiceEnabled
    ''' flag decides whether sendSubmission builds the bloodborne virus attachment.
    ''' </summary>
    Private DrugMisuse As lo_DrugMisuse
    ''' <summary>
    ''' Holds the data set's BBVpatients table. It is assigned in New and not read anywhere else in
    ''' this class.
    ''' </summary>
    Public BBV As DataTable


    ''' <summary>
    ''' Reads the two service objects, so it relies on New having assigned them. The version string
    ''' is Major, then Minor padded to two digits, then Build padded to four. For example, 3.5.123
    ''' gives "3.05.0123", and the label shows its first four characters, "3.05".
    ''' </summary>
    Public Overrides Sub ConfigureAvailableServices()
        'Set application name and version
        localVersion = My.Application.Info.Version.Major & "." _
            & My.Application.Info.Version.Minor.ToString("00") _
        & "." & My.Application.Info.Version.Build.ToString("0000")
        localName = "TalriVik SV Tool Midelix"
        Me.LabelVersion.Text = "VERSION" & vbNewLine & localVersion.Substring(0, 4)

        'set contact health protection team
        CHPlist.addCHP("Edinburgh", "submissions@healthboard.example")
        ' Several areas map to the same submission address; sendSubmission looks up the address by
        ' the chosen CHP name through CHPlist.getEmail.
        CHPlist.addCHP("East Midelix", "submissions@healthboard.example")
        CHPlist.addCHP("Mid midelix", "submissions@healthboard.example")
        CHPlist.addCHP("West Midelix", "submissions@healthboard.example")
        CHPlist.addCHP("Test", "test.submissions@otherboard.example")
        DefaultToOutlook = True

        'set logo
        PictureBoxTrustLogo.Image = My.Resources.nhs_midelix_small

        Dim service As ServiceControls

        'Create any local services here adding details to the availableServices List
        'Dropdown button details containing each service here
        service = New ServiceControls
        ' Name and full name both use ServiceName. That same string is what removeRunMenuItem and
        ' the CurrentService checks in finishAuditLocal match against.
        service.serviceName = AlcoholBI_New.ServiceName
        service.fullName = AlcoholBI_New.ServiceName
        service.settingsChkBox = AlcoholBI_New.SettingsChkBox
        service.runSplitBtnItem = AlcoholBI_New.RunButton
        service.runMenuItem = AlcoholBI_New.RunMenu
        ' The two services differ only in this flag: this one is not annual, and DrugMisuse below
        ' is marked annual.
        service.annual = False
        availableServices.Add(service)

        service = New ServiceControls
        service.serviceName = DrugMisuse.ServiceName
        service.fullName = DrugMisuse.ServiceName
        service.settingsChkBox = DrugMisuse.SettingsChkBox
        service.runSplitBtnItem = DrugMisuse.RunButton
        service.runMenuItem = DrugMisuse.RunMenu
        service.annual = True
        availableServices.Add(service)

        ' The end-of-year report button is hidden. End-of-year runs start instead from
        ' RangeSplitButton_ButtonClick in April.
        btnEndOfYearRep.Visible = False
        EnableEmailForcedClaims = True
        ''disable forcing all claims button
        menuAllFails.Visible = False
    End Sub


    ''' <summary>
    ''' Returns True when at least one service finished with patients. A completed service always
    ''' loses its run menu item. With patients, it also always gains a tab and a report menu entry.
    ''' Its nodes and output are rendered, and its no-patients name is recorded, only when no single
    ''' service is selected (CurrentService is "") or when it is the selected one.
    ''' </summary>
    Public Overrides Function finishAuditLocal() As Boolean
        Dim success As Boolean = False

        'check local services have completed before proceeding
        If AlcoholBI_New.AuditComplete Then
            removeRunMenuItem(AlcoholBI_New.ServiceName)
            If AlcoholBI_New.NoPatients Then
                If CurrentService = "" Or CurrentService = AlcoholBI_New.ServiceName Then
                    AuditNoPatients.Add(AlcoholBI_New.ServiceName)
                End If
            Else
                success = True
                TabControlServices.TabPages.Add(AlcoholBI_New.getTab)
                AlcoholBI_New.AddReportToMenu(ReportsMenu)
                If CurrentService = "" Or CurrentService = AlcoholBI_New.ServiceName Then
                    AlcoholBI_New.createNodes()
                    AlcoholBI_New.renderOutput()
                End If
            End If
        End If


        ' Same steps as the block above, applied independently, so one service's result does not
        ' affect whether the other is shown.
        If DrugMisuse.AuditComplete Then
            removeRunMenuItem(DrugMisuse.ServiceName)
            If DrugMisuse.NoPatients Then
                If CurrentService = "" Or CurrentService = DrugMisuse.ServiceName Then
                    AuditNoPatients.Add(DrugMisuse.ServiceName)
                End If
            Else
                success = True
                TabControlServices.TabPages.Add(DrugMisuse.getTab)
                DrugMisuse.AddReportToMenu(ReportsMenu)
                If CurrentService = "" Or CurrentService = DrugMisuse.ServiceName Then
                    DrugMisuse.createNodes()
                    DrugMisuse.renderOutput()
                End If
            End If
        End If


        finishAuditLocal = success

    End Function

    ''' <summary>
    ''' The base constructor and InitializeComponent must run first, because the month buttons and
    ''' AuditDataSet used below come from the designer.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'InitializeComponent() is required by the Windows Form Designer  
        InitializeComponent()
        NewsURL = "http://news.vendor.example/sv_news.aspx"
        ''Add months to submissions menu
        If Now.Month > 1 Then
            btnRunJan.Text = "Run for January " & Now.Year
        Else
            btnRunJan.Text = "Run for January " & Now.Year - 1
        End If
        If Now.Month > 2 Then
            btnRunFeb.Text = "Run for February " & Now.Year
        Else
            btnRunFeb.Text = "Run for February " & Now.Year - 1
        End If
        If Now.Month > 3 Then
            btnRunMar.Text = "Run for March " & Now.Year
        Else
            btnRunMar.Text = "Run for March " & Now.Year - 1
        End If
        If Now.Month > 4 Then
            btnRunApr.Text = "Run for April " & Now.Year
        Else
            btnRunApr.Text = "Run for April " & Now.Year - 1
        End If
        If Now.Month > 5 Then
            btnRunMay.Text = "Run for May " & Now.Year
        Else
            btnRunMay.Text = "Run for May " & Now.Year - 1
        End If
        If Now.Month > 6 Then
            btnRunJun.Text = "Run for June " & Now.Year
        Else
            btnRunJun.Text = "Run for June " & Now.Year - 1
        End If
        If Now.Month > 7 Then
            btnRunJul.Text = "Run for July " & Now.Year
        Else
            btnRunJul.Text = "Run for July " & Now.Year - 1
        End If
        If Now.Month > 8 Then
            btnRunAug.Text = "Run for August " & Now.Year
        Else
            btnRunAug.Text = "Run for August " & Now.Year - 1
        End If
        If Now.Month > 9 Then
            btnRunSep.Text = "Run for September " & Now.Year
        Else
            btnRunSep.Text = "Run for September " & Now.Year - 1
        End If
        If Now.Month > 10 Then
            btnRunOct.Text = "Run for October " & Now.Year
        Else
            btnRunOct.Text = "Run for October " & Now.Year - 1
        End If
        If Now.Month > 11 Then
            btnRunNov.Text = "Run for November " & Now.Year
        Else
            btnRunNov.Text = "Run for November " & Now.Year - 1
        End If
        If Now.Month > 12 Then
            btnRunDec.Text = "Run for December " & Now.Year
        Else
            btnRunDec.Text = "Run for December " & Now.Year - 1
        End If
        ' Each service receives the table it fills, so the audit results land in the form's shared
        ' data set.
        DrugMisuse = New lo_DrugMisuse(Me.AuditDataSet.DrugMisusePatients)
        AlcoholBI_New = New lo_AlcoholBI_New(Me.AuditDataSet.AlcoholBIPatients)
        BBV = Me.AuditDataSet.BBVpatients
        EnableReceiptEmail = True
    End Sub

    Public Overrides Sub Test2ToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub

    ''' <summary>
    ''' Builds a printable forced-claim form for one claim node. Patient details come from the
    ''' node's tag, which is used only when its type name ends in "TreeInfo". The reason text is the
    ''' failed-criteria child lines or, if there are none, the node's own text.
    ''' </summary>
    Public Overrides Sub forceClaim(ByVal ClaimNode As TreeNode)

        Dim comments As String
        Dim localTag As JaltaDor.TreeInfo = Nothing
        If Not ClaimNode.Tag Is Nothing Then
            If ClaimNode.Tag.GetType.ToString.EndsWith("TreeInfo") Then localTag = CType(ClaimNode.Tag, TreeInfo)
        End If
        comments = ""
        ' Child nodes with the cross icon are joined one per line into the Criteria text. If there
        ' are none, the claim node's own text is used.
        For Each childNode As TreeNode In ClaimNode.Nodes
            If childNode.ImageIndex = TreeIcon.Cross Then
                If comments = "" Then
                    comments = childNode.Text
                Else
                    comments = comments & vbNewLine & childNode.Text
                End If
            End If
        Next
        If comments = "" Then comments = ClaimNode.Text

        'create an instance of the report
        Dim report As New JaltaDor.Reports
        Dim oReport As New lo_ForcedClaim

        ' The report viewer is given the report before its four parameters are filled, and the
        ' window is shown only after all four are set.
        report.CrystalReportViewer1.ReportSource = oReport
        oReport.ParameterFields.Item("CHInumber").CurrentValues.AddValue(localTag.CHINumber)
        oReport.ParameterFields.Item("ServiceName").CurrentValues.AddValue(localTag.ServiceName)
        oReport.ParameterFields.Item("PracticeName").CurrentValues.AddValue(PracticeName)
        oReport.ParameterFields.Item("Criteria").CurrentValues.AddValue(comments)
        report.Show()
    End Sub

    ''' <summary>
    ''' Preconditions: the CHP must be in the list, and mail must be set up. Because And binds
    ''' tighter than Or, the mail server and user email are required only for SMTP mail, not for the
    ''' two other mail options.
    ''' </summary>
    Public Overrides Sub sendSubmission()

        'check settings to make sure user can call
        If CHPlist.IsInList(CHP) And _
            (UseOutlook Or UseDefaultMail Or UseSMTPmail And _
            MailServer <> "" And UserEmail <> "") _
            Then
            popSubmit()

            Dim AttachmentFile, emailBody, emailSubject, attachmentLine, email As String
            ' True makes createMidelixXML pick a free name in SubmissionDir without showing a
            ' dialog. The result is the full path, or "" if it could not write.
            AttachmentFile = createMidelixXML(True)

            emailSubject = "TalriVik " & AuditEnd.ToString("MMMM") & " Submission from " & PracticeName & ", Practice Number: " & PracticeCode

            emailBody = "TalriVik Monthly Submission for period " & AuditStart.ToString("dd/MM/yyyy") & " to " & AuditEnd.ToString("dd/MM/yyyy") _
            & vbNewLine & "Practice Name: " & PracticeName _
            & vbNewLine & "Practice Number: " & PracticeCode _
            & vbNewLine & localName & " " & localVersion _
            & vbNewLine & "Server Name: " & ServerName _
            & vbNewLine & "Reporting Database: " & ReportsDB _
            & vbNewLine & "Datapump Version: " & DPVersion _
            & vbNewLine & "Datapump run date: " & DPDate.Date

            attachmentLine = ""
            Dim line As String
            line = ""
            ' Only services whose audit completed contribute. Their summaries go after the header
            ' lines, and their data lines go after the PracticeCode line under the DATA marker.
            For Each es As EnhancedService In EnhancedServices
                If es.AuditComplete Then
                    attachmentLine = attachmentLine & vbNewLine & vbNewLine & es.Summary
                    line = line & vbNewLine & vbNewLine & es.SummaryData
                End If
            Next

            emailBody = emailBody & attachmentLine & vbNewLine & vbNewLine & "========DATA=========" & vbNewLine & vbNewLine & PracticeCode & line

            'create drug Misuse XML file if there are patients
            Dim DrugAttachment As String
            DrugAttachment = ""
            ' DrugAttachment stays "" when that audit did not complete. The success message and
            ' the deletion below depend on that value.
            If DrugMisuse.AuditComplete Then
                DrugAttachment = DrugMisuse.CreateXML(True, True)
            End If

            'Create BI file
            Dim BIattachment As String = lo_bi_activity.RunBIaudit()

            'Create Bloodborne Virus file
            Dim BBVattachment As String = ""
            ' The BI file is always built, but the bloodborne virus file is built only while the
            ' DrugMisuse service is enabled; otherwise an empty path is passed to sendEmail.
            If DrugMisuse.ServiceEnabled Then
                BBVattachment = lo_bbv_activity.RunBBVaudit()
            End If


            email = CHPlist.getEmail(CHP)


            ' When sending fails, only the window is brought back to the front. No message is
            ' shown from here, and no addons run.
            If sendEmail(email, emailSubject, emailBody, AttachmentFile, DrugAttachment, BIattachment, BBVattachment) Then
                BringToFront()
                If DrugAttachment <> "" Then
                    ' A drug misuse file was made: its path contains ".talrivik", and the message
                    ' reports the same stem with ".xml", so "dir\X.talrivik" is shown as
                    ' "dir\X.xml". Only the attached ".talrivik" file is then deleted.
                    MessageBox.Show("Your submission was successfully sent, a copy of your submission file can be found at " & AttachmentFile & vbNewLine & "Your drug misuse submission was saved to " & DrugAttachment.Substring(0, DrugAttachment.LastIndexOf(".talrivik")) & ".xml")
                    If DrugAttachment <> "" Then
                        If System.IO.File.Exists(DrugAttachment) Then
                            System.IO.File.Delete(DrugAttachment)
                        End If
                    End If

                Else
                    MessageBox.Show("Your submission was successfully sent, a copy of your submission file can be found at " & AttachmentFile)
                End If

                ' Priority addons run only after a send that succeeded, and only when
                ' submissionAudit is set.
                If submissionAudit Then
                    Dim addons As New Addons(True)
                    addons.runPriorityAddons()
                End If
            Else
                BringToFront()
            End If
        Else
            MessageBox.Show("You must complete email settings and select your CHP before you can make your submission.", "Please complete settings", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub


    ''' <summary>
    ''' Unlike sendSubmission, this asks for the claims file location in a save dialog and sends
    ''' nothing. The drug misuse XML is written only when that audit completed, and both return
    ''' values are ignored.
    ''' </summary>
    Public Overrides Sub exportSubmissionFile()
        popSubmit()
        createMidelixXML()
        If DrugMisuse.AuditComplete Then
            DrugMisuse.CreateXML(False, False)
        End If

    End Sub

    ''' <summary>
    ''' Writes the claims in RcData.Submit to a UTF-16 XML file. The file has a root element holding
    ''' SubmissionDetails and then one Claim element for each submit row. With GenerateName it saves
    ''' straight to SubmissionDir; otherwise the save dialog is pre-filled with the free name it
    ''' found.
    ''' </summary>
    Public Function createMidelixXML(Optional GenerateName As Boolean = False) As String

        ''Work out file name
        Dim myFile, fileNameStub, InitialDir As String
        myFile = ""
        fileNameStub = PracticeCode & "_Submission_" & AuditEnd.ToString("MMMyy")
        InitialDir = SubmissionDir

        ' A trailing backslash is removed so that the paths joined below with "\" do not get a
        ' double separator.
        If InitialDir.EndsWith("\") Then InitialDir = InitialDir.TrimEnd("\"c)

        'see if file exists - if it does pick the next free name
        myFile = ""

        Try
            If Not System.IO.Directory.Exists(InitialDir) Then
                System.IO.Directory.CreateDirectory(InitialDir)
            End If
            ' Picks the first free name: stub.xml, then stub_1.xml, stub_2.xml and so on. If the
            ' directory cannot be created or checked, the error is shown and myFile stays "". A
            ' generated name then returns "", and the dialog opens with no name.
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
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try

        If GenerateName Then
            If Not myFile = "" Then
                myFile = InitialDir & "\" & myFile
            End If
        Else
            ' The dialog returns a full path, so both branches leave myFile as a complete path or
            ' "".
            Dim saver As New SaveFileDialog()
            saver.InitialDirectory = InitialDir
            saver.FileName = myFile
            saver.Filter = "XML files (*.xml)|*.xml"
            saver.Title = "Save...."

            ''show dialog
            If saver.ShowDialog() = Windows.Forms.DialogResult.OK Then
                ''user returned OK
                myFile = saver.FileName
            Else
                ''user returned cancel
                myFile = ""
            End If

        End If


        ''do work
        If Not myFile = "" Then

            Dim fs As System.IO.FileStream = Nothing
            Try
                ' FileMode.Create overwrites an existing file, which matters when the user picks
                ' an existing name in the dialog.
                fs = New System.IO.FileStream(myFile, IO.FileMode.Create)
                Dim w As New System.Xml.XmlTextWriter(fs, System.Text.Encoding.Unicode)
                w.Formatting = Xml.Formatting.Indented
                w.Indentation = 4

                ' The declaration is written as a processing instruction with no encoding
                ' attribute, even though the stream uses Unicode encoding.
                w.WriteProcessingInstruction("xml", "version='1.0'")
                w.WriteStartElement("root")
                w.WriteStartElement("SubmissionDetails")
                w.WriteStartElement("PracticeCode")
                w.WriteString(PracticeCode)
                w.WriteEndElement()
                w.WriteStartElement("Audit_Start")
                w.WriteString(AuditStart.ToString("yyyy-MM-dd"))
                w.WriteEndElement()
                w.WriteStartElement("Audit_End")
                w.WriteString(AuditEnd.ToString("yyyy-MM-dd"))
                w.WriteEndElement()
                w.WriteStartElement("Receipt_Email")
                ' With SMTP mail and no receipt address, the user's own address is used. In every
                ' other case ReceiptEmail is written as it is, even when empty.
                If UseSMTPmail Then
                    If ReceiptEmail = "" Then
                        w.WriteString(UserEmail)
                    Else
                        w.WriteString(ReceiptEmail)
                    End If
                Else
                    w.WriteString(ReceiptEmail)
                End If

                w.WriteEndElement()
                w.WriteEndElement()

                w.WriteStartElement("Claims")
                Dim sr As JaltaDor.RCData.SubmitRow
                ' Every element is written for each row. A null column gives an empty element, so
                ' each claim keeps the same eight children in the same order.
                For Each sr In RcData.Submit
                    w.WriteStartElement("Claim")
                    w.WriteStartElement("EncounterDate")
                    If Not sr.Is_DateNull Then
                        w.WriteValue(sr._Date)
                    End If
                    w.WriteEndElement()
                    w.WriteStartElement("CHINumber")
                    If Not sr.IsCHINumberNull Then
                        w.WriteString(sr.CHINumber)
                    End If
                    w.WriteEndElement()
                    w.WriteStartElement("Service")
                    If Not sr.IsServiceNull Then
                        w.WriteString(sr.Service)
                    End If
                    w.WriteEndElement()
                    w.WriteStartElement("Amount1")
                    If Not sr.IsAmount1Null Then
                        w.WriteValue(sr.Amount1)
                    End If
                    w.WriteEndElement()
                    w.WriteStartElement("Amount2")
                    If Not sr.IsAmount2Null Then
                        w.WriteValue(sr.Amount2)
                    End If
                    w.WriteEndElement()
                    w.WriteStartElement("Amount3")
                    If Not sr.IsAmount3Null Then
                        w.WriteValue(sr.Amount3)
                    End If
                    w.WriteEndElement()
                    w.WriteStartElement("TotalAmount")
                    If Not sr.IsTotalAmountNull Then
                        w.WriteValue(sr.TotalAmount)
                    End If
                    w.WriteEndElement()
                    w.WriteStartElement("Encounter")
                    If Not sr.IsEncounterNull Then
                        w.WriteString(sr.Encounter)
                    End If
                    w.WriteEndElement()
                    w.WriteEndElement()

                Next
                w.WriteEndElement()
                w.WriteEndElement()
                ' Closing the writer flushes the XML and also closes the underlying file stream.
                w.Close()
                createMidelixXML = myFile

            Catch ex As Exception
                ' Only the stream is closed here, so a partly written file can remain at myFile
                ' even though the method returns "".
                If fs IsNot Nothing Then fs.Close()
                MessageBox.Show(ex.Message)
                GoTo returnblank
            End Try
        Else
            GoTo returnblank
        End If
        ' Returns the full path when the file was written. It returns "" when no name was found,
        ' the dialog was cancelled or writing failed.
        Exit Function

returnblank:
        createMidelixXML = ""
        Exit Function
    End Function

    ''' <summary>
    ''' The case strings must match TreeInfo.ServiceName exactly. Any other service name only resets
    ''' debugViewed and does nothing else.
    ''' </summary>
    Public Overrides Sub DebugPatientLocal(ByVal patientInfo As TreeInfo)
        ''Reset debugViewed for this patient
        debugViewed = False

        Select Case patientInfo.ServiceName

            Case "Alcohol BI"

                AlcoholBI_New.DebugPatient(patientInfo.PatientKey)

            Case "DrugMisuse"

                DrugMisuse.DebugPatient(patientInfo.PatientKey)

        End Select
    End Sub

    ''' <summary>
    ''' Uses the same forced-claim report as forceClaim with all four parameters empty, so it prints
    ''' a blank form.
    ''' </summary>
    Public Overrides Sub menuPrintBlankClaim_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim report As New JaltaDor.Reports
        Dim oReport As New lo_ForcedClaim

        report.CrystalReportViewer1.ReportSource = oReport
        oReport.ParameterFields.Item("CHInumber").CurrentValues.AddValue("")
        oReport.ParameterFields.Item("ServiceName").CurrentValues.AddValue("")
        oReport.ParameterFields.Item("PracticeName").CurrentValues.AddValue("")
        oReport.ParameterFields.Item("Criteria").CurrentValues.AddValue("")

        report.Show()
    End Sub

    ''' <summary>
    ''' In April the base handler is told to launch the end-of-year run. In other months LaunchEOY
    ''' is not changed here, so any earlier value is kept.
    ''' </summary>
    Public Overrides Sub RangeSplitButton_ButtonClick(ByVal sender As Object, ByVal e As System.EventArgs)
        'end of year/older line listing
        If Now.Month = 4 Then LaunchEOY = True

        MyBase.RangeSplitButton_ButtonClick(sender, e)
    End Sub
End Class
