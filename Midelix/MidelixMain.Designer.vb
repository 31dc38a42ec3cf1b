<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MidelixMain
    Inherits JaltaDor.SVToolMain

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MidelixMain))
        Me.AuditDataSet = New AuditData
        CType(Me.RcData, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelRun.SuspendLayout()
        CType(Me.ExportBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelMain.SuspendLayout()
        CType(Me.PictureBoxBackground, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPageExport.SuspendLayout()
        Me.PanelExport.SuspendLayout()
        CType(Me.PictureBoxTrustLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AuditDataSet, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PanelMain
        '
        Me.PanelMain.Size = New System.Drawing.Size(802, 545)
        '
        'PictureBoxBackground
        '
        Me.PictureBoxBackground.Image = My.Resources.Resources.nhs_midelix_splash
        '
        'PanelExport
        '
        Me.PanelExport.Controls.SetChildIndex(Me.btnEndOfYearRep, 0)
        Me.PanelExport.Controls.SetChildIndex(Me.btnExport, 0)
        '
        'AuditDataSet
        '
        Me.AuditDataSet.DataSetName = "AuditData"
        Me.AuditDataSet.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'MidelixMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(802, 653)
        Me.Name = "MidelixMain"
        Me.Text = "TalriVik SV Tool - Midelix"
        CType(Me.RcData, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelRun.ResumeLayout(False)
        Me.PanelRun.PerformLayout()
        CType(Me.ExportBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelMain.ResumeLayout(False)
        Me.PanelMain.PerformLayout()
        CType(Me.PictureBoxBackground, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPageExport.ResumeLayout(False)
        Me.PanelExport.ResumeLayout(False)
        CType(Me.PictureBoxTrustLogo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AuditDataSet, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents AuditDataSet As AuditData
End Class
