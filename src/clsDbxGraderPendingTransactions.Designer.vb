Option Strict On
Option Explicit On


Partial Friend Class clsDbxGraderPendingTransactions

  ' DataTable: xGraderPendingTransactions
  Partial Friend Class clsDtxGraderPendingTransactions
    Inherits Global.System.Data.TypedTableBase(Of clsDrxGraderPendingTransactions)

    Private m_dcGraderTransactionID As Global.System.Data.DataColumn

    Private m_dcBatchNo As Global.System.Data.DataColumn

    Private m_dcLabelTransactionNo As Global.System.Data.DataColumn

    Private m_dcProductCode As Global.System.Data.DataColumn

    Private m_dcGradeCode As Global.System.Data.DataColumn

    Private m_dcGrowerID As Global.System.Data.DataColumn

    Private m_dcFieldID As Global.System.Data.DataColumn

    Private m_dcLotNo As Global.System.Data.DataColumn

    Private m_dcOperatorCode As Global.System.Data.DataColumn

    Private m_dcPackedOnDate As Global.System.Data.DataColumn

    Private m_dcExpiryOffset As Global.System.Data.DataColumn

    Private m_dcBestBeforeDate As Global.System.Data.DataColumn

    Private m_dcTransactionPC As Global.System.Data.DataColumn

    Private m_dcTransactionNote As Global.System.Data.DataColumn

    Private m_dcIsProcessed As Global.System.Data.DataColumn

    Private m_dcNoOfRetries As Global.System.Data.DataColumn

    Private m_dcDateProcessed As Global.System.Data.DataColumn

    Private m_dcDateFailed As Global.System.Data.DataColumn

    Private m_dcDateEntered As Global.System.Data.DataColumn

    Public Sub New()
      MyBase.New
      Me.TableName = "xGraderPendingTransactions"
      Me.BeginInit
      Me.InitClass
      Me.EndInit
    End Sub

    Friend Sub New(ByVal table As Global.System.Data.DataTable)
      MyBase.New
      Me.TableName = table.TableName
      If (table.CaseSensitive <> table.DataSet.CaseSensitive) Then
        Me.CaseSensitive = table.CaseSensitive
      End If
      If (table.Locale.ToString <> table.DataSet.Locale.ToString) Then
        Me.Locale = table.Locale
      End If
      If (table.Namespace <> table.DataSet.Namespace) Then
        Me.Namespace = table.Namespace
      End If
      Me.Prefix = table.Prefix
      Me.MinimumCapacity = table.MinimumCapacity
    End Sub

    Protected Sub New(ByVal info As Global.System.Runtime.Serialization.SerializationInfo, ByVal context As Global.System.Runtime.Serialization.StreamingContext)
      MyBase.New(info, context)
      Me.InitVars
    End Sub

    Public ReadOnly Property GraderTransactionIDColumn() As Global.System.Data.DataColumn
      Get
        Return Me.m_dcGraderTransactionID
      End Get
    End Property

    Public ReadOnly Property BatchNoColumn() As Global.System.Data.DataColumn
      Get
        Return Me.m_dcBatchNo
      End Get
    End Property

    Public ReadOnly Property LabelTransactionNoColumn() As Global.System.Data.DataColumn
      Get
        Return Me.m_dcLabelTransactionNo
      End Get
    End Property

    Public ReadOnly Property ProductCodeColumn() As Global.System.Data.DataColumn
      Get
        Return Me.m_dcProductCode
      End Get
    End Property

    Public ReadOnly Property GradeCodeColumn() As Global.System.Data.DataColumn
      Get
        Return Me.m_dcGradeCode
      End Get
    End Property

    Public ReadOnly Property GrowerIDColumn() As Global.System.Data.DataColumn
      Get
        Return Me.m_dcGrowerID
      End Get
    End Property

    Public ReadOnly Property FieldIDColumn() As Global.System.Data.DataColumn
      Get
        Return Me.m_dcFieldID
      End Get
    End Property

    Public ReadOnly Property LotNoColumn() As Global.System.Data.DataColumn
      Get
        Return Me.m_dcLotNo
      End Get
    End Property

    Public ReadOnly Property OperatorCodeColumn() As Global.System.Data.DataColumn
      Get
        Return Me.m_dcOperatorCode
      End Get
    End Property

    Public ReadOnly Property PackedOnDateColumn() As Global.System.Data.DataColumn
      Get
        Return Me.m_dcPackedOnDate
      End Get
    End Property

    Public ReadOnly Property ExpiryOffsetColumn() As Global.System.Data.DataColumn
      Get
        Return Me.m_dcExpiryOffset
      End Get
    End Property

    Public ReadOnly Property BestBeforeDateColumn() As Global.System.Data.DataColumn
      Get
        Return Me.m_dcBestBeforeDate
      End Get
    End Property

    Public ReadOnly Property TransactionPCColumn() As Global.System.Data.DataColumn
      Get
        Return Me.m_dcTransactionPC
      End Get
    End Property

    Public ReadOnly Property TransactionNoteColumn() As Global.System.Data.DataColumn
      Get
        Return Me.m_dcTransactionNote
      End Get
    End Property

    Public ReadOnly Property IsProcessedColumn() As Global.System.Data.DataColumn
      Get
        Return Me.m_dcIsProcessed
      End Get
    End Property

    Public ReadOnly Property NoOfRetriesColumn() As Global.System.Data.DataColumn
      Get
        Return Me.m_dcNoOfRetries
      End Get
    End Property

    Public ReadOnly Property DateProcessedColumn() As Global.System.Data.DataColumn
      Get
        Return Me.m_dcDateProcessed
      End Get
    End Property

    Public ReadOnly Property DateFailedColumn() As Global.System.Data.DataColumn
      Get
        Return Me.m_dcDateFailed
      End Get
    End Property

    Public ReadOnly Property DateEnteredColumn() As Global.System.Data.DataColumn
      Get
        Return Me.m_dcDateEntered
      End Get
    End Property

    Public ReadOnly Property Count() As Integer
      Get
        Return Me.Rows.Count
      End Get
    End Property

    Public Default ReadOnly Property Item(ByVal index As Integer) As clsDrxGraderPendingTransactions
      Get
        Return CType(Me.Rows(index),clsDrxGraderPendingTransactions)
      End Get
    End Property

    Public Event xGraderPendingTransactionsRowChanging As xGraderPendingTransactionsRowChangeEventHandler

    Public Event xGraderPendingTransactionsRowChanged As xGraderPendingTransactionsRowChangeEventHandler

    Public Event xGraderPendingTransactionsRowDeleting As xGraderPendingTransactionsRowChangeEventHandler

    Public Event xGraderPendingTransactionsRowDeleted As xGraderPendingTransactionsRowChangeEventHandler

    Public Overloads Sub AddxGraderPendingTransactionsRow(ByVal row As clsDrxGraderPendingTransactions)
      Me.Rows.Add(row)
    End Sub

    Public Overloads Function AddxGraderPendingTransactionsRow( _
                ByVal GraderTransactionID As System.Guid,  _
                ByVal BatchNo As Long,  _
                ByVal LabelTransactionNo As Long,  _
                ByVal ProductCode As String,  _
                ByVal GradeCode As String,  _
                ByVal GrowerID As String,  _
                ByVal FieldID As String,  _
                ByVal LotNo As String,  _
                ByVal OperatorCode As Integer,  _
                ByVal PackedOnDate As Date,  _
                ByVal ExpiryOffset As Integer,  _
                ByVal BestBeforeDate As Date,  _
                ByVal TransactionPC As String,  _
                ByVal TransactionNote As String,  _
                ByVal IsProcessed As Boolean,  _
                ByVal NoOfRetries As Short,  _
                ByVal DateProcessed As Date,  _
                ByVal DateFailed As Date,  _
                ByVal DateEntered As Date) As clsDrxGraderPendingTransactions
      Dim rowxGraderPendingTransactionsRow As clsDrxGraderPendingTransactions = CType(Me.NewRow,clsDrxGraderPendingTransactions)
      Dim columnValuesArray() As Object = New Object() {GraderTransactionID, BatchNo, LabelTransactionNo, ProductCode, GradeCode, GrowerID, FieldID, LotNo, OperatorCode, PackedOnDate, ExpiryOffset, BestBeforeDate, TransactionPC, TransactionNote, IsProcessed, NoOfRetries, DateProcessed, DateFailed, DateEntered}
      rowxGraderPendingTransactionsRow.ItemArray = columnValuesArray
      Me.Rows.Add(rowxGraderPendingTransactionsRow)
      Return rowxGraderPendingTransactionsRow
    End Function

    Public Overrides Function Clone() As Global.System.Data.DataTable
      Dim cln As clsDtxGraderPendingTransactions = CType(MyBase.Clone,clsDtxGraderPendingTransactions)
      cln.InitVars
      Return cln
    End Function

    Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
      Return New clsDtxGraderPendingTransactions
    End Function

  End Class

End Class
