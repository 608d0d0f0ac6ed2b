' A product picker dialog. A caller may preset ProductCode before showing it; on load that value
' fills the filter box and a search runs straight away. The user can also enter a filter through
' an on-screen keypad and search. Each result row has a button, and confirming a row copies its
' values into the three properties and closes the form with OK.
Imports Infragistics.Win.UltraWinGrid
Public Class frmProductView

    ''' <summary>
    ''' After an OK result these hold the chosen row's code, description and pieces value. They are
    ''' not changed on Cancel.
    ''' </summary>
    Public Property ProductCode As String = ""
    Public Property ProductDescription As String = ""
    Public Property ProductSize As String = ""


    Private Sub InitializeGridView()
        dgMain.DisplayLayout.Bands(0).Columns.Add("colSelect", "")

        dgMain.DisplayLayout.Bands(0).Override.RowAlternateAppearance.BackColor = Color.WhiteSmoke
        dgMain.DisplayLayout.Override.HeaderAppearance.BackColor = Color.LightGray
        dgMain.DisplayLayout.Override.DefaultRowHeight = g_intDefaultGridRowHeight
        dgMain.DisplayLayout.Override.CellAppearance.TextVAlign = Infragistics.Win.VAlign.Middle

        ' The unbound button column is added before any data source is set and stays hidden until
        ' LoadData binds a result.
        dgMain.DisplayLayout.Bands(0).Columns("colSelect").Hidden = True
    End Sub

    Private Sub LoadData()
        Dim strFilter As String = Me.txtProductCode.Text.Trim
        ' The trimmed box text is the only filter. The returned table replaces the grid's data
        ' source, and its row count fills the total label.
        Dim dtData As DataTable = clsDbPRODUCT.GetProductByFilter(strFilter)

        Dim intTotalCols As Integer = dtData.Columns.Count
        dgMain.DataSource = dtData
        Me.lblTotalRecords.Text = dtData.Rows.Count.ToString

        dgMain.DisplayLayout.Bands(0).Columns("colSelect").Hidden = False
        ' intTotalCols counts only the table's columns. With three data columns the button gets
        ' position 4, which places it after all of them.
        dgMain.DisplayLayout.Bands(0).Columns("colSelect").Header.VisiblePosition = intTotalCols + 1
    End Sub

    Private Sub frmPrinterView_Load(sender As Object, e As EventArgs) Handles Me.Load
        Try
            InitializeGridView()
            ' Only a non-blank preset starts a search. Calling btnSearch_Click directly reuses its
            ' error message handling.
            If ProductCode.Trim.Length > 0 Then
                txtProductCode.Text = ProductCode
                btnSearch_Click(Nothing, Nothing)
            End If
        Catch ex As Exception
            clsMethods.ShowMessage(ex.Message, "Error", False)
        End Try
    End Sub

    Private Sub txtProductCode_Click(sender As Object, e As EventArgs) Handles txtProductCode.Click
        ' The keypad opens with the current text. The box changes only on OK, so cancelling the
        ' keypad keeps the previous filter.
        Using frmKeypad As New frmKeypadAlpha("Please enter Product Code or Description:", txtProductCode.Text)
            If frmKeypad.ShowDialog() = DialogResult.OK Then
                Me.txtProductCode.Text = frmKeypad.Value
            End If
        End Using
    End Sub

    Private Sub btnSearch_Click(sender As Object, e As EventArgs) Handles btnSearch.Click
        Try
            LoadData()
        Catch ex As Exception
            clsMethods.ShowMessage(ex.Message, "Error", False)
        End Try
    End Sub

    Private Sub dgMain_InitializeLayout(sender As System.Object, e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles dgMain.InitializeLayout
        With e.Layout
            .Bands(0).Columns("fldProductCode").Header.Caption = "Product Code"
            .Bands(0).Columns("fldProductDescription").Header.Caption = "Product Description"
            .Bands(0).Columns("fldProductDescription").Width = 500
            ' The fldProductPieces column is captioned as Product Size, matching the ProductSize
            ' property it fills.
            .Bands(0).Columns("fldProductPieces").Header.Caption = "Product Size"

            .Bands(0).Columns("colSelect").Style = Infragistics.Win.UltraWinGrid.ColumnStyle.Button
            .Bands(0).Columns("colSelect").ButtonDisplayStyle = Infragistics.Win.UltraWinGrid.ButtonDisplayStyle.Always
            .Bands(0).Columns("colSelect").CellButtonAppearance.Image = My.Resources.ResourceManager.GetObject("OK24")
            .Bands(0).Columns("colSelect").CellButtonAppearance.ImageHAlign = Infragistics.Win.HAlign.Center
            .Bands(0).Columns("colSelect").CellButtonAppearance.ImageVAlign = Infragistics.Win.VAlign.Middle
        End With
    End Sub


    Private Sub dgMain_ClickCellButton(sender As Object, e As Infragistics.Win.UltraWinGrid.CellEventArgs) Handles dgMain.ClickCellButton
        Dim r As UltraGridRow = e.Cell.Row
        ' Convert.ToString turns a DBNull cell into an empty string. All three values are read
        ' before the column key is checked.
        Dim strProductCode As String = Convert.ToString(r.Cells("fldProductCode").Value)
        Dim strProductDescription As String = Convert.ToString(r.Cells("fldProductDescription").Value)
        Dim strProductSize As String = Convert.ToString(r.Cells("fldProductPieces").Value)

        Select Case e.Cell.Column.Key
            Case "colSelect"
                Dim sMSG As String = ""
                ' Nothing is committed unless the user answers Yes. Setting DialogResult then
                ' closes the modal form.
                If clsMethods.ShowMessage(sMSG & "Are you sure you want to select this product?", "Select Product", True) = Windows.Forms.DialogResult.Yes Then
                    Me.ProductCode = strProductCode
                    Me.ProductDescription = strProductDescription
                    Me.ProductSize = strProductSize

                    Me.DialogResult = Windows.Forms.DialogResult.OK
                End If
        End Select

    End Sub

    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        ' This closes the modal form without touching the three properties.
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub


End Class
