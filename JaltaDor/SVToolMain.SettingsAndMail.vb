Imports Microsoft.Office.Interop
Imports Microsoft.Win32
Imports System.ComponentModel
Imports System.IO
Imports System.Net.Mail
Imports System.Reflection
Imports System.Security.Principal
Imports System.Text
Imports System.Xml

Partial Public Class SVToolMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' GetRegistry loads these shared settings from the registry. sendEmailCall uses the mail
    ''' settings when no settings window is passed.
    ''' </summary>
    Public Shared ServerName As String
    Public Shared PracticeName As String
    Public Shared PracticeCode As String
    Public Shared CHP As String
    Public Shared PracticeSize As Integer
    Public Shared UserEmail, MailServer, MailPort, MailUserName, MailPassword As String
    Public Shared MailUseSSL As Boolean
    Public Shared ReceiptEmail As String
    Public Shared SubmissionDir As String
    Public Shared totalAnnualBudget As Decimal ''Nominal Overhead Cost

    ''' <summary>
    ''' GetRegistry sets exactly one of these three mail modes from the MailType value.
    ''' </summary>
    Public Shared UseOutlook As Boolean
    Public Shared UseSMTPmail As Boolean
    Public Shared UseDefaultMail As Boolean
    ''' <summary>
    ''' Used only when MailType is not 1, 2 or 3: True falls back to Outlook and False to SMTP.
    ''' </summary>
    Public Shared DefaultToOutlook As Boolean ''Vaaue read from config file

    Public Shared TotalPatients As Integer
    Public Shared EnableReceiptEmail As Boolean
    Public Shared ServerSuffix, EmailDefaultServer As String
    Public Shared EmailDefaultPort As Integer
    Public Shared EmailDefaultUseSSL As Boolean
    Public Shared localName As String

    ''' <summary>
    ''' GetRegistry clears all three flags when more than one is set, so at most one stays True.
    ''' </summary>
    Public Shared UseGPass, UseVision, UseEMIS As Boolean

    ''' <summary>
    ''' GetRegistry replaces this list with new entries that reuse the old controls, so the list
    ''' must be filled before GetRegistry runs.
    ''' </summary>
    Public Shared availableServices As List(Of ServiceControls)

    ''' <summary>
    ''' Chooses the submission file name and the save-dialog title in createXML.
    ''' </summary>
    Public Shared YearEndAudit As Boolean

    Public Overridable Sub btnEndOfYearRep_Click(sender As Object, e As EventArgs) Handles btnEndOfYearRep.Click
        Dim r As New Reports
        Dim a As AuditSummary = New AuditSummary
        r.Text = "TalriVik End of Year Audit"
        r.CrystalReportViewer1.ReportSource = a
        a.SetDataSource(RcData.Tables("Summary"))
        ' The range shows two-digit years, so years ending 23 and 24 give "Financial year 23/24".
        a.ParameterFields("AuditRange").CurrentValues.AddValue("Financial year " & AuditStart.ToString("yy") & "/" & AuditEnd.ToString("yy"))
        a.ParameterFields("ListSize").CurrentValues.AddValue(TotalPatients)
        a.ParameterFields("PracticeName").CurrentValues.AddValue(PracticeName)
        a.ParameterFields("PracticeNumber").CurrentValues.AddValue(PracticeCode)
        a.ParameterFields("ReportTitle").CurrentValues.AddValue("End of Year Audit")
        r.Show()
    End Sub

    Private Sub ExportDataGridView_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles ExportDataGridView.CellClick
        ' Only clicks on a data row's first column act. Header clicks have RowIndex -1. Cells 1 to
        ' 3 supply the patient's name and the service for the question.
        If e.RowIndex >= 0 Then
            If e.ColumnIndex = 0 Then
                Dim displayText As String = "Patient: " + ExportDataGridView.Rows(e.RowIndex).Cells(1).Value.ToString + ", " + ExportDataGridView.Rows(e.RowIndex).Cells(2).Value.ToString + vbNewLine + "Service: " + ExportDataGridView.Rows(e.RowIndex).Cells(3).Value.ToString + vbNewLine + vbNewLine + "The above claim will be removed from your submission, Continue?"
                Dim rv As DialogResult = MessageBox.Show(displayText, "Remove claim?", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
                If rv = Windows.Forms.DialogResult.Yes Then
                    ' Removing through the binding source deletes the row from the list the grid
                    ' is bound to.
                    ExportBindingSource.RemoveAt(e.RowIndex)
                End If
            End If
        End If
    End Sub

    Private Sub btnExport_Click(sender As Object, e As EventArgs) Handles btnExport.Click
        exportSubmissionFile()
    End Sub

    ''' <summary>
    ''' This Exports the submissions file to .xml
    ''' </summary>
    ''' <remarks></remarks>
    Public Overridable Sub exportSubmissionFile()
        ' popSubmit has to fill the Submit table before createXML writes it out.
        Call popSubmit()
        Call createXML()
    End Sub
    ''' <summary>
    ''' '''Creates a well-formed XML submission file from the data to be submitted selected on the datarid
    ''' ''' Uses a FileSaveDialog to create or overwrite an existing submission file
    ''' </summary>
    ''' <param name="GenerateName"></param>
    ''' <returns>returns the complete path of the saved file</returns>
    ''' <remarks></remarks>
    Function createXML(Optional ByVal GenerateName As Boolean = False) As String
        Dim f As String = ""
        Dim path As String
        Dim fileName As String

        ''Build a scrIPT fILENAME IN TERMS OF:IDENTIFIER, YEAR START-YEAR
        ''.xml
        If YearEndAudit Then
            ' Year-end names join both two-digit years, so code P1 with years 23 and 24 gives
            ' P1_EOY_2324. Monthly names use the abbreviated end month and year.
            fileName = PracticeCode + "_EOY_" + AuditStart.ToString("yy") & AuditEnd.ToString("yy")
        Else
            fileName = PracticeCode + "_" + AuditEnd.ToString("MMM_yy")
        End If
        ''Set defualt folder
        path = SubmissionDir

        ' TrimEnd strips every trailing backslash, because the path is joined to the file name
        ' with one below.
        If path.EndsWith("\") Then
            path = path.TrimEnd("\"c)
        End If
        f = ""
        Try
            If Not Directory.Exists(path) Then
                Directory.CreateDirectory(path)
            End If
            ' The plain name is used when it is free. Otherwise _1, _2 and so on are tried, so
            ' with X.xml and X_1.xml present the result is X_2.xml.
            If Not File.Exists(path & "\" & fileName & ".xml") Then
                f = fileName & ".xml"
            End If
            Dim ArrayNum As Integer = 1

            While (f = "")
                If Not File.Exists(path & "\" & fileName & "_" & ArrayNum & ".xml") Then
                    f = fileName & "_" & ArrayNum & ".xml"
                End If
                ArrayNum += 1
            End While
        Catch ex As Exception
            ' If the folder cannot be made or checked, f may stay empty. Then the dialog suggests
            ' no name, and with GenerateName nothing is written.
            MessageBox.Show(ex.Message)
        End Try

        If Not f = "" Then
            f = (path + "\") + f
        End If

        ' With GenerateName the computed path is used without asking. Otherwise a save dialog
        ' offers it, and cancelling returns an empty string.
        If Not GenerateName Then
            Dim x As New SaveFileDialog
            x.FileName = f
            x.Filter = "XML files (*.xml)|*.xml"
            If YearEndAudit Then
                x.Title = "Save End of Year Submission...."
            Else
                x.Title = "Save Monthly Submission...."
            End If
            If x.ShowDialog() = Windows.Forms.DialogResult.OK Then
                f = x.FileName
            Else
                f = ""
            End If
        End If
        If Not f = "" Then
            Dim fs As FileStream = Nothing
            Try
                ' FileMode.Create overwrites a file the user chose in the dialog.
                fs = New FileStream(f, FileMode.Create)
                ' The output is UTF-16. The declaration is written by hand as a processing
                ' instruction, so it has no encoding attribute.
                Dim w As XmlTextWriter = New XmlTextWriter(fs, Encoding.Unicode)
                w.Formatting = Formatting.Indented
                w.Indentation = 4
                w.WriteProcessingInstruction("xml", "version='1.0'")
                w.WriteStartElement("root")
                RcData.Tables("Submit").WriteXml(w)

                w.WriteEndElement()
                ' Closing the writer also closes the stream. On an error only the stream is
                ' closed, and the function returns an empty string.
                w.Close()
                Return f
            Catch ex As Exception
                If fs IsNot Nothing Then fs.Close()
                MessageBox.Show(ex.Message)
            End Try
        End If
        Return ""
    End Function

    ''' <summary>
    ''' Email sending function
    ''' </summary>
    ''' <param name="ToAddress"></param>
    ''' <param name="Subject"></param>
    ''' <param name="Body"></param>
    ''' <param name="SettingsFrm"></param>
    ''' <param name="FileNames"></param>
    ''' <returns></returns>
    ''' <remarks>
    ''' Overridded function takes several parameters depending on settings and 'manual' 
    ''' or 'auto' sending
    ''' </remarks>
    Friend Overloads Shared Function sendEmail(ByVal ToAddress As String, ByVal Subject As String, ByVal Body As String, ByVal SettingsFrm As settings, ByVal ParamArray FileNames() As String) As Boolean
        ' All three overloads lead to sendEmailCall. A null SettingsFrm means the saved shared
        ' settings are used instead of the settings window's controls.
        Return sendEmailCall(ToAddress, Subject, Body, SettingsFrm, FileNames)
    End Function
    Overloads Shared Function sendEmail(ByVal ToAddress As String, ByVal Subject As String, ByVal Body As String, ByVal ParamArray FileNames As String()) As Boolean
        Return sendEmailCall(ToAddress, Subject, Body, Nothing, FileNames)
    End Function
    ''' <summary>
    ''' This overload attaches at most one file, and an empty FileName attaches nothing because
    ''' empty names are skipped.
    ''' </summary>
    Overloads Shared Function sendEmail(ByVal ToAddress As String, ByVal Subject As String, ByVal Body As String, Optional ByVal FileName As String = "", Optional ByVal SettingsFrm As settings = Nothing) As Boolean
        Return sendEmailCall(ToAddress, Subject, Body, SettingsFrm, FileName)
    End Function

    Private Overloads Shared Function sendEmailCall(ByVal ToAddress As String, ByVal Subject As String, ByVal Body As String, ByVal SettingsFrm As settings, ByVal ParamArray FileNames() As String) As Boolean
        ''HandleEmailSend
        Dim FromAddress, Password, ServerName, Port, UserName As String
        Dim UseSSL, OutlookMail, [Default], SMTP As Boolean

        ' When a settings window is passed, each value below comes from its current controls, even
        ' if they have not been saved.
        If SettingsFrm Is Nothing Then
            FromAddress = UserEmail
        Else
            FromAddress = SettingsFrm.txtBoxEmail.Text
        End If

        If SettingsFrm Is Nothing Then
            ServerName = MailServer
        Else
            ServerName = SettingsFrm.TxtBoxMailServer.Text
        End If

        If SettingsFrm Is Nothing Then
            Port = MailPort
        Else
            Port = SettingsFrm.NumTxtPort.Text
        End If

        If SettingsFrm Is Nothing Then
            UseSSL = MailUseSSL
        Else
            UseSSL = SettingsFrm.ChkSSL.Checked()
        End If

        If SettingsFrm Is Nothing Then
            OutlookMail = UseOutlook
        Else
            OutlookMail = SettingsFrm.RadioBtnOutlook.Checked
        End If

        If SettingsFrm Is Nothing Then
            [Default] = UseDefaultMail
        Else
            [Default] = SettingsFrm.RadioBtnDefault.Checked
        End If


        If SettingsFrm Is Nothing Then
            SMTP = UseSMTPmail
        Else
            SMTP = SettingsFrm.RadioBtnSMTP.Checked
        End If


        If SettingsFrm Is Nothing Then
            UserName = MailUserName
        Else
            UserName = SettingsFrm.TxtBoxMailUser.Text
        End If

        If SettingsFrm Is Nothing Then
            Password = MailPassword
        Else
            Password = SettingsFrm.TxtBoxMailPW.Text
        End If

        ' Sending goes ahead in Outlook or default mode, or in SMTP mode when both server and
        ' sender are filled. Otherwise an error is shown and the function returns False.
        If (OutlookMail Or [Default] Or (SMTP And ServerName <> "" And FromAddress <> "")) Then
            ''Outlook processing
            If OutlookMail Then
                Dim AppOutlook As Outlook.Application = New Outlook.Application
                Dim oNS As Outlook._NameSpace = AppOutlook.GetNamespace("MAPI")
                ' Logs on to the MAPI profile, showing the profile dialog when needed and in a new
                ' session.
                oNS.Logon(Missing.Value, Missing.Value, True, True)
                Dim myOLExplorer As Outlook.MAPIFolder
                Dim myOLItems As Outlook.MAPIFolder
                myOLExplorer = oNS.GetDefaultFolder(Outlook.OlDefaultFolders.olFolderOutbox)
                myOLItems = oNS.GetDefaultFolder(Outlook.OlDefaultFolders.olFolderSentMail)
                Dim myOLMailItem As Outlook.MailItem
                myOLMailItem = myOLExplorer.Items.Add
                myOLMailItem.Subject = Subject
                myOLMailItem.Body = Body
                myOLMailItem.To = ToAddress
                myOLMailItem.OriginatorDeliveryReportRequested = True

                Dim File As String
                For Each File In FileNames
                    If Not File = "" Then
                        If IO.File.Exists(File) Then
                            ' Names that are empty or do not exist are skipped without notice, in
                            ' both branches.
                            myOLMailItem.Attachments.Add(File, , , )
                        End If
                    End If

                Next

                myOLMailItem.SaveSentMessageFolder = myOLItems
                Try
                    ' Only the send itself is caught, and any error there returns False with no
                    ' message.
                    myOLMailItem.Send()
                    Return True
                Catch
                    Return False
                End Try
            Else
                ''Default mail client processing
                Dim UseDefaultSMTP As Boolean = False
                ' SendOK starts True, each failure below clears it, and it becomes the function's
                ' result.
                Dim SendOK As Boolean = True
                Dim Client As SmtpClient = New SmtpClient
                Dim message As MailMessage = New MailMessage

                message.To.Add(ToAddress)
                message.Subject = Subject
                message.Body = Body
                For Each File As String In FileNames
                    If Not File = "" Then
                        If IO.File.Exists(File) Then
                            message.Attachments.Add(New Attachment(File))
                        End If
                    End If

                Next

                ' SMTP mode takes the given settings. Default mode takes them from the downloaded
                ' settings file.
                If SMTP Then
                    '' Smtp server settings
                    Try
                        message.DeliveryNotificationOptions = DeliveryNotificationOptions.OnSuccess
                        If FromAddress <> "" Then
                            message.From = New MailAddress(FromAddress)
                        Else
                            UseDefaultSMTP = True
                        End If
                        Client.EnableSsl = UseSSL
                        ' Credentials are set only when both the user name and the password are
                        ' given.
                        If UserName <> "" And Password <> "" Then
                            Client.Credentials = New System.Net.NetworkCredential(UserName, Password)
                        End If
                        If ServerName <> "" Then
                            Client.Host = ServerName
                        End If

                        If Port <> "" Then
                            ' CType throws on a non-numeric port. The empty Catch swallows it, and
                            ' the client keeps its default port.
                            Client.Port = CType(Port, Integer)
                        End If

                    Catch ex As Exception
                    End Try
                Else
                    Dim FileName As String
                    ' GetWebMail returns the temporary path even when the download failed. In that
                    ' case no file exists there, and the check below shows the "unavailable"
                    ' message.
                    FileName = GetWebMail()
                    If File.Exists(FileName) Then
                        Dim xMailSettings As XmlElement = Nothing
                        Try
                            Dim xData As String = ""
                            ' With detection on, the reader uses whatever encoding the file's
                            ' byte-order mark names.
                            Dim xReader As StreamReader = New StreamReader(FileName, True)
                            Dim xTools As XmlDocument = New XmlDocument
                            xData = xReader.ReadToEnd()
                            xReader.Close()
                            xTools.LoadXml(xData)
                            ' Item(1) is the document's second child node. Anything that is not an
                            ' element makes the cast fail, which is swallowed and leaves
                            ' xMailSettings Nothing.
                            xMailSettings = xTools.ChildNodes.Item(1)
                        Catch ex As Exception
                        End Try

                        ''Get default mail settings
                        If xMailSettings Is Nothing Then
                            MessageBox.Show("Default email settings are currently unavailable." + vbNewLine + "Please enter your settings manually or try again later")
                            SendOK = False
                        Else
                            For Each xMailItem As XmlElement In xMailSettings.ChildNodes
                                Try
                                    ' The first entry whose ForTool text equals localName is used.
                                    ' An entry missing a child element throws, which clears SendOK
                                    ' and moves on to the next entry.
                                    If xMailItem.Item("ForTool").InnerText = localName Then
                                        Dim dMailName, dMailPort As String
                                        Dim dSSL As Boolean
                                        Dim dAddress, dServer, dPassword As String
                                        dServer = xMailItem.Item("MailServer").InnerText
                                        dMailPort = xMailItem.Item("MailPort").InnerText
                                        dMailName = xMailItem.Item("MailAddress").InnerText
                                        dAddress = xMailItem.Item("MailAccount").InnerText
                                        ' SimpleCrypt is its own inverse, so the same call that
                                        ' encodes the stored password also decodes it.
                                        dPassword = SimpleCrypt(xMailItem.Item("MailPassword").InnerText)
                                        dSSL = CType(xMailItem.Item("UseSSL").InnerText, Boolean)

                                        If dMailName <> "" Then
                                            message.From = New MailAddress(dMailName)
                                        End If
                                        Client.EnableSsl = dSSL
                                        If dAddress <> "" And dPassword <> "" Then
                                            Client.Credentials = New System.Net.NetworkCredential(dAddress, dPassword)
                                        End If
                                        If dServer <> "" Then
                                            Client.Host = dServer
                                        End If
                                        If dMailPort <> "" Then
                                            Client.Port = CType(dMailPort, Integer)
                                        End If
                                        Exit For
                                    End If
                                Catch ex As Exception
                                    SendOK = False
                                End Try
                            Next
                        End If
                    Else
                        MessageBox.Show("Default email settings are currently unavailable." + vbNewLine + "Please enter your settings manually or try again later")
                        SendOK = False
                    End If
                End If
                ' UseDefaultSMTP is set only when SMTP mode had no sender, and then an error
                ' message is shown instead of sending.
                If UseDefaultSMTP Then
                    MessageBox.Show("There was a problem sending the email." + vbNewLine + "Please check your settings and try again.", "Error sending email")
                Else
                    Try
                        Client.Send(message)
                    Catch ex As Exception
                        ' The inner exception's message is appended, so any server detail it
                        ' carries is both matched below and shown.
                        Dim BaseMessage As String = ex.Message
                        If ex.InnerException IsNot Nothing Then
                            BaseMessage &= vbNewLine & vbNewLine & ex.InnerException.Message
                        End If
                        ' Text containing "authenticat" or the SMTP code 5.7.1 counts as an
                        ' authentication failure in SMTP mode, and opens a prompt prefilled with
                        ' the sender and user name. Any other error is shown, and the send fails.
                        If (BaseMessage.ToLower.Contains("authenticat") Or BaseMessage.ToLower.Contains("5.7.1")) And SMTP Then
                            ''Authentication error
                            ''May be an nhs.net password issue
                            Dim x As EmailAuthentication = New EmailAuthentication(FromAddress, UserName)
                            If x.ShowDialog() = Windows.Forms.DialogResult.OK Then
                                ' The retry uses the account typed into the prompt, including its
                                ' sender address.
                                Client.Credentials = New System.Net.NetworkCredential(x.AccountName, x.AccountPassword)
                                message.From = New System.Net.Mail.MailAddress(x.EmailAddress)
                                Try
                                    Client.Send(message)
                                Catch excep As Exception
                                    MessageBox.Show("The new mail settings you provided still resulted in an error from the mail server." + vbNewLine + vbNewLine + _
                                               "This may be caused by your NHS.net email account password having expired please log" + vbNewLine + _
                                               "in to your email account at www.nhs.net to ensure your details are correct and update" + vbNewLine + _
                                               "the SV tool email settings to match then try sending the email again.")
                                    SendOK = False
                                    ' SendOK is now False, so the block below saves nothing.
                                    Exit Try
                                End Try
                                If SendOK Then
                                    ''Save
                                    If SettingsFrm Is Nothing Then
                                        UserEmail = x.EmailAddress
                                        MailUserName = x.AccountName
                                        MailPassword = x.AccountPassword

                                        Dim regKey As Microsoft.Win32.RegistryKey = Nothing
                                        Try
                                            ' If the key is missing, OpenSubKey returns Nothing,
                                            ' and SetValue then throws into the catch that shows
                                            ' the save message.
                                            regKey = Registry.CurrentUser.OpenSubKey("SOFTWARE\Talrivik", True)
                                            regKey.SetValue("MailUserName", MailUserName)
                                            If MailPassword = "" Then
                                                regKey.SetValue("MailPassword", "")
                                            Else
                                                Dim ePW As String = ""
                                                Try
                                                    ' The password is stored through SimpleCrypt, which
                                                    ' matches how GetRegistry reads it back.
                                                    ePW = SimpleCrypt((MailPassword))

                                                Catch P_Ex As Exception
                                                    MsgBox("Problem saving password " & P_Ex.ToString)
                                                    ' If encoding throws, ePW stays empty, so an empty
                                                    ' password is stored.
                                                    MailPassword = ""
                                                End Try
                                                regKey.SetValue("MailPassword", ePW)
                                            End If
                                            regKey.Close()
                                        Catch regex As Exception
                                            MessageBox.Show("Problem saving updated account settings, please go to the SV Tool settings and try updating your email settings again.")
                                        End Try

                                    Else
                                        ''Update manual settings window
                                        SettingsFrm.txtBoxEmail.Text = x.EmailAddress
                                        SettingsFrm.TxtBoxMailUser.Text = x.AccountName
                                        SettingsFrm.TxtBoxMailPW.Text = x.AccountPassword
                                    End If
                                End If
                            Else
                                SendOK = False
                            End If
                        Else
                            MessageBox.Show(BaseMessage, "Error sending mail")
                            SendOK = False
                        End If
                    End Try
                End If
                ' Message and client are disposed on every path of this branch. Disposing the
                ' message also releases its attachments' files.
                message.Dispose()
                Client.Dispose()
                ' Assigning to the function name sets the result: True unless a failure above
                ' cleared SendOK.
                sendEmailCall = SendOK
            End If
        Else
            MessageBox.Show("You must complete email settings before you can send email.", "Error sending email", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Function

    ''' <summary>
    ''' Get's registry values to populate settings controls
    ''' </summary>
    ''' <returns>String List of available services</returns>
    ''' <remarks></remarks>
    Public Shared Function GetRegistry() As String
        ' The result starts empty. It becomes the registry value named after localName only when
        ' the whole block runs without error.
        GetRegistry = ""
        Dim regKey As Microsoft.Win32.RegistryKey = Nothing
        Try
            regKey = Registry.CurrentUser.OpenSubKey("SOFTWARE\Talrivik", True)
            If regKey Is Nothing Then
                ' A missing key is created and reopened with write access, so on first use every
                ' value below falls back to its default.
                Registry.CurrentUser.CreateSubKey("SOFTWARE\Talrivik", RegistryKeyPermissionCheck.Default)
                regKey = Registry.CurrentUser.OpenSubKey("SOFTWARE\Talrivik", True)

            End If
            If regKey IsNot Nothing Then
                SVToolMain.ServerName = regKey.GetValue("Servername", "")
                SVToolMain.ReportsDB = regKey.GetValue("ReportsDB", "")
                SVToolMain.PracticeName = regKey.GetValue("PracticeName", "")
                SVToolMain.PracticeCode = regKey.GetValue("PracticeCode", "")
                SVToolMain.CHP = regKey.GetValue("CHP", "")
                ' Registry values come back as Object and are converted implicitly, and a missing
                ' value yields the default given, such as 0 here.
                SVToolMain.PracticeSize = regKey.GetValue("PracticeSize", 0)
                ' ReceiptEmail is read only if EnableReceiptEmail was set before this call.
                If EnableReceiptEmail Then SVToolMain.ReceiptEmail = regKey.GetValue("ReceiptEmail", "")
                UseGPass = regKey.GetValue("UseGPass", False)
                UseVision = regKey.GetValue("UseVision", False)
                UseEMIS = regKey.GetValue("UseEmis", False)
                ' And binds tighter than Or, so this is true when any two of the three flags are
                ' set. All three are then cleared.
                If UseGPass And UseVision Or UseGPass And UseEMIS Or UseVision And UseEMIS Then
                    ''DEFAULT GP System to GPAS in case of invalid settings
                    UseGPass = False
                    UseVision = False
                    UseEMIS = False
                End If

                SVToolMain.SubmissionDir = regKey.GetValue("SubmissionDir", "C:\TalrivikSubmissions")
                SVToolMain.totalAnnualBudget = regKey.GetValue("TotalAnnualBudget", 0)
                ''Read Email Settings fron Registry
                UserEmail = regKey.GetValue("UserEmail", "")
                ' The server, port and SSL settings fall back to the EmailDefault values, which
                ' must already be set.
                MailServer = regKey.GetValue("MailServer", EmailDefaultServer)
                MailPort = regKey.GetValue("MailPort", EmailDefaultPort)
                MailUserName = regKey.GetValue("MailUserName", "")

                Dim CrP As String = regKey.GetValue("MailPassword", "")
                ' An empty stored password stays empty. Otherwise it is decoded with SimpleCrypt,
                ' and a failure leaves it empty.
                If CrP = "" Then
                    MailPassword = ""
                Else
                    Try
                        MailPassword = SimpleCrypt(CrP)
                    Catch Ex As Exception
                        MailPassword = ""
                    End Try
                End If

                MailUseSSL = regKey.GetValue("MailUseSSL", EmailDefaultUseSSL)
                UpdateURL = regKey.GetValue("UpdateURL", UpdateURL)
                ' 1 is Outlook, 2 is SMTP and 3 is the downloaded default settings. Any other
                ' value, including a missing one read as 0, falls back by DefaultToOutlook.
                Dim MailType As Integer = regKey.GetValue("MailType", 0)
                Select Case MailType
                    Case 1
                        UseOutlook = True
                        UseSMTPmail = False
                        UseDefaultMail = False
                    Case 2
                        UseOutlook = False
                        UseSMTPmail = True
                        UseDefaultMail = False
                    Case 3
                        UseOutlook = False
                        UseSMTPmail = False
                        UseDefaultMail = True
                    Case Else
                        If DefaultToOutlook Then
                            UseOutlook = True
                            UseSMTPmail = False
                            UseDefaultMail = False
                        Else
                            UseOutlook = False
                            UseSMTPmail = True
                            UseDefaultMail = False
                        End If
                End Select

                ' Each service gets a new ServiceControls that reuses the existing controls, with
                ' its ticked state and budget loaded from Audit<name> and Budget<name>. The list
                ' is swapped in only after all are built.
                Dim tList As New List(Of ServiceControls)
                For Each tc As ServiceControls In availableServices
                    Dim NewServiceControl As New ServiceControls
                    Dim CheckStatus As Boolean = regKey.GetValue("Audit" & tc.serviceName, tc.DefaultValue)
                    Dim ServiceBudget As String = regKey.GetValue("Budget" & tc.serviceName, 0)

                    For Each OldExtraControl As ServiceControls.ExtraControl In tc.ExtraControls
                        If OldExtraControl.HasValue Then
                            ' Extra control values are stored under <service>_<control name>, and
                            ' each falls back to the control's own default.
                            OldExtraControl.value = regKey.GetValue(tc.serviceName & "_" & OldExtraControl.name, OldExtraControl.defaultValue)
                        End If
                        NewServiceControl.AddExistingControl(OldExtraControl)
                    Next
                    NewServiceControl.serviceName = tc.serviceName
                    NewServiceControl.fullName = tc.fullName
                    NewServiceControl.runMenuItem = tc.runMenuItem
                    NewServiceControl.runSplitBtnItem = tc.runSplitBtnItem
                    ' An unticked service also has its run item hidden.
                    NewServiceControl.runSplitBtnItem.Visible = CheckStatus
                    NewServiceControl.settingsChkBox = tc.settingsChkBox
                    NewServiceControl.settingsChkBox.Checked = CheckStatus
                    NewServiceControl.annual = tc.annual
                    NewServiceControl.budgetTxt = tc.budgetTxt
                    ' A missing budget value is shown as "0".
                    NewServiceControl.budgetTxt.Text = ServiceBudget

                    tList.Add(NewServiceControl)
                Next
                availableServices = tList
                GetRegistry = regKey.GetValue(localName, "")
            End If

        Catch ex As Exception
        Finally
            ' Any error in the block above is swallowed, and settings read before it keep their
            ' new values. The key is closed in every case.
            If Not regKey Is Nothing Then
                regKey.Close()
            End If
        End Try
    End Function

    Public Shared Function GetUserMail() As String
        ''Constructs default email address for current user
        ''user email address based on active windows account
        ''This functionality may eventually be removed.
        Dim userPrincipal As New WindowsPrincipal(WindowsIdentity.GetCurrent)
        Dim UserNumberPart As String = ""
        Dim DomainPart As String
        Dim domainIndex, Userindex, GpNumLength As Integer
        Dim gpNum As String
        Dim UserNamePart As String
        domainIndex = InStr(userPrincipal.Identity.Name, "\")
        DomainPart = Mid(userPrincipal.Identity.Name, 1, domainIndex - 1)
        UserNamePart = Mid(userPrincipal.Identity.Name, domainIndex + 1, userPrincipal.Identity.Name.Length)
        gpNum = "smtp.gp"
        GpNumLength = DomainPart.Length
        If IsNumeric(Mid(DomainPart, DomainPart.Length, 1)) Then
            GpNumLength = DomainPart.Length - 1
        End If
        For Userindex = 1 To GpNumLength
            If IsNumeric(Mid(DomainPart, Userindex, 1)) Then
                UserNumberPart += Mid(DomainPart, Userindex, 1)
            End If
        Next
        Return UserNamePart + "@gp" + UserNumberPart + ServerSuffix
    End Function
End Class
