''' <summary>
''' The tool's settings. Opening fills the window from SVToolMain's shared values; OK writes them
''' to HKCU\SOFTWARE\Talrivik and reloads them with GetRegistry.
''' </summary>
Public Class settings
    ''' <summary>
    ''' Rows built in settings_Load, kept so settings_FormClosed can take the service controls back
    ''' out of them.
    ''' </summary>
    Private ServiceRows As New List(Of FlowLayoutPanel)

    ''' <summary>
    ''' The service rows reuse the controls owned by SVToolMain.availableServices rather than new
    ''' ones, so edits made here change those shared objects directly.
    ''' </summary>
    Private Sub settings_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        txtBoxServer.Text = SVToolMain.ServerName
        txtBoxReportsDB.Text = SVToolMain.ReportsDB
        txtBoxPracticeName.Text = SVToolMain.PracticeName
        txtBoxPracticeCode.Text = SVToolMain.PracticeCode
        NumPracticeSize.Value = SVToolMain.PracticeSize
        ' The names are added on every Load, so each settings window starts from a new form with
        ' an empty list.
        ComboBoxCHP.Items.AddRange(SVToolMain.CHPlist.Names.ToArray)
        ComboBoxCHP.SelectedItem = SVToolMain.CHP
        LabelReceiptEmail.Visible = SVToolMain.EnableReceiptEmail
        txtBoxReceiptEmail.Visible = SVToolMain.EnableReceiptEmail
        txtBoxReceiptEmail.Text = SVToolMain.ReceiptEmail
        RadioBtnGPass.Checked = SVToolMain.UseGPass
        RadioBtnVision.Checked = SVToolMain.UseVision
        RadioBtnEmis.Checked = SVToolMain.UseEMIS
        txtBoxSubmissionDir.Text = SVToolMain.SubmissionDir
        NumTotalBudget.Value = SVToolMain.totalAnnualBudget

        RadioBtnOutlook.Checked = SVToolMain.UseOutlook
        RadioBtnSMTP.Checked = SVToolMain.UseSMTPmail
        RadioBtnDefault.Checked = SVToolMain.UseDefaultMail
        txtBoxEmail.Text = SVToolMain.UserEmail
        TxtBoxMailServer.Text = SVToolMain.MailServer
        ' Appending "" turns a Nothing port into an empty string, which Val reads as 0.
        NumTxtPort.Value = Val(SVToolMain.MailPort & "")
        ChkSSL.Checked = SVToolMain.MailUseSSL
        TxtBoxMailUser.Text = SVToolMain.MailUserName
        TxtBoxMailPW.Text = SVToolMain.MailPassword

        ''One row per service: its check box, budget and extra controls
        For Each Service As ServiceControls In SVToolMain.availableServices
            Dim Row As New FlowLayoutPanel
            Row.AutoSize = True
            Row.WrapContents = False
            ' A control can have only one parent, so adding the service's own check box moves it
            ' into this row.
            Row.Controls.Add(Service.settingsChkBox)
            Dim BudgetLabel As New Label
            BudgetLabel.Text = "Budget:"
            BudgetLabel.AutoSize = True
            Row.Controls.Add(BudgetLabel)
            Row.Controls.Add(Service.budgetTxt)
            For Each Extra As ServiceControls.ExtraControl In Service.ExtraControls
                Row.Controls.Add(Extra.control)
            Next
            FlowLayoutPanelServices.Controls.Add(Row)
            ServiceRows.Add(Row)
        Next
    End Sub

    Private Sub BtnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnOK.Click
        ' CreateSubKey opens the key when it exists and creates it otherwise, so the first save
        ' works on a machine with no settings yet.
        Dim regKey As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.CurrentUser.CreateSubKey("SOFTWARE\Talrivik")
        regKey.SetValue("Servername", txtBoxServer.Text)
        regKey.SetValue("ReportsDB", txtBoxReportsDB.Text)
        regKey.SetValue("PracticeName", txtBoxPracticeName.Text)
        regKey.SetValue("PracticeCode", txtBoxPracticeCode.Text)
        regKey.SetValue("CHP", ComboBoxCHP.Text)
        regKey.SetValue("PracticeSize", CInt(NumPracticeSize.Value))
        ' When receipt email is disabled, the stored value is left as it was rather than
        ' overwritten.
        If SVToolMain.EnableReceiptEmail Then regKey.SetValue("ReceiptEmail", txtBoxReceiptEmail.Text)
        ' SetValue stores a Boolean as its text, "True" or "False", since only Int32 values get a
        ' numeric registry type here.
        regKey.SetValue("UseGPass", RadioBtnGPass.Checked)
        regKey.SetValue("UseVision", RadioBtnVision.Checked)
        regKey.SetValue("UseEmis", RadioBtnEmis.Checked)
        regKey.SetValue("SubmissionDir", txtBoxSubmissionDir.Text)
        ' Stored as text, whereas PracticeSize and MailPort are stored as integers.
        regKey.SetValue("TotalAnnualBudget", CStr(NumTotalBudget.Value))

        regKey.SetValue("UserEmail", txtBoxEmail.Text)
        regKey.SetValue("MailServer", TxtBoxMailServer.Text)
        regKey.SetValue("MailPort", CInt(NumTxtPort.Value))
        regKey.SetValue("MailUserName", TxtBoxMailUser.Text)
        ' An empty password is stored as an empty string instead of being passed through
        ' SimpleCrypt.
        If TxtBoxMailPW.Text = "" Then
            regKey.SetValue("MailPassword", "")
        Else
            regKey.SetValue("MailPassword", SVToolMain.SimpleCrypt(TxtBoxMailPW.Text))
        End If
        regKey.SetValue("MailUseSSL", ChkSSL.Checked)
        ' MailType 3 is written whenever neither of the first two buttons is checked.
        If RadioBtnOutlook.Checked Then
            regKey.SetValue("MailType", 1)
        ElseIf RadioBtnSMTP.Checked Then
            regKey.SetValue("MailType", 2)
        Else
            regKey.SetValue("MailType", 3)
        End If

        For Each Service As ServiceControls In SVToolMain.availableServices
            ' Value names are built from serviceName. For example, a service "DrugMisuse" gives
            ' "AuditDrugMisuse", "BudgetDrugMisuse" and "DrugMisuse_" plus each extra's name.
            regKey.SetValue("Audit" & Service.serviceName, Service.settingsChkBox.Checked)
            regKey.SetValue("Budget" & Service.serviceName, Service.budgetTxt.Text)
            For Each Extra As ServiceControls.ExtraControl In Service.ExtraControls
                ' Extras without HasValue are shown but never saved. value is a Boolean for a
                ' check box and the control's text otherwise.
                If Extra.HasValue Then regKey.SetValue(Service.serviceName & "_" & Extra.name, Extra.value)
            Next
        Next
        regKey.Close()

        ' Reloads the shared values from what was just written, so the rest of the program sees
        ' the saved settings; setting DialogResult also closes a modal window.
        SVToolMain.GetRegistry()
        DialogResult = Windows.Forms.DialogResult.OK
    End Sub

    Private Sub BtnTestMail_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnTestMail.Click
        If txtBoxEmail.Text = "" Then
            MessageBox.Show("Enter your email address; the test mail is sent to it.", "Test mail")
        ElseIf SVToolMain.sendEmail(txtBoxEmail.Text, "TalriVik SV Tool test mail", "This test mail was sent from the " & SVToolMain.localName & " settings window.", Me) Then
            MessageBox.Show("A test mail was sent to " & txtBoxEmail.Text & ".", "Test mail")
        End If
    End Sub

    Private Sub settings_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        ''The service controls belong to the services: take them off before this window is disposed,
        ''and undo unsaved changes to them
        For Each Row As FlowLayoutPanel In ServiceRows
            ' Clear detaches the controls without disposing them, so the services keep working
            ' check boxes, budget boxes and extras for the next settings window.
            Row.Controls.Clear()
        Next
        ' Any close other than OK, including the close box, reloads from the registry.
        If DialogResult <> Windows.Forms.DialogResult.OK Then SVToolMain.GetRegistry()
    End Sub
End Class
