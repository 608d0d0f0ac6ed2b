' Provides a dialog for adding or editing a grader printer record, and can optionally push lookup
' data to that printer. The constructor fixes the mode and the record ID. The Load event fills the
' fields from the database when editing. Clicking a text box opens a keypad dialog to enter its
' value. SavePrinterSetting validates the fields and then inserts or updates the record. The send
' button first calls it silently, checks the m_blnSaved flag it sets, pings the printer, and then
' sends the operator and product lists.
Imports System.Data.SqlClient

Public Class frmPrinterAddEdit
    ''' <summary>
    ''' With blnSlient True, no success message is shown and DialogResult is left unset, so the form
    ''' stays open for the send-to-printer sequence.
    ''' </summary>
    Private Sub SavePrinterSetting(ByVal blnSlient As Boolean)
        Try
            ' Reset first so that a validation stop or an exception leaves the flag False for
            ' btnSendToPrinter_Click to check.
            m_blnSaved = False

            Dim strPrinterNo As String = Me.txtPrinterName.Text.Trim
            Dim strPrinterIPAddress As String = Me.txtPrinterIPAdderss.Text.Trim
            Dim strLeftBayNo As String = Me.txtLeftBayNo.Text.Trim
            Dim strRightBayNo As String = Me.txtRightBayNo.Text.Trim

            ' Checks run in this order, and only the first empty field is reported before
            ' returning.
            If strPrinterNo.Length = 0 Then
                clsMethods.ShowMessage("Please enter Printer Name!", "Information", False)
                Return
            End If
            If strPrinterIPAddress.Length = 0 Then
                clsMethods.ShowMessage("Please enter Printer IP Address!", "Information", False)
                Return
            End If
            If strLeftBayNo.Length = 0 Then
                clsMethods.ShowMessage("Please enter Left Bay No!", "Information", False)
                Return
            End If
            If strRightBayNo.Length = 0 Then
                clsMethods.ShowMessage("Please enter Right Bay No!", "Information", False)
                Return
            End If

            ' Add mode converts the bay numbers with CInt, so "12" becomes 12 while non-numeric
            ' text throws and is shown by the Catch; the empty strings fill the remaining
            ' positional arguments.
            If m_blnIsAddNew = True Then
                clsDbxGraderPrinters.Insert(strPrinterNo, strPrinterIPAddress, CInt(strLeftBayNo), "", "", "", "", "", "", CInt(strRightBayNo), "", "", "", "", "", "", Me.chkIsActive.Checked)
            Else
                ' Edit mode sends named parameters along with m_intGraderPrinterID; here the bay
                ' numbers are passed as text.
                Dim lstPara As New List(Of SqlParameter)
                lstPara.Add(New SqlParameter("@GraderPrinterNo", strPrinterNo))
                lstPara.Add(New SqlParameter("@GraderPrinterIPAddress", strPrinterIPAddress))
                lstPara.Add(New SqlParameter("@LeftBayNo", strLeftBayNo))
                lstPara.Add(New SqlParameter("@RightBayNo", strRightBayNo))
                lstPara.Add(New SqlParameter("@IsActive", Me.chkIsActive.Checked))

                clsDbxGraderPrinters.Update(m_intGraderPrinterID, lstPara.ToArray)
            End If
            ' This line is reached only when the insert or update did not throw.
            m_blnSaved = True
            If blnSlient = False Then
                clsMethods.ShowMessage("Saved Successfully!", "Information", False)
                ' Setting DialogResult on a modal form closes it and returns OK to the caller.
                Me.DialogResult = Windows.Forms.DialogResult.OK
            End If

        Catch ex As Exception
            clsMethods.ShowMessage(ex.Message, "Error", False)
        End Try
    End Sub
    ''' <summary>
    ''' m_blnIsAddNew selects insert or update. m_intGraderPrinterID picks the row to load and
    ''' update and is also passed to SendProductList.
    ''' </summary>
    Private m_blnIsAddNew As Boolean = True
    Private m_blnSaved As Boolean = False
    Private m_intGraderPrinterID As Integer = -1
    Public Sub New(ByVal intGraderPrinterID As Integer, ByVal blnIsAddNew As Boolean, Optional ByVal blnShowSendToPrinterButton As Boolean = False)
        ' This call is required by the designer.
        InitializeComponent()
        m_blnIsAddNew = blnIsAddNew
        m_intGraderPrinterID = intGraderPrinterID
        ' The send button is visible only when the caller requests it.
        Me.btnSendToPrinter.Visible = blnShowSendToPrinterButton
    End Sub

    Private Sub frmPrinterAddEdit_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Me.lblPleaseWait.Visible = False
            ' Lets the label change repaint before the database query runs.
            Application.DoEvents()
            If m_blnIsAddNew = False Then
                Me.lblTitle.Text = "Update Printer"
                ' If no row matches the ID, the fields stay blank while the title still reads
                ' Update. A DBNull value makes CStr throw, which the Catch reports.
                Dim tbl As DataTable = clsDbxGraderPrinters.GetDataTable(New SqlParameter() {New SqlParameter("@GraderPrinterID", m_intGraderPrinterID)})
                If tbl.Rows.Count > 0 Then
                    With tbl.Rows(0)
                        Me.txtPrinterName.Text = CStr(.Item("GraderPrinterNo"))
                        Me.txtPrinterIPAdderss.Text = CStr(.Item("GraderPrinterIPAddress"))
                        Me.txtLeftBayNo.Text = CStr(.Item("LeftBayNo"))
                        Me.txtRightBayNo.Text = CStr(.Item("RightBayNo"))
                        Me.chkIsActive.Checked = CBool(.Item("IsActive"))
                    End With
                End If
            End If
        Catch ex As Exception
            clsMethods.ShowMessage(ex.Message, "Error", False)
        End Try
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        SavePrinterSetting(False)
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub txtPrinterName_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPrinterName.Click
        With Me.txtPrinterName
            ' The keypad replaces the text only on OK, so Cancel keeps the current value; the
            ' printer name is entered on the numeric keypad.
            Using frm As New frmKeypadNumeric("Please enter Printer No:", .Text, True)
                If frm.ShowDialog = Windows.Forms.DialogResult.OK Then
                    .Text = CStr(frm.Value)
                End If
            End Using
        End With
    End Sub

    Private Sub txtPrinterIPAdderss_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPrinterIPAdderss.Click
        With Me.txtPrinterIPAdderss
            ' The IP address uses the alpha keypad, whose Value is assigned without CStr.
            Using frm As New frmKeypadAlpha("Please enter value:", .Text)
                If frm.ShowDialog = Windows.Forms.DialogResult.OK Then
                    .Text = frm.Value
                End If
            End Using
        End With
    End Sub

    Private Sub txtLeftBayNo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtLeftBayNo.Click
        With Me.txtLeftBayNo
            Using frm As New frmKeypadNumeric("Please enter Left Bay No:", .Text, True)
                If frm.ShowDialog = Windows.Forms.DialogResult.OK Then
                    .Text = CStr(frm.Value)
                End If
            End Using
        End With
    End Sub

    Private Sub txtRightBayNo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtRightBayNo.Click
        With Me.txtRightBayNo
            Using frm As New frmKeypadNumeric("Please enter Right Bay No:", .Text, True)
                If frm.ShowDialog = Windows.Forms.DialogResult.OK Then
                    .Text = CStr(frm.Value)
                End If
            End Using
        End With
    End Sub

    Private Sub btnSendToPrinter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSendToPrinter.Click
        ' Nothing runs unless the user answers Yes to the confirmation.
        If clsMethods.ShowMessage("Sending Lookup Data To Printer!!!" & vbCrLf & vbCrLf & "Are you sure you want to continue?", "Information", True) = Windows.Forms.DialogResult.Yes Then
            Try
                ' Saving first means the printer receives data for the fields as currently
                ' entered; a failed save has already shown its message.
                SavePrinterSetting(True)
                If Not m_blnSaved Then Return
                Me.lblPleaseWait.Text = "Please Wait..."
                Me.lblPleaseWait.Visible = True
                ' Paints "Please Wait..." before the ping and the sends block the UI thread.
                Application.DoEvents()
                Dim strIPAddress As String = Me.txtPrinterIPAdderss.Text
                If My.Computer.Network.Ping(Me.txtPrinterIPAdderss.Text) Then
                    Dim tbl As DataTable = clsDbOPERATOR.GetOperatorListForPrinter()
                    clsPrinterMethods.SendOperatorList(strIPAddress, tbl)
                    ' The operator list is sent before the product list, and both use the IP text
                    ' captured before the ping.
                    clsPrinterMethods.SendProductList(strIPAddress, m_intGraderPrinterID)
                    Me.lblPleaseWait.Text = "Done!"
                Else
                    clsMethods.ShowMessage("Unable to connect to the printer. " & vbCrLf & vbCrLf & "Please check the IP Address or Network", "Error", False)
                    Me.lblPleaseWait.Visible = False
                End If
            Catch ex As Exception
                Me.lblPleaseWait.Visible = False
                clsMethods.ShowMessage(ex.Message, "Error", False)
            Finally
                ' Runs on every path so that the final label state is painted.
                Application.DoEvents()
            End Try

        End If
    End Sub
End Class
