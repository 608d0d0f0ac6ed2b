' Defines the in-memory table and row types for transaction records. The table class lays out
' twenty-six typed columns, creates rows of its own row class, and re-raises the standard row
' change and delete notifications as typed events. Each row caches its owning table when it is
' built, then reads and writes cells through that table's column objects, converting each value to
' the property's declared type on read. Fourteen columns accept DBNull, and for each of those the
' row offers a null test, a null setter, and a getter that turns a failed cast into
' StrongTypingException. InitClass fills the column fields and adds them to Columns, so the table
' has no schema until it has run.
Option Strict Off
Option Explicit On

Partial Friend NotInheritable Class clsDbTRANSACTION

    Partial Friend Class clsDtTRANSACTION
        Inherits TypedTableBase(Of clsDrTRANSACTION)

        ''' <summary>
        ''' Columns are added in a fixed order, and that order sets each column's ordinal:
        ''' fldTransactionID is ordinal 0 and fldTransactionLot is ordinal 25. Any code that reads
        ''' or fills ItemArray by position depends on this order, so inserting a column here shifts
        ''' every later position. Every column is created with a Nothing expression and
        ''' MappingType.Element, so each holds a stored value (none is computed) and is written as a
        ''' child element in XML. Running this twice would add a second column with an existing
        ''' name, which Columns.Add rejects with DuplicateNameException.
        ''' </summary>
        Private Sub InitClass()
            ' InitClass gives this column only a type and AllowDBNull. It sets no default value,
            ' no auto-increment and no unique constraint, so a row from NewTRANSACTIONRow holds
            ' DBNull here until the caller assigns an ID.
            m_dcfldTransactionID = New DataColumn("fldTransactionID", GetType(System.Int64), Nothing, System.Data.MappingType.Element)
            ' fldTransactionPieces is the one exception: every other column from fldTransactionID
            ' through fldTransactionCarton is non-nullable, twelve in all. Rows.Add rejects a row
            ' that still holds DBNull in any of them, so callers must set all twelve before adding
            ' the row.
            m_dcfldTransactionID.AllowDBNull = False
            Columns.Add(m_dcfldTransactionID)
            ' InitClass sets no MaxLength on any string column, so the table does not limit the
            ' length of the text stored here or in the other string columns.
            m_dcfldProductCode = New DataColumn("fldProductCode", GetType(System.String), Nothing, System.Data.MappingType.Element)
            m_dcfldProductCode.AllowDBNull = False
            Columns.Add(m_dcfldProductCode)
            m_dcfldGradeCode = New DataColumn("fldGradeCode", GetType(System.String), Nothing, System.Data.MappingType.Element)
            m_dcfldGradeCode.AllowDBNull = False
            Columns.Add(m_dcfldGradeCode)
            m_dcfldTransactionFresh = New DataColumn("fldTransactionFresh", GetType(Boolean), Nothing, System.Data.MappingType.Element)
            m_dcfldTransactionFresh.AllowDBNull = False
            Columns.Add(m_dcfldTransactionFresh)
            m_dcfldPackageCode = New DataColumn("fldPackageCode", GetType(System.String), Nothing, System.Data.MappingType.Element)
            m_dcfldPackageCode.AllowDBNull = False
            Columns.Add(m_dcfldPackageCode)
            m_dcfldTransactionDateTime = New DataColumn("fldTransactionDateTime", GetType(System.DateTime), Nothing, System.Data.MappingType.Element)
            m_dcfldTransactionDateTime.AllowDBNull = False
            Columns.Add(m_dcfldTransactionDateTime)
            ' The offset and the expiry date are two independent stored columns, since both have a
            ' Nothing expression. The table never derives one from the other, so code that changes
            ' one must keep the other consistent itself.
            m_dcfldTransactionExpiryOffset = New DataColumn("fldTransactionExpiryOffset", GetType(Integer), Nothing, System.Data.MappingType.Element)
            m_dcfldTransactionExpiryOffset.AllowDBNull = False
            Columns.Add(m_dcfldTransactionExpiryOffset)
            m_dcfldTransactionExpiryDate = New DataColumn("fldTransactionExpiryDate", GetType(System.DateTime), Nothing, System.Data.MappingType.Element)
            m_dcfldTransactionExpiryDate.AllowDBNull = False
            Columns.Add(m_dcfldTransactionExpiryDate)
            ' This column is nullable, unlike the non-nullable columns around it. That is why its
            ' row property has a null test and a null setter, and why its getter wraps the cast
            ' failure.
            m_dcfldTransactionPieces = New DataColumn("fldTransactionPieces", GetType(Integer), Nothing, System.Data.MappingType.Element)
            m_dcfldTransactionPieces.AllowDBNull = True
            Columns.Add(m_dcfldTransactionPieces)
            m_dcfldTransactionNetWeight = New DataColumn("fldTransactionNetWeight", GetType(System.Decimal), Nothing, System.Data.MappingType.Element)
            m_dcfldTransactionNetWeight.AllowDBNull = False
            Columns.Add(m_dcfldTransactionNetWeight)
            m_dcfldTransactionExport = New DataColumn("fldTransactionExport", GetType(Boolean), Nothing, System.Data.MappingType.Element)
            m_dcfldTransactionExport.AllowDBNull = False
            Columns.Add(m_dcfldTransactionExport)
            ' The column type is Int16, so only values from -32768 to 32767 can be stored here.
            ' The row property's Short type enforces the same range when the caller compiles
            ' against it.
            m_dcfldOperatorCode = New DataColumn("fldOperatorCode", GetType(Short), Nothing, System.Data.MappingType.Element)
            m_dcfldOperatorCode.AllowDBNull = False
            Columns.Add(m_dcfldOperatorCode)
            m_dcfldTransactionCarton = New DataColumn("fldTransactionCarton", GetType(Boolean), Nothing, System.Data.MappingType.Element)
            m_dcfldTransactionCarton.AllowDBNull = False
            Columns.Add(m_dcfldTransactionCarton)
            m_dcfldProductEAN = New DataColumn("fldProductEAN", GetType(System.Int64), Nothing, System.Data.MappingType.Element)
            m_dcfldProductEAN.AllowDBNull = True
            Columns.Add(m_dcfldProductEAN)
            ' Every column from here to the end of InitClass accepts DBNull, thirteen in all. A
            ' new row can therefore be added with any of them left unset.
            m_dcfldTransactionStateID = New DataColumn("fldTransactionStateID", GetType(System.Int64), Nothing, System.Data.MappingType.Element)
            m_dcfldTransactionStateID.AllowDBNull = True
            Columns.Add(m_dcfldTransactionStateID)
            m_dcfldTransactionSold = New DataColumn("fldTransactionSold", GetType(Boolean), Nothing, System.Data.MappingType.Element)
            m_dcfldTransactionSold.AllowDBNull = True
            Columns.Add(m_dcfldTransactionSold)
            m_dcfldTransactionPC = New DataColumn("fldTransactionPC", GetType(System.String), Nothing, System.Data.MappingType.Element)
            m_dcfldTransactionPC.AllowDBNull = True
            Columns.Add(m_dcfldTransactionPC)
            m_dcfldBatchID = New DataColumn("fldBatchID", GetType(System.Int64), Nothing, System.Data.MappingType.Element)
            m_dcfldBatchID.AllowDBNull = True
            Columns.Add(m_dcfldBatchID)
            ' The column name is used exactly as spelled here. The row property, the null helpers
            ' and any lookup by name must all use the same spelling, or a name lookup will not
            ' find the column.
            m_dcfldTrasnactionMark = New DataColumn("fldTrasnactionMark", GetType(Boolean), Nothing, System.Data.MappingType.Element)
            m_dcfldTrasnactionMark.AllowDBNull = True
            Columns.Add(m_dcfldTrasnactionMark)
            m_dcfldTrasnactionNote = New DataColumn("fldTrasnactionNote", GetType(System.String), Nothing, System.Data.MappingType.Element)
            m_dcfldTrasnactionNote.AllowDBNull = True
            Columns.Add(m_dcfldTrasnactionNote)
            m_dcfldTransactionSupplier = New DataColumn("fldTransactionSupplier", GetType(System.String), Nothing, System.Data.MappingType.Element)
            m_dcfldTransactionSupplier.AllowDBNull = True
            Columns.Add(m_dcfldTransactionSupplier)
            m_dcfldTransactionTareWeight = New DataColumn("fldTransactionTareWeight", GetType(System.Decimal), Nothing, System.Data.MappingType.Element)
            m_dcfldTransactionTareWeight.AllowDBNull = True
            Columns.Add(m_dcfldTransactionTareWeight)
            m_dcfldTransactionPrice = New DataColumn("fldTransactionPrice", GetType(System.Decimal), Nothing, System.Data.MappingType.Element)
            m_dcfldTransactionPrice.AllowDBNull = True
            Columns.Add(m_dcfldTransactionPrice)
            m_dcfldTransactionCustomer = New DataColumn("fldTransactionCustomer", GetType(System.String), Nothing, System.Data.MappingType.Element)
            m_dcfldTransactionCustomer.AllowDBNull = True
            Columns.Add(m_dcfldTransactionCustomer)
            m_dcfldExternalSerial = New DataColumn("fldExternalSerial", GetType(System.String), Nothing, System.Data.MappingType.Element)
            m_dcfldExternalSerial.AllowDBNull = True
            Columns.Add(m_dcfldExternalSerial)
            m_dcfldTransactionLot = New DataColumn("fldTransactionLot", GetType(System.String), Nothing, System.Data.MappingType.Element)
            m_dcfldTransactionLot.AllowDBNull = True
            Columns.Add(m_dcfldTransactionLot)
        End Sub

        ''' <summary>
        ''' This uses Rows.Remove, not Delete, so the row leaves the collection at once rather than
        ''' being marked Deleted. A data adapter update therefore sees no pending delete for it.
        ''' Removal still raises the deleting and deleted notifications, so the typed events below
        ''' fire.
        ''' </summary>
        Public Sub RemoveTRANSACTIONRow(ByVal row As clsDrTRANSACTION)
            Rows.Remove(row)
        End Sub

        ''' <summary>
        ''' The base NewRow calls NewRowFromBuilder below, so the cast always succeeds. The new row
        ''' is detached: it belongs to this table's schema but is not in Rows until the caller adds
        ''' it, and its non-nullable columns must be filled first.
        ''' </summary>
        Public Function NewTRANSACTIONRow() As clsDrTRANSACTION
            Return CType(Me.NewRow, clsDrTRANSACTION)
        End Function

        ''' <summary>
        ''' This override makes every row this table creates a clsDrTRANSACTION, including rows from
        ''' NewRow, Load and merges. That guarantee is what lets the casts in NewTRANSACTIONRow and
        ''' in the event overrides succeed.
        ''' </summary>
        Protected Overrides Function NewRowFromBuilder(ByVal builder As DataRowBuilder) As DataRow
            Return New clsDrTRANSACTION(builder)
        End Function

        ''' <summary>
        ''' The base DataTable uses this type when it needs to build arrays of rows, so those arrays
        ''' hold clsDrTRANSACTION elements rather than plain DataRow.
        ''' </summary>
        Protected Overrides Function GetRowType() As System.Type
            Return GetType(clsDrTRANSACTION)
        End Function

        ''' <summary>
        ''' The base call runs first, so handlers of the untyped RowChanged event run before
        ''' handlers of the typed event. The row has already been changed at this point.
        ''' </summary>
        Protected Overrides Sub OnRowChanged(ByVal e As DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            ' The event's backing field is Nothing while no handler is attached. Checking it first
            ' skips building an args object that nobody would receive.
            If (Not (TRANSACTIONRowChangedEvent) Is Nothing) Then
                RaiseEvent TRANSACTIONRowChanged(Me, New clsDtTRANSACTIONRowChangeEventArgs(CType(e.Row, clsDrTRANSACTION), e.Action))
            End If
        End Sub

        ''' <summary>
        ''' This fires before the change is committed. An exception thrown by a handler of either
        ''' the untyped or the typed event propagates to the caller and stops the change.
        ''' </summary>
        Protected Overrides Sub OnRowChanging(ByVal e As DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            If (Not (TRANSACTIONRowChangingEvent) Is Nothing) Then
                RaiseEvent TRANSACTIONRowChanging(Me, New clsDtTRANSACTIONRowChangeEventArgs(CType(e.Row, clsDrTRANSACTION), e.Action))
            End If
        End Sub

        ''' <summary>
        ''' By this point the row's RowState is Deleted, so reading its current values throws
        ''' DeletedRowInaccessibleException. Handlers of the typed event must read values with
        ''' DataRowVersion.Original instead.
        ''' </summary>
        Protected Overrides Sub OnRowDeleted(ByVal e As DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            If (Not (TRANSACTIONRowDeletedEvent) Is Nothing) Then
                RaiseEvent TRANSACTIONRowDeleted(Me, New clsDtTRANSACTIONRowChangeEventArgs(CType(e.Row, clsDrTRANSACTION), e.Action))
            End If
        End Sub

        ''' <summary>
        ''' This fires before the delete takes effect, so handlers can still read the row's current
        ''' values through its typed properties.
        ''' </summary>
        Protected Overrides Sub OnRowDeleting(ByVal e As DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            If (Not (TRANSACTIONRowDeletingEvent) Is Nothing) Then
                RaiseEvent TRANSACTIONRowDeleting(Me, New clsDtTRANSACTIONRowChangeEventArgs(CType(e.Row, clsDrTRANSACTION), e.Action))
            End If
        End Sub

        ''' <summary>
        ''' This is the handler signature for all four typed row events. The sender is the table and
        ''' e carries the typed row and the action.
        ''' </summary>
        Public Delegate Sub TRANSACTIONRowChangeEventHandler(ByVal sender As Object, ByVal e As clsDtTRANSACTIONRowChangeEventArgs)
    End Class

    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Friend Class clsDrTRANSACTION
        Inherits DataRow
        ''' <summary>
        ''' This field is set once in the constructor and never reassigned. Every property reaches
        ''' its column object through it, so cells are addressed by DataColumn rather than by name
        ''' or ordinal.
        ''' </summary>
        Private m_dtTRANSACTION As clsDtTRANSACTION

        Friend Sub New(ByVal rb As DataRowBuilder)
            MyBase.New(rb)
            ' The base constructor takes the table from the builder. The cast succeeds because
            ' only clsDtTRANSACTION builds this row type through NewRowFromBuilder.
            Me.m_dtTRANSACTION = CType(Me.Table, clsDtTRANSACTION)
        End Sub

        ''' <summary>
        ''' This getter has no catch, unlike the getters of nullable columns. If the cell holds
        ''' DBNull, for example on a detached new row whose ID was never set, CType raises
        ''' InvalidCastException directly.
        ''' </summary>
        Public Property fldTransactionID() As System.Int64
            Get
                Return CType(Me(Me.m_dtTRANSACTION.fldTransactionIDColumn), System.Int64)
            End Get
            Set(ByVal value As System.Int64)
                Me(Me.m_dtTRANSACTION.fldTransactionIDColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' The column is non-nullable, but a detached row that was never assigned a value still
        ''' holds DBNull here. Reading it then fails in CType with InvalidCastException, not
        ''' StrongTypingException.
        ''' </summary>
        Public Property fldProductCode() As System.String
            Get
                Return CType(Me(Me.m_dtTRANSACTION.fldProductCodeColumn), System.String)
            End Get
            Set(ByVal value As System.String)
                Me(Me.m_dtTRANSACTION.fldProductCodeColumn) = value
            End Set
        End Property

        Public Property fldGradeCode() As System.String
            Get
                Return CType(Me(Me.m_dtTRANSACTION.fldGradeCodeColumn), System.String)
            End Get
            Set(ByVal value As System.String)
                Me(Me.m_dtTRANSACTION.fldGradeCodeColumn) = value
            End Set
        End Property

        Public Property fldTransactionFresh() As Boolean
            Get
                Return CType(Me(Me.m_dtTRANSACTION.fldTransactionFreshColumn), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me(Me.m_dtTRANSACTION.fldTransactionFreshColumn) = value
            End Set
        End Property

        Public Property fldPackageCode() As System.String
            Get
                Return CType(Me(Me.m_dtTRANSACTION.fldPackageCodeColumn), System.String)
            End Get
            Set(ByVal value As System.String)
                Me(Me.m_dtTRANSACTION.fldPackageCodeColumn) = value
            End Set
        End Property

        Public Property fldTransactionDateTime() As System.DateTime
            Get
                Return CType(Me(Me.m_dtTRANSACTION.fldTransactionDateTimeColumn), System.DateTime)
            End Get
            Set(ByVal value As System.DateTime)
                Me(Me.m_dtTRANSACTION.fldTransactionDateTimeColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' This reads only the stored offset. Changing it through the setter leaves
        ''' fldTransactionExpiryDate as it was.
        ''' </summary>
        Public Property fldTransactionExpiryOffset() As Integer
            Get
                Return CType(Me(Me.m_dtTRANSACTION.fldTransactionExpiryOffsetColumn), Integer)
            End Get
            Set(ByVal value As Integer)
                Me(Me.m_dtTRANSACTION.fldTransactionExpiryOffsetColumn) = value
            End Set
        End Property

        Public Property fldTransactionExpiryDate() As System.DateTime
            Get
                Return CType(Me(Me.m_dtTRANSACTION.fldTransactionExpiryDateColumn), System.DateTime)
            End Get
            Set(ByVal value As System.DateTime)
                Me(Me.m_dtTRANSACTION.fldTransactionExpiryDateColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' This is the pattern for every nullable column. When the cell holds DBNull, CType fails
        ''' with InvalidCastException, and the catch rethrows it as StrongTypingException with the
        ''' original exception kept as the inner exception. Callers should call
        ''' IsfldTransactionPiecesNull first rather than rely on catching.
        ''' </summary>
        Public Property fldTransactionPieces() As Integer
            Get
                Try
                    Return CType(Me(Me.m_dtTRANSACTION.fldTransactionPiecesColumn), Integer)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("The value for column 'fldTransactionPieces' in table 'dtDataTable' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Integer)
                ' The setter always stores a real Integer. The only way to return this cell to
                ' DBNull is SetfldTransactionPiecesNull.
                Me(Me.m_dtTRANSACTION.fldTransactionPiecesColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' IsNull tests the current value through the cached column object. It returns True both
        ''' for a never-set cell on a new row and for a cell cleared with the setter below.
        ''' </summary>
        Public Function IsfldTransactionPiecesNull() As Boolean
            Return Me.IsNull(Me.m_dtTRANSACTION.fldTransactionPiecesColumn)
        End Function

        Public Sub SetfldTransactionPiecesNull()
            ' Convert.DBNull is the same object as DBNull.Value. The column accepts it because
            ' AllowDBNull is True; the same assignment on a non-nullable column would be rejected.
            Me(Me.m_dtTRANSACTION.fldTransactionPiecesColumn) = System.Convert.DBNull
        End Sub

        Public Property fldTransactionNetWeight() As System.Decimal
            Get
                Return CType(Me(Me.m_dtTRANSACTION.fldTransactionNetWeightColumn), System.Decimal)
            End Get
            Set(ByVal value As System.Decimal)
                Me(Me.m_dtTRANSACTION.fldTransactionNetWeightColumn) = value
            End Set
        End Property

        Public Property fldTransactionExport() As Boolean
            Get
                Return CType(Me(Me.m_dtTRANSACTION.fldTransactionExportColumn), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me(Me.m_dtTRANSACTION.fldTransactionExportColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' Reads unbox the stored Int16. Writes take a Short, so a wider integer must be narrowed
        ''' by the caller before assignment.
        ''' </summary>
        Public Property fldOperatorCode() As Short
            Get
                Return CType(Me(Me.m_dtTRANSACTION.fldOperatorCodeColumn), Short)
            End Get
            Set(ByVal value As Short)
                Me(Me.m_dtTRANSACTION.fldOperatorCodeColumn) = value
            End Set
        End Property

        Public Property fldTransactionCarton() As Boolean
            Get
                Return CType(Me(Me.m_dtTRANSACTION.fldTransactionCartonColumn), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me(Me.m_dtTRANSACTION.fldTransactionCartonColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' The cell is an Int64, so a value stored here keeps all its digits. When no value is set,
        ''' the getter throws, and IsfldProductEANNull must be checked first.
        ''' </summary>
        Public Property fldProductEAN() As System.Int64
            Get
                Try
                    Return CType(Me(Me.m_dtTRANSACTION.fldProductEANColumn), System.Int64)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("The value for column 'fldProductEAN' in table 'dtDataTable' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As System.Int64)
                Me(Me.m_dtTRANSACTION.fldProductEANColumn) = value
            End Set
        End Property

        Public Function IsfldProductEANNull() As Boolean
            Return Me.IsNull(Me.m_dtTRANSACTION.fldProductEANColumn)
        End Function

        Public Sub SetfldProductEANNull()
            Me(Me.m_dtTRANSACTION.fldProductEANColumn) = System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' The long message text is split across two lines only for layout; it is one string.
        ''' </summary>
        Public Property fldTransactionStateID() As System.Int64
            Get
                Try
                    Return CType(Me(Me.m_dtTRANSACTION.fldTransactionStateIDColumn), System.Int64)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("The value for column 'fldTransactionStateID' in table 'dtDataTable' is DBNu" & _
                            "ll.", e)
                End Try
            End Get
            Set(ByVal value As System.Int64)
                Me(Me.m_dtTRANSACTION.fldTransactionStateIDColumn) = value
            End Set
        End Property

        Public Function IsfldTransactionStateIDNull() As Boolean
            Return Me.IsNull(Me.m_dtTRANSACTION.fldTransactionStateIDColumn)
        End Function

        Public Sub SetfldTransactionStateIDNull()
            Me(Me.m_dtTRANSACTION.fldTransactionStateIDColumn) = System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' This Boolean column is nullable, so it has three states: True, False and DBNull. Code
        ''' that treats an unset value as False must test IsfldTransactionSoldNull itself, because
        ''' the getter throws rather than returning False.
        ''' </summary>
        Public Property fldTransactionSold() As Boolean
            Get
                Try
                    Return CType(Me(Me.m_dtTRANSACTION.fldTransactionSoldColumn), Boolean)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("The value for column 'fldTransactionSold' in table 'dtDataTable' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Boolean)
                Me(Me.m_dtTRANSACTION.fldTransactionSoldColumn) = value
            End Set
        End Property

        Public Function IsfldTransactionSoldNull() As Boolean
            Return Me.IsNull(Me.m_dtTRANSACTION.fldTransactionSoldColumn)
        End Function

        Public Sub SetfldTransactionSoldNull()
            Me(Me.m_dtTRANSACTION.fldTransactionSoldColumn) = System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' Like the other nullable string columns, the getter throws when the cell holds DBNull
        ''' instead of returning Nothing or an empty string.
        ''' </summary>
        Public Property fldTransactionPC() As System.String
            Get
                Try
                    Return CType(Me(Me.m_dtTRANSACTION.fldTransactionPCColumn), System.String)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("The value for column 'fldTransactionPC' in table 'dtDataTable' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As System.String)
                Me(Me.m_dtTRANSACTION.fldTransactionPCColumn) = value
            End Set
        End Property

        Public Function IsfldTransactionPCNull() As Boolean
            Return Me.IsNull(Me.m_dtTRANSACTION.fldTransactionPCColumn)
        End Function

        Public Sub SetfldTransactionPCNull()
            Me(Me.m_dtTRANSACTION.fldTransactionPCColumn) = System.Convert.DBNull
        End Sub

        Public Property fldBatchID() As System.Int64
            Get
                Try
                    Return CType(Me(Me.m_dtTRANSACTION.fldBatchIDColumn), System.Int64)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("The value for column 'fldBatchID' in table 'dtDataTable' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As System.Int64)
                Me(Me.m_dtTRANSACTION.fldBatchIDColumn) = value
            End Set
        End Property

        Public Function IsfldBatchIDNull() As Boolean
            Return Me.IsNull(Me.m_dtTRANSACTION.fldBatchIDColumn)
        End Function

        Public Sub SetfldBatchIDNull()
            Me(Me.m_dtTRANSACTION.fldBatchIDColumn) = System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' The spelling of this property matches the column name set in InitClass. The null test
        ''' and setter below use the same spelling.
        ''' </summary>
        Public Property fldTrasnactionMark() As Boolean
            Get
                Try
                    Return CType(Me(Me.m_dtTRANSACTION.fldTrasnactionMarkColumn), Boolean)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("The value for column 'fldTrasnactionMark' in table 'dtDataTable' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Boolean)
                Me(Me.m_dtTRANSACTION.fldTrasnactionMarkColumn) = value
            End Set
        End Property

        Public Function IsfldTrasnactionMarkNull() As Boolean
            Return Me.IsNull(Me.m_dtTRANSACTION.fldTrasnactionMarkColumn)
        End Function

        Public Sub SetfldTrasnactionMarkNull()
            Me(Me.m_dtTRANSACTION.fldTrasnactionMarkColumn) = System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' This nullable text follows the same read rule: check IsfldTrasnactionNoteNull before
        ''' reading, or handle StrongTypingException.
        ''' </summary>
        Public Property fldTrasnactionNote() As System.String
            Get
                Try
                    Return CType(Me(Me.m_dtTRANSACTION.fldTrasnactionNoteColumn), System.String)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("The value for column 'fldTrasnactionNote' in table 'dtDataTable' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As System.String)
                Me(Me.m_dtTRANSACTION.fldTrasnactionNoteColumn) = value
            End Set
        End Property

        Public Function IsfldTrasnactionNoteNull() As Boolean
            Return Me.IsNull(Me.m_dtTRANSACTION.fldTrasnactionNoteColumn)
        End Function

        Public Sub SetfldTrasnactionNoteNull()
            Me(Me.m_dtTRANSACTION.fldTrasnactionNoteColumn) = System.Convert.DBNull
        End Sub

        Public Property fldTransactionSupplier() As System.String
            Get
                Try
                    Return CType(Me(Me.m_dtTRANSACTION.fldTransactionSupplierColumn), System.String)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("The value for column 'fldTransactionSupplier' in table 'dtDataTable' is DBNu" & _
                            "ll.", e)
                End Try
            End Get
            Set(ByVal value As System.String)
                Me(Me.m_dtTRANSACTION.fldTransactionSupplierColumn) = value
            End Set
        End Property

        Public Function IsfldTransactionSupplierNull() As Boolean
            Return Me.IsNull(Me.m_dtTRANSACTION.fldTransactionSupplierColumn)
        End Function

        Public Sub SetfldTransactionSupplierNull()
            Me(Me.m_dtTRANSACTION.fldTransactionSupplierColumn) = System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' Unlike fldTransactionNetWeight, which is non-nullable, this Decimal may be DBNull. Any
        ''' calculation that combines the two must check IsfldTransactionTareWeightNull first.
        ''' </summary>
        Public Property fldTransactionTareWeight() As System.Decimal
            Get
                Try
                    Return CType(Me(Me.m_dtTRANSACTION.fldTransactionTareWeightColumn), System.Decimal)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("The value for column 'fldTransactionTareWeight' in table 'dtDataTable' is DBN" & _
                            "ull.", e)
                End Try
            End Get
            Set(ByVal value As System.Decimal)
                Me(Me.m_dtTRANSACTION.fldTransactionTareWeightColumn) = value
            End Set
        End Property

        Public Function IsfldTransactionTareWeightNull() As Boolean
            Return Me.IsNull(Me.m_dtTRANSACTION.fldTransactionTareWeightColumn)
        End Function

        Public Sub SetfldTransactionTareWeightNull()
            Me(Me.m_dtTRANSACTION.fldTransactionTareWeightColumn) = System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' The price is optional. When it is DBNull, reading it throws rather than returning zero,
        ''' so a total over rows must skip or default unset prices itself.
        ''' </summary>
        Public Property fldTransactionPrice() As System.Decimal
            Get
                Try
                    Return CType(Me(Me.m_dtTRANSACTION.fldTransactionPriceColumn), System.Decimal)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("The value for column 'fldTransactionPrice' in table 'dtDataTable' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As System.Decimal)
                Me(Me.m_dtTRANSACTION.fldTransactionPriceColumn) = value
            End Set
        End Property

        Public Function IsfldTransactionPriceNull() As Boolean
            Return Me.IsNull(Me.m_dtTRANSACTION.fldTransactionPriceColumn)
        End Function

        Public Sub SetfldTransactionPriceNull()
            Me(Me.m_dtTRANSACTION.fldTransactionPriceColumn) = System.Convert.DBNull
        End Sub

        Public Property fldTransactionCustomer() As System.String
            Get
                Try
                    Return CType(Me(Me.m_dtTRANSACTION.fldTransactionCustomerColumn), System.String)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("The value for column 'fldTransactionCustomer' in table 'dtDataTable' is DBNul" & _
                            "l.", e)
                End Try
            End Get
            Set(ByVal value As System.String)
                Me(Me.m_dtTRANSACTION.fldTransactionCustomerColumn) = value
            End Set
        End Property

        Public Function IsfldTransactionCustomerNull() As Boolean
            Return Me.IsNull(Me.m_dtTRANSACTION.fldTransactionCustomerColumn)
        End Function

        Public Sub SetfldTransactionCustomerNull()
            Me(Me.m_dtTRANSACTION.fldTransactionCustomerColumn) = System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' The setter stores the string as given; only SetfldExternalSerialNull puts DBNull back in
        ''' the cell.
        ''' </summary>
        Public Property fldExternalSerial() As System.String
            Get
                Try
                    Return CType(Me(Me.m_dtTRANSACTION.fldExternalSerialColumn), System.String)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("The value for column 'fldExternalSerial' in table 'dtDataTable' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As System.String)
                Me(Me.m_dtTRANSACTION.fldExternalSerialColumn) = value
            End Set
        End Property

        Public Function IsfldExternalSerialNull() As Boolean
            Return Me.IsNull(Me.m_dtTRANSACTION.fldExternalSerialColumn)
        End Function

        Public Sub SetfldExternalSerialNull()
            Me(Me.m_dtTRANSACTION.fldExternalSerialColumn) = System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' This is the last column in ordinal order, so it is position 25 in ItemArray.
        ''' </summary>
        Public Property fldTransactionLot() As System.String
            Get
                Try
                    Return CType(Me(Me.m_dtTRANSACTION.fldTransactionLotColumn), System.String)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("The value for column 'fldTransactionLot' in table 'dtDataTable' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As System.String)
                Me(Me.m_dtTRANSACTION.fldTransactionLotColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' This follows the same null-test pattern as the other nullable columns and is the check
        ''' to make before reading fldTransactionLot.
        ''' </summary>
        Public Function IsfldTransactionLotNull() As Boolean
            Return Me.IsNull(Me.m_dtTRANSACTION.fldTransactionLotColumn)
        End Function

        ''' <summary>
        ''' Clearing the lot this way leaves the row valid, since the column accepts DBNull.
        ''' </summary>
        Public Sub SetfldTransactionLotNull()
            Me(Me.m_dtTRANSACTION.fldTransactionLotColumn) = System.Convert.DBNull
        End Sub
    End Class

    '''<summary>
    '''Row event argument class
    '''</summary>
    Friend Class clsDtTRANSACTIONRowChangeEventArgs
        Inherits EventArgs
        ''' <summary>
        ''' The row and the action are fixed at construction and exposed only through read-only
        ''' properties, so a handler cannot swap the row another handler sees.
        ''' </summary>
        Private eventRow As clsDrTRANSACTION
        Private eventAction As DataRowAction

        ''' <summary>
        ''' The event overrides pass e.Row cast to the typed row and e.Action unchanged from the
        ''' base event args.
        ''' </summary>
        Public Sub New(ByVal row As clsDrTRANSACTION, ByVal action As DataRowAction)
            MyBase.New()
            Me.eventRow = row
            Me.eventAction = action
        End Sub

        ''' <summary>
        ''' Inside a deleted handler this row is already Deleted, so its typed properties throw, and
        ''' its original values must be read through DataRowVersion.Original.
        ''' </summary>
        Public ReadOnly Property Row() As clsDrTRANSACTION
            Get
                Return Me.eventRow
            End Get
        End Property

        ''' <summary>
        ''' The action tells handlers what happened to the row, such as Add, Change, Delete or
        ''' Commit, so one handler can serve every case.
        ''' </summary>
        Public ReadOnly Property Action() As DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property
    End Class

End Class
