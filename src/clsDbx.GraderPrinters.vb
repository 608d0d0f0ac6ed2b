' Updates rows of the xGraderPrinters table in SQL Server, and defines a typed DataTable and
' DataRow pair for that table's eighteen columns. Both update methods build their SET clause from
' the names of the SqlParameters passed in, so each parameter name without its '@' must be a
' column name. One method limits the update to a bay number, matched against either the left or
' the right bay column; the other updates every row. The typed table creates its columns in
' InitClass and caches them in fields, which the row properties read through. InitVars rebinds
' those fields by name after cloning or deserialization.
Imports System.Data.SqlClient

Partial Friend NotInheritable Class clsDbxGraderPrinters

    Friend Shared Sub UpdateGraderPrinterByBayNo(ByVal strBayno As String, ByVal blnIsLeftBay As Boolean, ByVal ParamArray aspParams() As SqlParameter)

        '' Create SQL command
        Dim strSQL As String
        Dim lstFields As New List(Of String)
        Try

            For Each spParam As SqlParameter In aspParams
                ' A name without '@' is rejected before any SQL is built. This throw is inside the
                ' Try, so it reaches the caller wrapped by the Catch below, with the method name
                ' prefixed.
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                ' The column name comes from the parameter name with the '@' trimmed, and it is
                ' bracketed so names are quoted as identifiers. An empty parameter list leaves
                ' nothing after SET, which the server rejects when the command runs.
                lstFields.Add("[" & spParam.ParameterName.TrimStart("@"c) & "] = " & spParam.ParameterName)
            Next

            ' The flag only chooses which bay column the WHERE clause compares. The SET clause is
            ' the same either way, so a caller updating the left bay passes the LeftBay-prefixed
            ' parameters.
            If blnIsLeftBay Then
                strSQL = "UPDATE [xGraderPrinters] SET " & String.Join(", ", lstFields.ToArray()) & " WHERE [LeftBayNo] = @BayNo"
            Else
                strSQL = "UPDATE [xGraderPrinters] SET " & String.Join(", ", lstFields.ToArray()) & " WHERE [RightBayNo]=@BayNo"
            End If
            Using sqlConn As New SqlConnection(g_strConnectionString)

                sqlConn.Open()

                Using sqlComm As New SqlCommand(strSQL, sqlConn)

                    ' The bay number arrives as a string but is typed Int, so it is converted when
                    ' the command executes. A non-numeric value fails at that point and is
                    ' reported through the Catch.
                    sqlComm.Parameters.Add("@BayNo", SqlDbType.Int).Value = strBayno

                    ' The caller's own parameter objects are attached to this command, not copies
                    ' of them, so those same instances should not be reused on another command
                    ' afterwards.
                    sqlComm.Parameters.AddRange(aspParams)

                    ' The affected-row count is discarded, so a bay number that matches no row
                    ' completes without error.
                    sqlComm.ExecuteNonQuery()

                End Using

                sqlConn.Close()

            End Using

        Catch ex As Exception
            ' Every failure, including the missing-'@' check above, is rethrown as an
            ' ApplicationException with the table named in the message. The original exception is
            ' kept as the inner exception.
            Throw New ApplicationException("clsDbxGraderPrinters.UpdateGraderPrinterByBayNo: Error updating record in table ""xGraderPrinters"": " & ex.Message, ex)
        End Try
    End Sub

    Friend Shared Sub UpdateDefaultValuesToAllPrinters(ByVal ParamArray aspParams() As SqlParameter)

        '' Create SQL command
        Dim strSQL As String
        Dim lstFields As New List(Of String)
        Try

            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                ' Each parameter name such as @IsActive becomes "[IsActive] = @IsActive". A name
                ' that matches no column makes the server reject the whole statement, so no row
                ' changes.
                lstFields.Add("[" & spParam.ParameterName.TrimStart("@"c) & "] = " & spParam.ParameterName)
            Next

            ' With no WHERE clause, the values apply to all rows, whether active or not.
            strSQL = "UPDATE [xGraderPrinters] SET " & String.Join(", ", lstFields.ToArray())

            Using sqlConn As New SqlConnection(g_strConnectionString)

                sqlConn.Open()

                Using sqlComm As New SqlCommand(strSQL, sqlConn)

                    sqlComm.Parameters.AddRange(aspParams)

                    sqlComm.ExecuteNonQuery()

                End Using

                sqlConn.Close()

            End Using

        Catch ex As Exception
            ' Wraps any failure with this method's name, keeping the original as the inner
            ' exception.
            Throw New ApplicationException("clsDbxGraderPrinters.UpdateDefaultValuesToAllPrinters: Error updating record in table ""xGraderPrinters"": " & ex.Message, ex)
        End Try
    End Sub

