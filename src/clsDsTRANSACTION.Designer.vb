Friend Class clsDsTRANSACTION
    Inherits System.Data.DataSet

    Private dtTRANSACTION As clsDbTRANSACTION.clsDtTRANSACTION

    <System.Diagnostics.DebuggerStepThrough()> _
    Public Sub New()
        MyBase.New()
        Me.BeginInit()
        Me.InitClass()
        Me.EndInit()
    End Sub

    <System.ComponentModel.Browsable(False), _
     System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Content)> _
    Public ReadOnly Property [TRANSACTION]() As clsDbTRANSACTION.clsDtTRANSACTION
        Get
            Return Me.dtTRANSACTION
        End Get
    End Property

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitClass()
        Me.DataSetName = "TRANSACTION"
        Me.Prefix = ""
        Me.Namespace = "http://tempuri.org/TRANSACTION.xsd"
        Me.EnforceConstraints = True
        Me.dtTRANSACTION = New clsDbTRANSACTION.clsDtTRANSACTION()
        MyBase.Tables.Add(Me.dtTRANSACTION)
    End Sub

End Class
