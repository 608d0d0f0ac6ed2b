Friend Class clsDsxGraderPendingTransactions
    Inherits System.Data.DataSet

    Private dtxGraderPendingTransactions As clsDbxGraderPendingTransactions.clsDtxGraderPendingTransactions

    <System.Diagnostics.DebuggerStepThrough()> _
    Public Sub New()
        MyBase.New()
        Me.BeginInit()
        Me.InitClass()
        Me.EndInit()
    End Sub

    <System.ComponentModel.Browsable(False), _
     System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Content)> _
    Public ReadOnly Property xGraderPendingTransactions() As clsDbxGraderPendingTransactions.clsDtxGraderPendingTransactions
        Get
            Return Me.dtxGraderPendingTransactions
        End Get
    End Property

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitClass()
        Me.DataSetName = "xGraderPendingTransactions"
        Me.Prefix = ""
        Me.Namespace = "http://tempuri.org/xGraderPendingTransactions.xsd"
        Me.EnforceConstraints = True
        Me.dtxGraderPendingTransactions = New clsDbxGraderPendingTransactions.clsDtxGraderPendingTransactions()
        MyBase.Tables.Add(Me.dtxGraderPendingTransactions)
    End Sub

End Class