#Region " clsDtx - xGraderPrinters "

    ''' <summary>
    ''' Typed table for xGraderPrinters. Every row it creates is a clsDrxGraderPrinters, because
    ''' NewRowFromBuilder is overridden, so the DirectCasts to that row type here and in Item cannot
    ''' fail for rows made by this table.
    ''' </summary>
    Friend Class clsDtxGraderPrinters  '' Typed table

        Inherits TypedTableBase(Of clsDrxGraderPrinters)

        ''' <summary>
        ''' These typed events are raised from the OnRow overrides below, only when a handler is
        ''' attached. They carry the row already cast to clsDrxGraderPrinters.
        ''' </summary>
        Public Event xGraderPrintersRowChanging As xGraderPrintersRowChangeEventHandler
        Public Event xGraderPrintersRowChanged As xGraderPrintersRowChangeEventHandler
        Public Event xGraderPrintersRowDeleting As xGraderPrintersRowChangeEventHandler
        Public Event xGraderPrintersRowDeleted As xGraderPrintersRowChangeEventHandler

        ''' <summary>
        ''' The column fields are set by InitClass for a new table and by InitVars after Clone or
        ''' deserialization. The column properties and row properties all go through them.
        ''' </summary>
        Private m_dcGraderPrinterID As DataColumn
        Private m_dcGraderPrinterNo As DataColumn
        Private m_dcGraderPrinterIPAddress As DataColumn
        Private m_dcLeftBayNo As DataColumn
        Private m_dcLeftBayProductCode As DataColumn
        Private m_dcLeftBayFieldID As DataColumn
        Private m_dcLeftBayGrowerID As DataColumn
        Private m_dcLeftBayVendorID As DataColumn
        Private m_dcLeftBayLotNo As DataColumn
        Private m_dcLeftBayLabelName As DataColumn
        Private m_dcRightBayNo As DataColumn
        Private m_dcRightBayProductCode As DataColumn
        Private m_dcRightBayFieldID As DataColumn
        Private m_dcRightBayGrowerID As DataColumn
        Private m_dcRightBayVendorID As DataColumn
        Private m_dcRightBayLotNo As DataColumn
        Private m_dcRightBayLabelName As DataColumn
        Private m_dcIsActive As DataColumn

        ''' <summary>
        ''' BeginInit and EndInit bracket the column creation, so the table is only treated as
        ''' initialised once all eighteen columns exist.
        ''' </summary>
        Public Sub New()
            Me.TableName = "xGraderPrinters"
            Me.BeginInit()
            Me.InitClass()
            Me.EndInit()
        End Sub

        ''' <summary>
        ''' Copies table-level settings from another table but creates no columns and leaves the
        ''' column fields unset. CaseSensitive, Locale and Namespace are only set when the source
        ''' differs from its DataSet, so otherwise they follow the DataSet. The source table must
        ''' belong to a DataSet, because its DataSet's settings are read.
        ''' </summary>
        Friend Sub New(ByVal table As DataTable)
            Me.TableName = table.TableName
            If table.CaseSensitive <> table.DataSet.CaseSensitive Then
                Me.CaseSensitive = table.CaseSensitive
            End If
            If table.Locale.ToString <> table.DataSet.Locale.ToString Then
                Me.Locale = table.Locale
            End If
            If table.Namespace <> table.DataSet.Namespace Then
                Me.Namespace = table.Namespace
            End If
            Me.Prefix = table.Prefix
            Me.MinimumCapacity = table.MinimumCapacity
        End Sub

        ''' <summary>
        ''' The base constructor restores the columns from the serialized data. InitVars then points
        ''' the cached fields at those restored columns by name.
        ''' </summary>
        Protected Sub New(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
            Me.InitVars()
        End Sub

        Public ReadOnly Property GraderPrinterIDColumn() As DataColumn
            Get
                Return m_dcGraderPrinterID
            End Get
        End Property

        Public ReadOnly Property GraderPrinterNoColumn() As DataColumn
            Get
                Return m_dcGraderPrinterNo
            End Get
        End Property

        Public ReadOnly Property GraderPrinterIPAddressColumn() As DataColumn
            Get
                Return m_dcGraderPrinterIPAddress
            End Get
        End Property

        Public ReadOnly Property LeftBayNoColumn() As DataColumn
            Get
                Return m_dcLeftBayNo
            End Get
        End Property

        Public ReadOnly Property LeftBayProductCodeColumn() As DataColumn
            Get
                Return m_dcLeftBayProductCode
            End Get
        End Property

        Public ReadOnly Property LeftBayFieldIDColumn() As DataColumn
            Get
                Return m_dcLeftBayFieldID
            End Get
        End Property

        Public ReadOnly Property LeftBayGrowerIDColumn() As DataColumn
            Get
                Return m_dcLeftBayGrowerID
            End Get
        End Property

        Public ReadOnly Property LeftBayVendorIDColumn() As DataColumn
            Get
                Return m_dcLeftBayVendorID
            End Get
        End Property

        Public ReadOnly Property LeftBayLotNoColumn() As DataColumn
            Get
                Return m_dcLeftBayLotNo
            End Get
        End Property

        Public ReadOnly Property LeftBayLabelNameColumn() As DataColumn
            Get
                Return m_dcLeftBayLabelName
            End Get
        End Property

        Public ReadOnly Property RightBayNoColumn() As DataColumn
            Get
                Return m_dcRightBayNo
            End Get
        End Property

        Public ReadOnly Property RightBayProductCodeColumn() As DataColumn
            Get
                Return m_dcRightBayProductCode
            End Get
        End Property

        Public ReadOnly Property RightBayFieldIDColumn() As DataColumn
            Get
                Return m_dcRightBayFieldID
            End Get
        End Property

        Public ReadOnly Property RightBayGrowerIDColumn() As DataColumn
            Get
                Return m_dcRightBayGrowerID
            End Get
        End Property

        Public ReadOnly Property RightBayVendorIDColumn() As DataColumn
            Get
                Return m_dcRightBayVendorID
            End Get
        End Property

        Public ReadOnly Property RightBayLotNoColumn() As DataColumn
            Get
                Return m_dcRightBayLotNo
            End Get
        End Property

        Public ReadOnly Property RightBayLabelNameColumn() As DataColumn
            Get
                Return m_dcRightBayLabelName
            End Get
        End Property

        Public ReadOnly Property IsActiveColumn() As DataColumn
            Get
                Return m_dcIsActive
            End Get
        End Property

        ''' <summary>
        ''' Counts every row in the collection, including rows marked deleted that have not yet been
        ''' accepted.
        ''' </summary>
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property

        ''' <summary>
        ''' Indexes the rows by position and casts to the typed row. An index outside the collection
        ''' throws from Rows.
        ''' </summary>
        Default Public ReadOnly Property Item(ByVal index As Integer) As clsDrxGraderPrinters
            Get
                Return DirectCast(Me.Rows(index), clsDrxGraderPrinters)
            End Get
        End Property

        ''' <summary>
        ''' Adds a row already created from this table, for example by NewxGraderPrintersRow, after
        ''' the caller has filled it.
        ''' </summary>
        Public Overloads Sub AddxGraderPrintersRow(ByVal row As clsDrxGraderPrinters)
            Me.Rows.Add(row)
        End Sub

        ''' <summary>
        ''' Creates, fills and adds a row in one call, and returns it so the caller can keep a
        ''' reference.
        ''' </summary>
        Public Overloads Function AddxGraderPrintersRow( _
                    ByVal GraderPrinterID As Integer, _
                    ByVal GraderPrinterNo As String, _
                    ByVal GraderPrinterIPAddress As String, _
                    ByVal LeftBayNo As Integer, _
                    ByVal LeftBayProductCode As String, _
                    ByVal LeftBayFieldID As String, _
                    ByVal LeftBayGrowerID As String, _
                    ByVal LeftBayVendorID As String, _
                    ByVal LeftBayLotNo As String, _
                    ByVal LeftBayLabelName As String, _
                    ByVal RightBayNo As Integer, _
                    ByVal RightBayProductCode As String, _
                    ByVal RightBayFieldID As String, _
                    ByVal RightBayGrowerID As String, _
                    ByVal RightBayVendorID As String, _
                    ByVal RightBayLotNo As String, _
                    ByVal RightBayLabelName As String, _
                    ByVal IsActive As Boolean _
                    ) As clsDrxGraderPrinters

            Dim rowxGraderPrinters As clsDrxGraderPrinters = DirectCast(Me.NewRow, clsDrxGraderPrinters)
            ' The array order must match the column order set up in InitClass, because ItemArray
            ' assigns by position. Element 0 (GraderPrinterID) goes to column 0, and element 17
            ' (IsActive) goes to the last column.
            Dim columnValuesArray() As Object = New Object() {GraderPrinterID, GraderPrinterNo, GraderPrinterIPAddress, LeftBayNo, LeftBayProductCode, LeftBayFieldID, LeftBayGrowerID, LeftBayVendorID, LeftBayLotNo, LeftBayLabelName, RightBayNo, RightBayProductCode, RightBayFieldID, RightBayGrowerID, RightBayVendorID, RightBayLotNo, RightBayLabelName, IsActive}
            rowxGraderPrinters.ItemArray = columnValuesArray
            Me.Rows.Add(rowxGraderPrinters)
            Return rowxGraderPrinters
        End Function

        ''' <summary>
        ''' The base Clone builds the new table through CreateInstance and copies the schema into
        ''' it. InitVars then rebinds the clone's fields to its own columns, so they do not refer to
        ''' columns of another table.
        ''' </summary>
        Public Overrides Function Clone() As DataTable
            Dim cln As clsDtxGraderPrinters = DirectCast(MyBase.Clone, clsDtxGraderPrinters)
            cln.InitVars()
            Return cln
        End Function

        ''' <summary>
        ''' Called by the base class when it needs an empty table of the same type, as in Clone, so
        ''' that the copy is still this typed table.
        ''' </summary>
        Protected Overrides Function CreateInstance() As DataTable
            Return New clsDtxGraderPrinters
        End Function

        ''' <summary>
        ''' Looks each column up by name. A name missing from the table leaves its field Nothing,
        ''' and any row property using that field then fails.
        ''' </summary>
        Friend Sub InitVars()
            Me.m_dcGraderPrinterID = Me.Columns("GraderPrinterID")
            Me.m_dcGraderPrinterNo = Me.Columns("GraderPrinterNo")
            Me.m_dcGraderPrinterIPAddress = Me.Columns("GraderPrinterIPAddress")
            Me.m_dcLeftBayNo = Me.Columns("LeftBayNo")
            Me.m_dcLeftBayProductCode = Me.Columns("LeftBayProductCode")
            Me.m_dcLeftBayFieldID = Me.Columns("LeftBayFieldID")
            Me.m_dcLeftBayGrowerID = Me.Columns("LeftBayGrowerID")
            Me.m_dcLeftBayVendorID = Me.Columns("LeftBayVendorID")
            Me.m_dcLeftBayLotNo = Me.Columns("LeftBayLotNo")
            Me.m_dcLeftBayLabelName = Me.Columns("LeftBayLabelName")
            Me.m_dcRightBayNo = Me.Columns("RightBayNo")
            Me.m_dcRightBayProductCode = Me.Columns("RightBayProductCode")
            Me.m_dcRightBayFieldID = Me.Columns("RightBayFieldID")
            Me.m_dcRightBayGrowerID = Me.Columns("RightBayGrowerID")
            Me.m_dcRightBayVendorID = Me.Columns("RightBayVendorID")
            Me.m_dcRightBayLotNo = Me.Columns("RightBayLotNo")
            Me.m_dcRightBayLabelName = Me.Columns("RightBayLabelName")
            Me.m_dcIsActive = Me.Columns("IsActive")
        End Sub

        ''' <summary>
        ''' The order in which columns are added fixes their positions, which AddxGraderPrintersRow
        ''' relies on. Only the two LotNo columns allow DBNull; every other column requires a value.
        ''' </summary>
        Private Sub InitClass()

            Me.m_dcGraderPrinterID = New DataColumn("GraderPrinterID", GetType(System.Int32), Nothing, System.Data.MappingType.Element)  '' Int
            Me.m_dcGraderPrinterID.AllowDBNull = False
            Me.Columns.Add(m_dcGraderPrinterID)

            Me.m_dcGraderPrinterNo = New DataColumn("GraderPrinterNo", GetType(System.String), Nothing, System.Data.MappingType.Element)  '' Varchar
            Me.m_dcGraderPrinterNo.AllowDBNull = False
            Me.Columns.Add(m_dcGraderPrinterNo)

            Me.m_dcGraderPrinterIPAddress = New DataColumn("GraderPrinterIPAddress", GetType(System.String), Nothing, System.Data.MappingType.Element)  '' Varchar
            Me.m_dcGraderPrinterIPAddress.AllowDBNull = False
            Me.Columns.Add(m_dcGraderPrinterIPAddress)

            Me.m_dcLeftBayNo = New DataColumn("LeftBayNo", GetType(System.Int32), Nothing, System.Data.MappingType.Element)  '' Int
            Me.m_dcLeftBayNo.AllowDBNull = False
            Me.Columns.Add(m_dcLeftBayNo)

            Me.m_dcLeftBayProductCode = New DataColumn("LeftBayProductCode", GetType(System.String), Nothing, System.Data.MappingType.Element)  '' Varchar
            Me.m_dcLeftBayProductCode.AllowDBNull = False
            Me.Columns.Add(m_dcLeftBayProductCode)

            Me.m_dcLeftBayFieldID = New DataColumn("LeftBayFieldID", GetType(System.String), Nothing, System.Data.MappingType.Element)  '' Varchar
            Me.m_dcLeftBayFieldID.AllowDBNull = False
            Me.Columns.Add(m_dcLeftBayFieldID)

            Me.m_dcLeftBayGrowerID = New DataColumn("LeftBayGrowerID", GetType(System.String), Nothing, System.Data.MappingType.Element)  '' Varchar
            Me.m_dcLeftBayGrowerID.AllowDBNull = False
            Me.Columns.Add(m_dcLeftBayGrowerID)

            Me.m_dcLeftBayVendorID = New DataColumn("LeftBayVendorID", GetType(System.String), Nothing, System.Data.MappingType.Element)  '' Varchar
            Me.m_dcLeftBayVendorID.AllowDBNull = False
            Me.Columns.Add(m_dcLeftBayVendorID)

            Me.m_dcLeftBayLotNo = New DataColumn("LeftBayLotNo", GetType(System.String), Nothing, System.Data.MappingType.Element)  '' Varchar
            Me.m_dcLeftBayLotNo.AllowDBNull = True
            Me.Columns.Add(m_dcLeftBayLotNo)

            Me.m_dcLeftBayLabelName = New DataColumn("LeftBayLabelName", GetType(System.String), Nothing, System.Data.MappingType.Element)  '' Varchar
            Me.m_dcLeftBayLabelName.AllowDBNull = False
            Me.Columns.Add(m_dcLeftBayLabelName)

            Me.m_dcRightBayNo = New DataColumn("RightBayNo", GetType(System.Int32), Nothing, System.Data.MappingType.Element)  '' Int
            Me.m_dcRightBayNo.AllowDBNull = False
            Me.Columns.Add(m_dcRightBayNo)

            Me.m_dcRightBayProductCode = New DataColumn("RightBayProductCode", GetType(System.String), Nothing, System.Data.MappingType.Element)  '' Varchar
            Me.m_dcRightBayProductCode.AllowDBNull = False
            Me.Columns.Add(m_dcRightBayProductCode)

            Me.m_dcRightBayFieldID = New DataColumn("RightBayFieldID", GetType(System.String), Nothing, System.Data.MappingType.Element)  '' Varchar
            Me.m_dcRightBayFieldID.AllowDBNull = False
            Me.Columns.Add(m_dcRightBayFieldID)

            Me.m_dcRightBayGrowerID = New DataColumn("RightBayGrowerID", GetType(System.String), Nothing, System.Data.MappingType.Element)  '' Varchar
            Me.m_dcRightBayGrowerID.AllowDBNull = False
            Me.Columns.Add(m_dcRightBayGrowerID)

            Me.m_dcRightBayVendorID = New DataColumn("RightBayVendorID", GetType(System.String), Nothing, System.Data.MappingType.Element)  '' Varchar
            Me.m_dcRightBayVendorID.AllowDBNull = False
            Me.Columns.Add(m_dcRightBayVendorID)

            Me.m_dcRightBayLotNo = New DataColumn("RightBayLotNo", GetType(System.String), Nothing, System.Data.MappingType.Element)  '' Varchar
            Me.m_dcRightBayLotNo.AllowDBNull = True
            Me.Columns.Add(m_dcRightBayLotNo)

            Me.m_dcRightBayLabelName = New DataColumn("RightBayLabelName", GetType(System.String), Nothing, System.Data.MappingType.Element)  '' Varchar
            Me.m_dcRightBayLabelName.AllowDBNull = False
            Me.Columns.Add(m_dcRightBayLabelName)

            Me.m_dcIsActive = New DataColumn("IsActive", GetType(System.Boolean), Nothing, System.Data.MappingType.Element)  '' Bit
            Me.m_dcIsActive.AllowDBNull = False
            Me.Columns.Add(m_dcIsActive)

        End Sub

        ''' <summary>
        ''' Creates a typed row with this table's schema but does not add it. The caller fills it
        ''' and then passes it to AddxGraderPrintersRow.
        ''' </summary>
        Public Function NewxGraderPrintersRow() As clsDrxGraderPrinters
            Return DirectCast(Me.NewRow, clsDrxGraderPrinters)
        End Function

        ''' <summary>
        ''' Makes every row built by this table a clsDrxGraderPrinters, which is what lets the typed
        ''' row find its table and column fields.
        ''' </summary>
        Protected Overrides Function NewRowFromBuilder(ByVal builder As DataRowBuilder) As DataRow
            Return New clsDrxGraderPrinters(builder)
        End Function

        ''' <summary>
        ''' Tells the base class the row type, matching NewRowFromBuilder above.
        ''' </summary>
        Protected Overrides Function GetRowType() As System.Type
            Return GetType(clsDrxGraderPrinters)
        End Function

        ''' <summary>
        ''' The base call comes first, so handlers of the general RowChanged event run before the
        ''' typed xGraderPrintersRowChanged handlers.
        ''' </summary>
        Protected Overrides Sub OnRowChanged(ByVal e As DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            If Not (Me.xGraderPrintersRowChangedEvent Is Nothing) Then
                RaiseEvent xGraderPrintersRowChanged(Me, New clsDtxGraderPrintersRowChangeEventArgs(DirectCast(e.Row, clsDrxGraderPrinters), e.Action))
            End If
        End Sub

        ''' <summary>
        ''' Runs before the change is committed. Handlers of the general event run first, then the
        ''' typed handlers, and an exception from either stops the change.
        ''' </summary>
        Protected Overrides Sub OnRowChanging(ByVal e As DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            If Not (Me.xGraderPrintersRowChangingEvent Is Nothing) Then
                RaiseEvent xGraderPrintersRowChanging(Me, New clsDtxGraderPrintersRowChangeEventArgs(DirectCast(e.Row, clsDrxGraderPrinters), e.Action))
            End If
        End Sub

        ''' <summary>
        ''' Raised after deletion, with the typed row and its action passed on to typed handlers.
        ''' </summary>
        Protected Overrides Sub OnRowDeleted(ByVal e As DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            If Not (Me.xGraderPrintersRowDeletedEvent Is Nothing) Then
                RaiseEvent xGraderPrintersRowDeleted(Me, New clsDtxGraderPrintersRowChangeEventArgs(DirectCast(e.Row, clsDrxGraderPrinters), e.Action))
            End If
        End Sub

        ''' <summary>
        ''' Raised before deletion. As with the other overrides, the typed event is skipped when no
        ''' handler is attached.
        ''' </summary>
        Protected Overrides Sub OnRowDeleting(ByVal e As DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            If Not (Me.xGraderPrintersRowDeletingEvent Is Nothing) Then
                RaiseEvent xGraderPrintersRowDeleting(Me, New clsDtxGraderPrintersRowChangeEventArgs(DirectCast(e.Row, clsDrxGraderPrinters), e.Action))
            End If
        End Sub

        ''' <summary>
        ''' Removes the row from the collection outright, unlike Delete, which only marks it for
        ''' removal.
        ''' </summary>
        Public Sub RemovexGraderPrintersRow(ByVal row As clsDrxGraderPrinters)
            Me.Rows.Remove(row)
        End Sub

        ''' <summary>
        ''' Handler signature for the four typed row events, whose arguments carry the typed row and
        ''' the change action.
        ''' </summary>
        Public Delegate Sub xGraderPrintersRowChangeEventHandler(ByVal sender As Object, ByVal e As clsDtxGraderPrintersRowChangeEventArgs)

    End Class

    Partial Friend Class clsDrxGraderPrinters  '' Typed row

        Inherits DataRow

        ''' <summary>
        ''' Cached at construction so each property reaches its column field without casting Table
        ''' every time.
        ''' </summary>
        Private m_dtxGraderPrinters As clsDtxGraderPrinters  '' Reference to our table

        Friend Sub New(ByVal rb As DataRowBuilder)
            MyBase.New(rb)
            ' The builder comes from this table's NewRowFromBuilder, so Table here is always a
            ' clsDrxGraderPrinters' owning typed table and the cast holds.
            Me.m_dtxGraderPrinters = DirectCast(Me.Table, clsDtxGraderPrinters)
        End Sub

        '' Table Column Properties

        Public Property GraderPrinterID() As Integer
            Get
                ' Reads through the cached column. CInt fails on DBNull, which a row fresh from
                ' NewxGraderPrintersRow holds until this column is set.
                Return CInt(Me(Me.m_dtxGraderPrinters.GraderPrinterIDColumn))
            End Get
            Set(ByVal value As Integer)
                ' Writes through the column, so the table's change events fire and the column's
                ' type and null rules are applied.
                Me(Me.m_dtxGraderPrinters.GraderPrinterIDColumn) = value
            End Set
        End Property

        Public Property GraderPrinterNo() As String
            Get
                ' CStr of DBNull fails, so this column must be set before it is read.
                Return CStr(Me(Me.m_dtxGraderPrinters.GraderPrinterNoColumn))
            End Get
            Set(ByVal value As String)
                Me(Me.m_dtxGraderPrinters.GraderPrinterNoColumn) = value
            End Set
        End Property

        Public Property GraderPrinterIPAddress() As String
            Get
                Return CStr(Me(Me.m_dtxGraderPrinters.GraderPrinterIPAddressColumn))
            End Get
            Set(ByVal value As String)
                Me(Me.m_dtxGraderPrinters.GraderPrinterIPAddressColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' The bay number that UpdateGraderPrinterByBayNo matches when its left-bay flag is True.
        ''' </summary>
        Public Property LeftBayNo() As Integer
            Get
                Return CInt(Me(Me.m_dtxGraderPrinters.LeftBayNoColumn))
            End Get
            Set(ByVal value As Integer)
                Me(Me.m_dtxGraderPrinters.LeftBayNoColumn) = value
            End Set
        End Property

        Public Property LeftBayProductCode() As String
            Get
                ' Like the other string getters, this fails on a row whose cell still holds
                ' DBNull.
                Return CStr(Me(Me.m_dtxGraderPrinters.LeftBayProductCodeColumn))
            End Get
            Set(ByVal value As String)
                Me(Me.m_dtxGraderPrinters.LeftBayProductCodeColumn) = value
            End Set
        End Property

        Public Property LeftBayFieldID() As String
            Get
                Return CStr(Me(Me.m_dtxGraderPrinters.LeftBayFieldIDColumn))
            End Get
            Set(ByVal value As String)
                Me(Me.m_dtxGraderPrinters.LeftBayFieldIDColumn) = value
            End Set
        End Property

        Public Property LeftBayGrowerID() As String
            Get
                Return CStr(Me(Me.m_dtxGraderPrinters.LeftBayGrowerIDColumn))
            End Get
            Set(ByVal value As String)
                ' The value is stored into the row's current version, and the table's change
                ' events fire for it.
                Me(Me.m_dtxGraderPrinters.LeftBayGrowerIDColumn) = value
            End Set
        End Property

    End Class

#End Region

End Class
