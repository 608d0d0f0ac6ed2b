''' <summary>
''' Modal message box: the constructor fills the text and title and, when asked, shows a NO button
''' and relabels OK as YES; callers read the choice from DialogResult.
''' </summary>
Public Class frmShowMessage
    Public Sub New(ByVal strMessage As String, Optional ByVal strTitle As String = "Information", Optional ByVal blnIsYesNoMsg As Boolean = False)
        ' This call is required by the designer.
        InitializeComponent()
        rtbMessage.Text = strMessage
        Me.Text = strTitle
        btnNo.Visible = blnIsYesNoMsg
        If blnIsYesNoMsg Then
            btnOK.Text = "YES"
            btnNo.Text = "NO"
        End If
        ' Add any initialization after the InitializeComponent() call.
    End Sub

    Private Sub btnOK_Click(sender As System.Object, e As System.EventArgs) Handles btnOK.Click
        ' OK returns Yes in both modes, so callers compare against Yes rather than OK.
        Me.DialogResult = Windows.Forms.DialogResult.Yes
    End Sub

    Private Sub btnNo_Click(sender As System.Object, e As System.EventArgs) Handles btnNo.Click
        Me.DialogResult = Windows.Forms.DialogResult.No
    End Sub
End Class
