Option Infer Off
Option Explicit On
Option Strict On

Partial Friend NotInheritable Class clsDbxGraderPendingTransactions

    Partial Friend Class clsDtxGraderPendingTransactions
        Inherits Global.System.Data.TypedTableBase(Of clsDrxGraderPendingTransactions)

        Friend Sub InitVars()
            m_dcGraderTransactionID = MyBase.Columns("GraderTransactionID")
            m_dcBatchNo = MyBase.Columns("BatchNo")
            m_dcLabelTransactionNo = MyBase.Columns("LabelTransactionNo")
            m_dcProductCode = MyBase.Columns("ProductCode")
            m_dcGradeCode = MyBase.Columns("GradeCode")
            m_dcGrowerID = MyBase.Columns("GrowerID")
            m_dcFieldID = MyBase.Columns("FieldID")
            m_dcLotNo = MyBase.Columns("LotNo")
            m_dcOperatorCode = MyBase.Columns("OperatorCode")
            m_dcPackedOnDate = MyBase.Columns("PackedOnDate")
            m_dcExpiryOffset = MyBase.Columns("ExpiryOffset")
            m_dcBestBeforeDate = MyBase.Columns("BestBeforeDate")
            m_dcTransactionPC = MyBase.Columns("TransactionPC")
            m_dcTransactionNote = MyBase.Columns("TransactionNote")
            m_dcIsProcessed = MyBase.Columns("IsProcessed")
            m_dcNoOfRetries = MyBase.Columns("NoOfRetries")
            m_dcDateProcessed = MyBase.Columns("DateProcessed")
            m_dcDateFailed = MyBase.Columns("DateFailed")
            m_dcDateEntered = MyBase.Columns("DateEntered")
        End Sub

        Private Sub InitClass()
            m_dcGraderTransactionID = New Global.System.Data.DataColumn("GraderTransactionID", GetType(Global.System.Guid), Nothing, Global.System.Data.MappingType.Element)
            m_dcGraderTransactionID.AllowDBNull = False
            MyBase.Columns.Add(m_dcGraderTransactionID)
            m_dcBatchNo = New Global.System.Data.DataColumn("BatchNo", GetType(Long), Nothing, Global.System.Data.MappingType.Element)
            m_dcBatchNo.AllowDBNull = False
            MyBase.Columns.Add(m_dcBatchNo)
            m_dcLabelTransactionNo = New Global.System.Data.DataColumn("LabelTransactionNo", GetType(Long), Nothing, Global.System.Data.MappingType.Element)
            m_dcLabelTransactionNo.AllowDBNull = False
            MyBase.Columns.Add(m_dcLabelTransactionNo)
            m_dcProductCode = New Global.System.Data.DataColumn("ProductCode", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            m_dcProductCode.AllowDBNull = True
            MyBase.Columns.Add(m_dcProductCode)
            m_dcGradeCode = New Global.System.Data.DataColumn("GradeCode", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            m_dcGradeCode.AllowDBNull = True
            MyBase.Columns.Add(m_dcGradeCode)
            m_dcGrowerID = New Global.System.Data.DataColumn("GrowerID", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            m_dcGrowerID.AllowDBNull = True
            MyBase.Columns.Add(m_dcGrowerID)
            m_dcFieldID = New Global.System.Data.DataColumn("FieldID", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            m_dcFieldID.AllowDBNull = True
            MyBase.Columns.Add(m_dcFieldID)
            m_dcLotNo = New Global.System.Data.DataColumn("LotNo", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            m_dcLotNo.AllowDBNull = True
            MyBase.Columns.Add(m_dcLotNo)
            m_dcOperatorCode = New Global.System.Data.DataColumn("OperatorCode", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            m_dcOperatorCode.AllowDBNull = False
            MyBase.Columns.Add(m_dcOperatorCode)
            m_dcPackedOnDate = New Global.System.Data.DataColumn("PackedOnDate", GetType(Date), Nothing, Global.System.Data.MappingType.Element)
            m_dcPackedOnDate.AllowDBNull = False
            MyBase.Columns.Add(m_dcPackedOnDate)
            m_dcExpiryOffset = New Global.System.Data.DataColumn("ExpiryOffset", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            m_dcExpiryOffset.AllowDBNull = False
            MyBase.Columns.Add(m_dcExpiryOffset)
            m_dcBestBeforeDate = New Global.System.Data.DataColumn("BestBeforeDate", GetType(Date), Nothing, Global.System.Data.MappingType.Element)
            m_dcBestBeforeDate.AllowDBNull = False
            MyBase.Columns.Add(m_dcBestBeforeDate)
            m_dcTransactionPC = New Global.System.Data.DataColumn("TransactionPC", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            m_dcTransactionPC.AllowDBNull = False
            MyBase.Columns.Add(m_dcTransactionPC)
            m_dcTransactionNote = New Global.System.Data.DataColumn("TransactionNote", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            m_dcTransactionNote.AllowDBNull = True
            MyBase.Columns.Add(m_dcTransactionNote)
            m_dcIsProcessed = New Global.System.Data.DataColumn("IsProcessed", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            m_dcIsProcessed.AllowDBNull = True
            MyBase.Columns.Add(m_dcIsProcessed)
            m_dcNoOfRetries = New Global.System.Data.DataColumn("NoOfRetries", GetType(Short), Nothing, Global.System.Data.MappingType.Element)
            m_dcNoOfRetries.AllowDBNull = True
            MyBase.Columns.Add(m_dcNoOfRetries)
            m_dcDateProcessed = New Global.System.Data.DataColumn("DateProcessed", GetType(Date), Nothing, Global.System.Data.MappingType.Element)
            m_dcDateProcessed.AllowDBNull = True
            MyBase.Columns.Add(m_dcDateProcessed)
            m_dcDateFailed = New Global.System.Data.DataColumn("DateFailed", GetType(Date), Nothing, Global.System.Data.MappingType.Element)
            m_dcDateFailed.AllowDBNull = True
            MyBase.Columns.Add(m_dcDateFailed)
            m_dcDateEntered = New Global.System.Data.DataColumn("DateEntered", GetType(Date), Nothing, Global.System.Data.MappingType.Element)
            m_dcDateEntered.AllowDBNull = True
            MyBase.Columns.Add(m_dcDateEntered)
        End Sub

        Public Function NewxGraderPendingTransactionsRow() As clsDrxGraderPendingTransactions
            Return CType(Me.NewRow, clsDrxGraderPendingTransactions)
        End Function

        Protected Overrides Function NewRowFromBuilder(builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New clsDrxGraderPendingTransactions(builder)
        End Function

        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(clsDrxGraderPendingTransactions)
        End Function

        Protected Overrides Sub OnRowChanged(e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)

            RaiseEvent xGraderPendingTransactionsRowChanged(Me, New clsDtxGraderPendingTransactionsRowChangeEventArgs(CType(e.Row, clsDrxGraderPendingTransactions), e.Action))

        End Sub

        Protected Overrides Sub OnRowChanging(e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)

            RaiseEvent xGraderPendingTransactionsRowChanging(Me, New clsDtxGraderPendingTransactionsRowChangeEventArgs(CType(e.Row, clsDrxGraderPendingTransactions), e.Action))

        End Sub

        Protected Overrides Sub OnRowDeleted(e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)

            RaiseEvent xGraderPendingTransactionsRowDeleted(Me, New clsDtxGraderPendingTransactionsRowChangeEventArgs(CType(e.Row, clsDrxGraderPendingTransactions), e.Action))

        End Sub

        Protected Overrides Sub OnRowDeleting(e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)

            RaiseEvent xGraderPendingTransactionsRowDeleting(Me, New clsDtxGraderPendingTransactionsRowChangeEventArgs(CType(e.Row, clsDrxGraderPendingTransactions), e.Action))

        End Sub

        Public Sub RemovexGraderPendingTransactionsRow(row As clsDrxGraderPendingTransactions)
            Me.Rows.Remove(row)
        End Sub

        Public Delegate Sub xGraderPendingTransactionsRowChangeEventHandler(sender As Object, e As clsDtxGraderPendingTransactionsRowChangeEventArgs)

    End Class

    Partial Friend Class clsDrxGraderPendingTransactions
        Inherits Global.System.Data.DataRow

        Private m_dtxGraderPendingTransactions As clsDtxGraderPendingTransactions

        Friend Sub New(rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            m_dtxGraderPendingTransactions = CType(Me.Table, clsDtxGraderPendingTransactions)
        End Sub

        Public Property GraderTransactionID() As Global.System.Guid
            Get
                Dim ret As Object
                ret = MyBase.Item(Me.m_dtxGraderPendingTransactions.GraderTransactionIDColumn)
                If (ret Is Nothing) Then
                    Return New Global.System.Guid()
                Else
                    Return CType(ret, Global.System.Guid)
                End If
            End Get
            Set(value As Global.System.Guid)
                MyBase.Item(Me.m_dtxGraderPendingTransactions.GraderTransactionIDColumn) = value
            End Set
        End Property

        Public Property BatchNo() As Long
            Get
                Return CType(MyBase.Item(Me.m_dtxGraderPendingTransactions.BatchNoColumn), Long)
            End Get
            Set(value As Long)
                MyBase.Item(Me.m_dtxGraderPendingTransactions.BatchNoColumn) = value
            End Set
        End Property

        Public Property LabelTransactionNo() As Long
            Get
                Return CType(MyBase.Item(Me.m_dtxGraderPendingTransactions.LabelTransactionNoColumn), Long)
            End Get
            Set(value As Long)
                MyBase.Item(Me.m_dtxGraderPendingTransactions.LabelTransactionNoColumn) = value
            End Set
        End Property

        Public Property ProductCode() As String
            Get
                Try
                    Return CType(MyBase.Item(Me.m_dtxGraderPendingTransactions.ProductCodeColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ProductCode' in table 'dtDataTable' is DBNull.", e)
                End Try
            End Get
            Set(value As String)
                MyBase.Item(Me.m_dtxGraderPendingTransactions.ProductCodeColumn) = value
            End Set
        End Property

        Public Function IsProductCodeNull() As Boolean
            Return Me.IsNull(Me.m_dtxGraderPendingTransactions.ProductCodeColumn)
        End Function

        Public Sub SetProductCodeNull()
            MyBase.Item(Me.m_dtxGraderPendingTransactions.ProductCodeColumn) = Global.System.Convert.DBNull
        End Sub

        Public Property GradeCode() As String
            Get
                Try
                    Return CType(MyBase.Item(Me.m_dtxGraderPendingTransactions.GradeCodeColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'GradeCode' in table 'dtDataTable' is DBNull.", e)
                End Try
            End Get
            Set(value As String)
                MyBase.Item(Me.m_dtxGraderPendingTransactions.GradeCodeColumn) = value
            End Set
        End Property

        Public Function IsGradeCodeNull() As Boolean
            Return Me.IsNull(Me.m_dtxGraderPendingTransactions.GradeCodeColumn)
        End Function

        Public Sub SetGradeCodeNull()
            MyBase.Item(Me.m_dtxGraderPendingTransactions.GradeCodeColumn) = Global.System.Convert.DBNull
        End Sub

        Public Property GrowerID() As String
            Get
                Try
                    Return CType(MyBase.Item(Me.m_dtxGraderPendingTransactions.GrowerIDColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'GrowerID' in table 'dtDataTable' is DBNull.", e)
                End Try
            End Get
            Set(value As String)
                MyBase.Item(Me.m_dtxGraderPendingTransactions.GrowerIDColumn) = value
            End Set
        End Property

        Public Function IsGrowerIDNull() As Boolean
            Return Me.IsNull(Me.m_dtxGraderPendingTransactions.GrowerIDColumn)
        End Function

        Public Sub SetGrowerIDNull()
            MyBase.Item(Me.m_dtxGraderPendingTransactions.GrowerIDColumn) = Global.System.Convert.DBNull
        End Sub

        Public Property FieldID() As String
            Get
                Try
                    Return CType(MyBase.Item(Me.m_dtxGraderPendingTransactions.FieldIDColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'FieldID' in table 'dtDataTable' is DBNull.", e)
                End Try
            End Get
            Set(value As String)
                MyBase.Item(Me.m_dtxGraderPendingTransactions.FieldIDColumn) = value
            End Set
        End Property

        Public Function IsFieldIDNull() As Boolean
            Return Me.IsNull(Me.m_dtxGraderPendingTransactions.FieldIDColumn)
        End Function

        Public Sub SetFieldIDNull()
            MyBase.Item(Me.m_dtxGraderPendingTransactions.FieldIDColumn) = Global.System.Convert.DBNull
        End Sub

        Public Property LotNo() As String
            Get
                Try
                    Return CType(MyBase.Item(Me.m_dtxGraderPendingTransactions.LotNoColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'LotNo' in table 'dtDataTable' is DBNull.", e)
                End Try
            End Get
            Set(value As String)
                MyBase.Item(Me.m_dtxGraderPendingTransactions.LotNoColumn) = value
            End Set
        End Property

        Public Function IsLotNoNull() As Boolean
            Return Me.IsNull(Me.m_dtxGraderPendingTransactions.LotNoColumn)
        End Function

        Public Sub SetLotNoNull()
            MyBase.Item(Me.m_dtxGraderPendingTransactions.LotNoColumn) = Global.System.Convert.DBNull
        End Sub

        Public Property OperatorCode() As Integer
            Get
                Return CType(MyBase.Item(Me.m_dtxGraderPendingTransactions.OperatorCodeColumn), Integer)
            End Get
            Set(value As Integer)
                MyBase.Item(Me.m_dtxGraderPendingTransactions.OperatorCodeColumn) = value
            End Set
        End Property

        Public Property PackedOnDate() As Date
            Get
                Return CType(MyBase.Item(Me.m_dtxGraderPendingTransactions.PackedOnDateColumn), Date)
            End Get
            Set(value As Date)
                MyBase.Item(Me.m_dtxGraderPendingTransactions.PackedOnDateColumn) = value
            End Set
        End Property

        Public Property ExpiryOffset() As Integer
            Get
                Return CType(MyBase.Item(Me.m_dtxGraderPendingTransactions.ExpiryOffsetColumn), Integer)
            End Get
            Set(value As Integer)
                MyBase.Item(Me.m_dtxGraderPendingTransactions.ExpiryOffsetColumn) = value
            End Set
        End Property

        Public Property BestBeforeDate() As Date
            Get
                Return CType(MyBase.Item(Me.m_dtxGraderPendingTransactions.BestBeforeDateColumn), Date)
            End Get
            Set(value As Date)
                MyBase.Item(Me.m_dtxGraderPendingTransactions.BestBeforeDateColumn) = value
            End Set
        End Property

        Public Property TransactionPC() As String
            Get
                Return CType(MyBase.Item(Me.m_dtxGraderPendingTransactions.TransactionPCColumn), String)
            End Get
            Set(value As String)
                MyBase.Item(Me.m_dtxGraderPendingTransactions.TransactionPCColumn) = value
            End Set
        End Property

        Public Property TransactionNote() As String
            Get
                Try
                    Return CType(MyBase.Item(Me.m_dtxGraderPendingTransactions.TransactionNoteColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'TransactionNote' in table 'dtDataTable' is DBNull.", e)
                End Try
            End Get
            Set(value As String)
                MyBase.Item(Me.m_dtxGraderPendingTransactions.TransactionNoteColumn) = value
            End Set
        End Property

        Public Function IsTransactionNoteNull() As Boolean
            Return Me.IsNull(Me.m_dtxGraderPendingTransactions.TransactionNoteColumn)
        End Function

        Public Sub SetTransactionNoteNull()
            MyBase.Item(Me.m_dtxGraderPendingTransactions.TransactionNoteColumn) = Global.System.Convert.DBNull
        End Sub

        Public Property IsProcessed() As Boolean
            Get
                Try
                    Return CType(MyBase.Item(Me.m_dtxGraderPendingTransactions.IsProcessedColumn), Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'IsProcessed' in table 'dtDataTable' is DBNull.", e)
                End Try
            End Get
            Set(value As Boolean)
                MyBase.Item(Me.m_dtxGraderPendingTransactions.IsProcessedColumn) = value
            End Set
        End Property

        Public Function IsIsProcessedNull() As Boolean
            Return Me.IsNull(Me.m_dtxGraderPendingTransactions.IsProcessedColumn)
        End Function

        Public Sub SetIsProcessedNull()
            MyBase.Item(Me.m_dtxGraderPendingTransactions.IsProcessedColumn) = Global.System.Convert.DBNull
        End Sub

        Public Property NoOfRetries() As Short
            Get
                Try
                    Return CType(MyBase.Item(Me.m_dtxGraderPendingTransactions.NoOfRetriesColumn), Short)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'NoOfRetries' in table 'dtDataTable' is DBNull.", e)
                End Try
            End Get
            Set(value As Short)
                MyBase.Item(Me.m_dtxGraderPendingTransactions.NoOfRetriesColumn) = value
            End Set
        End Property

        Public Function IsNoOfRetriesNull() As Boolean
            Return Me.IsNull(Me.m_dtxGraderPendingTransactions.NoOfRetriesColumn)
        End Function

        Public Sub SetNoOfRetriesNull()
            MyBase.Item(Me.m_dtxGraderPendingTransactions.NoOfRetriesColumn) = Global.System.Convert.DBNull
        End Sub

        Public Property DateProcessed() As Date
            Get
                Try
                    Return CType(MyBase.Item(Me.m_dtxGraderPendingTransactions.DateProcessedColumn), Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'DateProcessed' in table 'dtDataTable' is DBNull.", e)
                End Try
            End Get
            Set(value As Date)
                MyBase.Item(Me.m_dtxGraderPendingTransactions.DateProcessedColumn) = value
            End Set
        End Property

        Public Function IsDateProcessedNull() As Boolean
            Return Me.IsNull(Me.m_dtxGraderPendingTransactions.DateProcessedColumn)
        End Function

        Public Sub SetDateProcessedNull()
            MyBase.Item(Me.m_dtxGraderPendingTransactions.DateProcessedColumn) = Global.System.Convert.DBNull
        End Sub

        Public Property DateFailed() As Date
            Get
                Try
                    Return CType(MyBase.Item(Me.m_dtxGraderPendingTransactions.DateFailedColumn), Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'DateFailed' in table 'dtDataTable' is DBNull.", e)
                End Try
            End Get
            Set(value As Date)
                MyBase.Item(Me.m_dtxGraderPendingTransactions.DateFailedColumn) = value
            End Set
        End Property

        Public Function IsDateFailedNull() As Boolean
            Return Me.IsNull(Me.m_dtxGraderPendingTransactions.DateFailedColumn)
        End Function

        Public Sub SetDateFailedNull()
            MyBase.Item(Me.m_dtxGraderPendingTransactions.DateFailedColumn) = Global.System.Convert.DBNull
        End Sub

        Public Property DateEntered() As Date
            Get
                Try
                    Return CType(MyBase.Item(Me.m_dtxGraderPendingTransactions.DateEnteredColumn), Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'DateEntered' in table 'dtDataTable' is DBNull.", e)
                End Try
            End Get
            Set(value As Date)
                MyBase.Item(Me.m_dtxGraderPendingTransactions.DateEnteredColumn) = value
            End Set
        End Property

        Public Function IsDateEnteredNull() As Boolean
            Return Me.IsNull(Me.m_dtxGraderPendingTransactions.DateEnteredColumn)
        End Function

        Public Sub SetDateEnteredNull()
            MyBase.Item(Me.m_dtxGraderPendingTransactions.DateEnteredColumn) = Global.System.Convert.DBNull
        End Sub

    End Class

    Partial Friend Class clsDtxGraderPendingTransactionsRowChangeEventArgs
        Inherits Global.System.EventArgs

        Private eventRow As clsDrxGraderPendingTransactions

        Private eventAction As Global.System.Data.DataRowAction

        Public Sub New(row As clsDrxGraderPendingTransactions, action As Global.System.Data.DataRowAction)
            MyBase.New()
            Me.eventRow = row
            Me.eventAction = action
        End Sub

        Public ReadOnly Property Row() As clsDrxGraderPendingTransactions
            Get
                Return Me.eventRow
            End Get
        End Property

        Public ReadOnly Property Action() As Global.System.Data.DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property
    End Class
End Class
