<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class EmailForceClaim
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(EmailForceClaim))
        Me.LabelChiText = New System.Windows.Forms.Label
        Me.LabelCriteriaTitle = New System.Windows.Forms.Label
        Me.LabelCHIValue = New System.Windows.Forms.Label
        Me.LabelCriteriaValue = New System.Windows.Forms.Label
        Me.PanelHeader = New System.Windows.Forms.Panel
        Me.LabelServiceName = New System.Windows.Forms.Label
        Me.LabelServiceText = New System.Windows.Forms.Label
        Me.LabelInstructions = New System.Windows.Forms.Label
        Me.PanelFooter = New System.Windows.Forms.Panel
        Me.ButtonCancel = New System.Windows.Forms.Button
        Me.ButtonSubmit = New System.Windows.Forms.Button
        Me.TextBoxComments = New System.Windows.Forms.TextBox
        Me.PanelBody = New System.Windows.Forms.Panel
        Me.TextBoxName = New System.Windows.Forms.TextBox
        Me.LabelName = New System.Windows.Forms.Label
        Me.PanelHeader.SuspendLayout()
        Me.PanelFooter.SuspendLayout()
        Me.PanelBody.SuspendLayout()
        Me.SuspendLayout()
        '
        'LabelChiText
        '
        Me.LabelChiText.AutoSize = True
        Me.LabelChiText.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelChiText.Location = New System.Drawing.Point(336, 9)
        Me.LabelChiText.Name = "LabelChiText"
        Me.LabelChiText.Size = New System.Drawing.Size(132, 13)
        Me.LabelChiText.TabIndex = 0
        Me.LabelChiText.Text = "Patient's CHI Number:"
        '
        'LabelCriteriaTitle
        '
        Me.LabelCriteriaTitle.AutoSize = True
        Me.LabelCriteriaTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelCriteriaTitle.Location = New System.Drawing.Point(3, 31)
        Me.LabelCriteriaTitle.Name = "LabelCriteriaTitle"
        Me.LabelCriteriaTitle.Size = New System.Drawing.Size(123, 13)
        Me.LabelCriteriaTitle.TabIndex = 1
        Me.LabelCriteriaTitle.Text = "Failed Claim Criteria:"
        '
        'LabelCHIValue
        '
        Me.LabelCHIValue.AutoSize = True
        Me.LabelCHIValue.Location = New System.Drawing.Point(464, 9)
        Me.LabelCHIValue.Name = "LabelCHIValue"
        Me.LabelCHIValue.Size = New System.Drawing.Size(67, 13)
        Me.LabelCHIValue.TabIndex = 2
        Me.LabelCHIValue.Text = "0000000000"
        '
        'LabelCriteriaValue
        '
        Me.LabelCriteriaValue.AutoSize = True
        Me.LabelCriteriaValue.Location = New System.Drawing.Point(12, 53)
        Me.LabelCriteriaValue.Name = "LabelCriteriaValue"
        Me.LabelCriteriaValue.Size = New System.Drawing.Size(45, 52)
        Me.LabelCriteriaValue.TabIndex = 3
        Me.LabelCriteriaValue.Text = "Criteria1" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Criteria2" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Criteria3" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Criteria4"
        '
        'PanelHeader
        '
        Me.PanelHeader.Controls.Add(Me.LabelServiceName)
        Me.PanelHeader.Controls.Add(Me.LabelServiceText)
        Me.PanelHeader.Controls.Add(Me.LabelInstructions)
        Me.PanelHeader.Controls.Add(Me.LabelCriteriaValue)
        Me.PanelHeader.Controls.Add(Me.LabelChiText)
        Me.PanelHeader.Controls.Add(Me.LabelCHIValue)
        Me.PanelHeader.Controls.Add(Me.LabelCriteriaTitle)
        Me.PanelHeader.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelHeader.Location = New System.Drawing.Point(0, 0)
        Me.PanelHeader.Name = "PanelHeader"
        Me.PanelHeader.Size = New System.Drawing.Size(541, 146)
        Me.PanelHeader.TabIndex = 4
        '
        'LabelServiceName
        '
        Me.LabelServiceName.AutoSize = True
        Me.LabelServiceName.Location = New System.Drawing.Point(115, 9)
        Me.LabelServiceName.Name = "LabelServiceName"
        Me.LabelServiceName.Size = New System.Drawing.Size(43, 13)
        Me.LabelServiceName.TabIndex = 5
        Me.LabelServiceName.Text = "Service"
        '
        'LabelServiceText
        '
        Me.LabelServiceText.AutoSize = True
        Me.LabelServiceText.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelServiceText.Location = New System.Drawing.Point(3, 9)
        Me.LabelServiceText.Name = "LabelServiceText"
        Me.LabelServiceText.Size = New System.Drawing.Size(115, 13)
        Me.LabelServiceText.TabIndex = 4
        Me.LabelServiceText.Text = "Enhanced Service:"
        '
        'LabelInstructions
        '
        Me.LabelInstructions.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.LabelInstructions.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelInstructions.Location = New System.Drawing.Point(3, 114)
        Me.LabelInstructions.Name = "LabelInstructions"
        Me.LabelInstructions.Size = New System.Drawing.Size(535, 31)
        Me.LabelInstructions.TabIndex = 0
        Me.LabelInstructions.Text = "Provide below an explanation regarding why this claim does not meet all the neces" & _
            "sary criteria, yet you feel that it should be paid (please include details and d" & _
            "ates of all treatment)." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'PanelFooter
        '
        Me.PanelFooter.BackColor = System.Drawing.SystemColors.ControlDarkDark
        Me.PanelFooter.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PanelFooter.Controls.Add(Me.ButtonCancel)
        Me.PanelFooter.Controls.Add(Me.ButtonSubmit)
        Me.PanelFooter.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PanelFooter.Location = New System.Drawing.Point(0, 364)
        Me.PanelFooter.Name = "PanelFooter"
        Me.PanelFooter.Size = New System.Drawing.Size(541, 38)
        Me.PanelFooter.TabIndex = 5
        '
        'ButtonCancel
        '
        Me.ButtonCancel.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.ButtonCancel.Location = New System.Drawing.Point(454, 6)
        Me.ButtonCancel.Name = "ButtonCancel"
        Me.ButtonCancel.Size = New System.Drawing.Size(75, 23)
        Me.ButtonCancel.TabIndex = 1
        Me.ButtonCancel.Text = "Cancel"
        Me.ButtonCancel.UseVisualStyleBackColor = False
        '
        'ButtonSubmit
        '
        Me.ButtonSubmit.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.ButtonSubmit.Enabled = False
        Me.ButtonSubmit.Location = New System.Drawing.Point(373, 6)
        Me.ButtonSubmit.Name = "ButtonSubmit"
        Me.ButtonSubmit.Size = New System.Drawing.Size(75, 23)
        Me.ButtonSubmit.TabIndex = 0
        Me.ButtonSubmit.Text = "Submit"
        Me.ButtonSubmit.UseVisualStyleBackColor = False
        '
        'TextBoxComments
        '
        Me.TextBoxComments.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBoxComments.Location = New System.Drawing.Point(0, 146)
        Me.TextBoxComments.Multiline = True
        Me.TextBoxComments.Name = "TextBoxComments"
        Me.TextBoxComments.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TextBoxComments.Size = New System.Drawing.Size(541, 188)
        Me.TextBoxComments.TabIndex = 6
        '
        'PanelBody
        '
        Me.PanelBody.Controls.Add(Me.TextBoxName)
        Me.PanelBody.Controls.Add(Me.LabelName)
        Me.PanelBody.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PanelBody.Location = New System.Drawing.Point(0, 334)
        Me.PanelBody.Name = "PanelBody"
        Me.PanelBody.Size = New System.Drawing.Size(541, 30)
        Me.PanelBody.TabIndex = 6
        '
        'TextBoxName
        '
        Me.TextBoxName.Location = New System.Drawing.Point(50, 4)
        Me.TextBoxName.Name = "TextBoxName"
        Me.TextBoxName.Size = New System.Drawing.Size(182, 20)
        Me.TextBoxName.TabIndex = 1
        '
        'LabelName
        '
        Me.LabelName.AutoSize = True
        Me.LabelName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelName.Location = New System.Drawing.Point(6, 7)
        Me.LabelName.Name = "LabelName"
        Me.LabelName.Size = New System.Drawing.Size(43, 13)
        Me.LabelName.TabIndex = 0
        Me.LabelName.Text = "Name:"
        '
        'EmailForceClaim
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(541, 402)
        Me.Controls.Add(Me.TextBoxComments)
        Me.Controls.Add(Me.PanelBody)
        Me.Controls.Add(Me.PanelFooter)
        Me.Controls.Add(Me.PanelHeader)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "EmailForceClaim"
        Me.Text = "TalriVik SV Tool - Email force claim"
        Me.TopMost = True
        Me.PanelHeader.ResumeLayout(False)
        Me.PanelHeader.PerformLayout()
        Me.PanelFooter.ResumeLayout(False)
        Me.PanelBody.ResumeLayout(False)
        Me.PanelBody.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents LabelChiText As System.Windows.Forms.Label
    Friend WithEvents LabelCriteriaTitle As System.Windows.Forms.Label
    Friend WithEvents LabelCHIValue As System.Windows.Forms.Label
    Friend WithEvents LabelCriteriaValue As System.Windows.Forms.Label
    Friend WithEvents PanelHeader As System.Windows.Forms.Panel
    Friend WithEvents PanelFooter As System.Windows.Forms.Panel
    Friend WithEvents TextBoxComments As System.Windows.Forms.TextBox
    Friend WithEvents ButtonCancel As System.Windows.Forms.Button
    Friend WithEvents ButtonSubmit As System.Windows.Forms.Button
    Friend WithEvents PanelBody As System.Windows.Forms.Panel
    Friend WithEvents LabelInstructions As System.Windows.Forms.Label
    Friend WithEvents TextBoxName As System.Windows.Forms.TextBox
    Friend WithEvents LabelName As System.Windows.Forms.Label
    Friend WithEvents LabelServiceName As System.Windows.Forms.Label
    Friend WithEvents LabelServiceText As System.Windows.Forms.Label
End Class
