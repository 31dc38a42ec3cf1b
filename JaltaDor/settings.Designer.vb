<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class settings
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.GroupBoxDatabase = New System.Windows.Forms.GroupBox
        Me.LabelServer = New System.Windows.Forms.Label
        Me.txtBoxServer = New System.Windows.Forms.TextBox
        Me.LabelReportsDB = New System.Windows.Forms.Label
        Me.txtBoxReportsDB = New System.Windows.Forms.TextBox
        Me.GroupBoxPractice = New System.Windows.Forms.GroupBox
        Me.LabelPracticeName = New System.Windows.Forms.Label
        Me.txtBoxPracticeName = New System.Windows.Forms.TextBox
        Me.LabelPracticeCode = New System.Windows.Forms.Label
        Me.txtBoxPracticeCode = New System.Windows.Forms.TextBox
        Me.LabelPracticeSize = New System.Windows.Forms.Label
        Me.NumPracticeSize = New System.Windows.Forms.NumericUpDown
        Me.LabelCHP = New System.Windows.Forms.Label
        Me.ComboBoxCHP = New System.Windows.Forms.ComboBox
        Me.LabelGPSystem = New System.Windows.Forms.Label
        Me.PanelGPSystem = New System.Windows.Forms.Panel
        Me.RadioBtnGPass = New System.Windows.Forms.RadioButton
        Me.RadioBtnVision = New System.Windows.Forms.RadioButton
        Me.RadioBtnEmis = New System.Windows.Forms.RadioButton
        Me.LabelReceiptEmail = New System.Windows.Forms.Label
        Me.txtBoxReceiptEmail = New System.Windows.Forms.TextBox
        Me.LabelSubmissionDir = New System.Windows.Forms.Label
        Me.txtBoxSubmissionDir = New System.Windows.Forms.TextBox
        Me.LabelTotalBudget = New System.Windows.Forms.Label
        Me.NumTotalBudget = New System.Windows.Forms.NumericUpDown
        Me.GroupBoxMail = New System.Windows.Forms.GroupBox
        Me.RadioBtnOutlook = New System.Windows.Forms.RadioButton
        Me.RadioBtnSMTP = New System.Windows.Forms.RadioButton
        Me.RadioBtnDefault = New System.Windows.Forms.RadioButton
        Me.LabelEmail = New System.Windows.Forms.Label
        Me.txtBoxEmail = New System.Windows.Forms.TextBox
        Me.LabelMailServer = New System.Windows.Forms.Label
        Me.TxtBoxMailServer = New System.Windows.Forms.TextBox
        Me.LabelPort = New System.Windows.Forms.Label
        Me.NumTxtPort = New System.Windows.Forms.NumericUpDown
        Me.ChkSSL = New System.Windows.Forms.CheckBox
        Me.LabelMailUser = New System.Windows.Forms.Label
        Me.TxtBoxMailUser = New System.Windows.Forms.TextBox
        Me.LabelMailPW = New System.Windows.Forms.Label
        Me.TxtBoxMailPW = New System.Windows.Forms.TextBox
        Me.BtnTestMail = New System.Windows.Forms.Button
        Me.GroupBoxServices = New System.Windows.Forms.GroupBox
        Me.FlowLayoutPanelServices = New System.Windows.Forms.FlowLayoutPanel
        Me.BtnOK = New System.Windows.Forms.Button
        Me.BtnCancel = New System.Windows.Forms.Button
        Me.GroupBoxDatabase.SuspendLayout()
        Me.GroupBoxPractice.SuspendLayout()
        Me.PanelGPSystem.SuspendLayout()
        Me.GroupBoxMail.SuspendLayout()
        Me.GroupBoxServices.SuspendLayout()
        Me.FlowLayoutPanelServices.SuspendLayout()
        CType(Me.NumPracticeSize, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumTotalBudget, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumTxtPort, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBoxDatabase
        '
        Me.GroupBoxDatabase.Controls.Add(Me.LabelServer)
        Me.GroupBoxDatabase.Controls.Add(Me.txtBoxServer)
        Me.GroupBoxDatabase.Controls.Add(Me.LabelReportsDB)
        Me.GroupBoxDatabase.Controls.Add(Me.txtBoxReportsDB)
        Me.GroupBoxDatabase.Location = New System.Drawing.Point(12, 12)
        Me.GroupBoxDatabase.Name = "GroupBoxDatabase"
        Me.GroupBoxDatabase.Size = New System.Drawing.Size(300, 76)
        Me.GroupBoxDatabase.TabIndex = 0
        Me.GroupBoxDatabase.TabStop = False
        Me.GroupBoxDatabase.Text = "Database"
        '
        'LabelServer
        '
        Me.LabelServer.AutoSize = True
        Me.LabelServer.Location = New System.Drawing.Point(8, 22)
        Me.LabelServer.Name = "LabelServer"
        Me.LabelServer.Size = New System.Drawing.Size(90, 13)
        Me.LabelServer.TabIndex = 0
        Me.LabelServer.Text = "Server:"
        '
        'txtBoxServer
        '
        Me.txtBoxServer.Location = New System.Drawing.Point(120, 19)
        Me.txtBoxServer.Name = "txtBoxServer"
        Me.txtBoxServer.Size = New System.Drawing.Size(170, 20)
        Me.txtBoxServer.TabIndex = 1
        '
        'LabelReportsDB
        '
        Me.LabelReportsDB.AutoSize = True
        Me.LabelReportsDB.Location = New System.Drawing.Point(8, 48)
        Me.LabelReportsDB.Name = "LabelReportsDB"
        Me.LabelReportsDB.Size = New System.Drawing.Size(90, 13)
        Me.LabelReportsDB.TabIndex = 2
        Me.LabelReportsDB.Text = "Reporting database:"
        '
        'txtBoxReportsDB
        '
        Me.txtBoxReportsDB.Location = New System.Drawing.Point(120, 45)
        Me.txtBoxReportsDB.Name = "txtBoxReportsDB"
        Me.txtBoxReportsDB.Size = New System.Drawing.Size(170, 20)
        Me.txtBoxReportsDB.TabIndex = 3
        '
        'GroupBoxPractice
        '
        Me.GroupBoxPractice.Controls.Add(Me.LabelPracticeName)
        Me.GroupBoxPractice.Controls.Add(Me.txtBoxPracticeName)
        Me.GroupBoxPractice.Controls.Add(Me.LabelPracticeCode)
        Me.GroupBoxPractice.Controls.Add(Me.txtBoxPracticeCode)
        Me.GroupBoxPractice.Controls.Add(Me.LabelPracticeSize)
        Me.GroupBoxPractice.Controls.Add(Me.NumPracticeSize)
        Me.GroupBoxPractice.Controls.Add(Me.LabelCHP)
        Me.GroupBoxPractice.Controls.Add(Me.ComboBoxCHP)
        Me.GroupBoxPractice.Controls.Add(Me.LabelGPSystem)
        Me.GroupBoxPractice.Controls.Add(Me.PanelGPSystem)
        Me.GroupBoxPractice.Controls.Add(Me.LabelReceiptEmail)
        Me.GroupBoxPractice.Controls.Add(Me.txtBoxReceiptEmail)
        Me.GroupBoxPractice.Controls.Add(Me.LabelSubmissionDir)
        Me.GroupBoxPractice.Controls.Add(Me.txtBoxSubmissionDir)
        Me.GroupBoxPractice.Controls.Add(Me.LabelTotalBudget)
        Me.GroupBoxPractice.Controls.Add(Me.NumTotalBudget)
        Me.GroupBoxPractice.Location = New System.Drawing.Point(12, 94)
        Me.GroupBoxPractice.Name = "GroupBoxPractice"
        Me.GroupBoxPractice.Size = New System.Drawing.Size(300, 236)
        Me.GroupBoxPractice.TabIndex = 1
        Me.GroupBoxPractice.TabStop = False
        Me.GroupBoxPractice.Text = "Practice"
        '
        'LabelPracticeName
        '
        Me.LabelPracticeName.AutoSize = True
        Me.LabelPracticeName.Location = New System.Drawing.Point(8, 22)
        Me.LabelPracticeName.Name = "LabelPracticeName"
        Me.LabelPracticeName.Size = New System.Drawing.Size(90, 13)
        Me.LabelPracticeName.TabIndex = 0
        Me.LabelPracticeName.Text = "Practice name:"
        '
        'txtBoxPracticeName
        '
        Me.txtBoxPracticeName.Location = New System.Drawing.Point(120, 19)
        Me.txtBoxPracticeName.Name = "txtBoxPracticeName"
        Me.txtBoxPracticeName.Size = New System.Drawing.Size(170, 20)
        Me.txtBoxPracticeName.TabIndex = 1
        '
        'LabelPracticeCode
        '
        Me.LabelPracticeCode.AutoSize = True
        Me.LabelPracticeCode.Location = New System.Drawing.Point(8, 48)
        Me.LabelPracticeCode.Name = "LabelPracticeCode"
        Me.LabelPracticeCode.Size = New System.Drawing.Size(90, 13)
        Me.LabelPracticeCode.TabIndex = 2
        Me.LabelPracticeCode.Text = "Practice code:"
        '
        'txtBoxPracticeCode
        '
        Me.txtBoxPracticeCode.Location = New System.Drawing.Point(120, 45)
        Me.txtBoxPracticeCode.Name = "txtBoxPracticeCode"
        Me.txtBoxPracticeCode.Size = New System.Drawing.Size(170, 20)
        Me.txtBoxPracticeCode.TabIndex = 3
        '
        'LabelPracticeSize
        '
        Me.LabelPracticeSize.AutoSize = True
        Me.LabelPracticeSize.Location = New System.Drawing.Point(8, 74)
        Me.LabelPracticeSize.Name = "LabelPracticeSize"
        Me.LabelPracticeSize.Size = New System.Drawing.Size(90, 13)
        Me.LabelPracticeSize.TabIndex = 4
        Me.LabelPracticeSize.Text = "Practice size:"
        '
        'NumPracticeSize
        '
        Me.NumPracticeSize.Location = New System.Drawing.Point(120, 71)
        Me.NumPracticeSize.Maximum = New Decimal(New Integer() {1000000, 0, 0, 0})
        Me.NumPracticeSize.Name = "NumPracticeSize"
        Me.NumPracticeSize.Size = New System.Drawing.Size(80, 20)
        Me.NumPracticeSize.TabIndex = 5
        '
        'LabelCHP
        '
        Me.LabelCHP.AutoSize = True
        Me.LabelCHP.Location = New System.Drawing.Point(8, 100)
        Me.LabelCHP.Name = "LabelCHP"
        Me.LabelCHP.Size = New System.Drawing.Size(90, 13)
        Me.LabelCHP.TabIndex = 6
        Me.LabelCHP.Text = "CHP:"
        '
        'ComboBoxCHP
        '
        Me.ComboBoxCHP.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxCHP.FormattingEnabled = True
        Me.ComboBoxCHP.Location = New System.Drawing.Point(120, 97)
        Me.ComboBoxCHP.Name = "ComboBoxCHP"
        Me.ComboBoxCHP.Size = New System.Drawing.Size(170, 21)
        Me.ComboBoxCHP.TabIndex = 7
        '
        'LabelGPSystem
        '
        Me.LabelGPSystem.AutoSize = True
        Me.LabelGPSystem.Location = New System.Drawing.Point(8, 126)
        Me.LabelGPSystem.Name = "LabelGPSystem"
        Me.LabelGPSystem.Size = New System.Drawing.Size(90, 13)
        Me.LabelGPSystem.TabIndex = 8
        Me.LabelGPSystem.Text = "GP system:"
        '
        'PanelGPSystem
        '
        Me.PanelGPSystem.Controls.Add(Me.RadioBtnGPass)
        Me.PanelGPSystem.Controls.Add(Me.RadioBtnVision)
        Me.PanelGPSystem.Controls.Add(Me.RadioBtnEmis)
        Me.PanelGPSystem.Location = New System.Drawing.Point(120, 122)
        Me.PanelGPSystem.Name = "PanelGPSystem"
        Me.PanelGPSystem.Size = New System.Drawing.Size(170, 22)
        Me.PanelGPSystem.TabIndex = 9
        '
        'RadioBtnGPass
        '
        Me.RadioBtnGPass.AutoSize = True
        Me.RadioBtnGPass.Location = New System.Drawing.Point(0, 2)
        Me.RadioBtnGPass.Name = "RadioBtnGPass"
        Me.RadioBtnGPass.Size = New System.Drawing.Size(60, 17)
        Me.RadioBtnGPass.TabIndex = 0
        Me.RadioBtnGPass.TabStop = True
        Me.RadioBtnGPass.Text = "Type G"
        Me.RadioBtnGPass.UseVisualStyleBackColor = True
        '
        'RadioBtnVision
        '
        Me.RadioBtnVision.AutoSize = True
        Me.RadioBtnVision.Location = New System.Drawing.Point(60, 2)
        Me.RadioBtnVision.Name = "RadioBtnVision"
        Me.RadioBtnVision.Size = New System.Drawing.Size(60, 17)
        Me.RadioBtnVision.TabIndex = 1
        Me.RadioBtnVision.TabStop = True
        Me.RadioBtnVision.Text = "Type V"
        Me.RadioBtnVision.UseVisualStyleBackColor = True
        '
        'RadioBtnEmis
        '
        Me.RadioBtnEmis.AutoSize = True
        Me.RadioBtnEmis.Location = New System.Drawing.Point(120, 2)
        Me.RadioBtnEmis.Name = "RadioBtnEmis"
        Me.RadioBtnEmis.Size = New System.Drawing.Size(60, 17)
        Me.RadioBtnEmis.TabIndex = 2
        Me.RadioBtnEmis.TabStop = True
        Me.RadioBtnEmis.Text = "Type E"
        Me.RadioBtnEmis.UseVisualStyleBackColor = True
        '
        'LabelReceiptEmail
        '
        Me.LabelReceiptEmail.AutoSize = True
        Me.LabelReceiptEmail.Location = New System.Drawing.Point(8, 152)
        Me.LabelReceiptEmail.Name = "LabelReceiptEmail"
        Me.LabelReceiptEmail.Size = New System.Drawing.Size(90, 13)
        Me.LabelReceiptEmail.TabIndex = 10
        Me.LabelReceiptEmail.Text = "Receipt email:"
        '
        'txtBoxReceiptEmail
        '
        Me.txtBoxReceiptEmail.Location = New System.Drawing.Point(120, 149)
        Me.txtBoxReceiptEmail.Name = "txtBoxReceiptEmail"
        Me.txtBoxReceiptEmail.Size = New System.Drawing.Size(170, 20)
        Me.txtBoxReceiptEmail.TabIndex = 11
        '
        'LabelSubmissionDir
        '
        Me.LabelSubmissionDir.AutoSize = True
        Me.LabelSubmissionDir.Location = New System.Drawing.Point(8, 178)
        Me.LabelSubmissionDir.Name = "LabelSubmissionDir"
        Me.LabelSubmissionDir.Size = New System.Drawing.Size(90, 13)
        Me.LabelSubmissionDir.TabIndex = 12
        Me.LabelSubmissionDir.Text = "Submission folder:"
        '
        'txtBoxSubmissionDir
        '
        Me.txtBoxSubmissionDir.Location = New System.Drawing.Point(120, 175)
        Me.txtBoxSubmissionDir.Name = "txtBoxSubmissionDir"
        Me.txtBoxSubmissionDir.Size = New System.Drawing.Size(170, 20)
        Me.txtBoxSubmissionDir.TabIndex = 13
        '
        'LabelTotalBudget
        '
        Me.LabelTotalBudget.AutoSize = True
        Me.LabelTotalBudget.Location = New System.Drawing.Point(8, 204)
        Me.LabelTotalBudget.Name = "LabelTotalBudget"
        Me.LabelTotalBudget.Size = New System.Drawing.Size(90, 13)
        Me.LabelTotalBudget.TabIndex = 14
        Me.LabelTotalBudget.Text = "Total annual budget:"
        '
        'NumTotalBudget
        '
        Me.NumTotalBudget.DecimalPlaces = 2
        Me.NumTotalBudget.Location = New System.Drawing.Point(120, 201)
        Me.NumTotalBudget.Maximum = New Decimal(New Integer() {100000000, 0, 0, 0})
        Me.NumTotalBudget.Name = "NumTotalBudget"
        Me.NumTotalBudget.Size = New System.Drawing.Size(100, 20)
        Me.NumTotalBudget.TabIndex = 15
        '
        'GroupBoxMail
        '
        Me.GroupBoxMail.Controls.Add(Me.RadioBtnOutlook)
        Me.GroupBoxMail.Controls.Add(Me.RadioBtnSMTP)
        Me.GroupBoxMail.Controls.Add(Me.RadioBtnDefault)
        Me.GroupBoxMail.Controls.Add(Me.LabelEmail)
        Me.GroupBoxMail.Controls.Add(Me.txtBoxEmail)
        Me.GroupBoxMail.Controls.Add(Me.LabelMailServer)
        Me.GroupBoxMail.Controls.Add(Me.TxtBoxMailServer)
        Me.GroupBoxMail.Controls.Add(Me.LabelPort)
        Me.GroupBoxMail.Controls.Add(Me.NumTxtPort)
        Me.GroupBoxMail.Controls.Add(Me.ChkSSL)
        Me.GroupBoxMail.Controls.Add(Me.LabelMailUser)
        Me.GroupBoxMail.Controls.Add(Me.TxtBoxMailUser)
        Me.GroupBoxMail.Controls.Add(Me.LabelMailPW)
        Me.GroupBoxMail.Controls.Add(Me.TxtBoxMailPW)
        Me.GroupBoxMail.Controls.Add(Me.BtnTestMail)
        Me.GroupBoxMail.Location = New System.Drawing.Point(320, 12)
        Me.GroupBoxMail.Name = "GroupBoxMail"
        Me.GroupBoxMail.Size = New System.Drawing.Size(300, 318)
        Me.GroupBoxMail.TabIndex = 2
        Me.GroupBoxMail.TabStop = False
        Me.GroupBoxMail.Text = "Email"
        '
        'RadioBtnOutlook
        '
        Me.RadioBtnOutlook.AutoSize = True
        Me.RadioBtnOutlook.Location = New System.Drawing.Point(8, 19)
        Me.RadioBtnOutlook.Name = "RadioBtnOutlook"
        Me.RadioBtnOutlook.Size = New System.Drawing.Size(200, 17)
        Me.RadioBtnOutlook.TabIndex = 0
        Me.RadioBtnOutlook.TabStop = True
        Me.RadioBtnOutlook.Text = "Desktop mail program"
        Me.RadioBtnOutlook.UseVisualStyleBackColor = True
        '
        'RadioBtnSMTP
        '
        Me.RadioBtnSMTP.AutoSize = True
        Me.RadioBtnSMTP.Location = New System.Drawing.Point(8, 42)
        Me.RadioBtnSMTP.Name = "RadioBtnSMTP"
        Me.RadioBtnSMTP.Size = New System.Drawing.Size(200, 17)
        Me.RadioBtnSMTP.TabIndex = 1
        Me.RadioBtnSMTP.TabStop = True
        Me.RadioBtnSMTP.Text = "SMTP server"
        Me.RadioBtnSMTP.UseVisualStyleBackColor = True
        '
        'RadioBtnDefault
        '
        Me.RadioBtnDefault.AutoSize = True
        Me.RadioBtnDefault.Location = New System.Drawing.Point(8, 65)
        Me.RadioBtnDefault.Name = "RadioBtnDefault"
        Me.RadioBtnDefault.Size = New System.Drawing.Size(200, 17)
        Me.RadioBtnDefault.TabIndex = 2
        Me.RadioBtnDefault.TabStop = True
        Me.RadioBtnDefault.Text = "Default settings"
        Me.RadioBtnDefault.UseVisualStyleBackColor = True
        '
        'LabelEmail
        '
        Me.LabelEmail.AutoSize = True
        Me.LabelEmail.Location = New System.Drawing.Point(8, 96)
        Me.LabelEmail.Name = "LabelEmail"
        Me.LabelEmail.Size = New System.Drawing.Size(90, 13)
        Me.LabelEmail.TabIndex = 3
        Me.LabelEmail.Text = "Email address:"
        '
        'txtBoxEmail
        '
        Me.txtBoxEmail.Location = New System.Drawing.Point(120, 93)
        Me.txtBoxEmail.Name = "txtBoxEmail"
        Me.txtBoxEmail.Size = New System.Drawing.Size(170, 20)
        Me.txtBoxEmail.TabIndex = 4
        '
        'LabelMailServer
        '
        Me.LabelMailServer.AutoSize = True
        Me.LabelMailServer.Location = New System.Drawing.Point(8, 122)
        Me.LabelMailServer.Name = "LabelMailServer"
        Me.LabelMailServer.Size = New System.Drawing.Size(90, 13)
        Me.LabelMailServer.TabIndex = 5
        Me.LabelMailServer.Text = "Mail server:"
        '
        'TxtBoxMailServer
        '
        Me.TxtBoxMailServer.Location = New System.Drawing.Point(120, 119)
        Me.TxtBoxMailServer.Name = "TxtBoxMailServer"
        Me.TxtBoxMailServer.Size = New System.Drawing.Size(170, 20)
        Me.TxtBoxMailServer.TabIndex = 6
        '
        'LabelPort
        '
        Me.LabelPort.AutoSize = True
        Me.LabelPort.Location = New System.Drawing.Point(8, 148)
        Me.LabelPort.Name = "LabelPort"
        Me.LabelPort.Size = New System.Drawing.Size(90, 13)
        Me.LabelPort.TabIndex = 7
        Me.LabelPort.Text = "Port:"
        '
        'NumTxtPort
        '
        Me.NumTxtPort.Location = New System.Drawing.Point(120, 145)
        Me.NumTxtPort.Maximum = New Decimal(New Integer() {65535, 0, 0, 0})
        Me.NumTxtPort.Name = "NumTxtPort"
        Me.NumTxtPort.Size = New System.Drawing.Size(70, 20)
        Me.NumTxtPort.TabIndex = 8
        '
        'ChkSSL
        '
        Me.ChkSSL.AutoSize = True
        Me.ChkSSL.Location = New System.Drawing.Point(190, 146)
        Me.ChkSSL.Name = "ChkSSL"
        Me.ChkSSL.Size = New System.Drawing.Size(68, 17)
        Me.ChkSSL.TabIndex = 9
        Me.ChkSSL.Text = "Use SSL"
        Me.ChkSSL.UseVisualStyleBackColor = True
        '
        'LabelMailUser
        '
        Me.LabelMailUser.AutoSize = True
        Me.LabelMailUser.Location = New System.Drawing.Point(8, 174)
        Me.LabelMailUser.Name = "LabelMailUser"
        Me.LabelMailUser.Size = New System.Drawing.Size(90, 13)
        Me.LabelMailUser.TabIndex = 10
        Me.LabelMailUser.Text = "User name:"
        '
        'TxtBoxMailUser
        '
        Me.TxtBoxMailUser.Location = New System.Drawing.Point(120, 171)
        Me.TxtBoxMailUser.Name = "TxtBoxMailUser"
        Me.TxtBoxMailUser.Size = New System.Drawing.Size(170, 20)
        Me.TxtBoxMailUser.TabIndex = 11
        '
        'LabelMailPW
        '
        Me.LabelMailPW.AutoSize = True
        Me.LabelMailPW.Location = New System.Drawing.Point(8, 200)
        Me.LabelMailPW.Name = "LabelMailPW"
        Me.LabelMailPW.Size = New System.Drawing.Size(90, 13)
        Me.LabelMailPW.TabIndex = 12
        Me.LabelMailPW.Text = "Password:"
        '
        'TxtBoxMailPW
        '
        Me.TxtBoxMailPW.Location = New System.Drawing.Point(120, 197)
        Me.TxtBoxMailPW.Name = "TxtBoxMailPW"
        Me.TxtBoxMailPW.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.TxtBoxMailPW.Size = New System.Drawing.Size(170, 20)
        Me.TxtBoxMailPW.TabIndex = 13
        '
        'BtnTestMail
        '
        Me.BtnTestMail.Location = New System.Drawing.Point(190, 229)
        Me.BtnTestMail.Name = "BtnTestMail"
        Me.BtnTestMail.Size = New System.Drawing.Size(100, 23)
        Me.BtnTestMail.TabIndex = 14
        Me.BtnTestMail.Text = "Send test mail"
        Me.BtnTestMail.UseVisualStyleBackColor = True
        '
        'GroupBoxServices
        '
        Me.GroupBoxServices.Controls.Add(Me.FlowLayoutPanelServices)
        Me.GroupBoxServices.Location = New System.Drawing.Point(12, 336)
        Me.GroupBoxServices.Name = "GroupBoxServices"
        Me.GroupBoxServices.Size = New System.Drawing.Size(608, 150)
        Me.GroupBoxServices.TabIndex = 3
        Me.GroupBoxServices.TabStop = False
        Me.GroupBoxServices.Text = "Services"
        '
        'FlowLayoutPanelServices
        '
        Me.FlowLayoutPanelServices.AutoScroll = True
        Me.FlowLayoutPanelServices.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FlowLayoutPanelServices.FlowDirection = System.Windows.Forms.FlowDirection.TopDown
        Me.FlowLayoutPanelServices.Location = New System.Drawing.Point(3, 16)
        Me.FlowLayoutPanelServices.Name = "FlowLayoutPanelServices"
        Me.FlowLayoutPanelServices.Size = New System.Drawing.Size(602, 131)
        Me.FlowLayoutPanelServices.TabIndex = 0
        Me.FlowLayoutPanelServices.WrapContents = False
        '
        'BtnOK
        '
        Me.BtnOK.Location = New System.Drawing.Point(464, 496)
        Me.BtnOK.Name = "BtnOK"
        Me.BtnOK.Size = New System.Drawing.Size(75, 23)
        Me.BtnOK.TabIndex = 4
        Me.BtnOK.Text = "OK"
        Me.BtnOK.UseVisualStyleBackColor = True
        '
        'BtnCancel
        '
        Me.BtnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.BtnCancel.Location = New System.Drawing.Point(545, 496)
        Me.BtnCancel.Name = "BtnCancel"
        Me.BtnCancel.Size = New System.Drawing.Size(75, 23)
        Me.BtnCancel.TabIndex = 5
        Me.BtnCancel.Text = "Cancel"
        Me.BtnCancel.UseVisualStyleBackColor = True
        '
        'settings
        '
        Me.AcceptButton = Me.BtnOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.BtnCancel
        Me.ClientSize = New System.Drawing.Size(632, 531)
        Me.Controls.Add(Me.GroupBoxDatabase)
        Me.Controls.Add(Me.GroupBoxPractice)
        Me.Controls.Add(Me.GroupBoxMail)
        Me.Controls.Add(Me.GroupBoxServices)
        Me.Controls.Add(Me.BtnOK)
        Me.Controls.Add(Me.BtnCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "settings"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "TalriVik SV Tool - Settings"
        Me.FlowLayoutPanelServices.ResumeLayout(False)
        Me.FlowLayoutPanelServices.PerformLayout()
        Me.GroupBoxServices.ResumeLayout(False)
        Me.GroupBoxServices.PerformLayout()
        Me.GroupBoxMail.ResumeLayout(False)
        Me.GroupBoxMail.PerformLayout()
        Me.PanelGPSystem.ResumeLayout(False)
        Me.PanelGPSystem.PerformLayout()
        Me.GroupBoxPractice.ResumeLayout(False)
        Me.GroupBoxPractice.PerformLayout()
        Me.GroupBoxDatabase.ResumeLayout(False)
        Me.GroupBoxDatabase.PerformLayout()
        CType(Me.NumPracticeSize, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumTotalBudget, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumTxtPort, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBoxDatabase As System.Windows.Forms.GroupBox
    Friend WithEvents LabelServer As System.Windows.Forms.Label
    Friend WithEvents txtBoxServer As System.Windows.Forms.TextBox
    Friend WithEvents LabelReportsDB As System.Windows.Forms.Label
    Friend WithEvents txtBoxReportsDB As System.Windows.Forms.TextBox
    Friend WithEvents GroupBoxPractice As System.Windows.Forms.GroupBox
    Friend WithEvents LabelPracticeName As System.Windows.Forms.Label
    Friend WithEvents txtBoxPracticeName As System.Windows.Forms.TextBox
    Friend WithEvents LabelPracticeCode As System.Windows.Forms.Label
    Friend WithEvents txtBoxPracticeCode As System.Windows.Forms.TextBox
    Friend WithEvents LabelPracticeSize As System.Windows.Forms.Label
    Friend WithEvents NumPracticeSize As System.Windows.Forms.NumericUpDown
    Friend WithEvents LabelCHP As System.Windows.Forms.Label
    Friend WithEvents ComboBoxCHP As System.Windows.Forms.ComboBox
    Friend WithEvents LabelGPSystem As System.Windows.Forms.Label
    Friend WithEvents PanelGPSystem As System.Windows.Forms.Panel
    Friend WithEvents RadioBtnGPass As System.Windows.Forms.RadioButton
    Friend WithEvents RadioBtnVision As System.Windows.Forms.RadioButton
    Friend WithEvents RadioBtnEmis As System.Windows.Forms.RadioButton
    Friend WithEvents LabelReceiptEmail As System.Windows.Forms.Label
    Friend WithEvents txtBoxReceiptEmail As System.Windows.Forms.TextBox
    Friend WithEvents LabelSubmissionDir As System.Windows.Forms.Label
    Friend WithEvents txtBoxSubmissionDir As System.Windows.Forms.TextBox
    Friend WithEvents LabelTotalBudget As System.Windows.Forms.Label
    Friend WithEvents NumTotalBudget As System.Windows.Forms.NumericUpDown
    Friend WithEvents GroupBoxMail As System.Windows.Forms.GroupBox
    Friend WithEvents RadioBtnOutlook As System.Windows.Forms.RadioButton
    Friend WithEvents RadioBtnSMTP As System.Windows.Forms.RadioButton
    Friend WithEvents RadioBtnDefault As System.Windows.Forms.RadioButton
    Friend WithEvents LabelEmail As System.Windows.Forms.Label
    Friend WithEvents txtBoxEmail As System.Windows.Forms.TextBox
    Friend WithEvents LabelMailServer As System.Windows.Forms.Label
    Friend WithEvents TxtBoxMailServer As System.Windows.Forms.TextBox
    Friend WithEvents LabelPort As System.Windows.Forms.Label
    Friend WithEvents NumTxtPort As System.Windows.Forms.NumericUpDown
    Friend WithEvents ChkSSL As System.Windows.Forms.CheckBox
    Friend WithEvents LabelMailUser As System.Windows.Forms.Label
    Friend WithEvents TxtBoxMailUser As System.Windows.Forms.TextBox
    Friend WithEvents LabelMailPW As System.Windows.Forms.Label
    Friend WithEvents TxtBoxMailPW As System.Windows.Forms.TextBox
    Friend WithEvents BtnTestMail As System.Windows.Forms.Button
    Friend WithEvents GroupBoxServices As System.Windows.Forms.GroupBox
    Friend WithEvents FlowLayoutPanelServices As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents BtnOK As System.Windows.Forms.Button
    Friend WithEvents BtnCancel As System.Windows.Forms.Button
End Class
