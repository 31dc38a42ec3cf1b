' Builds and emails a forced-claim request for an enhanced service to the practice's selected CHP.
' The constructor puts the service, CHI number and failed criteria into labels and sizes the
' header panel to fit them. Editing either text box enables Submit only when both hold text.
' Submit joins those values with the practice details held on SVToolMain into a plain-text body
' and sends it.
Imports System.Data.OleDb

Imports Interop.VVFILINGLib
Imports System.Drawing.Printing
Imports System.Windows.Forms.MessageBox


Public Class EmailForceClaim

    Private Sub ButtonSubmit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonSubmit.Click

        ' An empty CHP means none was chosen, so there is no address to look up and the user is
        ' told where to set one.
        If SVToolMain.CHP <> "" Then
            ' The date line is day, abbreviated month name and four-digit year, with the month
            ' name taken from the current culture.
            Dim body As String = "Enhanced Services Forced Claim From" & vbNewLine & vbNewLine & _
            "Practice Name: " & SVToolMain.PracticeName & vbNewLine & _
            "Practice Number: " & SVToolMain.PracticeCode & vbNewLine & _
            "Enhanced Service referred to: " & LabelServiceName.Text & vbNewLine & _
            "Patient's CHI number: " & LabelCHIValue.Text & vbNewLine & vbNewLine & _
            "Failed Claim Criteria" & vbNewLine & LabelCriteriaValue.Text & vbNewLine & vbNewLine & _
            "Explanation regarding why this claim does not meet all the necessary criteria yet the practice feels it should be paid:" & vbNewLine & vbNewLine & _
            TextBoxComments.Text & vbNewLine & vbNewLine & _
            "Name: " & TextBoxName.Text & vbNewLine & _
            "Date: " & Now.ToString("dd MMM yyyy")

            ' The recipient is the CHP's address from CHPlist, and the omitted fourth argument
            ' takes its default.
            If SVToolMain.sendEmail(SVToolMain.CHPlist.getEmail(SVToolMain.CHP), "Forced claim from " & SVToolMain.PracticeName, body, , Nothing) Then
                MessageBox.Show("Your forced claim was successfully sent.", "Success")
                ' On False the form stays open with the typed text, so the claim can be sent again.
                Close()
            End If
        Else
            MessageBox.Show("You must select your CHP from the Practice details section of the settings before you can email forced claims.")
        End If
    End Sub

    Public Sub New(ByVal Service As String, ByVal CHInumber As String, ByVal Criteria As String)

        ' This call is required by the designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        LabelServiceName.Text = Service
        LabelCHIValue.Text = CHInumber
        LabelCriteriaValue.Text = Criteria
        ' The header ends 41 pixels below the criteria label's bottom edge, so longer criteria
        ' text makes the panel taller.
        PanelHeader.Height = LabelCriteriaValue.Bottom + 41

    End Sub

    Private Sub TextBoxes_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxComments.TextChanged, TextBoxName.TextChanged
        ' Both boxes are checked on every change to either one, so clearing one of them disables
        ' Submit again.
        If TextBoxComments.Text <> "" And TextBoxName.Text <> "" Then
            ButtonSubmit.Enabled = True
        Else
            ButtonSubmit.Enabled = False
        End If
    End Sub

    Private Sub ButtonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCancel.Click
        Close()
    End Sub

End Class
