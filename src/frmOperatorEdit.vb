Imports System.Data.SqlClient

''' <summary>
''' Assigns an RFID tag (fldOperatorMSAGraderCode) to one operator. OK means the tag was saved.
''' </summary>
Public Class frmOperatorEdit
    Private m_intOperatorCode As Integer

    Public Sub New(ByVal intOperatorCode As Integer)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        m_intOperatorCode = intOperatorCode
    End Sub

    Private Sub frmOperatorEdit_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Try
            Dim drOperator As clsDbOPERATOR.clsDrOPERATOR = clsDbOPERATOR.GetDataRow(CShort(m_intOperatorCode))
            lblOperatorCode.Text = m_intOperatorCode.ToString
            If drOperator IsNot Nothing Then
                lblOperatorName.Text = drOperator.fldOperatorName
                If Not drOperator.IsfldOperatorMSAGraderCodeNull Then txtRFIDTag.Text = drOperator.fldOperatorMSAGraderCode
            End If
        Catch ex As Exception
            clsMethods.ShowMessage(ex.Message, "Error", False)
        End Try
    End Sub

    Private Sub txtRFIDTag_Click(sender As System.Object, e As System.EventArgs) Handles txtRFIDTag.Click
        Using frm As New frmKeypadAlpha("Please Scan RFID Tag:", txtRFIDTag.Text)
            If frm.ShowDialog = Windows.Forms.DialogResult.OK Then
                txtRFIDTag.Text = frm.Value
            End If
        End Using
    End Sub

    Private Sub btnSave_Click(sender As System.Object, e As System.EventArgs) Handles btnSave.Click
        Try
            Dim strRFIDTag As String = txtRFIDTag.Text.Trim
            If strRFIDTag.Length = 0 Then
                clsMethods.ShowMessage("Please Scan RFID Tag!", "Information", False)
                Exit Sub
            End If

            ' A tag held by any other operator, active or not, is refused.
            Dim dtExisting As DataTable = clsDbOPERATOR.CheckOperatorRFIDExisting(m_intOperatorCode, strRFIDTag)
            If dtExisting.Rows.Count > 0 Then
                clsMethods.ShowMessage("This RFID Tag is already assigned to " & dtExisting.Rows(0)("fldOperatorName").ToString & "!", "Information", False)
                Exit Sub
            End If

            clsDbOPERATOR.Update(CShort(m_intOperatorCode), New SqlParameter("@fldOperatorMSAGraderCode", strRFIDTag))
            Me.DialogResult = Windows.Forms.DialogResult.OK
        Catch ex As Exception
            clsMethods.ShowMessage(ex.Message, "Error", False)
        End Try
    End Sub

    Private Sub btnClose_Click(sender As System.Object, e As System.EventArgs) Handles btnClose.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub
End Class
