''' <summary>
''' One grader printer on the main form: its number and IP address, and the left and right bays.
''' Clicking a bay opens frmBayInformation for it.
''' </summary>
Public Class ucGraderPrinter
    Private m_objLeftBayInfo As clsGraderBayInfo
    Private m_objRightBayInfo As clsGraderBayInfo
    Private m_alblLeftValues() As Label
    Private m_alblRightValues() As Label

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        ' The value labels in the order ShowBayInfo fills them.
        m_alblLeftValues = {lblLeftGraderProductCode, lblLeftPCSProductCode, lblLeftPCSProductDesc, lblLeftProductSize, lblLeftProductGrade, _
                            lblLeftGrowerID, lblLeftFieldID, lblLeftVendorID, lblLeftLabelName}
        m_alblRightValues = {lblRightGraderProductCode, lblRightPCSProductCode, lblRightPCSProductDesc, lblRightProductSize, lblRightProductGrade, _
                             lblRightGrowerID, lblRightFieldID, lblRightVendorID, lblRightLabelName}
        ' A click anywhere in a bay's panel opens that bay.
        For Each ctl As Control In grpLeftBay.Controls
            AddHandler ctl.Click, AddressOf grpLeftBay_Click
        Next
        For Each ctl As Control In grpRightBay.Controls
            AddHandler ctl.Click, AddressOf grpRightBay_Click
        Next
    End Sub

    Public Property LeftBayInfo() As clsGraderBayInfo
        Get
            Return m_objLeftBayInfo
        End Get
        Set(ByVal value As clsGraderBayInfo)
            m_objLeftBayInfo = value
            LoadPCSProduct(value)
            ShowBayInfo(value, grpLeftBay, m_alblLeftValues)
        End Set
    End Property

    Public Property RightBayInfo() As clsGraderBayInfo
        Get
            Return m_objRightBayInfo
        End Get
        Set(ByVal value As clsGraderBayInfo)
            m_objRightBayInfo = value
            LoadPCSProduct(value)
            ShowBayInfo(value, grpRightBay, m_alblRightValues)
        End Set
    End Property

    ''' <summary>
    ''' Fills the PCS product of the bay from its grader product code (the PCS product's cust code).
    ''' With no match the PCS fields stay empty.
    ''' </summary>
    Private Sub LoadPCSProduct(ByVal objBayInfo As clsGraderBayInfo)
        If objBayInfo.BayProductCode.Trim.Length = 0 Then Exit Sub

        Dim dt As DataTable = clsDbPRODUCT.GetProductByGraderCode(objBayInfo.BayProductCode)
        If dt.Rows.Count > 0 Then
            Dim dtRow As DataRow = dt.Rows(0)
            objBayInfo.BayPCSProductCode = dtRow("fldProductCode") & ""
            objBayInfo.BayPCSProductDescription = dtRow("fldProductDescription") & ""
            objBayInfo.BayProductSize = dtRow("fldProductPieces") & ""
            objBayInfo.BayProductGrade = dtRow("fldGradeDescription") & ""
        End If
    End Sub

    Private Sub ShowBayInfo(ByVal objBayInfo As clsGraderBayInfo, ByVal grpBay As GroupBox, ByVal alblValues() As Label)
        ' The printer is the same for both bays.
        lblPrinterNo.Text = "Printer " & objBayInfo.GraderPrinterNo
        lblPrinterIPAddress.Text = objBayInfo.GraderPrinterIPAddress

        grpBay.Text = objBayInfo.BayPosition.ToString & " - Bay " & objBayInfo.BayNo
        Dim astrValues() As String = {objBayInfo.BayProductCode, objBayInfo.BayPCSProductCode, objBayInfo.BayPCSProductDescription, _
                                      objBayInfo.BayProductSize, objBayInfo.BayProductGrade, objBayInfo.BayProductGrowerID, _
                                      objBayInfo.BayProductFieldID, objBayInfo.BayProductVendorID, objBayInfo.BayProductLabelName}
        For intPos As Integer = 0 To astrValues.Length - 1
            alblValues(intPos).Text = astrValues(intPos)
        Next
    End Sub

    Private Sub EditBay(ByVal objBayInfo As clsGraderBayInfo, ByVal grpBay As GroupBox, ByVal alblValues() As Label)
        Using frmBay As New frmBayInformation()
            frmBay.BayInfo = objBayInfo
            ' frmBayInformation writes the saved values back into objBayInfo before it returns OK.
            If frmBay.ShowDialog() = Windows.Forms.DialogResult.OK Then
                ShowBayInfo(objBayInfo, grpBay, alblValues)
            End If
        End Using
    End Sub

    Private Sub grpLeftBay_Click(sender As System.Object, e As System.EventArgs) Handles grpLeftBay.Click
        EditBay(m_objLeftBayInfo, grpLeftBay, m_alblLeftValues)
    End Sub

    Private Sub grpRightBay_Click(sender As System.Object, e As System.EventArgs) Handles grpRightBay.Click
        EditBay(m_objRightBayInfo, grpRightBay, m_alblRightValues)
    End Sub
End Class
