' Shows one grader bay's product mapping and lets the user pick a grower, field and label format,
' then saves those picks to the bay's printer record and sends the product list to the printer.
' The caller must set BayInfo before showing the form, because Load reads every displayed value
' from it. Each combo list starts with a blank row, and Save and Send stops while any combo is
' still on that row. On success the picks are copied back into BayInfo and the dialog returns OK,
' while Close returns Cancel.
Imports System.Data.SqlClient

Public Class frmBayInformation
    Public Property BayInfo As clsGraderBayInfo

    ''' <summary>
    ''' Puts an empty row at index 0 by setting the first column of a new row to an empty string.
    ''' The save handler treats SelectedIndex 0 as "nothing chosen", so this row must stay first.
    ''' LoadFields and LoadLabels follow the same pattern.
    ''' </summary>
    Private Sub LoadGrowers()
        Dim dt As DataTable = clsDbSupplier.GetSuppliers
        Dim dr As DataRow = dt.NewRow
        dr(0) = ""
        dt.Rows.InsertAt(dr, 0)

        cboGrowerID.DataSource = dt
        cboGrowerID.DisplayMember = "fldSupplierCode"
        cboGrowerID.ValueMember = "fldSupplierCode"
    End Sub

    Private Sub LoadFields()
        Dim dt As DataTable = clsDbCUSTOMER.GetCustomers
        Dim dr As DataRow = dt.NewRow
        dr(0) = ""
        dt.Rows.InsertAt(dr, 0)

        cboFieldID.DataSource = dt
        cboFieldID.DisplayMember = "fldCustomerCode"
        cboFieldID.ValueMember = "fldCustomerCode"
    End Sub

    Private Sub LoadLabels()
        Dim dt As DataTable = clsDbxGraderLabels.GetGraderLabels()
        Dim dr As DataRow = dt.NewRow
        dr(0) = ""
        dt.Rows.InsertAt(dr, 0)

        cboLabelFormat.DataSource = dt
        cboLabelFormat.DisplayMember = "LabelName"
        cboLabelFormat.ValueMember = "LabelName"
    End Sub

    ''' <summary>
    ''' The three lists are bound before their Text is set from BayInfo, so the stored codes can
    ''' match items that are already loaded. Any exception here, including one from a missing
    ''' BayInfo, is shown by the Catch and leaves the form open.
    ''' </summary>
    Private Sub frmBayInformation_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            LoadGrowers()
            LoadFields()
            LoadLabels()

            lblTitle.Text = "Bay " & BayInfo.BayNo
            lblGraderProductCode.Text = BayInfo.BayProductCode
            lblPCSProductCode.Text = BayInfo.BayPCSProductCode
            lblPCSProductDesc.Text = BayInfo.BayPCSProductDescription
            lblProductSize.Text = BayInfo.BayProductSize
            lblProductGrade.Text = BayInfo.BayProductGrade
            lblVendorID.Text = BayInfo.BayProductVendorID
            cboGrowerID.Text = BayInfo.BayProductGrowerID
            cboFieldID.Text = BayInfo.BayProductFieldID
            cboLabelFormat.Text = BayInfo.BayProductLabelName
            ' A blank or whitespace-only description means the grader code has no PCS mapping, so
            ' the label shows a red instruction instead of the description.
            If BayInfo.BayPCSProductDescription.Trim.Length = 0 Then
                lblPCSProductDesc.Text = "Unknown Product! Please map it in PCS application" & vbCrLf & "Enter Grader Product Code in PCS Product Cust Code field."
                lblPCSProductDesc.ForeColor = System.Drawing.Color.Red
            Else
                lblPCSProductDesc.ForeColor = System.Drawing.SystemColors.ControlText
            End If

        Catch ex As Exception
            clsMethods.ShowMessage(ex.Message, "Error", False)
        End Try
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub btnSaveAndSend_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaveAndSend.Click
        If clsMethods.ShowMessage("Sending Lookup Data To Printer!!!" & vbCrLf & vbCrLf & _
                                  "Are you sure you want to continue?", "Information", True) = Windows.Forms.DialogResult.Yes Then
            Try
                ' The checks run in the order Field, Grower, Label, and the first blank one exits.
                ' Only index 0, the inserted blank row, is rejected.
                If cboFieldID.SelectedIndex = 0 Then
                    clsMethods.ShowMessage("Please select Field ID!", "Information", False)
                    Exit Sub
                End If

                If cboGrowerID.SelectedIndex = 0 Then
                    clsMethods.ShowMessage("Please select Grower ID!", "Information", False)
                    Exit Sub
                End If

                If cboLabelFormat.SelectedIndex = 0 Then
                    clsMethods.ShowMessage("Please select Label Format!", "Information", False)
                    Exit Sub
                End If

                Dim strField As String = cboFieldID.Text
                Dim strGrower As String = cboGrowerID.Text
                Dim strLabelFormat As String = cboLabelFormat.Text

                ' DoEvents lets the label repaint before the database update and ping block the UI
                ' thread.
                lblPleaseWait.Text = "Please Wait..."
                lblPleaseWait.Visible = True
                Application.DoEvents()

                ' The Left or Right prefix on the parameter names picks which side's columns are
                ' written for this printer. The vendor always comes from g_strDefaultVendorID, not
                ' from lblVendorID.
                Dim lst As New List(Of SqlParameter)
                If BayInfo.BayPosition = clsGraderBayInfo.BayPositions.Left Then
                    lst.Add(New SqlParameter("@LeftBayFieldID", strField))
                    lst.Add(New SqlParameter("@LeftBayGrowerID", strGrower))
                    lst.Add(New SqlParameter("@LeftBayVendorID", g_strDefaultVendorID))
                    lst.Add(New SqlParameter("@LeftBayLabelName", strLabelFormat))
                Else
                    lst.Add(New SqlParameter("@RightBayFieldID", strField))
                    lst.Add(New SqlParameter("@RightBayGrowerID", strGrower))
                    lst.Add(New SqlParameter("@RightBayVendorID", g_strDefaultVendorID))
                    lst.Add(New SqlParameter("@RightBayLabelName", strLabelFormat))
                End If
                clsDbxGraderPrinters.Update(BayInfo.GraderPrinterID, lst.ToArray)

                ' If the ping fails, only a message is shown. The database update above has
                ' already happened, so execution still falls through to update BayInfo and return
                ' OK.
                Dim strIPAddress As String = BayInfo.GraderPrinterIPAddress
                If My.Computer.Network.Ping(strIPAddress) Then
                    clsPrinterMethods.SendProductList(strIPAddress, BayInfo.GraderPrinterID)
                Else
                    clsMethods.ShowMessage("Unable to connect to the printer. " & vbCrLf & vbCrLf & _
                                                 "Please check the IP Address or Network", "Error", False)
                End If

                ' Copies the saved values back so the caller's BayInfo matches what was written.
                BayInfo.BayProductFieldID = strField
                BayInfo.BayProductGrowerID = strGrower
                BayInfo.BayProductLabelName = strLabelFormat
                BayInfo.BayProductVendorID = g_strDefaultVendorID
                Me.DialogResult = Windows.Forms.DialogResult.OK
            Catch ex As Exception
                clsMethods.ShowMessage(ex.Message, "Error", False)
            Finally
                ' Runs on every path, including the validation exits above, so the wait label is
                ' always hidden when the handler ends.
                lblPleaseWait.Visible = False
                Application.DoEvents()
            End Try
        End If
    End Sub

End Class
