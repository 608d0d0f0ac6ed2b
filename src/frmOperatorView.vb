''' <summary>
''' Lists operators in an Infragistics grid, filtered by text typed in or entered on an on-screen
''' keypad, and opens an edit dialog for any row. On load the grid is styled and given an unbound
''' edit column that starts hidden. Each search passes the trimmed text to clsDbOPERATOR, binds the
''' returned table, shows the row count and reveals the edit column. The layout handler sets
''' captions and widths by field key, so the query result must contain fldOperatorCode,
''' fldOperatorName and fldOperatorMSAGraderCode. A successful edit reruns the same search.
''' </summary>
Public Class frmOperatorView
    Private Sub InitializeGridView()
        'Add additional column for Editing
        Me.dgMain.DisplayLayout.Bands(0).Columns.Add("colEdit", "")

        'AlternateRows distinguish color
        Me.dgMain.DisplayLayout.Bands(0).Override.RowAlternateAppearance.BackColor = Color.WhiteSmoke
        Me.dgMain.DisplayLayout.Override.HeaderAppearance.BackColor = Color.LightGray

        'Set grid Default Row Height
        Me.dgMain.DisplayLayout.Override.DefaultRowHeight = g_intDefaultGridRowHeight
        Me.dgMain.DisplayLayout.Override.CellAppearance.TextVAlign = Infragistics.Win.VAlign.Middle

        'Hide the Edit column until data is loaded
        Me.dgMain.DisplayLayout.Bands(0).Columns("colEdit").Hidden = True
    End Sub
    ''' <summary>
    ''' Exceptions from the query are not caught here; btnSearch_Click shows them in a message box.
    ''' </summary>
    Private Sub LoadData()
        Dim strOperatorID As String = Me.txtOperatorName.Text.Trim

        Dim dt As DataTable = clsDbOPERATOR.GetOperatorList(strOperatorID)
        Dim intFields As Integer = dt.Columns.Count
        Me.dgMain.DataSource = dt
        Me.lblTotalRecords.Text = dt.Rows.Count.ToString
        Me.dgMain.DisplayLayout.Bands(0).Columns("colEdit").Hidden = False
        ' The edit column is unbound, so it is not in dt. With three returned fields this sets
        ' position 5, which is beyond every bound column's position.
        Me.dgMain.DisplayLayout.Bands(0).Columns("colEdit").Header.VisiblePosition = intFields + 2 '+2 cause VisiblePosition starts from 0
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub txtOperatorName_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtOperatorName.Click
        Using dlg As New frmKeypadAlpha("Please enter Operator Name or Scan RFID Tag:", Me.txtOperatorName.Text)
            If dlg.ShowDialog() = Windows.Forms.DialogResult.OK Then
                Me.txtOperatorName.Text = dlg.Value
                ' Both arguments are Nothing because btnSearch_Click uses neither of them, so
                ' accepting the keypad runs the search at once.
                btnSearch_Click(Nothing, Nothing)
            End If
        End Using
    End Sub

    Private Sub btnSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearch.Click
        Try
            Call LoadData()
            Me.txtOperatorName.Focus()
        Catch ex As Exception
            Call clsMethods.ShowMessage(ex.Message, "Error", False)
        End Try
    End Sub

    Private Sub btnClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClear.Click
        ' Clearing does not reload the grid, so earlier results stay until the next search.
        Me.txtOperatorName.Text = ""
        Me.txtOperatorName.Focus()
    End Sub

    Private Sub frmOperatorView_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' This must run before any search, because LoadData looks up colEdit by key and would
            ' fail if the column did not exist.
            Call InitializeGridView()
        Catch ex As Exception
            Call clsMethods.ShowMessage(ex.Message, "Error", False)
        End Try
    End Sub

    ''' <summary>
    ''' Runs when LoadData assigns the DataSource. If a field key below is missing from the result,
    ''' the lookup throws.
    ''' </summary>
    Private Sub dgMain_InitializeLayout(sender As Object, e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles dgMain.InitializeLayout
        Dim layout As Infragistics.Win.UltraWinGrid.UltraGridLayout
        layout = e.Layout

        layout.Bands(0).Columns("fldOperatorCode").Header.Caption = "Operator Code"
        layout.Bands(0).Columns("fldOperatorName").Header.Caption = "Operator Name"
        layout.Bands(0).Columns("fldOperatorMSAGraderCode").Header.Caption = "RFID Tag"

        'Create a button for EDIT feature
        layout.Bands(0).Columns("colEdit").Style = Infragistics.Win.UltraWinGrid.ColumnStyle.Button
        layout.Bands(0).Columns("colEdit").ButtonDisplayStyle = Infragistics.Win.UltraWinGrid.ButtonDisplayStyle.Always
        layout.Bands(0).Columns("colEdit").CellButtonAppearance.Image = My.Resources.ResourceManager.GetObject("Edit__Pencil_24")
        layout.Bands(0).Columns("colEdit").CellButtonAppearance.ImageHAlign = Infragistics.Win.HAlign.Center
        layout.Bands(0).Columns("colEdit").CellButtonAppearance.ImageVAlign = Infragistics.Win.VAlign.Middle

        layout.Bands(0).Columns("fldOperatorName").Width = 300
        layout.Bands(0).Columns("fldOperatorMSAGraderCode").Width = 350
    End Sub

    Private Sub dgMain_ClickCellButton(sender As Object, e As Infragistics.Win.UltraWinGrid.CellEventArgs) Handles dgMain.ClickCellButton
        Dim row As Infragistics.Win.UltraWinGrid.UltraGridRow = e.Cell.Row
        ' The code is held as an Integer despite the str prefix. A DBNull or non-numeric value
        ' makes CInt throw.
        Dim strOperatorCode As Integer = CInt(row.Cells("fldOperatorCode").Value)
        Dim strColumnName As String = e.Cell.Column.Key

        ' Only the edit column's button opens the editor. Any other cell button just returns focus
        ' to the text box.
        Select Case strColumnName
            Case "colEdit"
                'Show the Operator Edit Form
                Using dlg As New frmOperatorEdit(strOperatorCode)
                    ' The grid reloads only when the dialog returns OK, and it reuses whatever
                    ' filter text is currently in the box.
                    If dlg.ShowDialog() = Windows.Forms.DialogResult.OK Then
                        'Re-Fill Grid
                        Call LoadData()
                    End If
                End Using
        End Select
        Me.txtOperatorName.Focus()
    End Sub
End Class
