' Reads, writes and deletes rows of the [TRANSACTION] table in SQL Server, and defines a typed
' in-memory table with the same columns. Delete runs inside a connection and transaction supplied
' by the caller, while InsertTransaction opens and closes its own connection from
' g_strConnectionString and so commits independently of any caller transaction. Both methods turn
' failures into an ApplicationException that names the method and keeps the original exception as
' InnerException. The nested clsDtTRANSACTION keeps one DataColumn field per column, and InitVars
' binds those fields by column name. The Clone and deserialization paths both call InitVars so
' that the typed column properties point at the table's own columns.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Data
Imports System.Data.SqlClient
Imports System.Linq
Imports System.Runtime.Serialization

Partial Friend NotInheritable Class clsDbTRANSACTION
    'Delete one record from [TRANSACTION]
    Friend Shared Sub Delete(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal lngfldTransactionID As Long)
        ' The command is enlisted in the caller's transaction, so the delete commits or rolls back
        ' with the caller's other work; the connection must already be open. The row count from
        ' ExecuteNonQuery is ignored, so an ID that matches no row deletes nothing and raises no
        ' error. AddWithValue infers BigInt from the Long argument.
        Try
            'create query string
            Dim strSQL As String = "DELETE FROM [TRANSACTION] " &
                    "WHERE [fldTransactionID] = @fldTransactionID"
            'create command object
            Using cmCommand As SqlCommand = New SqlCommand(strSQL, scConnection, stTransaction)
                'add parameters
                cmCommand.Parameters.AddWithValue("@fldTransactionID", lngfldTransactionID)
                'execute command
                cmCommand.ExecuteNonQuery()
            End Using
        Catch ex As Threading.ThreadAbortException
            ' This catch must stay ahead of the general Exception catch, so that a thread abort
            ' passes through unchanged instead of being wrapped as a data error.
            Throw 'disregard this
        Catch ex As Exception
            ' Every other failure, including a failure from the caller's connection or transaction
            ' state, is rethrown with the method name and table in the message, and the original
            ' exception is kept as InnerException.
            Throw New ApplicationException("clsDbTRANSACTION.Delete: Error deleting data from table ""TRANSACTION"": " & ex.Message, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Insert record to [TRANSACTION]
    ''' </summary>
    ''' <returns>New ID assigned to fldTransactionID (long)</returns>
    Friend Shared Function InsertTransaction(ByVal lngfldTransactionID As Long, ByVal strfldProductCode As String, ByVal strfldGradeCode As String, ByVal blnfldTransactionFresh As Boolean, ByVal strfldPackageCode As String, ByVal dtfldTransactionDateTime As Date, ByVal intfldTransactionExpiryOffset As Integer, ByVal dtfldTransactionExpiryDate As Date, ByVal intfldTransactionPieces As Nullable(Of Integer), ByVal decfldTransactionNetWeight As Decimal, ByVal blnfldTransactionExport As Boolean, ByVal shtfldOperatorCode As Short, ByVal blnfldTransactionCarton As Boolean, ByVal strfldTransactionPC As String, ByVal lngfldBatchID As Nullable(Of Long), ByVal strfldTransactionSupplier As String, ByVal strfldTransactionCustomer As String, ByVal strfldTransactionLot As String) As Long
        ' The ID is chosen by the caller, not generated. The return value is simply the argument
        ' echoed back: passing 1001 writes a row whose fldTransactionID is 1001 and returns 1001.
        ' The method uses its own connection, so a caller's open SqlTransaction does not cover
        ' this insert.
        Try
            'Define the INSERT-SQL statement.
            'Note - SQL is "typeless" - make sure that you know exactly what the datatypes are in your database (This sample was written against DB Access and MS SQL Server 2000)
            'If you're using a different database then you might have to guess at the appropriate datatype and you should spend some time adjusting them.
            '   (i.e. the precision on DateTime datatypes in Access doesn't seem to be honored
            '   so re-opening a row in the app will cause it to read the record as changed when it really hasn't)
            Dim strInsertStatement As String = " SET IDENTITY_INSERT [TRANSACTION] ON;"
            ' The column list and the VALUES list must stay in the same order, 18 entries each.
            ' The typed table below has 26 columns. fldProductEAN, fldTransactionStateID,
            ' fldTransactionSold, fldTrasnactionMark, fldTrasnactionNote,
            ' fldTransactionTareWeight, fldTransactionPrice and fldExternalSerial are not written
            ' here, so the database decides their values.
            strInsertStatement += " INSERT INTO [TRANSACTION] ([fldTransactionID], [fldProductCode], [fldGradeCode], [fldTransactionFresh], [fldPackageCode], [fldTransactionDateTime], [fldTransactionExpiryOffset], [fldTransactionExpiryDate], [fldTransactionPieces], [fldTransactionNetWeight], [fldTransactionExport], [fldOperatorCode], [fldTransactionCarton], [fldTransactionPC], [fldBatchID], [fldTransactionSupplier], [fldTransactionCustomer], [fldTransactionLot]) VALUES (@fldTransactionID, @fldProductCode, @fldGradeCode, @fldTransactionFresh, @fldPackageCode, @fldTransactionDateTime, @fldTransactionExpiryOffset, @fldTransactionExpiryDate, @fldTransactionPieces, @fldTransactionNetWeight, @fldTransactionExport, @fldOperatorCode, @fldTransactionCarton, @fldTransactionPC, @fldBatchID, @fldTransactionSupplier, @fldTransactionCustomer, @fldTransactionLot);"
            ' IDENTITY_INSERT is switched on at the start of the batch so that an explicit value
            ' can go into the table's identity column. It is switched off again in the same batch,
            ' because SQL Server lets only one table per session have it on at a time.
            strInsertStatement += " SET IDENTITY_INSERT [TRANSACTION] OFF;"
            'Open a connection to the database.
            Using cnInsert As New SqlConnection(g_strConnectionString)
                'Open connection.
                cnInsert.Open()
                'Create the command and set its properties.
                Using cmdInsert As New SqlCommand(strInsertStatement, cnInsert)
                    'Add the input parameters.
                    'Set their values. Parameters use the same datatypes as the fields they are mapping to - so, check your database documentation for the field datatypes.
                    'Add-in the fldTransactionID field, set its datatype and value.
                    cmdInsert.Parameters.Add("@fldTransactionID", SqlDbType.BigInt).Value = lngfldTransactionID
                    'Add-in the fldProductCode field, set its datatype and value.
                    cmdInsert.Parameters.Add("@fldProductCode", SqlDbType.VarChar).Value = strfldProductCode
                    'Add-in the fldGradeCode field, set its datatype and value.
                    cmdInsert.Parameters.Add("@fldGradeCode", SqlDbType.VarChar).Value = strfldGradeCode
                    'Add-in the fldTransactionFresh field, set its datatype and value.
                    cmdInsert.Parameters.Add("@fldTransactionFresh", SqlDbType.Bit).Value = blnfldTransactionFresh
                    'Add-in the fldPackageCode field, set its datatype and value.
                    cmdInsert.Parameters.Add("@fldPackageCode", SqlDbType.VarChar).Value = strfldPackageCode
                    'Add-in the fldTransactionDateTime field, set its datatype and value.
                    cmdInsert.Parameters.Add("@fldTransactionDateTime", SqlDbType.DateTime).Value = dtfldTransactionDateTime
                    'Add-in the fldTransactionExpiryOffset field, set its datatype and value.
                    cmdInsert.Parameters.Add("@fldTransactionExpiryOffset", SqlDbType.Int).Value = intfldTransactionExpiryOffset
                    'Add-in the fldTransactionExpiryDate field, set its datatype and value.
                    cmdInsert.Parameters.Add("@fldTransactionExpiryDate", SqlDbType.DateTime).Value = dtfldTransactionExpiryDate
                    'Add-in the fldTransactionPieces field, set its datatype and value.
                    If intfldTransactionPieces Is Nothing Then
                        ' A Nullable with no value is sent as DBNull so that the column gets SQL
                        ' NULL. Assigning Nothing directly to a SqlParameter's Value would leave
                        ' the parameter unsent, and the query would fail.
                        cmdInsert.Parameters.Add("@fldTransactionPieces", SqlDbType.Int).Value = DBNull.Value
                    Else
                        ' When a value is present, the Nullable is boxed to its underlying Integer
                        ' and sent as an Int.
                        cmdInsert.Parameters.Add("@fldTransactionPieces", SqlDbType.Int).Value = intfldTransactionPieces
                    End If
                    'Add-in the fldTransactionNetWeight field, set its datatype and value.
                    cmdInsert.Parameters.Add("@fldTransactionNetWeight", SqlDbType.Money).Value = decfldTransactionNetWeight
                    'Add-in the fldTransactionExport field, set its datatype and value.
                    cmdInsert.Parameters.Add("@fldTransactionExport", SqlDbType.Bit).Value = blnfldTransactionExport
                    'Add-in the fldOperatorCode field, set its datatype and value.
                    cmdInsert.Parameters.Add("@fldOperatorCode", SqlDbType.SmallInt).Value = shtfldOperatorCode
                    'Add-in the fldTransactionCarton field, set its datatype and value.
                    cmdInsert.Parameters.Add("@fldTransactionCarton", SqlDbType.Bit).Value = blnfldTransactionCarton
                    'Add-in the fldTransactionPC field, set its datatype and value.
                    If strfldTransactionPC Is Nothing Then
                        ' A Nothing string is mapped to DBNull for the same reason as
                        ' fldTransactionPieces, so fldTransactionPC becomes NULL instead of a
                        ' missing parameter.
                        cmdInsert.Parameters.Add("@fldTransactionPC", SqlDbType.VarChar).Value = DBNull.Value
                    Else
                        ' An empty string is not Nothing, so it is stored as an empty VarChar, not
                        ' as NULL.
                        cmdInsert.Parameters.Add("@fldTransactionPC", SqlDbType.VarChar).Value = strfldTransactionPC
                    End If
                    'Add-in the fldBatchID field, set its datatype and value.
                    If lngfldBatchID Is Nothing Then
                        ' A missing batch is stored as SQL NULL in fldBatchID.
                        cmdInsert.Parameters.Add("@fldBatchID", SqlDbType.BigInt).Value = DBNull.Value
                    Else
                        ' A present batch ID is boxed to Long and sent as BigInt, matching the
                        ' type used for fldTransactionID.
                        cmdInsert.Parameters.Add("@fldBatchID", SqlDbType.BigInt).Value = lngfldBatchID
                    End If
                    'Add-in the fldTransactionSupplier field, set its datatype and value.
                    cmdInsert.Parameters.Add("@fldTransactionSupplier", SqlDbType.VarChar).Value = strfldTransactionSupplier
                    'Add-in the fldTransactionCustomer field, set its datatype and value.
                    cmdInsert.Parameters.Add("@fldTransactionCustomer", SqlDbType.VarChar).Value = strfldTransactionCustomer
                    'Add-in the fldTransactionLot field, set its datatype and value.
                    cmdInsert.Parameters.Add("@fldTransactionLot", SqlDbType.NVarChar).Value = strfldTransactionLot
                    'Execute the query.
                    cmdInsert.ExecuteNonQuery()
                End Using
                'Closing connection.
                cnInsert.Close()
            End Using
        Catch ex As Exception
            ' Any failure is wrapped, whether it happens opening the connection, building
            ' parameters or executing the batch. In that case no ID is returned, and the caller
            ' cannot tell from the return value alone whether the row exists.
            Throw New ApplicationException("clsDbTRANSACTION.InsertTransaction: Error inserting record to table ""TRANSACTION"": " & ex.Message, ex)
        End Try
        'Return New ID assigned to fldTransactionID.
        Return lngfldTransactionID
    End Function

    Partial Friend Class clsDtTRANSACTION
        Inherits TypedTableBase(Of clsDrTRANSACTION)

        ''' <summary>
        ''' Each field caches the DataColumn of the same name so the typed properties don't search
        ''' the column collection by name on every access. The fields are set by InitVars, and until
        ''' it runs for the current column set they hold Nothing.
        ''' </summary>
        Private m_dcfldTransactionID As DataColumn
        Private m_dcfldProductCode As DataColumn
        Private m_dcfldGradeCode As DataColumn
        Private m_dcfldTransactionFresh As DataColumn
        Private m_dcfldPackageCode As DataColumn
        Private m_dcfldTransactionDateTime As DataColumn
        Private m_dcfldTransactionExpiryOffset As DataColumn
        Private m_dcfldTransactionExpiryDate As DataColumn
        Private m_dcfldTransactionPieces As DataColumn
        Private m_dcfldTransactionNetWeight As DataColumn
        Private m_dcfldTransactionExport As DataColumn
        Private m_dcfldOperatorCode As DataColumn
        Private m_dcfldTransactionCarton As DataColumn
        Private m_dcfldProductEAN As DataColumn
        Private m_dcfldTransactionStateID As DataColumn
        Private m_dcfldTransactionSold As DataColumn
        Private m_dcfldTransactionPC As DataColumn
        Private m_dcfldBatchID As DataColumn
        ''' <summary>
        ''' The spelling Trasnaction is used here, in the property and in the InitVars lookup
        ''' string. The lookup is by name, so it must match the column name in the table schema
        ''' exactly.
        ''' </summary>
        Private m_dcfldTrasnactionMark As DataColumn
        Private m_dcfldTrasnactionNote As DataColumn
        Private m_dcfldTransactionSupplier As DataColumn
        Private m_dcfldTransactionTareWeight As DataColumn
        Private m_dcfldTransactionPrice As DataColumn
        Private m_dcfldTransactionCustomer As DataColumn
        Private m_dcfldExternalSerial As DataColumn
        Private m_dcfldTransactionLot As DataColumn

        ''' <summary>
        ''' InitClass runs between BeginInit and EndInit, so the table is in initialization mode
        ''' while its schema is set up, and EndInit completes it afterwards.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            Me.TableName = "TRANSACTION"
            Me.BeginInit()
            Me.InitClass()
            Me.EndInit()
        End Sub

        ''' <summary>
        ''' Copies table-level settings from an existing table but no columns or rows, and it does
        ''' not call InitVars, so the column fields stay Nothing here. table.DataSet is dereferenced
        ''' without a check, so the source table must belong to a DataSet.
        ''' </summary>
        Friend Sub New(ByVal table As DataTable)
            MyBase.New()
            Me.TableName = table.TableName
            ' A setting is copied only when it differs from the DataSet's value; otherwise this
            ' table keeps inheriting the DataSet's default.
            If (table.CaseSensitive <> table.DataSet.CaseSensitive) Then
                Me.CaseSensitive = table.CaseSensitive
            End If
            ' Locales are compared by culture name through ToString, so a table on "de-DE" inside
            ' a DataSet on "en-US" has its own Locale copied, while a matching name copies
            ' nothing.
            If (table.Locale.ToString <> table.DataSet.Locale.ToString) Then
                Me.Locale = table.Locale
            End If
            If (table.Namespace <> table.DataSet.Namespace) Then
                Me.Namespace = table.Namespace
            End If
            ' Prefix and MinimumCapacity are copied unconditionally, because neither is inherited
            ' from the DataSet.
            Me.Prefix = table.Prefix
            Me.MinimumCapacity = table.MinimumCapacity
        End Sub

        ''' <summary>
        ''' The base constructor rebuilds the columns and rows from the serialized data. InitVars
        ''' then rebinds the cached fields, without which every column property would return
        ''' Nothing.
        ''' </summary>
        Protected Sub New(ByVal info As SerializationInfo, ByVal context As StreamingContext)
            MyBase.New(info, context)
            Me.InitVars()
        End Sub

        ''' <summary>
        ''' This property and the ones after it return the references cached by InitVars, so they
        ''' are only valid after the table's columns exist and have been bound.
        ''' </summary>
        Public ReadOnly Property fldTransactionIDColumn() As DataColumn
            Get
                Return Me.m_dcfldTransactionID
            End Get
        End Property

        Public ReadOnly Property fldProductCodeColumn() As DataColumn
            Get
                Return Me.m_dcfldProductCode
            End Get
        End Property

        Public ReadOnly Property fldGradeCodeColumn() As DataColumn
            Get
                Return Me.m_dcfldGradeCode
            End Get
        End Property

        Public ReadOnly Property fldTransactionFreshColumn() As DataColumn
            Get
                Return Me.m_dcfldTransactionFresh
            End Get
        End Property

        Public ReadOnly Property fldPackageCodeColumn() As DataColumn
            Get
                Return Me.m_dcfldPackageCode
            End Get
        End Property

        Public ReadOnly Property fldTransactionDateTimeColumn() As DataColumn
            Get
                Return Me.m_dcfldTransactionDateTime
            End Get
        End Property

        Public ReadOnly Property fldTransactionExpiryOffsetColumn() As DataColumn
            Get
                Return Me.m_dcfldTransactionExpiryOffset
            End Get
        End Property

        Public ReadOnly Property fldTransactionExpiryDateColumn() As DataColumn
            Get
                Return Me.m_dcfldTransactionExpiryDate
            End Get
        End Property

        Public ReadOnly Property fldTransactionPiecesColumn() As DataColumn
            Get
                Return Me.m_dcfldTransactionPieces
            End Get
        End Property

        Public ReadOnly Property fldTransactionNetWeightColumn() As DataColumn
            Get
                Return Me.m_dcfldTransactionNetWeight
            End Get
        End Property

        Public ReadOnly Property fldTransactionExportColumn() As DataColumn
            Get
                Return Me.m_dcfldTransactionExport
            End Get
        End Property

        Public ReadOnly Property fldOperatorCodeColumn() As DataColumn
            Get
                Return Me.m_dcfldOperatorCode
            End Get
        End Property

        Public ReadOnly Property fldTransactionCartonColumn() As DataColumn
            Get
                Return Me.m_dcfldTransactionCarton
            End Get
        End Property

        ''' <summary>
        ''' fldProductEAN, fldTransactionStateID and fldTransactionSold exist in memory, but
        ''' InsertTransaction does not write them.
        ''' </summary>
        Public ReadOnly Property fldProductEANColumn() As DataColumn
            Get
                Return Me.m_dcfldProductEAN
            End Get
        End Property

        Public ReadOnly Property fldTransactionStateIDColumn() As DataColumn
            Get
                Return Me.m_dcfldTransactionStateID
            End Get
        End Property

        Public ReadOnly Property fldTransactionSoldColumn() As DataColumn
            Get
                Return Me.m_dcfldTransactionSold
            End Get
        End Property

        Public ReadOnly Property fldTransactionPCColumn() As DataColumn
            Get
                Return Me.m_dcfldTransactionPC
            End Get
        End Property

        Public ReadOnly Property fldBatchIDColumn() As DataColumn
            Get
                Return Me.m_dcfldBatchID
            End Get
        End Property

        ''' <summary>
        ''' As with the field, the Trasnaction spelling here is tied to the column name used in
        ''' InitVars.
        ''' </summary>
        Public ReadOnly Property fldTrasnactionMarkColumn() As DataColumn
            Get
                Return Me.m_dcfldTrasnactionMark
            End Get
        End Property

        Public ReadOnly Property fldTrasnactionNoteColumn() As DataColumn
            Get
                Return Me.m_dcfldTrasnactionNote
            End Get
        End Property

        Public ReadOnly Property fldTransactionSupplierColumn() As DataColumn
            Get
                Return Me.m_dcfldTransactionSupplier
            End Get
        End Property

        ''' <summary>
        ''' fldTransactionTareWeight and fldTransactionPrice can be held in memory, but
        ''' InsertTransaction does not write them.
        ''' </summary>
        Public ReadOnly Property fldTransactionTareWeightColumn() As DataColumn
            Get
                Return Me.m_dcfldTransactionTareWeight
            End Get
        End Property

        Public ReadOnly Property fldTransactionPriceColumn() As DataColumn
            Get
                Return Me.m_dcfldTransactionPrice
            End Get
        End Property

        Public ReadOnly Property fldTransactionCustomerColumn() As DataColumn
            Get
                Return Me.m_dcfldTransactionCustomer
            End Get
        End Property

        ''' <summary>
        ''' fldExternalSerial is another in-memory column that InsertTransaction leaves to the
        ''' database.
        ''' </summary>
        Public ReadOnly Property fldExternalSerialColumn() As DataColumn
            Get
                Return Me.m_dcfldExternalSerial
            End Get
        End Property

        ''' <summary>
        ''' InsertTransaction sends this column as NVarChar, while the other string columns go as
        ''' VarChar.
        ''' </summary>
        Public ReadOnly Property fldTransactionLotColumn() As DataColumn
            Get
                Return Me.m_dcfldTransactionLot
            End Get
        End Property

        ''' <summary>
        ''' Counts every entry in Rows. Rows marked Deleted stay in the collection until changes are
        ''' accepted, so they are included in this count.
        ''' </summary>
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property

        ''' <summary>
        ''' The cast assumes each row in Rows is a clsDrTRANSACTION. An index outside 0 to Count-1
        ''' raises the collection's range exception.
        ''' </summary>
        Default Public ReadOnly Property Item(ByVal index As Integer) As clsDrTRANSACTION
            Get
                Return CType(Me.Rows(index), clsDrTRANSACTION)
            End Get
        End Property

        Public Event TRANSACTIONRowChanging As TRANSACTIONRowChangeEventHandler

        Public Event TRANSACTIONRowChanged As TRANSACTIONRowChangeEventHandler

        Public Event TRANSACTIONRowDeleting As TRANSACTIONRowChangeEventHandler

        Public Event TRANSACTIONRowDeleted As TRANSACTIONRowChangeEventHandler

        ''' <summary>
        ''' The row must have been created by this table's NewRow and must not already belong to a
        ''' table; DataRowCollection.Add rejects it otherwise.
        ''' </summary>
        Public Overloads Sub AddTRANSACTIONRow(ByVal row As clsDrTRANSACTION)
            Me.Rows.Add(row)
        End Sub

        ''' <summary>
        ''' Every parameter is a non-nullable value or a String, so this overload cannot set NULL
        ''' for fldTransactionPieces or fldBatchID the way InsertTransaction can. To store NULL
        ''' there, build the row yourself and use the other overload.
        ''' </summary>
        Public Overloads Function AddTRANSACTIONRow( _
                    ByVal fldTransactionID As Long, _
                    ByVal fldProductCode As String, _
                    ByVal fldGradeCode As String, _
                    ByVal fldTransactionFresh As Boolean, _
                    ByVal fldPackageCode As String, _
                    ByVal fldTransactionDateTime As Date, _
                    ByVal fldTransactionExpiryOffset As Integer, _
                    ByVal fldTransactionExpiryDate As Date, _
                    ByVal fldTransactionPieces As Integer, _
                    ByVal fldTransactionNetWeight As Decimal, _
                    ByVal fldTransactionExport As Boolean, _
                    ByVal fldOperatorCode As Short, _
                    ByVal fldTransactionCarton As Boolean, _
                    ByVal fldProductEAN As Long, _
                    ByVal fldTransactionStateID As Long, _
                    ByVal fldTransactionSold As Boolean, _
                    ByVal fldTransactionPC As String, _
                    ByVal fldBatchID As Long, _
                    ByVal fldTrasnactionMark As Boolean, _
                    ByVal fldTrasnactionNote As String, _
                    ByVal fldTransactionSupplier As String, _
                    ByVal fldTransactionTareWeight As Decimal, _
                    ByVal fldTransactionPrice As Decimal, _
                    ByVal fldTransactionCustomer As String, _
                    ByVal fldExternalSerial As String, _
                    ByVal fldTransactionLot As String _
                ) As clsDrTRANSACTION
            ' NewRow returns a detached row that already has this table's schema; the cast relies
            ' on the table creating clsDrTRANSACTION rows.
            Dim rowclsDrTRANSACTION As clsDrTRANSACTION = CType(Me.NewRow, clsDrTRANSACTION)
            ' ItemArray assigns values by position, so this array must follow the table's column
            ' order exactly. Swapping two entries would store each value in the wrong column, or
            ' fail conversion if the types differ.
            Dim columnValuesArray() As Object = New Object() { _
                        fldTransactionID, _
                        fldProductCode, _
                        fldGradeCode, _
                        fldTransactionFresh, _
                        fldPackageCode, _
                        fldTransactionDateTime, _
                        fldTransactionExpiryOffset, _
                        fldTransactionExpiryDate, _
                        fldTransactionPieces, _
                        fldTransactionNetWeight, _
                        fldTransactionExport, _
                        fldOperatorCode, _
                        fldTransactionCarton, _
                        fldProductEAN, _
                        fldTransactionStateID, _
                        fldTransactionSold, _
                        fldTransactionPC, _
                        fldBatchID, _
                        fldTrasnactionMark, _
                        fldTrasnactionNote, _
                        fldTransactionSupplier, _
                        fldTransactionTareWeight, _
                        fldTransactionPrice, _
                        fldTransactionCustomer, _
                        fldExternalSerial, _
                        fldTransactionLot _
                    }
            ' All values are applied in one step. A value that can't be converted to its column's
            ' type raises an exception before the row is added.
            rowclsDrTRANSACTION.ItemArray = columnValuesArray
            ' Adding the row checks constraints and raises the table's row-change events. The row
            ' then has the Added state and is returned for further use.
            Me.Rows.Add(rowclsDrTRANSACTION)
            Return rowclsDrTRANSACTION
        End Function

        ''' <summary>
        ''' The base Clone copies the schema but not the data, creating the new table through
        ''' CreateInstance. InitVars must then bind the clone's fields to the clone's own columns,
        ''' or its column properties would return Nothing.
        ''' </summary>
        Public Overrides Function Clone() As DataTable
            Dim cln As clsDtTRANSACTION = CType(MyBase.Clone, clsDtTRANSACTION)
            cln.InitVars()
            Return cln
        End Function

        ''' <summary>
        ''' Base methods such as Clone and Copy call this to create the new table, which is why the
        ''' cast in Clone succeeds.
        ''' </summary>
        Protected Overrides Function CreateInstance() As DataTable
            Return New clsDtTRANSACTION()
        End Function

        ''' <summary>
        ''' Each lookup is by column name, and a name that isn't present leaves its field Nothing
        ''' instead of raising an error. Call this again whenever the column collection is rebuilt.
        ''' </summary>
        Friend Sub InitVars()
            Me.m_dcfldTransactionID = MyBase.Columns("fldTransactionID")
            Me.m_dcfldProductCode = MyBase.Columns("fldProductCode")
            Me.m_dcfldGradeCode = MyBase.Columns("fldGradeCode")
            Me.m_dcfldTransactionFresh = MyBase.Columns("fldTransactionFresh")
            Me.m_dcfldPackageCode = MyBase.Columns("fldPackageCode")
            Me.m_dcfldTransactionDateTime = MyBase.Columns("fldTransactionDateTime")
            Me.m_dcfldTransactionExpiryOffset = MyBase.Columns("fldTransactionExpiryOffset")
            Me.m_dcfldTransactionExpiryDate = MyBase.Columns("fldTransactionExpiryDate")
            Me.m_dcfldTransactionPieces = MyBase.Columns("fldTransactionPieces")
            Me.m_dcfldTransactionNetWeight = MyBase.Columns("fldTransactionNetWeight")
            Me.m_dcfldTransactionExport = MyBase.Columns("fldTransactionExport")
            Me.m_dcfldOperatorCode = MyBase.Columns("fldOperatorCode")
            Me.m_dcfldTransactionCarton = MyBase.Columns("fldTransactionCarton")
            Me.m_dcfldProductEAN = MyBase.Columns("fldProductEAN")
            Me.m_dcfldTransactionStateID = MyBase.Columns("fldTransactionStateID")
            Me.m_dcfldTransactionSold = MyBase.Columns("fldTransactionSold")
            Me.m_dcfldTransactionPC = MyBase.Columns("fldTransactionPC")
            Me.m_dcfldBatchID = MyBase.Columns("fldBatchID")
            Me.m_dcfldTrasnactionMark = MyBase.Columns("fldTrasnactionMark")
            Me.m_dcfldTrasnactionNote = MyBase.Columns("fldTrasnactionNote")
            Me.m_dcfldTransactionSupplier = MyBase.Columns("fldTransactionSupplier")
            Me.m_dcfldTransactionTareWeight = MyBase.Columns("fldTransactionTareWeight")
            Me.m_dcfldTransactionPrice = MyBase.Columns("fldTransactionPrice")
            Me.m_dcfldTransactionCustomer = MyBase.Columns("fldTransactionCustomer")
            Me.m_dcfldExternalSerial = MyBase.Columns("fldExternalSerial")
            Me.m_dcfldTransactionLot = MyBase.Columns("fldTransactionLot")
        End Sub

    End Class

End Class
