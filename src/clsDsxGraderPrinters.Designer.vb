Friend Class clsDsxGraderPrinters
    Inherits System.Data.DataSet

    Private dtxGraderPrinters As clsDbxGraderPrinters.clsDtxGraderPrinters

    <System.Diagnostics.DebuggerStepThrough()> _
    Public Sub New()
        MyBase.New()
        Me.BeginInit()
        Me.InitClass()
        Me.EndInit()
    End Sub

    <System.ComponentModel.Browsable(False), _
     System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Content)> _
    Public ReadOnly Property xGraderPrinters() As clsDbxGraderPrinters.clsDtxGraderPrinters
        Get
            Return Me.dtxGraderPrinters
        End Get
    End Property

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitClass()
        Me.DataSetName = "xGraderPrinters"
        Me.Prefix = ""
        Me.Namespace = "http://tempuri.org/xGraderPrinters.xsd"
        Me.EnforceConstraints = True
        Me.dtxGraderPrinters = New clsDbxGraderPrinters.clsDtxGraderPrinters()
        MyBase.Tables.Add(Me.dtxGraderPrinters)
    End Sub

End Class
