''' <summary>
''' One bay of a grader printer. Strings start as "", and BayPosition defaults to Left (0).
''' </summary>
Public Class clsGraderBayInfo
    ''' <summary>
    ''' The explicit values 0 and 1 let BayPosition round-trip through integer storage, though
    ''' Visual Basic still accepts other integers cast into it.
    ''' </summary>
    Public Enum BayPositions
        Left = 0
        Right = 1
    End Enum

    ''' <summary>
    ''' Starts at 0 rather than "", and is kept separate from GraderPrinterNo.
    ''' </summary>
    Public Property GraderPrinterID As Integer
    Public Property GraderPrinterNo As String = ""
    Public Property GraderPrinterIPAddress As String = ""
    Public Property BayPosition As BayPositions
    Public Property BayNo As String = ""
    ''' <summary>
    ''' The PCS code and description are stored independently of BayProductCode.
    ''' </summary>
    Public Property BayPCSProductCode As String = ""
    Public Property BayPCSProductDescription As String = ""
    Public Property BayProductCode As String = ""
    Public Property BayProductSize As String = ""
    Public Property BayProductGrade As String = ""
    Public Property BayProductFieldID As String = ""
    Public Property BayProductGrowerID As String = ""
    Public Property BayProductVendorID As String = ""
    Public Property BayProductLabelName As String = ""
End Class
