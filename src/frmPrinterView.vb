' Lists grader printers whose names match a search box in an Infragistics grid, with per-row
' buttons to delete or edit a printer and a separate button to add one. On load the grid gets two
' extra button columns that stay hidden until a search binds data. LoadData then fills the grid
' and record count, reveals the button columns and moves them after the data columns. Each
' confirmed add, edit or delete calls LoadData again, so the grid keeps the current search filter.
Option Explicit On
Public Class frmPrinterView
    '
    Private Sub InitializeGridView()
        With dgMain.DisplayLayout.Bands(0)
            ' These two columns carry no data of their own; they only host the cell buttons styled
            ' in the InitializeLayout handler.
            .Columns.Add("colDelete", "")
            .Columns.Add("colEdit", "")

            .Override.RowAlternateAppearance.BackColor = Color.WhiteSmoke

        End With
        dgMain.DisplayLayout.Override.HeaderAppearance.BackColor = Color.LightGray
        dgMain.DisplayLayout.Override.DefaultRowHeight = g_intDefaultGridRowHeight

        'set the default alignment for all columns to be centers
        dgMain.DisplayLayout.Override.CellAppearance.TextVAlign = Infragistics.Win.VAlign.Middle

        ' Kept hidden until LoadData binds rows, so the grid shows no bare button columns before
        ' the first search.
        dgMain.DisplayLayout.Bands(0).Columns("colDelete").Hidden = True
        dgMain.DisplayLayout.Bands(0).Columns("colEdit").Hidden = True

    End Sub
    Private Sub LoadData()
        Dim strSearchByName As String
        Dim tblData As DataTable
        ' Despite its name, this holds the count of columns in the result table, not a table.
        Dim tblColumns As Integer

        ' An empty box is passed as an empty string; what that matches is up to
        ' GetGraderPrintersByName.
        strSearchByName = txtPrinterName.Text.Trim()

        tblData = clsDbxGraderPrinters.GetGraderPrintersByName(strSearchByName, False)
        tblColumns = tblData.Columns.Count
        dgMain.DataSource = tblData
        lblTotalRecords.Text = tblData.Rows.Count.ToString

        ' The result must include GraderPrinterID: it is hidden from view but read by the
        ' cell-button handler to find the printer.
        dgMain.DisplayLayout.Bands(0).Columns("GraderPrinterID").Hidden = True
        dgMain.DisplayLayout.Bands(0).Columns("colDelete").Hidden = False
        dgMain.DisplayLayout.Bands(0).Columns("colEdit").Hidden = False

        '' reindexing columns
        dgMain.DisplayLayout.Bands(0).Columns("colDelete").Header.VisiblePosition = tblColumns + 1
        dgMain.DisplayLayout.Bands(0).Columns("colEdit").Header.VisiblePosition = tblColumns + 2

    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub txtPrinterName_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPrinterName.Click
        ' The keypad starts with the current text, and only OK replaces it; the grid does not
        ' refresh until Search is pressed.
        Using keypadNum As New frmKeypadAlpha("Please enter Printer Name:", txtPrinterName.Text)
            If keypadNum.ShowDialog() = Windows.Forms.DialogResult.OK Then
                txtPrinterName.Text = keypadNum.Value
            End If
        End Using
    End Sub

    Private Sub btnSearch_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSearch.Click
        ' Query failures are shown in a message box instead of escaping the click handler.
        Try
            LoadData()
        Catch ex As Exception
            clsMethods.ShowMessage(ex.Message, "Error", False)
        End Try
    End Sub

    Private Sub frmPrinterView_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            InitializeGridView()
        Catch ex As Exception
            clsMethods.ShowMessage(ex.Message, "Error", False)
        End Try
    End Sub

    Private Sub dgMain_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles dgMain.InitializeLayout
        ' Gives the two extra columns always-visible image buttons, centred in the cell.
        With e.Layout
            .Bands(0).Columns("colDelete").Style = Infragistics.Win.UltraWinGrid.ColumnStyle.Button
            .Bands(0).Columns("colDelete").ButtonDisplayStyle = Infragistics.Win.UltraWinGrid.ButtonDisplayStyle.Always
            .Bands(0).Columns("colDelete").CellButtonAppearance.Image = My.Resources.ResourceManager.GetObject("Delete24")
            .Bands(0).Columns("colDelete").CellButtonAppearance.ImageHAlign = Infragistics.Win.HAlign.Center
            .Bands(0).Columns("colDelete").CellButtonAppearance.ImageVAlign = Infragistics.Win.VAlign.Middle

            .Bands(0).Columns("colEdit").Style = Infragistics.Win.UltraWinGrid.ColumnStyle.Button
            .Bands(0).Columns("colEdit").ButtonDisplayStyle = Infragistics.Win.UltraWinGrid.ButtonDisplayStyle.Always
            .Bands(0).Columns("colEdit").CellButtonAppearance.Image = My.Resources.ResourceManager.GetObject("Edit__Pencil_24")
            .Bands(0).Columns("colEdit").CellButtonAppearance.ImageHAlign = Infragistics.Win.HAlign.Center
            .Bands(0).Columns("colEdit").CellButtonAppearance.ImageVAlign = Infragistics.Win.VAlign.Middle
        End With

    End Sub

    Private Sub dgMain_ClickCellButton(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.CellEventArgs) Handles dgMain.ClickCellButton

        With e.Cell.Row
            Dim intTerminalID As Integer
            Dim strColumn As String
            ' The key of the clicked row, used by both the delete and edit branches.
            intTerminalID = .Cells("GraderPrinterID").Value

            strColumn = e.Cell.Column.Key
            Select Case strColumn
                Case "colDelete"
                    ' Nothing is deleted unless the user answers Yes.
                    If clsMethods.ShowMessage("Are you sure you want to delete this printer?", "Deleting Printer", True) = Windows.Forms.DialogResult.Yes Then
                        clsDbxGraderPrinters.Delete(intTerminalID)
                        LoadData()
                    End If
                Case "colEdit"
                    ' The existing ID and False are passed for an edit; the grid is reloaded only
                    ' if the dialog returns OK.
                    Using editScreen As New frmPrinterAddEdit(intTerminalID, False, False)
                        If editScreen.ShowDialog = Windows.Forms.DialogResult.OK Then
                            LoadData()
                        End If
                    End Using
            End Select
        End With
    End Sub

    Private Sub btnAddNewPrinter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddNewPrinter.Click
        ' A new printer is opened with -1 as the ID and True in place of the edit case's first
        ' False.
        Using addnewScreen As New frmPrinterAddEdit(-1, True, False)
            If addnewScreen.ShowDialog() = Windows.Forms.DialogResult.OK Then
                LoadData()
            End If
        End Using
    End Sub
End Class
