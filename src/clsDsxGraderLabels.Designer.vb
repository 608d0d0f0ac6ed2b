Friend Class clsDsxGraderLabels
    Inherits System.Data.DataSet

    Private dtxGraderLabels As clsDbxGraderLabels.clsDtxGraderLabels

    <System.Diagnostics.DebuggerStepThrough()> _
    Public Sub New()
        MyBase.New()
        Me.BeginInit()
        Me.InitClass()
        Me.EndInit()
    End Sub

    <System.ComponentModel.Browsable(False), _
     System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Content)> _
    Public ReadOnly Property xGraderLabels() As clsDbxGraderLabels.clsDtxGraderLabels
        Get
            Return Me.dtxGraderLabels
        End Get
    End Property

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitClass()
        Me.DataSetName = "xGraderLabels"
        Me.Prefix = ""
        Me.Namespace = "http://tempuri.org/xGraderLabels.xsd"
        Me.EnforceConstraints = True
        Me.dtxGraderLabels = New clsDbxGraderLabels.clsDtxGraderLabels()
        MyBase.Tables.Add(Me.dtxGraderLabels)
    End Sub

End Class
