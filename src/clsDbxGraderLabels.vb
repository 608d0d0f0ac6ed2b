Option Strict Off
Option Explicit On

Imports System.Data.SqlClient
Imports System.Runtime.Serialization
Imports System.Text.RegularExpressions

''' <summary>
''' Data access for the xGraderLabels table. Every member is Shared. Each call either opens its own
''' connection from mdlDeclaration.g_strConnectionString, uses one the caller passes, or runs inside
''' the caller's transaction. Every failure except a thread abort is rethrown as an
''' ApplicationException, with the original error in InnerException.
''' </summary>
Friend NotInheritable Class clsDbxGraderLabels

  ''' <summary>
  ''' Strongly typed table for xGraderLabels rows. InitClass fixes its column names, types and
  ''' order. The SELECT statements in this file return columns of the same names, and that match by
  ''' name is how Fill puts values into them.
  ''' </summary>
  Friend Class clsDtxGraderLabels
    Inherits TypedTableBase(Of clsDrxGraderLabels)

    ''' <summary>
    ''' The three column fields are set by InitClass on a new table and by InitVars after cloning or
    ''' deserializing. The typed row properties use them as indexer keys, so each one must be a
    ''' column of this same table. A column object from another table makes the row indexer throw.
    ''' </summary>
    Private m_dcLabelID As DataColumn
    Private m_dcLabelName As DataColumn
    Private m_dcLabelFilePath As DataColumn

    ''' <summary>
    ''' The three columns are built between BeginInit and EndInit, so the schema is complete before
    ''' the table is used.
    ''' </summary>
    Public Sub New()
      ' The base constructor gives an empty table with no columns and no rows. The table name and
      ' the typed schema are added after it.
      MyBase.New()
      ' The data-set loaders in this class pass this same name to Fill, and it is also the
      ' database table that every SELECT here reads.
      Me.TableName = "xGraderLabels"
      Me.BeginInit()
      ' InitClass both creates the columns and stores them in the fields, so this path needs no
      ' InitVars call.
      Me.InitClass()
      Me.EndInit()
    End Sub

    ''' <summary>
    ''' Copies table-level settings from another table. table must belong to a DataSet, because each
    ''' setting is compared with that DataSet's value; a setting is copied only when it differs.
    ''' Prefix and MinimumCapacity are always copied.
    ''' </summary>
    Friend Sub New(ByVal table As DataTable)
      ' Only table-level settings are copied. No columns are added, and neither InitClass nor
      ' InitVars runs, so the three column fields stay Nothing. The typed row accessors cannot
      ' work until columns exist and InitVars has bound them.
      MyBase.New()
      Me.TableName = table.TableName
      ' CaseSensitive affects string comparisons in Select, in sorting and in constraints. A value
      ' equal to the data set's value is not copied and stays at this table's default.
      If (table.CaseSensitive <> table.DataSet.CaseSensitive) Then
        Me.CaseSensitive = table.CaseSensitive
      End If
      ' Cultures are compared through ToString, which yields the culture name, such as "en-US".
      ' Two culture objects with the same name therefore count as equal, and nothing is copied.
      If (table.Locale.ToString <> table.DataSet.Locale.ToString) Then
        Me.Locale = table.Locale
      End If
      ' Namespace matters only when the table is written to or read from XML.
      If (table.Namespace <> table.DataSet.Namespace) Then
        Me.Namespace = table.Namespace
      End If
      ' Prefix is the XML namespace prefix, and MinimumCapacity only sets the starting size of row
      ' storage. Neither one limits how many rows the table may hold.
      Me.Prefix = table.Prefix
      Me.MinimumCapacity = table.MinimumCapacity
    End Sub

    ''' <summary>
    ''' Serialization constructor. The base class restores columns and rows, and InitVars then
    ''' rebinds the column fields to them by name.
    ''' </summary>
    Protected Sub New(ByVal info As SerializationInfo, ByVal context As StreamingContext)
      ' The base constructor rebuilds the columns and rows from the serialized data without
      ' calling InitClass.
      MyBase.New(info, context)
      ' Without this call the fields would stay Nothing, because no other step on this path
      ' assigns them.
      Me.InitVars()
    End Sub

    ''' <summary>
    ''' These three properties return the cached column objects that the typed row accessors use as
    ''' indexer keys. They return Nothing whenever the fields have not been bound.
    ''' </summary>
    Public ReadOnly Property LabelIDColumn() As DataColumn
      Get
        Return Me.m_dcLabelID
      End Get
    End Property

    Public ReadOnly Property LabelNameColumn() As DataColumn
      Get
        Return Me.m_dcLabelName
      End Get
    End Property

    Public ReadOnly Property LabelFilePathColumn() As DataColumn
      Get
        Return Me.m_dcLabelFilePath
      End Get
    End Property

    ''' <summary>
    ''' This is Rows.Count, so rows marked Deleted but not yet accepted are still counted.
    ''' </summary>
    Public ReadOnly Property Count() As Integer
      Get
        Return Me.Rows.Count
      End Get
    End Property

    ''' <summary>
    ''' index is zero-based. An out-of-range value throws from the Rows collection. The cast holds
    ''' because NewRowFromBuilder makes every row a clsDrxGraderLabels.
    ''' </summary>
    Public Default ReadOnly Property Item(ByVal index As Integer) As clsDrxGraderLabels
      Get
        Return CType(Me.Rows(index), clsDrxGraderLabels)
      End Get
    End Property

    ''' <summary>
    ''' Raised from OnRowChanging before a proposed change is applied to the row. As with the base
    ''' RowChanging event, a handler that throws stops the change.
    ''' </summary>
    Public Event xGraderLabelsRowChanging As xGraderLabelsRowChangeEventHandler

    ''' <summary>
    ''' Raised from OnRowChanged once the change is in place. The Action property of the event args
    ''' tells which kind of change it was.
    ''' </summary>
    Public Event xGraderLabelsRowChanged As xGraderLabelsRowChangeEventHandler

    ''' <summary>
    ''' Raised from OnRowDeleting while the row still holds its current values.
    ''' </summary>
    Public Event xGraderLabelsRowDeleting As xGraderLabelsRowChangeEventHandler

    ''' <summary>
    ''' Raised from OnRowDeleted after the row has been marked Deleted, so only its original values
    ''' can still be read.
    ''' </summary>
    Public Event xGraderLabelsRowDeleted As xGraderLabelsRowChangeEventHandler

    ''' <summary>
    ''' Attaches a detached row made by NewxGraderLabelsRow. Rows.Add throws if the row already
    ''' belongs to this table or to another one. The AllowDBNull rules are applied as the row is
    ''' added, so a row whose three fields were not all set is refused.
    ''' </summary>
    Public Overloads Sub AddxGraderLabelsRow(ByVal row As clsDrxGraderLabels)
      Me.Rows.Add(row)
    End Sub

    ''' <summary>
    ''' Values are assigned by position, so the array must follow the column order set in InitClass:
    ''' LabelID, LabelName, LabelFilePath.
    ''' </summary>
    Public Overloads Function AddxGraderLabelsRow(ByVal LabelID As Integer, _
                                                  ByVal LabelName As String, _
                                                  ByVal LabelFilePath As String) As clsDrxGraderLabels
      ' NewRow builds the row through NewRowFromBuilder, so this cast cannot fail.
      Dim rowClsDrxGraderLabels As clsDrxGraderLabels = CType(Me.NewRow, clsDrxGraderLabels)
      ' The array follows column order. For the arguments (7, "Small", "small.lbl"), 7 goes to
      ' LabelID, "Small" to LabelName and "small.lbl" to LabelFilePath.
      Dim columnValuesArray As Object() = New Object() {LabelID, LabelName, LabelFilePath}
      ' Setting ItemArray fills every column of the detached row in one step, before the table
      ' sees the row. No events are raised yet, because the row is not attached.
      rowClsDrxGraderLabels.ItemArray = columnValuesArray
      ' Adding raises the changing and changed events with DataRowAction.Add. The table defines no
      ' primary key or unique constraint, so a second row with the same LabelID is accepted in
      ' memory.
      Me.Rows.Add(rowClsDrxGraderLabels)
      Return rowClsDrxGraderLabels
    End Function

    ''' <summary>
    ''' The base Clone copies the schema into a new instance obtained from CreateInstance. InitVars
    ''' then points the column fields at the clone's own columns rather than this table's.
    ''' </summary>
    Public Overrides Function Clone() As DataTable
      ' The base Clone builds the copy through CreateInstance, which is why the cast to the typed
      ' table holds.
      Dim cln As clsDtxGraderLabels = CType(MyBase.Clone, clsDtxGraderLabels)
      ' InitVars looks up the clone's columns by name and stores those. The clone's typed
      ' accessors then use the clone's own columns, never this table's.
      cln.InitVars()
      Return cln
    End Function

    ''' <summary>
    ''' Lets the base class build clones and copies as this typed table rather than as a plain
    ''' DataTable.
    ''' </summary>
    Protected Overrides Function CreateInstance() As DataTable
      ' The parameterless constructor gives the new instance the three-column schema from
      ' InitClass from the start.
      Return New clsDtxGraderLabels
    End Function

    ''' <summary>
    ''' These names must equal those used in InitClass and in the SELECT lists. A name with no
    ''' matching column leaves its field Nothing, and the typed row properties would then fail.
    ''' </summary>
    Friend Sub InitVars()
      ' Binding is by name, not by position. It still works if the columns come back from cloning
      ' or deserializing in another order, provided all three names are present.
      Me.m_dcLabelID = Me.Columns("LabelID")
      Me.m_dcLabelName = Me.Columns("LabelName")
      Me.m_dcLabelFilePath = Me.Columns("LabelFilePath")
    End Sub

    ''' <summary>
    ''' All three columns have AllowDBNull = False. A NULL coming from the database in any of them
    ''' makes the load into this table fail with a constraint error.
    ''' </summary>
    Private Sub InitClass()
      ' No expression is given, so LabelID is an ordinary stored column. MappingType.Element
      ' affects only how the column appears when the table is written to or read from XML.
      Me.m_dcLabelID = New System.Data.DataColumn("LabelID", GetType(System.Int32), Nothing, System.Data.MappingType.Element)
      ' Together with the same setting on the two text columns, this makes the table refuse a row
      ' that lacks any one of its three values when the row is added.
      Me.m_dcLabelID.AllowDBNull = False
      ' Columns are added in the order LabelID, LabelName, LabelFilePath. AddxGraderLabelsRow and
      ' any ItemArray use depend on exactly these positions.
      MyBase.Columns.Add(Me.m_dcLabelID)
      ' No MaxLength is set on the text columns, so the in-memory table accepts strings of any
      ' length. Any length limit is left to the database column.
      Me.m_dcLabelName = New System.Data.DataColumn("LabelName", GetType(System.String), Nothing, System.Data.MappingType.Element)
      Me.m_dcLabelName.AllowDBNull = False
      MyBase.Columns.Add(Me.m_dcLabelName)
      Me.m_dcLabelFilePath = New System.Data.DataColumn("LabelFilePath", GetType(System.String), Nothing, System.Data.MappingType.Element)
      Me.m_dcLabelFilePath.AllowDBNull = False
      MyBase.Columns.Add(Me.m_dcLabelFilePath)
    End Sub

    ''' <summary>
    ''' Returns a detached row of the typed class. It joins the table only through
    ''' AddxGraderLabelsRow. Its fields hold DBNull until they are set, so the typed getters throw
    ''' if read first.
    ''' </summary>
    Public Function NewxGraderLabelsRow() As clsDrxGraderLabels
      Return CType(Me.NewRow, clsDrxGraderLabels)
    End Function

    ''' <summary>
    ''' Every row this table creates, including those made by Fill, becomes a clsDrxGraderLabels.
    ''' The CType casts on rows throughout this file depend on that.
    ''' </summary>
    Protected Overrides Function NewRowFromBuilder(ByVal builder As DataRowBuilder) As DataRow
      ' The base DataTable supplies the builder. The row constructor then reads Me.Table to cache
      ' this table.
      Return New clsDrxGraderLabels(builder)
    End Function

    Protected Overrides Function GetRowType() As System.Type
      ' Tells the base DataTable which row class this table uses, in line with what
      ' NewRowFromBuilder creates.
      Return GetType(clsDrxGraderLabels)
    End Function

    ''' <summary>
    ''' The base handler runs first, so DataTable.RowChanged subscribers hear of the change before
    ''' the typed event does. The typed event is raised, and its args built, only when a handler is
    ''' attached.
    ''' </summary>
    Protected Overrides Sub OnRowChanged(ByVal e As DataRowChangeEventArgs)
      MyBase.OnRowChanged(e)
      If (Not (Me.xGraderLabelsRowChangedEvent) Is Nothing) Then
        ' The cast on e.Row holds because every row of this table is created through
        ' NewRowFromBuilder. The action from the base args is passed on unchanged.
        RaiseEvent xGraderLabelsRowChanged(Me, New clsDtxGraderLabelsRowChangeEventArgs(CType(e.Row, clsDrxGraderLabels), e.Action))
      End If
    End Sub

    ''' <summary>
    ''' Same order as OnRowChanged: base event first, then the typed event only if it has a handler.
    ''' </summary>
    Protected Overrides Sub OnRowChanging(ByVal e As DataRowChangeEventArgs)
      MyBase.OnRowChanging(e)
      If (Not (Me.xGraderLabelsRowChangingEvent) Is Nothing) Then
        ' The same cast applies here. When handlers of this event run, the change has not yet been
        ' applied to the row.
        RaiseEvent xGraderLabelsRowChanging(Me, New clsDtxGraderLabelsRowChangeEventArgs(CType(e.Row, clsDrxGraderLabels), e.Action))
      End If
    End Sub

    ''' <summary>
    ''' The base event fires first. The row passed on has already been marked Deleted, so reading
    ''' its current field values through the typed properties will throw.
    ''' </summary>
    Protected Overrides Sub OnRowDeleted(ByVal e As DataRowChangeEventArgs)
      MyBase.OnRowDeleted(e)
      If (Not (Me.xGraderLabelsRowDeletedEvent) Is Nothing) Then
        ' A handler that needs the deleted values can read them with DataRowVersion.Original. That
        ' version exists only if the row had been accepted before it was deleted.
        RaiseEvent xGraderLabelsRowDeleted(Me, New clsDtxGraderLabelsRowChangeEventArgs(CType(e.Row, clsDrxGraderLabels), e.Action))
      End If
    End Sub

    ''' <summary>
    ''' The base event fires first. The row has not yet been marked Deleted at this point.
    ''' </summary>
    Protected Overrides Sub OnRowDeleting(ByVal e As DataRowChangeEventArgs)
      MyBase.OnRowDeleting(e)
      If (Not (Me.xGraderLabelsRowDeletingEvent) Is Nothing) Then
        ' Here handlers can still read the current values through the typed properties, because
        ' the delete has not happened yet.
        RaiseEvent xGraderLabelsRowDeleting(Me, New clsDtxGraderLabelsRowChangeEventArgs(CType(e.Row, clsDrxGraderLabels), e.Action))
      End If
    End Sub

    ''' <summary>
    ''' Removes the row from the table outright. Unlike DataRow.Delete, it leaves no Deleted row
    ''' behind for anything that later reads row states.
    ''' </summary>
    Public Sub RemovexGraderLabelsRow(ByVal row As clsDrxGraderLabels)
      ' Rows.Remove throws if the row is not in this table's Rows collection. After removal the
      ' row is detached from the table.
      Me.Rows.Remove(row)
    End Sub

    ''' <summary>
    ''' Handler signature shared by the four typed row events.
    ''' </summary>
    Public Delegate Sub xGraderLabelsRowChangeEventHandler(ByVal sender As Object, ByVal e As clsDtxGraderLabelsRowChangeEventArgs)

  End Class

#Region " clsDrxGraderLabels "

  ''' <summary>
  ''' Typed row for clsDtxGraderLabels. It keeps its owning table so the property accessors can
  ''' reach the column objects.
  ''' </summary>
  Friend Class clsDrxGraderLabels
    Inherits DataRow

    ''' <summary>
    ''' Assigned once, in the constructor, so each row keeps the table that created it. Every
    ''' property accessor goes through this field to reach the column objects.
    ''' </summary>
    Private m_dtxGraderLabels As clsDtxGraderLabels

    ''' <summary>
    ''' Only the table creates these rows, through NewRowFromBuilder. The cast holds because that
    ''' table is always a clsDtxGraderLabels.
    ''' </summary>
    Friend Sub New(ByVal rb As DataRowBuilder)
      ' The base constructor links the row to its table through the builder, so Me.Table is
      ' already set when the next line runs.
      MyBase.New(rb)
      Me.m_dtxGraderLabels = CType(Me.Table, clsDtxGraderLabels)
    End Sub

    ''' <summary>
    ''' CType throws if the field holds DBNull, as it does on a new row before a value is set.
    ''' </summary>
    Public Property LabelID() As Integer
      Get
        ' The row indexer reads the current version of the value. A row marked Deleted has no
        ' current version, so the indexer throws.
        Return CType(Me(Me.m_dtxGraderLabels.LabelIDColumn), Integer)
      End Get
      Set(ByVal value As Integer)
        ' On an attached row, the assignment raises the table's changing and changed events.
        ' Inside a BeginEdit block they are held back until EndEdit.
        Me(Me.m_dtxGraderLabels.LabelIDColumn) = value
      End Set
    End Property

    ''' <summary>
    ''' Same DBNull rule as LabelID. The setter accepts any string, but assigning Nothing conflicts
    ''' with AllowDBNull = False on this column.
    ''' </summary>
    Public Property LabelName() As String
      Get
        Return CType(Me(Me.m_dtxGraderLabels.LabelNameColumn), String)
      End Get
      Set(ByVal value As String)
        ' An empty string is a valid value here. Only a missing value conflicts with the column's
        ' AllowDBNull setting.
        Me(Me.m_dtxGraderLabels.LabelNameColumn) = value
      End Set
    End Property

    ''' <summary>
    ''' Same rules as LabelName.
    ''' </summary>
    Public Property LabelFilePath() As String
      Get
        Return CType(Me(Me.m_dtxGraderLabels.LabelFilePathColumn), String)
      End Get
      Set(ByVal value As String)
        Me(Me.m_dtxGraderLabels.LabelFilePathColumn) = value
      End Set
    End Property

  End Class

#End Region

  ''' <summary>
  ''' Carries the affected row and the action for the typed row events.
  ''' </summary>
  Friend Class clsDtxGraderLabelsRowChangeEventArgs
    Inherits EventArgs

    ''' <summary>
    ''' Holds the same row object the table passed to the event, not a copy. After a delete event,
    ''' that row's current values can no longer be read.
    ''' </summary>
    Private eventRow As clsDrxGraderLabels
    Private eventAction As DataRowAction

    ''' <summary>
    ''' In this file it is built by the table's four On... overrides, which pass along the
    ''' DataRowAction they received.
    ''' </summary>
    Public Sub New(ByVal row As clsDrxGraderLabels, ByVal action As DataRowAction)
      MyBase.New()
      Me.eventRow = row
      Me.eventAction = action
    End Sub

    Public ReadOnly Property Row() As clsDrxGraderLabels
      Get
        Return Me.eventRow
      End Get
    End Property

    Public ReadOnly Property Action() As DataRowAction
      Get
        Return Me.eventAction
      End Get
    End Property
  End Class

#Region " Insert "

  ''' <summary>
  ''' Inserts a row with LabelName and LabelFilePath and returns the LabelID the database generated
  ''' for it. It opens and closes its own connection.
  ''' </summary>
  Friend Shared Function Insert(ByVal strLabelName As String, _
                                ByVal strLabelFilePath As String) As Integer
    ' The Try covers everything, connection creation included, so even an invalid connection
    ' string reaches the caller as an ApplicationException with the original error inside.
    Try
      ' LabelID is left out of the column list, so SQL Server assigns it and the identity query
      ' below reads it back.
      Dim strInsertStmt As String = _
            "INSERT INTO [xGraderLabels] ([LabelName], [LabelFilePath]) " & _
            "VALUES (@LabelName, @LabelFilePath)"

      ' A fresh connection is used per call. Using closes it even when a command throws.
      Using scConnection As New SqlConnection(mdlDeclaration.g_strConnectionString)
        ' Both commands below need an open connection, because ExecuteNonQuery and ExecuteScalar
        ' do not open one themselves.
        scConnection.Open()
        ' The INSERT command is disposed before the identity query starts. The two are linked by
        ' the shared open connection, not by the command object.
        Using scCommand As New SqlCommand(strInsertStmt, scConnection)
          With scCommand
            ' NVarChar parameters with no size take their length from the value. Setting Value to
            ' Nothing leaves the parameter without a value, which SQL Server reports as not
            ' supplied; DBNull.Value is what sends NULL.
            .Parameters.Add("@LabelName", SqlDbType.NVarChar).Value = strLabelName
            .Parameters.Add("@LabelFilePath", SqlDbType.NVarChar).Value = strLabelFilePath

            ' The affected-row count it returns is ignored. A failure on the database side, such
            ' as a constraint violation or text too long for the column, throws a SqlException
            ' here, and the identity query never runs.
            .ExecuteNonQuery()
          End With
        End Using

        ' @@Identity is kept per connection session, so this query must run on the same open
        ' connection as the INSERT above. On a new connection it would not see the value just
        ' generated.
        Using scCommand As New SqlCommand("SELECT @@Identity", scConnection)
          ' @@Identity comes back as a decimal, and CInt narrows it to Integer. If no identity
          ' value was generated in this session, the result is DBNull, CInt throws, and the caller
          ' receives the ApplicationException below.
          Insert = CInt(scCommand.ExecuteScalar)
        End Using

        ' With pooling on, Close returns the connection to the pool. If an earlier step throws,
        ' this line is skipped and End Using closes the connection instead.
        scConnection.Close()
      End Using

    Catch ex As System.Threading.ThreadAbortException
      ' Thread aborts are rethrown unchanged. This clause must stay before the general Exception
      ' clause, which would otherwise catch and wrap them.
      Throw
    Catch ex As Exception
      ' Every other failure is wrapped with the method and table name: connection, SQL and
      ' conversion errors alike. The original stays in InnerException.
      Throw New ApplicationException("clsDbxGraderLabels.Insert: Error inserting record" & _
                                     " to table ""xGraderLabels"": " & _
                                     ex.Message, _
                                     ex)
    End Try
  End Function

  ''' <summary>
  ''' Inserts a row with a LabelID chosen by the caller. LabelID is an identity column, and SQL
  ''' Server accepts an explicit value only while IDENTITY_INSERT is on for the table, so it is
  ''' turned on and off in the same batch as the INSERT.
  ''' </summary>
  Friend Shared Sub Insert(ByVal intLabelID As Integer, _
                           ByVal strLabelName As String, _
                           ByVal strLabelFilePath As String)
    Try
      ' The three statements go out as one batch on one command. IDENTITY_INSERT is therefore
      ' turned on, used and turned off within the same session and the same round trip. Unlike the
      ' generated-ID overload, nothing is read back afterwards.
      Dim strInsertStmt As String = _
            "SET IDENTITY_INSERT [xGraderLabels] ON; INSERT INTO [xGraderLabels] ([LabelID], [LabelName], [LabelFilePath]) " & _
            "VALUES (@LabelID, @LabelName, @LabelFilePath); SET IDENTITY_INSERT [xGraderLabels] OFF"

      ' IDENTITY_INSERT is a per-session setting. Turning it on in this connection's session has
      ' no effect on any other caller's session.
      Using scConnection As New SqlConnection(mdlDeclaration.g_strConnectionString)
        scConnection.Open()
        Using scCommand As New SqlCommand(strInsertStmt, scConnection)
          With scCommand
            ' Declared as Int so the value goes out with exactly the column's integer type.
            .Parameters.Add("@LabelID", SqlDbType.Int).Value = intLabelID
            .Parameters.Add("@LabelName", SqlDbType.NVarChar).Value = strLabelName
            .Parameters.Add("@LabelFilePath", SqlDbType.NVarChar).Value = strLabelFilePath

            ' One ExecuteNonQuery runs all three statements. A failure in any of them comes back
            ' here as a SqlException and is wrapped below.
            .ExecuteNonQuery()
          End With
        End Using
        scConnection.Close()
      End Using

    Catch ex As System.Threading.ThreadAbortException
      ' Throw with no operand rethrows the same exception object with its stack trace intact,
      ' unlike Throw ex, which would start a new trace here.
      Throw
    Catch ex As Exception
      ' The message text matches the generated-ID overload, so only InnerException and the stack
      ' trace show which Insert failed.
      Throw New ApplicationException("clsDbxGraderLabels.Insert: Error inserting record" & _
                                     " to table ""xGraderLabels"": " & _
                                     ex.Message, _
                                     ex)
    End Try
  End Sub

  ''' <summary>
  ''' Works like the self-connecting Insert, but on the caller's connection. The caller owns it and
  ''' must have opened it, because ExecuteNonQuery does not open a connection. The connection must
  ''' not have a pending local transaction, since SqlClient would then require this command to carry
  ''' it; use the overload that takes stTransaction instead.
  ''' </summary>
  Friend Shared Function Insert(ByVal scConnection As SqlClient.SqlConnection, _
                                ByVal strLabelName As String, _
                                ByVal strLabelFilePath As String) As Integer
    ' The connection is left in the state the caller gave it: it is neither opened nor closed
    ' here. The caller can therefore run several of these calls on one session.
    Try
      Dim strInsertStmt As String = _
            "INSERT INTO [xGraderLabels] ([LabelName], [LabelFilePath]) " & _
            "VALUES (@LabelName, @LabelFilePath)"

      Using scCommand As New SqlCommand(strInsertStmt, scConnection)
        With scCommand
          .Parameters.Add("@LabelName", SqlDbType.NVarChar).Value = strLabelName
          .Parameters.Add("@LabelFilePath", SqlDbType.NVarChar).Value = strLabelFilePath

          ' If this throws, the identity query is skipped, no LabelID is returned, and the caller
          ' receives only the wrapped error.
          .ExecuteNonQuery()
        End With
      End Using

      ' Must share the caller's connection with the INSERT just run, for the same session reason
      ' as in the self-connecting Insert.
      Using scCommand As New SqlCommand("SELECT @@Identity", scConnection)
        ' The function result is assigned only after ExecuteScalar succeeds. An identity above
        ' Integer.MaxValue would make CInt throw an OverflowException, and that is wrapped below
        ' like any other error.
        Insert = CInt(scCommand.ExecuteScalar)
      End Using

    Catch ex As System.Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbxGraderLabels.Insert: Error inserting record" & _
                                     " to table ""xGraderLabels"": " & _
                                     ex.Message, _
                                     ex)
    End Try
  End Function

  ''' <summary>
  ''' Explicit-LabelID insert on the caller's connection, which must already be open and free of any
  ''' pending local transaction.
  ''' </summary>
  Friend Shared Sub Insert(ByVal scConnection As SqlClient.SqlConnection, _
                           ByVal intLabelID As Integer, _
                           ByVal strLabelName As String, _
                           ByVal strLabelFilePath As String)
    ' This SQL text has no SET IDENTITY_INSERT. The explicit LabelID is therefore accepted only if
    ' the caller's session already has IDENTITY_INSERT on for this table.
    Try
      Dim strInsertStmt As String = _
            "INSERT INTO [xGraderLabels] ([LabelID], [LabelName], [LabelFilePath]) " & _
            "VALUES (@LabelID, @LabelName, @LabelFilePath)"

      ' No transaction argument is given, so SqlClient refuses this command while a local
      ' transaction is pending on the connection.
      Using scCommand As New SqlCommand(strInsertStmt, scConnection)
        With scCommand
          .Parameters.Add("@LabelID", SqlDbType.Int).Value = intLabelID
          .Parameters.Add("@LabelName", SqlDbType.NVarChar).Value = strLabelName
          .Parameters.Add("@LabelFilePath", SqlDbType.NVarChar).Value = strLabelFilePath

          ' The caller learns nothing about how many rows were inserted. Success means only that
          ' no exception was thrown.
          .ExecuteNonQuery()
        End With
      End Using

    Catch ex As System.Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbxGraderLabels.Insert: Error inserting record" & _
                                     " to table ""xGraderLabels"": " & _
                                     ex.Message, _
                                     ex)
    End Try
  End Sub

  ''' <summary>
  ''' Both the INSERT and the identity query join stTransaction, which must belong to scConnection.
  ''' If the caller rolls back, the new row is gone, but the LabelID already returned is still what
  ''' this method gave back.
  ''' </summary>
  Friend Shared Function Insert(ByVal scConnection As SqlClient.SqlConnection, _
                                ByVal stTransaction As SqlClient.SqlTransaction, _
                                ByVal strLabelName As String, _
                                ByVal strLabelFilePath As String) As Integer
    Try
      Dim strInsertStmt As String = _
            "INSERT INTO [xGraderLabels] ([LabelName], [LabelFilePath]) " & _
            "VALUES (@LabelName, @LabelFilePath)"

      ' The third argument enlists the command in the caller's transaction. A transaction from
      ' another connection, or one already committed or rolled back, makes execution fail.
      Using scCommand As New SqlCommand(strInsertStmt, scConnection, stTransaction)
        With scCommand
          .Parameters.Add("@LabelName", SqlDbType.NVarChar).Value = strLabelName
          .Parameters.Add("@LabelFilePath", SqlDbType.NVarChar).Value = strLabelFilePath

          ' The locks this INSERT takes are held until the caller commits or rolls back, so other
          ' sessions that read the new row may have to wait.
          .ExecuteNonQuery()
        End With
      End Using

      ' The identity query has to carry the transaction too. SqlClient refuses any command without
      ' it on a connection that has a pending local transaction.
      Using scCommand As New SqlCommand("SELECT @@Identity", scConnection, stTransaction)
        ' This runs in the same session and transaction as the INSERT, so @@Identity reflects the
        ' row just added. A value beyond Integer.MaxValue would make CInt overflow, and that error
        ' is wrapped too.
        Insert = CInt(scCommand.ExecuteScalar)
      End Using

    Catch ex As System.Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbxGraderLabels.Insert: Error inserting record" & _
                                     " to table ""xGraderLabels"": " & _
                                     ex.Message, _
                                     ex)
    End Try
  End Function

  ''' <summary>
  ''' Explicit-LabelID insert inside stTransaction. A rollback by the caller removes the row again.
  ''' </summary>
  Friend Shared Sub Insert(ByVal scConnection As SqlClient.SqlConnection, _
                           ByVal stTransaction As SqlClient.SqlTransaction, _
                           ByVal intLabelID As Integer, _
                           ByVal strLabelName As String, _
                           ByVal strLabelFilePath As String)
    Try
      ' Like the other explicit-ID overloads on a caller's connection, this SQL does not switch
      ' IDENTITY_INSERT. The session running stTransaction must already allow explicit LabelID
      ' values.
      Dim strInsertStmt As String = _
            "INSERT INTO [xGraderLabels] ([LabelID], [LabelName], [LabelFilePath]) " & _
            "VALUES (@LabelID, @LabelName, @LabelFilePath)"

      Using scCommand As New SqlCommand(strInsertStmt, scConnection, stTransaction)
        With scCommand
          .Parameters.Add("@LabelID", SqlDbType.Int).Value = intLabelID
          .Parameters.Add("@LabelName", SqlDbType.NVarChar).Value = strLabelName
          .Parameters.Add("@LabelFilePath", SqlDbType.NVarChar).Value = strLabelFilePath

          ' This method neither commits nor rolls back. After a success or a failure, that
          ' decision stays with the caller who owns stTransaction.
          .ExecuteNonQuery()
        End With
      End Using

    Catch ex As System.Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbxGraderLabels.Insert: Error inserting record" & _
                                     " to table ""xGraderLabels"": " & _
                                     ex.Message, _
                                     ex)
    End Try
  End Sub
#End Region

#Region " Update "

  ''' <summary>
  ''' Overwrites both text fields of the row with the given LabelID. An unmatched LabelID changes no
  ''' row and raises no error, since the affected-row count is not checked or returned.
  ''' </summary>
  Friend Shared Sub Update(ByVal intLabelID As Integer, _
                           ByVal strLabelName As String, _
                           ByVal strLabelFilePath As String)
    Try
      ' The WHERE clause uses LabelID alone, so every row with that ID receives the same two
      ' values.
      Dim strUpdateStmt As String = _
            "UPDATE [xGraderLabels] " & _
               "SET [LabelName] = @LabelName, " & _
                    "[LabelFilePath] = @LabelFilePath " & _
             "WHERE [LabelID] = @LabelID"

      ' Because each call has its own connection, the update commits by itself as soon as
      ' ExecuteNonQuery returns. It cannot be grouped with other calls into one transaction.
      Using scConnection As New SqlConnection(mdlDeclaration.g_strConnectionString)
        scConnection.Open()
        Using scCommand As New SqlCommand(strUpdateStmt, scConnection)
          With scCommand
            ' Typed Int to match the WHERE comparison on LabelID. The two text parameters take
            ' their length from the values given.
            .Parameters.Add("@LabelID", SqlDbType.Int).Value = intLabelID
            .Parameters.Add("@LabelName", SqlDbType.NVarChar).Value = strLabelName
            .Parameters.Add("@LabelFilePath", SqlDbType.NVarChar).Value = strLabelFilePath

            .ExecuteNonQuery()
          End With
        End Using
        scConnection.Close()
      End Using

    Catch ex As System.Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      ' Every Update overload uses this same message text, so the InnerException is what tells the
      ' overloads apart.
      Throw New ApplicationException("clsDbxGraderLabels.Update: Error updating record" & _
                                     " in table ""xGraderLabels"": " & _
                                     ex.Message, _
                                     ex)
    End Try
  End Sub

  ''' <summary>
  ''' Updates only the columns the caller names, for the rows with the given LabelID. Each
  ''' SqlParameter supplies both a column name, which is its name without the leading '@', and the
  ''' value to store. Parameters the caller leaves out leave their columns untouched. An unmatched
  ''' LabelID changes nothing and raises no error.
  ''' </summary>
  Friend Shared Sub Update(ByVal intLabelID As Integer, _
                           ByVal ParamArray aspParams() As SqlParameter)
    ' One "[Column] = @Name" fragment is collected per parameter, in the order the caller passed
    ' them.
    Dim lstUpdateFields As New List(Of String)()
    ' The name check throws inside this Try. The caller therefore receives it wrapped a second
    ' time in the Update message, with the check's own exception as InnerException.
    Try
      ' An empty array leaves the SET list empty, and SQL Server rejects the resulting text as a
      ' syntax error, but only after the connection has been opened. Passing Nothing instead of an
      ' array makes For Each throw, and that error is wrapped as well.
      For Each spParam As SqlParameter In aspParams
        ' A name without '@' would not match the placeholder written into the SQL text. It is
        ' rejected before any connection is opened.
        If spParam.ParameterName.StartsWith("@") = False Then _
          Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & _
                                         spParam.ParameterName)

        ' TrimStart strips only leading '@' characters, so "@LabelName" becomes "[LabelName] =
        ' @LabelName".
        lstUpdateFields.Add("[" & spParam.ParameterName.TrimStart(New Char() {CChar("@")}) & "] " & _
                            "= " & _
                            spParam.ParameterName)
      Next

      ' With two parameters the SET list reads "[LabelName] = @LabelName, [LabelFilePath] =
      ' @LabelFilePath". The comma join keeps them in the order the caller passed them.
      Dim strUpdateStmt As String = _
          "UPDATE [xGraderLabels] " & _
             "SET " + String.Join(", ", lstUpdateFields.ToArray) & " " & _
           "WHERE [LabelID] = @LabelID"

      ' The connection is opened only after every name has passed the check, so a bad name costs
      ' no connection.
      Using scConnection As New SqlConnection(mdlDeclaration.g_strConnectionString)
        scConnection.Open()

        Using scCommand As New SqlCommand(strUpdateStmt, scConnection)
          ' @LabelID is always added here from intLabelID. A parameter of that same name in
          ' aspParams would give the command two parameters called @LabelID.
          scCommand.Parameters.Add("@LabelID", SqlDbType.Int).Value = intLabelID
          ' The caller's SqlParameter objects are attached as they are. Their names have to match
          ' the placeholders built above, and their values and types are sent unchanged.
          scCommand.Parameters.AddRange(aspParams)

          ' A name whose column does not exist in the table, such as "@LabelTitle", makes SQL
          ' Server reject the statement with an invalid column name error. That error is wrapped
          ' below.
          scCommand.ExecuteNonQuery()
        End Using

        scConnection.Close()
      End Using

    Catch ex As System.Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbxGraderLabels.Update: Error updating record" & _
                                     " in table ""xGraderLabels"": " & _
                                     ex.Message, _
                                     ex)
    End Try
  End Sub

  ''' <summary>
  ''' Full update on the caller's open connection. This method neither opens nor closes it.
  ''' </summary>
  Friend Shared Sub Update(ByVal scConnection As SqlClient.SqlConnection, _
                           ByVal intLabelID As Integer, _
                           ByVal strLabelName As String, _
                           ByVal strLabelFilePath As String)
    Try
      ' The same UPDATE text as the self-connecting full update. Only the source of the connection
      ' differs.
      Dim strUpdateStmt As String = _
            "UPDATE [xGraderLabels] " & _
               "SET [LabelName] = @LabelName, " & _
                    "[LabelFilePath] = @LabelFilePath " & _
             "WHERE [LabelID] = @LabelID"

      ' No transaction is attached, so a local transaction pending on scConnection makes
      ' ExecuteNonQuery throw.
      Using scCommand As New SqlCommand(strUpdateStmt, scConnection)
        With scCommand
          .Parameters.Add("@LabelID", SqlDbType.Int).Value = intLabelID
          .Parameters.Add("@LabelName", SqlDbType.NVarChar).Value = strLabelName
          .Parameters.Add("@LabelFilePath", SqlDbType.NVarChar).Value = strLabelFilePath

          ' With no transaction open, the statement commits on its own as soon as it finishes,
          ' even though the connection stays open afterwards.
          .ExecuteNonQuery()
        End With
      End Using

    Catch ex As System.Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbxGraderLabels.Update: Error updating record" & _
                                     " in table ""xGraderLabels"": " & _
                                     ex.Message, _
                                     ex)
    End Try
  End Sub

  ''' <summary>
  ''' Partial update on the caller's open connection. The column names are built from parameter
  ''' names exactly as in the self-connecting version.
  ''' </summary>
  Friend Shared Sub Update(ByVal scConnection As SqlClient.SqlConnection, _
                           ByVal intLabelID As Integer, _
                           ByVal ParamArray aspParams() As SqlParameter)
    ' The text is built by the same rules as in the self-connecting partial update: one fragment
    ' per parameter, TrimStart on the name, and a comma join in call order.
    Dim lstUpdateFields As New List(Of String)()
    Try
      For Each spParam As SqlParameter In aspParams
        ' A failing name stops the method before any SQL is sent on the caller's connection.
        If spParam.ParameterName.StartsWith("@") = False Then _
          Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & _
                                         spParam.ParameterName)

        lstUpdateFields.Add("[" & spParam.ParameterName.TrimStart(New Char() {CChar("@")}) & "] " & _
                            "= " & _
                            spParam.ParameterName)
      Next

      Dim strUpdateStmt As String = _
          "UPDATE [xGraderLabels] " & _
             "SET " + String.Join(", ", lstUpdateFields.ToArray) & " " & _
           "WHERE [LabelID] = @LabelID"

      Using scCommand As New SqlCommand(strUpdateStmt, scConnection)
        scCommand.Parameters.Add("@LabelID", SqlDbType.Int).Value = intLabelID
        ' AddRange puts the caller's own parameter objects into this command's collection.
        ' SqlClient allows a SqlParameter in only one collection at a time, so an object already
        ' held by another command is refused.
        scCommand.Parameters.AddRange(aspParams)

        ' Runs on the caller's connection as it is. That connection must already be open, because
        ' ExecuteNonQuery does not open it.
        scCommand.ExecuteNonQuery()
      End Using

    Catch ex As System.Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbxGraderLabels.Update: Error updating record" & _
                                     " in table ""xGraderLabels"": " & _
                                     ex.Message, _
                                     ex)
    End Try
  End Sub

  ''' <summary>
  ''' Full update inside stTransaction. The change is visible to other sessions only once the caller
  ''' commits.
  ''' </summary>
  Friend Shared Sub Update(ByVal scConnection As SqlClient.SqlConnection, _
                           ByVal stTransaction As SqlClient.SqlTransaction, _
                           ByVal intLabelID As Integer, _
                           ByVal strLabelName As String, _
                           ByVal strLabelFilePath As String)
    Try
      ' The statement is identical to the other full updates. The transaction attached below is
      ' the only difference.
      Dim strUpdateStmt As String = _
            "UPDATE [xGraderLabels] " & _
               "SET [LabelName] = @LabelName, " & _
                    "[LabelFilePath] = @LabelFilePath " & _
             "WHERE [LabelID] = @LabelID"

      ' Sharing stTransaction means a later read in the same transaction, through the overloads
      ' that take stTransaction, already sees this change before the commit.
      Using scCommand As New SqlCommand(strUpdateStmt, scConnection, stTransaction)
        With scCommand
          .Parameters.Add("@LabelID", SqlDbType.Int).Value = intLabelID
          .Parameters.Add("@LabelName", SqlDbType.NVarChar).Value = strLabelName
          .Parameters.Add("@LabelFilePath", SqlDbType.NVarChar).Value = strLabelFilePath

          ' The changed rows stay locked until the caller ends the transaction. A rollback
          ' restores their previous values.
          .ExecuteNonQuery()
        End With
      End Using

    Catch ex As System.Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbxGraderLabels.Update: Error updating record" & _
                                     " in table ""xGraderLabels"": " & _
                                     ex.Message, _
                                     ex)
    End Try
  End Sub

  ''' <summary>
  ''' Partial update inside the caller's transaction. The column names come from the parameter
  ''' names, as in the other partial updates. The change becomes permanent only when the caller
  ''' commits, and a rollback restores the old values.
  ''' </summary>
  Friend Shared Sub Update(ByVal scConnection As SqlClient.SqlConnection, _
                           ByVal stTransaction As SqlClient.SqlTransaction, _
                           ByVal intLabelID As Integer, _
                           ByVal ParamArray aspParams() As SqlParameter)
    Dim lstUpdateFields As New List(Of String)()
    Try
      For Each spParam As SqlParameter In aspParams
        If spParam.ParameterName.StartsWith("@") = False Then _
          Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & _
                                         spParam.ParameterName)

        ' TrimStart strips only leading '@' characters, so a trailing one stays: a parameter named
        ' "@LabelName@" would produce the column name [LabelName@].
        lstUpdateFields.Add("[" & spParam.ParameterName.TrimStart(New Char() {CChar("@")}) & "] " & _
                            "= " & _
                            spParam.ParameterName)
      Next

      Dim strUpdateStmt As String = _
          "UPDATE [xGraderLabels] " & _
             "SET " + String.Join(", ", lstUpdateFields.ToArray) & " " & _
           "WHERE [LabelID] = @LabelID"

      ' The command carries stTransaction, as SqlClient requires on a connection with a pending
      ' transaction.
      Using scCommand As New SqlCommand(strUpdateStmt, scConnection, stTransaction)
        ' @LabelID is added before the caller's parameters. Placeholders are matched by name, not
        ' by position, so this order does not affect which value fills which placeholder.
        scCommand.Parameters.Add("@LabelID", SqlDbType.Int).Value = intLabelID
        scCommand.Parameters.AddRange(aspParams)

        ' This method neither commits nor rolls back. The caller decides once the update has run.
        scCommand.ExecuteNonQuery()
      End Using

    Catch ex As System.Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbxGraderLabels.Update: Error updating record" & _
                                     " in table ""xGraderLabels"": " & _
                                     ex.Message, _
                                     ex)
    End Try
  End Sub

#End Region

#Region " GetDataRow "

  ''' <summary>
  ''' Loads every row of the table and returns the first, or Nothing when the table is empty. With
  ''' no ORDER BY, SQL Server decides which row comes first.
  ''' </summary>
  Friend Shared Function GetDataRow() As clsDrxGraderLabels
    GetDataRow = Nothing
    Try
      ' With no WHERE and no ORDER BY, every row of the table is read into memory and only the
      ' first one is kept.
      Dim strSelectStmt As String = _
            "SELECT [LabelID], [LabelName], [LabelFilePath] " & _
              "FROM [xGraderLabels]"

      Using scConnection As New SqlConnection(mdlDeclaration.g_strConnectionString)
        scConnection.Open()
        ' The adapter takes this command as its SelectCommand. Fill runs it and reads all the rows
        ' it returns.
        Using scCommand As New SqlCommand(strSelectStmt, scConnection)
          Using sdaAdapter As New SqlDataAdapter(scCommand)
            ' The typed table already has its three columns, so Fill matches the result columns to
            ' them by name.
            Using dtxGraderLabels As New clsDtxGraderLabels()
              ' By default Fill accepts changes as it loads, so the rows arrive as typed rows in
              ' the Unchanged state.
              sdaAdapter.Fill(dtxGraderLabels)
              ' An empty result leaves the function value at Nothing, as set at the start.
              If dtxGraderLabels.Rows.Count > 0 Then
                GetDataRow = CType(dtxGraderLabels.Rows(0), clsDrxGraderLabels)
              End If
            End Using
          End Using
        End Using
        scConnection.Close()
      End Using

    Catch ex As System.Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbxGraderLabels.GetDataRow: Error retrieving" & _
                                     " data from table ""xGraderLabels"": " & _
                                     ex.Message, _
                                     ex)
    End Try
  End Function

  Friend Shared Function GetDataRow(ByVal ParamArray aspParams() As SqlParameter) _
                           As clsDrxGraderLabels
    GetDataRow = Nothing
    Try
      ' One "[Column] = @Name" condition is collected per parameter, and the conditions are joined
      ' with AND below.
      Dim lstWhere As New List(Of String)()

      Dim strSelectStmt As String = _
          "SELECT [LabelID], [LabelName], [LabelFilePath] " & _
            "FROM [xGraderLabels]"

      ' An empty array leaves lstWhere empty, and the WHERE clause is skipped. Passing Nothing
      ' instead makes For Each throw, and that error is wrapped.
      For Each spParam As SqlParameter In aspParams
        ' Names must start with '@' because the same name serves both as the SQL placeholder and,
        ' trimmed, as the column name.
        If spParam.ParameterName.StartsWith("@") = False Then _
          Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & _
                                         spParam.ParameterName)

        ' Trim strips '@' from both ends of the name. For example, "@LabelName" gives "[LabelName]
        ' = @LabelName".
        lstWhere.Add("[" & spParam.ParameterName.Trim(New Char() {CChar("@")}) & "] " & _
                            "= " & _
                            spParam.ParameterName)
      Next

      ' Example: parameters @LabelName and @LabelID give " WHERE [LabelName] = @LabelName AND
      ' [LabelID] = @LabelID". Join here is the Visual Basic string function.
      If lstWhere.Count > 0 Then _
        strSelectStmt += " WHERE " & Join(lstWhere.ToArray, " AND ")

      Using scConnection As New SqlConnection(mdlDeclaration.g_strConnectionString)
        scConnection.Open()
        ' The SQL text is complete before the command is built; nothing is appended to it
        ' afterwards.
        Using scCommand As New SqlCommand(strSelectStmt, scConnection)
          ' Each placeholder written into the WHERE clause is bound here to the caller's parameter
          ' of the same name.
          scCommand.Parameters.AddRange(aspParams)
          Using sdaAdapter As New SqlDataAdapter(scCommand)
            Using dtxGraderLabels As New clsDtxGraderLabels()
              ' A parameter holding DBNull.Value turns into a comparison with = NULL. Under the
              ' default ANSI_NULLS setting that matches no row, so the method returns Nothing.
              sdaAdapter.Fill(dtxGraderLabels)
              If dtxGraderLabels.Rows.Count > 0 Then
                GetDataRow = CType(dtxGraderLabels.Rows(0), clsDrxGraderLabels)
              End If
            End Using
          End Using
        End Using
        scConnection.Close()
      End Using

    Catch ex As System.Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbxGraderLabels.GetDataRow: Error retrieving" & _
                                     " data from table ""xGraderLabels"": " & _
                                     ex.Message, _
                                     ex)
    End Try
  End Function

  Friend Shared Function GetDataRowLike(ByVal ParamArray aspParams() As SqlParameter) _
                            As clsDrxGraderLabels
    GetDataRowLike = Nothing
    Try
      Dim lstWhere As New List(Of String)()

      Dim strSelectStmt As String = _
          "SELECT [LabelID], [LabelName], [LabelFilePath] " & _
            "FROM [xGraderLabels]"

      ' Each parameter is classified on its own, so one call can mix LIKE and = conditions.
      For Each spParam As SqlParameter In aspParams
        If spParam.ParameterName.StartsWith("@") = False Then _
          Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & _
                                         spParam.ParameterName)

        ' The choice rests on the runtime type of Value, not on SqlDbType. A parameter declared
        ' NVarChar that holds Nothing or DBNull falls to the = branch. A string with no wildcards
        ' matches much as = would.
        If TypeOf spParam.Value Is String Then
          ' In LIKE, % matches any run of characters and _ matches exactly one, so a value such as
          ' "A_1" also matches "AB1".
          lstWhere.Add("[" & spParam.ParameterName.Trim(New Char() {CChar("@")}) & "] " & _
                              "LIKE " & _
                              spParam.ParameterName)
        Else
          ' A SqlString or Char value is not a System.String, so it takes this exact-match branch.
          lstWhere.Add("[" & spParam.ParameterName.Trim(New Char() {CChar("@")}) & "] " & _
                              "= " & _
                              spParam.ParameterName)
        End If

      Next

      If lstWhere.Count > 0 Then _
        strSelectStmt += " WHERE " & Join(lstWhere.ToArray, " AND ")

      Using scConnection As New SqlConnection(mdlDeclaration.g_strConnectionString)
        scConnection.Open()
        Using scCommand As New SqlCommand(strSelectStmt, scConnection)
          scCommand.Parameters.AddRange(aspParams)
          Using sdaAdapter As New SqlDataAdapter(scCommand)
            Using dtxGraderLabels As New clsDtxGraderLabels()
              ' As in the exact-match lookup, every matching row is loaded, and only the first one
              ' is kept.
              sdaAdapter.Fill(dtxGraderLabels)
              If dtxGraderLabels.Rows.Count > 0 Then
                GetDataRowLike = CType(dtxGraderLabels.Rows(0), clsDrxGraderLabels)
              End If
            End Using
          End Using
        End Using
        scConnection.Close()
      End Using

    Catch ex As System.Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbxGraderLabels.GetDataRow: Error retrieving" & _
                                     " data from table ""xGraderLabels"": " & _
                                     ex.Message, _
                                     ex)
    End Try
  End Function

  ''' <summary>
  ''' Returns the row with this LabelID, or Nothing when none exists. If several rows share the ID,
  ''' only the first is returned.
  ''' </summary>
  Friend Shared Function GetDataRow(ByVal intLabelID As Integer) _
                                   As clsDrxGraderLabels
    GetDataRow = Nothing
    Try
      Dim strSelectStmt As String = _
            "SELECT [LabelID], [LabelName], [LabelFilePath] " & _
              "FROM [xGraderLabels] " & _
             "WHERE [LabelID] = @LabelID"

      Using scConnection As New SqlConnection(mdlDeclaration.g_strConnectionString)
        scConnection.Open()
        ' The command uses the connection opened above. Fill leaves an already open connection
        ' open, so the Close below is what ends the connection.
        Using scCommand As New SqlCommand(strSelectStmt, scConnection)
          ' AddWithValue infers SqlDbType.Int from the Integer argument.
          scCommand.Parameters.AddWithValue("@LabelID", intLabelID)
          Using sdaAdapter As New SqlDataAdapter(scCommand)
            Using dtxGraderLabels As New clsDtxGraderLabels()
              sdaAdapter.Fill(dtxGraderLabels)
              If dtxGraderLabels.Rows.Count > 0 Then
                GetDataRow = CType(dtxGraderLabels.Rows(0), clsDrxGraderLabels)
              End If
            End Using
          End Using
        End Using
        scConnection.Close()
      End Using

    Catch ex As System.Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbxGraderLabels.GetDataRow: Error retrieving" & _
                                     " data from table ""xGraderLabels"": " & _
                                     ex.Message, _
                                     ex)
    End Try
  End Function

#End Region

#Region " GetDataTable "

  ''' <summary>
  ''' Returns every row in a new typed table. When there are no rows the table is empty, never
  ''' Nothing. The caller owns the returned table.
  ''' </summary>
  Friend Shared Function GetDataTable() As clsDtxGraderLabels
    Try
      Dim strSelectStmt As String = _
            "SELECT [LabelID], [LabelName], [LabelFilePath] " & _
              "FROM [xGraderLabels]"

      Using scConnection As New SqlConnection(mdlDeclaration.g_strConnectionString)
        scConnection.Open()
        Using scCommand As New SqlCommand(strSelectStmt, scConnection)
          Using sdaAdapter As New SqlDataAdapter(scCommand)
            ' The table is created just before Fill. If Fill throws, the partly filled table is
            ' dropped, and the caller gets only the wrapped exception.
            GetDataTable = New clsDtxGraderLabels()
            ' Fill returns the number of rows added, which is not used. The caller reads the rows
            ' from the returned table itself.
            sdaAdapter.Fill(GetDataTable)
          End Using
        End Using
        scConnection.Close()
      End Using

    Catch ex As System.Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbxGraderLabels.GetDataTable: Error retrieving" & _
                                     " data from table ""xGraderLabels"": " & _
                                     ex.Message, _
                                     ex)
    End Try
  End Function


  ''' <summary>
  ''' Same rows, sorted by strOrderBy, for example "LabelName ASC, LabelID DESC". The expression
  ''' must pass SafeOrderBy; otherwise the exception comes before any connection is opened and
  ''' reaches the caller wrapped as an ApplicationException.
  ''' </summary>
  Friend Shared Function GetDataTableSort(ByVal strOrderBy As String) _
                            As clsDtxGraderLabels
    Try
      ' A Nothing or empty strOrderBy passes SafeOrderBy unchanged and leaves ORDER BY with no
      ' expression. SQL Server rejects that as a syntax error once the query runs.
      Dim strSelectStmt As String = _
            "SELECT [LabelID], [LabelName], [LabelFilePath] " & _
              "FROM [xGraderLabels]" & _
             " ORDER BY " & SafeOrderBy(strOrderBy)

      Using scConnection As New SqlConnection(mdlDeclaration.g_strConnectionString)
        scConnection.Open()
        Using scCommand As New SqlCommand(strSelectStmt, scConnection)
          Using sdaAdapter As New SqlDataAdapter(scCommand)
            GetDataTableSort = New clsDtxGraderLabels()
            ' Fill adds rows in the order the server sends them, so the Rows collection keeps the
            ' ORDER BY order.
            sdaAdapter.Fill(GetDataTableSort)
          End Using
        End Using
        scConnection.Close()
      End Using

    Catch ex As System.Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbxGraderLabels.GetDataTable: Error retrieving" & _
                                     " data from table ""xGraderLabels"": " & _
                                     ex.Message, _
                                     ex)
    End Try
  End Function

  ''' <summary>
  ''' Exact-match filter built from the parameter names as in GetDataRow(ParamArray). With no
  ''' parameters it returns the whole table.
  ''' </summary>
  Friend Shared Function GetDataTable(ByVal ParamArray aspParams() As SqlParameter) _
                            As clsDtxGraderLabels
    Try
      Dim lstWhere As New List(Of String)()

      Dim strSelectStmt As String = _
          "SELECT [LabelID], [LabelName], [LabelFilePath] " & _
            "FROM [xGraderLabels]"

      ' Giving the same name twice, such as two @LabelID parameters, repeats the condition and
      ' adds two parameters with one name, which SQL Server refuses.
      For Each spParam As SqlParameter In aspParams
        If spParam.ParameterName.StartsWith("@") = False Then _
          Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & _
                                         spParam.ParameterName)

        lstWhere.Add("[" & spParam.ParameterName.Trim(New Char() {CChar("@")}) & "] " & _
                            "= " & _
                            spParam.ParameterName)
      Next

      If lstWhere.Count > 0 Then _
        strSelectStmt += " WHERE " & Join(lstWhere.ToArray, " AND ")
      Using scConnection As New SqlConnection(mdlDeclaration.g_strConnectionString)
        scConnection.Open()
        Using scCommand As New SqlCommand(strSelectStmt, scConnection)
          ' The parameters are attached after the SQL text is final. Each placeholder in the WHERE
          ' clause finds its value here by name.
          scCommand.Parameters.AddRange(aspParams)
          Using sdaAdapter As New SqlDataAdapter(scCommand)
            GetDataTable = New clsDtxGraderLabels()
            sdaAdapter.Fill(GetDataTable)
          End Using
        End Using
        scConnection.Close()
      End Using

    Catch ex As System.Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbxGraderLabels.GetDataTable: Error retrieving" & _
                                     " data from table ""xGraderLabels"": " & _
                                     ex.Message, _
                                     ex)
    End Try
  End Function

  ''' <summary>
  ''' Filters, then sorts. ORDER BY must come after the WHERE clause, so these two steps keep this
  ''' order.
  ''' </summary>
  Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, _
                                          ByVal ParamArray aspParams() As SqlParameter) _
                            As clsDtxGraderLabels
    Try
      Dim lstWhere As New List(Of String)()

      Dim strSelectStmt As String = _
          "SELECT [LabelID], [LabelName], [LabelFilePath] " & _
            "FROM [xGraderLabels]"

      For Each spParam As SqlParameter In aspParams
        If spParam.ParameterName.StartsWith("@") = False Then _
          Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & _
                                         spParam.ParameterName)

        lstWhere.Add("[" & spParam.ParameterName.Trim(New Char() {CChar("@")}) & "] " & _
                            "= " & _
                            spParam.ParameterName)
      Next

      If lstWhere.Count > 0 Then _
        strSelectStmt += " WHERE " & Join(lstWhere.ToArray, " AND ")

      ' The sort text is checked only after the WHERE clause is built. A bad parameter name
      ' therefore throws before a bad sort expression does.
      strSelectStmt += " ORDER BY " & SafeOrderBy(strOrderBy)
      Using scConnection As New SqlConnection(mdlDeclaration.g_strConnectionString)
        scConnection.Open()
        Using scCommand As New SqlCommand(strSelectStmt, scConnection)
          ' The command receives only the caller's parameters. The ORDER BY text holds no
          ' placeholders, because SafeOrderBy accepts no '@' outside brackets.
          scCommand.Parameters.AddRange(aspParams)
          Using sdaAdapter As New SqlDataAdapter(scCommand)
            GetDataTableSort = New clsDtxGraderLabels()
            ' Rows are stored filtered and in the sorted order in which the server returns them.
            sdaAdapter.Fill(GetDataTableSort)
          End Using
        End Using
        scConnection.Close()
      End Using

    Catch ex As System.Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbxGraderLabels.GetDataTable: Error retrieving" & _
                                     " data from table ""xGraderLabels"": " & _
                                     ex.Message, _
                                     ex)
    End Try
  End Function

  ''' <summary>
  ''' Returns all rows matching the LIKE/= filter described at GetDataRowLike, rather than just the
  ''' first.
  ''' </summary>
  Friend Shared Function GetDataTableLike(ByVal ParamArray aspParams() As SqlParameter) _
                            As clsDtxGraderLabels
    Try
      Dim lstWhere As New List(Of String)()

      Dim strSelectStmt As String = _
          "SELECT [LabelID], [LabelName], [LabelFilePath] " & _
            "FROM [xGraderLabels]"

      For Each spParam As SqlParameter In aspParams
        If spParam.ParameterName.StartsWith("@") = False Then _
          Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & _
                                         spParam.ParameterName)

        ' Whether the parameter was declared NVarChar or VarChar makes no difference here; only
        ' the .NET type of its value decides.
        If TypeOf spParam.Value Is String Then
          lstWhere.Add("[" & spParam.ParameterName.Trim(New Char() {CChar("@")}) & "] " & _
                              "LIKE " & _
                              spParam.ParameterName)
        Else
          lstWhere.Add("[" & spParam.ParameterName.Trim(New Char() {CChar("@")}) & "] " & _
                              "= " & _
                              spParam.ParameterName)
        End If

      Next

      ' Conditions from both branches are joined with AND, so a row must satisfy every one of them
      ' to be returned.
      If lstWhere.Count > 0 Then _
        strSelectStmt += " WHERE " & Join(lstWhere.ToArray, " AND ")

      Using scConnection As New SqlConnection(mdlDeclaration.g_strConnectionString)
        scConnection.Open()
        Using scCommand As New SqlCommand(strSelectStmt, scConnection)
          scCommand.Parameters.AddRange(aspParams)
          Using sdaAdapter As New SqlDataAdapter(scCommand)
            GetDataTableLike = New clsDtxGraderLabels()
            ' Every matching row is kept, unlike GetDataRowLike, which returns only the first.
            sdaAdapter.Fill(GetDataTableLike)
          End Using
        End Using
        scConnection.Close()
      End Using

    Catch ex As System.Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbxGraderLabels.GetDataTable: Error retrieving" & _
                                     " data from table ""xGraderLabels"": " & _
                                     ex.Message, _
                                     ex)
    End Try
  End Function

  ''' <summary>
  ''' LIKE/= filter followed by a checked ORDER BY, in that order.
  ''' </summary>
  Friend Shared Function GetDataTableLikeSort(ByVal strOrderBy As String, _
                                              ByVal ParamArray aspParams() As SqlParameter) _
                            As clsDtxGraderLabels
    Try
      Dim lstWhere As New List(Of String)()

      Dim strSelectStmt As String = _
          "SELECT [LabelID], [LabelName], [LabelFilePath] " & _
            "FROM [xGraderLabels]"

      For Each spParam As SqlParameter In aspParams
        If spParam.ParameterName.StartsWith("@") = False Then _
          Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & _
                                         spParam.ParameterName)

        ' A string value with no wildcard still has to match the whole text, so "Small" matches
        ' only "Small", under the column's collation rules.
        If TypeOf spParam.Value Is String Then
          lstWhere.Add("[" & spParam.ParameterName.Trim(New Char() {CChar("@")}) & "] " & _
                              "LIKE " & _
                              spParam.ParameterName)
        Else
          lstWhere.Add("[" & spParam.ParameterName.Trim(New Char() {CChar("@")}) & "] " & _
                              "= " & _
                              spParam.ParameterName)
        End If

      Next

      If lstWhere.Count > 0 Then _
        strSelectStmt += " WHERE " & Join(lstWhere.ToArray, " AND ")

      ' ORDER BY is appended after the WHERE clause, so only rows that passed the filter are
      ' sorted.
      strSelectStmt += " ORDER BY " & SafeOrderBy(strOrderBy)
      Using scConnection As New SqlConnection(mdlDeclaration.g_strConnectionString)
        scConnection.Open()
        Using scCommand As New SqlCommand(strSelectStmt, scConnection)
          scCommand.Parameters.AddRange(aspParams)
          Using sdaAdapter As New SqlDataAdapter(scCommand)
            GetDataTableLikeSort = New clsDtxGraderLabels()
            sdaAdapter.Fill(GetDataTableLikeSort)
          End Using
        End Using
        scConnection.Close()
      End Using

    Catch ex As System.Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbxGraderLabels.GetDataTable: Error retrieving" & _
                                     " data from table ""xGraderLabels"": " & _
                                     ex.Message, _
                                     ex)
    End Try
  End Function

  ''' <summary>
  ''' Returns a table holding the rows with this LabelID: zero rows when there is no match.
  ''' </summary>
  Friend Shared Function GetDataTable(ByVal intLabelID As Integer) _
                                    As clsDtxGraderLabels
    Try
      ' Unlike GetDataRow(intLabelID), every row with this LabelID is kept, not only the first.
      Dim strSelectStmt As String = _
            "SELECT [LabelID], [LabelName], [LabelFilePath] " & _
              "FROM [xGraderLabels] " & _
             "WHERE [LabelID] = @LabelID"

      Using scConnection As New SqlConnection(mdlDeclaration.g_strConnectionString)
        scConnection.Open()
        Using scCommand As New SqlCommand(strSelectStmt, scConnection)
          scCommand.Parameters.AddWithValue("@LabelID", intLabelID)
          Using sdaAdapter As New SqlDataAdapter(scCommand)
            GetDataTable = New clsDtxGraderLabels()
            ' An ID with no row leaves the returned table empty but usable, with its three columns
            ' in place.
            sdaAdapter.Fill(GetDataTable)
          End Using
        End Using
        scConnection.Close()
      End Using

    Catch ex As System.Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbxGraderLabels.GetDataTable: Error retrieving" & _
                                     " data from table ""xGraderLabels"": " & _
                                     ex.Message, _
                                     ex)
    End Try
  End Function

  ''' <summary>
  ''' LabelID filter plus a checked sort. strOrderBy comes first in the argument list.
  ''' </summary>
  Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, _
                                          ByVal intLabelID As Integer) _
                                    As clsDtxGraderLabels
    Try
      ' The sort is checked while this single expression is built. If SafeOrderBy throws, the
      ' connection below is never created.
      Dim strSelectStmt As String = _
            "SELECT [LabelID], [LabelName], [LabelFilePath] " & _
              "FROM [xGraderLabels] " & _
             "WHERE [LabelID] = @LabelID " & _
             "ORDER BY " & SafeOrderBy(strOrderBy)

      Using scConnection As New SqlConnection(mdlDeclaration.g_strConnectionString)
        scConnection.Open()
        Using scCommand As New SqlCommand(strSelectStmt, scConnection)
          scCommand.Parameters.AddWithValue("@LabelID", intLabelID)
          Using sdaAdapter As New SqlDataAdapter(scCommand)
            GetDataTableSort = New clsDtxGraderLabels()
            sdaAdapter.Fill(GetDataTableSort)
          End Using
        End Using
        scConnection.Close()
      End Using

    Catch ex As System.Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbxGraderLabels.GetDataTable: Error retrieving" & _
                                     " data from table ""xGraderLabels"": " & _
                                     ex.Message, _
                                     ex)
    End Try
  End Function


#End Region

#Region " GetDataSet "

  ''' <summary>
  ''' Fills the table named xGraderLabels inside a new clsDsxGraderLabels. Fill uses a table already
  ''' in the set under that name and creates one only if none exists.
  ''' </summary>
  Friend Shared Function GetDataSet() As clsDsxGraderLabels
    Try
      Dim strSelectStmt As String = _
            "SELECT [LabelID], [LabelName], [LabelFilePath] " & _
              "FROM [xGraderLabels]"

      Using scConnection As New SqlConnection(mdlDeclaration.g_strConnectionString)
        scConnection.Open()
        Using scCommand As New SqlCommand(strSelectStmt, scConnection)
          Using sdaAdapter As New SqlDataAdapter(scCommand)
            ' A new data set is created on every call, and the caller owns it.
            GetDataSet = New clsDsxGraderLabels
            ' The table name passed here decides which table in the set receives the rows.
            sdaAdapter.Fill(GetDataSet, "xGraderLabels")
          End Using
        End Using
        scConnection.Close()
      End Using
    Catch ex As System.Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbxGraderLabels.GetDataSet: Error retrieving" & _
                                     " data from table ""xGraderLabels"": " & _
                                     ex.Message, _
                                     ex)
    End Try
  End Function

  ''' <summary>
  ''' Sorted version. SafeOrderBy runs while the SQL is being built, before the connection opens.
  ''' </summary>
  Friend Shared Function GetDataSetSort(ByVal strOrderBy As String) _
                             As clsDsxGraderLabels
    Try
      ' A Nothing or empty sort text leaves ORDER BY with nothing after it, and SQL Server rejects
      ' the statement as a syntax error.
      Dim strSelectStmt As String = _
          "SELECT [LabelID], [LabelName], [LabelFilePath] " & _
            "FROM [xGraderLabels]" & _
           " ORDER BY " & SafeOrderBy(strOrderBy)

      Using scConnection As New SqlConnection(mdlDeclaration.g_strConnectionString)
        scConnection.Open()
        Using scCommand As New SqlCommand(strSelectStmt, scConnection)
          Using sdaAdapter As New SqlDataAdapter(scCommand)
            GetDataSetSort = New clsDsxGraderLabels
            ' Fill adds the rows to the named table in the server's sorted order.
            sdaAdapter.Fill(GetDataSetSort, "xGraderLabels")
          End Using
        End Using
        scConnection.Close()
      End Using
    Catch ex As System.Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbxGraderLabels.GetDataSet: Error retrieving" & _
                                     " data from table ""xGraderLabels"": " & _
                                     ex.Message, _
                                     ex)
    End Try
  End Function

  ''' <summary>
  ''' Exact-match filter as in GetDataRow(ParamArray), returned inside a data set.
  ''' </summary>
  Friend Shared Function GetDataSet(ByVal ParamArray aspParams() As SqlParameter) _
                             As clsDsxGraderLabels
    Try
      Dim lstWhere As New List(Of String)()

      Dim strSelectStmt As String = _
          "SELECT [LabelID], [LabelName], [LabelFilePath] " & _
            "FROM [xGraderLabels]"

      For Each spParam As SqlParameter In aspParams
        If spParam.ParameterName.StartsWith("@") = False Then _
          Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & _
                                         spParam.ParameterName)

        ' Trim removes '@' from both ends of the name before it becomes the bracketed column; the
        ' placeholder keeps the full name. For example, "@LabelID" gives "[LabelID] = @LabelID".
        lstWhere.Add("[" & spParam.ParameterName.Trim(New Char() {CChar("@")}) & "] " & _
                            "= " & _
                            spParam.ParameterName)
      Next

      If lstWhere.Count > 0 Then _
        strSelectStmt += " WHERE " & Join(lstWhere.ToArray, " AND ")

      Using scConnection As New SqlConnection(mdlDeclaration.g_strConnectionString)
        scConnection.Open()
        Using scCommand As New SqlCommand(strSelectStmt, scConnection)
          ' The parameter objects passed in stay in this command's collection, so they cannot be
          ' added to another command while they remain there.
          scCommand.Parameters.AddRange(aspParams)
          Using sdaAdapter As New SqlDataAdapter(scCommand)
            GetDataSet = New clsDsxGraderLabels
            sdaAdapter.Fill(GetDataSet, "xGraderLabels")
          End Using
        End Using
        scConnection.Close()
      End Using
    Catch ex As System.Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbxGraderLabels.GetDataSet: Error retrieving" & _
                                     " data from table ""xGraderLabels"": " & _
                                     ex.Message, _
                                     ex)
    End Try
  End Function

  ''' <summary>
  ''' Exact-match filter, then a checked sort, returned inside a data set.
  ''' </summary>
  Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, _
                                        ByVal ParamArray aspParams() As SqlParameter) _
                             As clsDsxGraderLabels
    Try
      Dim lstWhere As New List(Of String)()

      Dim strSelectStmt As String = _
          "SELECT [LabelID], [LabelName], [LabelFilePath] " & _
            "FROM [xGraderLabels]"

      For Each spParam As SqlParameter In aspParams
        If spParam.ParameterName.StartsWith("@") = False Then _
          Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & _
                                         spParam.ParameterName)

        lstWhere.Add("[" & spParam.ParameterName.Trim(New Char() {CChar("@")}) & "] " & _
                            "= " & _
                            spParam.ParameterName)
      Next

      If lstWhere.Count > 0 Then _
        strSelectStmt += " WHERE " & Join(lstWhere.ToArray, " AND ")

      ' The ORDER BY follows the WHERE clause, and the sort text is checked only after the filter
      ' has been built.
      strSelectStmt += " ORDER BY " & SafeOrderBy(strOrderBy)
      Using scConnection As New SqlConnection(mdlDeclaration.g_strConnectionString)
        scConnection.Open()
        Using scCommand As New SqlCommand(strSelectStmt, scConnection)
          scCommand.Parameters.AddRange(aspParams)
          Using sdaAdapter As New SqlDataAdapter(scCommand)
            GetDataSetSort = New clsDsxGraderLabels
            sdaAdapter.Fill(GetDataSetSort, "xGraderLabels")
          End Using
        End Using
        scConnection.Close()
      End Using
    Catch ex As System.Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbxGraderLabels.GetDataSet: Error retrieving" & _
                                     " data from table ""xGraderLabels"": " & _
                                     ex.Message, _
                                     ex)
    End Try
  End Function

  ''' <summary>
  ''' LIKE for string values and = for all others, returned inside a data set.
  ''' </summary>
  Friend Shared Function GetDataSetLike(ByVal ParamArray aspParams() As SqlParameter) _
                             As clsDsxGraderLabels
    Try
      Dim lstWhere As New List(Of String)()

      Dim strSelectStmt As String = _
          "SELECT [LabelID], [LabelName], [LabelFilePath] " & _
            "FROM [xGraderLabels]"

      For Each spParam As SqlParameter In aspParams
        If spParam.ParameterName.StartsWith("@") = False Then _
          Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & _
                                         spParam.ParameterName)

        ' String values are compared with LIKE, so % and _ act as wildcards. Any other value is
        ' compared with =.
        If TypeOf spParam.Value Is String Then
          lstWhere.Add("[" & spParam.ParameterName.Trim(New Char() {CChar("@")}) & "] " & _
                              "LIKE " & _
                              spParam.ParameterName)
        Else
          lstWhere.Add("[" & spParam.ParameterName.Trim(New Char() {CChar("@")}) & "] " & _
                              "= " & _
                              spParam.ParameterName)
        End If

      Next

      If lstWhere.Count > 0 Then _
        strSelectStmt += " WHERE " & Join(lstWhere.ToArray, " AND ")

      Using scConnection As New SqlConnection(mdlDeclaration.g_strConnectionString)
        scConnection.Open()
        Using scCommand As New SqlCommand(strSelectStmt, scConnection)
          scCommand.Parameters.AddRange(aspParams)
          Using sdaAdapter As New SqlDataAdapter(scCommand)
            GetDataSetLike = New clsDsxGraderLabels
            ' Every matching row goes into the named table of the new data set.
            sdaAdapter.Fill(GetDataSetLike, "xGraderLabels")
          End Using
        End Using
        scConnection.Close()
      End Using
    Catch ex As System.Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbxGraderLabels.GetDataSet: Error retrieving" & _
                                     " data from table ""xGraderLabels"": " & _
                                     ex.Message, _
                                     ex)
    End Try
  End Function

  ''' <summary>
  ''' LIKE/= filter, then a checked sort, returned inside a data set.
  ''' </summary>
  Friend Shared Function GetDataSetLikeSort(ByVal strOrderBy As String, _
                                            ByVal ParamArray aspParams() As SqlParameter) _
                             As clsDsxGraderLabels
    Try
      Dim lstWhere As New List(Of String)()

      Dim strSelectStmt As String = _
          "SELECT [LabelID], [LabelName], [LabelFilePath] " & _
            "FROM [xGraderLabels]"

      For Each spParam As SqlParameter In aspParams
        If spParam.ParameterName.StartsWith("@") = False Then _
          Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & _
                                         spParam.ParameterName)

        ' DBNull.Value is not a String, so it takes the = branch. Compared with = NULL, it matches
        ' no row under the default ANSI_NULLS setting.
        If TypeOf spParam.Value Is String Then
          lstWhere.Add("[" & spParam.ParameterName.Trim(New Char() {CChar("@")}) & "] " & _
                              "LIKE " & _
                              spParam.ParameterName)
        Else
          lstWhere.Add("[" & spParam.ParameterName.Trim(New Char() {CChar("@")}) & "] " & _
                              "= " & _
                              spParam.ParameterName)
        End If

      Next

      If lstWhere.Count > 0 Then _
        strSelectStmt += " WHERE " & Join(lstWhere.ToArray, " AND ")

      ' Sorting applies after filtering, so only matching rows are ordered.
      strSelectStmt += " ORDER BY " & SafeOrderBy(strOrderBy)
      Using scConnection As New SqlConnection(mdlDeclaration.g_strConnectionString)
        scConnection.Open()
        Using scCommand As New SqlCommand(strSelectStmt, scConnection)
          scCommand.Parameters.AddRange(aspParams)
          Using sdaAdapter As New SqlDataAdapter(scCommand)
            GetDataSetLikeSort = New clsDsxGraderLabels
            sdaAdapter.Fill(GetDataSetLikeSort, "xGraderLabels")
          End Using
        End Using
        scConnection.Close()
      End Using
    Catch ex As System.Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbxGraderLabels.GetDataSet: Error retrieving" & _
                                     " data from table ""xGraderLabels"": " & _
                                     ex.Message, _
                                     ex)
    End Try
  End Function

  ''' <summary>
  ''' Data set holding the rows with this LabelID, or an empty table when there is none.
  ''' </summary>
  Friend Shared Function GetDataSet(ByVal intLabelID As Integer) _
                                As clsDsxGraderLabels
    Try
      Dim strSelectStmt As String = _
          "SELECT [LabelID], [LabelName], [LabelFilePath] " & _
            "FROM [xGraderLabels] " & _
           "WHERE [LabelID] = @LabelID"

      Using scConnection As New SqlConnection(mdlDeclaration.g_strConnectionString)
        scConnection.Open()
        Using scCommand As New SqlCommand(strSelectStmt, scConnection)
          ' AddWithValue gives the parameter type Int from the Integer argument, matching the
          ' LabelID comparison.
          scCommand.Parameters.AddWithValue("@LabelID", intLabelID)
          Using sdaAdapter As New SqlDataAdapter(scCommand)
            GetDataSet = New clsDsxGraderLabels
            sdaAdapter.Fill(GetDataSet, "xGraderLabels")
          End Using
        End Using
        scConnection.Close()
      End Using
    Catch ex As System.Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbxGraderLabels.GetDataSet: Error retrieving" & _
                                     " data from table ""xGraderLabels"": " & _
                                     ex.Message, _
                                     ex)
    End Try
  End Function

  ''' <summary>
  ''' LabelID filter with a checked sort, returned inside a data set.
  ''' </summary>
  Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, _
                                        ByVal intLabelID As Integer) _
                                As clsDsxGraderLabels
    Try
      ' The ORDER BY comes after the LabelID filter in the same expression, and the sort text is
      ' checked while that expression is built.
      Dim strSelectStmt As String = _
          "SELECT [LabelID], [LabelName], [LabelFilePath] " & _
            "FROM [xGraderLabels] " & _
           "WHERE [LabelID] = @LabelID " & _
           "ORDER BY " & SafeOrderBy(strOrderBy)

      Using scConnection As New SqlConnection(mdlDeclaration.g_strConnectionString)
        scConnection.Open()
        Using scCommand As New SqlCommand(strSelectStmt, scConnection)
          scCommand.Parameters.AddWithValue("@LabelID", intLabelID)
          Using sdaAdapter As New SqlDataAdapter(scCommand)
            GetDataSetSort = New clsDsxGraderLabels
            sdaAdapter.Fill(GetDataSetSort, "xGraderLabels")
          End Using
        End Using
        scConnection.Close()
      End Using
    Catch ex As System.Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbxGraderLabels.GetDataSet: Error retrieving" & _
                                     " data from table ""xGraderLabels"": " & _
                                     ex.Message, _
                                     ex)
    End Try
  End Function


  ''' <summary>
  ''' Same query and result as GetDataSet(intLabelID): a data set with zero or more rows for this
  ''' LabelID.
  ''' </summary>
  Friend Shared Function GetRecord(ByVal intLabelID As Integer) _
                                As clsDsxGraderLabels
    Try
      Dim strSelectStmt As String = _
          "SELECT [LabelID], [LabelName], [LabelFilePath] " & _
            "FROM [xGraderLabels] " & _
           "WHERE [LabelID] = @LabelID"

      Using scConnection As New SqlConnection(mdlDeclaration.g_strConnectionString)
        scConnection.Open()
        Using scCommand As New SqlCommand(strSelectStmt, scConnection)
          scCommand.Parameters.AddWithValue("@LabelID", intLabelID)
          Using sdaAdapter As New SqlDataAdapter(scCommand)
            GetRecord = New clsDsxGraderLabels
            sdaAdapter.Fill(GetRecord, "xGraderLabels")
          End Using
        End Using
        scConnection.Close()
      End Using
    Catch ex As System.Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbxGraderLabels.GetRecord: Error retrieving" & _
                                     " data from table ""xGraderLabels"": " & _
                                     ex.Message, _
                                     ex)
    End Try
  End Function

  ''' <summary>
  ''' Same as GetDataSet(ParamArray): exact matches joined with AND, or the whole table when no
  ''' parameters are given.
  ''' </summary>
  Friend Shared Function GetRecord(ByVal ParamArray aspParams() As SqlParameter) _
                              As clsDsxGraderLabels
    Try
      Dim lstWhere As New List(Of String)()

      Dim strSelectStmt As String = _
          "SELECT [LabelID], [LabelName], [LabelFilePath] " & _
            "FROM [xGraderLabels]"

      For Each spParam As SqlParameter In aspParams
        If spParam.ParameterName.StartsWith("@") = False Then _
          Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & _
                                         spParam.ParameterName)

        ' Every condition here uses =, even for string values. GetRecordLike is the variant that
        ' switches to LIKE.
        lstWhere.Add("[" & spParam.ParameterName.Trim(New Char() {CChar("@")}) & "] " & _
                            "= " & _
                            spParam.ParameterName)
      Next

      If lstWhere.Count > 0 Then _
        strSelectStmt += " WHERE " & Join(lstWhere.ToArray, " AND ")

      Using scConnection As New SqlConnection(mdlDeclaration.g_strConnectionString)
        scConnection.Open()
        Using scCommand As New SqlCommand(strSelectStmt, scConnection)
          scCommand.Parameters.AddRange(aspParams)
          Using sdaAdapter As New SqlDataAdapter(scCommand)
            GetRecord = New clsDsxGraderLabels
            sdaAdapter.Fill(GetRecord, "xGraderLabels")
          End Using
        End Using
        scConnection.Close()
      End Using
    Catch ex As System.Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbxGraderLabels.GetRecord: Error retrieving" & _
                                     " data from table ""xGraderLabels"": " & _
                                     ex.Message, _
                                     ex)
    End Try
  End Function

  ''' <summary>
  ''' Same as GetDataSetLike: strings are matched with LIKE and other values with =.
  ''' </summary>
  Friend Shared Function GetRecordLike(ByVal ParamArray aspParams() As SqlParameter) _
                              As clsDsxGraderLabels
    Try
      Dim lstWhere As New List(Of String)()

      Dim strSelectStmt As String = _
          "SELECT [LabelID], [LabelName], [LabelFilePath] " & _
            "FROM [xGraderLabels]"

      For Each spParam As SqlParameter In aspParams
        If spParam.ParameterName.StartsWith("@") = False Then _
          Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & _
                                         spParam.ParameterName)

        ' In this variant a string value switches the condition to LIKE, so a pattern such as
        ' "Sm%" matches both "Small" and "Smooth".
        If TypeOf spParam.Value Is String Then
          lstWhere.Add("[" & spParam.ParameterName.Trim(New Char() {CChar("@")}) & "] " & _
                              "LIKE " & _
                              spParam.ParameterName)
        Else
          lstWhere.Add("[" & spParam.ParameterName.Trim(New Char() {CChar("@")}) & "] " & _
                              "= " & _
                              spParam.ParameterName)
        End If

      Next

      If lstWhere.Count > 0 Then _
        strSelectStmt += " WHERE " & Join(lstWhere.ToArray, " AND ")

      Using scConnection As New SqlConnection(mdlDeclaration.g_strConnectionString)
        scConnection.Open()
        Using scCommand As New SqlCommand(strSelectStmt, scConnection)
          scCommand.Parameters.AddRange(aspParams)
          Using sdaAdapter As New SqlDataAdapter(scCommand)
            GetRecordLike = New clsDsxGraderLabels
            sdaAdapter.Fill(GetRecordLike, "xGraderLabels")
          End Using
        End Using
        scConnection.Close()
      End Using
    Catch ex As System.Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbxGraderLabels.GetRecord: Error retrieving" & _
                                     " data from table ""xGraderLabels"": " & _
                                     ex.Message, _
                                     ex)
    End Try
  End Function


#End Region

#Region " Delete "

  ''' <summary>
  ''' Removes the rows with this LabelID using a connection of its own. No match is not an error.
  ''' </summary>
  Friend Shared Sub Delete(ByVal intLabelID As Integer)
    Try
      ' Every row with this LabelID is deleted. The affected-row count is not returned, so the
      ' caller cannot tell whether any row existed.
      Dim strDeleteStmt As String = _
          "DELETE FROM [xGraderLabels] " & _
           "WHERE [LabelID] = @LabelID"

      Using scConnection As New SqlConnection(mdlDeclaration.g_strConnectionString)
        scConnection.Open()
        Using scCommand As New SqlCommand(strDeleteStmt, scConnection)
          scCommand.Parameters.AddWithValue("@LabelID", intLabelID)
          ' The DELETE commits on its own when it finishes, because this connection has no
          ' transaction.
          scCommand.ExecuteNonQuery()
        End Using
        scConnection.Close()
      End Using

    Catch ex As System.Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbxGraderLabels.Delete: Error deleting data" & _
                                     " from table ""xGraderLabels"": " & _
                                     ex.Message, _
                                     ex)
    End Try
  End Sub

#End Region

#Region " Transactional DataBase Methods "

#Region " GetDataRow "

  ''' <summary>
  ''' Uses the caller's connection without a transaction. Fill opens a closed connection itself and
  ''' closes it again afterwards, and leaves an open connection open. Fill fails while the
  ''' connection has a pending local transaction; the overloads taking stTransaction cover that
  ''' case.
  ''' </summary>
  Friend Shared Function GetDataRow(ByVal scConnection As SqlClient.SqlConnection) _
                           As clsDrxGraderLabels
    GetDataRow = Nothing
    Try
      Dim strSelectStmt As String = _
            "SELECT [LabelID], [LabelName], [LabelFilePath] " & _
              "FROM [xGraderLabels]"

      ' No transaction is attached to this command, which is why a pending local transaction on
      ' scConnection makes Fill fail.
      Using scCommand As New SqlCommand(strSelectStmt, scConnection)
        Using sdaAdapter As New SqlDataAdapter(scCommand)
          Using dtxGraderLabels As New clsDtxGraderLabels()
            sdaAdapter.Fill(dtxGraderLabels)
            If dtxGraderLabels.Rows.Count > 0 Then
              GetDataRow = CType(dtxGraderLabels.Rows(0), clsDrxGraderLabels)
            End If
          End Using
        End Using
      End Using

    Catch ex As System.Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbxGraderLabels.GetDataRow: Error retrieving" & _
                                     " data from table ""xGraderLabels"": " & _
                                     ex.Message, _
                                     ex)
    End Try
  End Function

  ''' <summary>
  ''' Exact-match lookup on the caller's connection. It returns the first matching row or Nothing.
  ''' </summary>
  Friend Shared Function GetDataRow(ByVal scConnection As SqlClient.SqlConnection, _
                                    ByVal ParamArray aspParams() As SqlParameter) _
                           As clsDrxGraderLabels
    GetDataRow = Nothing
    Try
      Dim lstWhere As New List(Of String)()

      Dim strSelectStmt As String = _
          "SELECT [LabelID], [LabelName], [LabelFilePath] " & _
            "FROM [xGraderLabels]"

      For Each spParam As SqlParameter In aspParams
        If spParam.ParameterName.StartsWith("@") = False Then _
          Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & _
                                         spParam.ParameterName)

        ' The same exact-match fragment as in the self-connecting overload. A name without '@' is
        ' refused before any command touches the caller's connection.
        lstWhere.Add("[" & spParam.ParameterName.Trim(New Char() {CChar("@")}) & "] " & _
                            "= " & _
                            spParam.ParameterName)
      Next

      If lstWhere.Count > 0 Then _
        strSelectStmt += " WHERE " & Join(lstWhere.ToArray, " AND ")

      Using scCommand As New SqlCommand(strSelectStmt, scConnection)
        scCommand.Parameters.AddRange(aspParams)
        Using sdaAdapter As New SqlDataAdapter(scCommand)
          Using dtxGraderLabels As New clsDtxGraderLabels()
            sdaAdapter.Fill(dtxGraderLabels)
            If dtxGraderLabels.Rows.Count > 0 Then
              GetDataRow = CType(dtxGraderLabels.Rows(0), clsDrxGraderLabels)
            End If
          End Using
        End Using
      End Using

    Catch ex As System.Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbxGraderLabels.GetDataRow: Error retrieving" & _
                                     " data from table ""xGraderLabels"": " & _
                                     ex.Message, _
                                     ex)
    End Try
  End Function

  ''' <summary>
  ''' LIKE/= lookup on the caller's connection. It returns the first matching row or Nothing.
  ''' </summary>
  Friend Shared Function GetDataRowLike(ByVal scConnection As SqlClient.SqlConnection, _
                                        ByVal ParamArray aspParams() As SqlParameter) _
                            As clsDrxGraderLabels
    GetDataRowLike = Nothing
    Try
      Dim lstWhere As New List(Of String)()

      Dim strSelectStmt As String = _
          "SELECT [LabelID], [LabelName], [LabelFilePath] " & _
            "FROM [xGraderLabels]"

      For Each spParam As SqlParameter In aspParams
        If spParam.ParameterName.StartsWith("@") = False Then _
          Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & _
                                         spParam.ParameterName)

        ' As in every Like variant, the runtime type of the value chooses between LIKE and =.
        If TypeOf spParam.Value Is String Then
          lstWhere.Add("[" & spParam.ParameterName.Trim(New Char() {CChar("@")}) & "] " & _
                              "LIKE " & _
                              spParam.ParameterName)
        Else
          lstWhere.Add("[" & spParam.ParameterName.Trim(New Char() {CChar("@")}) & "] " & _
                              "= " & _
                              spParam.ParameterName)
        End If

      Next

      If lstWhere.Count > 0 Then _
        strSelectStmt += " WHERE " & Join(lstWhere.ToArray, " AND ")

      Using scCommand As New SqlCommand(strSelectStmt, scConnection)
        scCommand.Parameters.AddRange(aspParams)
        Using sdaAdapter As New SqlDataAdapter(scCommand)
          Using dtxGraderLabels As New clsDtxGraderLabels()
            ' Only the first row is returned; the other matching rows are loaded and then dropped.
            sdaAdapter.Fill(dtxGraderLabels)
            If dtxGraderLabels.Rows.Count > 0 Then
              GetDataRowLike = CType(dtxGraderLabels.Rows(0), clsDrxGraderLabels)
            End If
          End Using
        End Using
      End Using

    Catch ex As System.Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbxGraderLabels.GetDataRow: Error retrieving" & _
                                     " data from table ""xGraderLabels"": " & _
                                     ex.Message, _
                                     ex)
    End Try
  End Function

  ''' <summary>
  ''' LabelID lookup on the caller's connection. It returns Nothing when there is no such row.
  ''' </summary>
  Friend Shared Function GetDataRow(ByVal scConnection As SqlClient.SqlConnection, _
                                    ByVal intLabelID As Integer) _
                                   As clsDrxGraderLabels
    GetDataRow = Nothing
    Try
      Dim strSelectStmt As String = _
            "SELECT [LabelID], [LabelName], [LabelFilePath] " & _
              "FROM [xGraderLabels] " & _
             "WHERE [LabelID] = @LabelID"

      Using scCommand As New SqlCommand(strSelectStmt, scConnection)
        ' The Integer argument becomes an Int parameter through AddWithValue.
        scCommand.Parameters.AddWithValue("@LabelID", intLabelID)
        Using sdaAdapter As New SqlDataAdapter(scCommand)
          Using dtxGraderLabels As New clsDtxGraderLabels()
            sdaAdapter.Fill(dtxGraderLabels)
            If dtxGraderLabels.Rows.Count > 0 Then
              ' Rows(0) is read only after the Count check, so an unknown ID returns Nothing
              ' instead of throwing.
              GetDataRow = CType(dtxGraderLabels.Rows(0), clsDrxGraderLabels)
            End If
          End Using
        End Using
      End Using

    Catch ex As System.Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbxGraderLabels.GetDataRow: Error retrieving" & _
                                     " data from table ""xGraderLabels"": " & _
                                     ex.Message, _
                                     ex)
    End Try
  End Function

#End Region

#Region " GetDataTable "

  ''' <summary>
  ''' Whole table on the caller's connection. Fill opens and closes the connection only if it was
  ''' closed.
  ''' </summary>
  Friend Shared Function GetDataTable(ByVal scConnection As SqlClient.SqlConnection) _
                            As clsDtxGraderLabels
    Try
      Dim strSelectStmt As String = _
            "SELECT [LabelID], [LabelName], [LabelFilePath] " & _
              "FROM [xGraderLabels]"

      ' The command is bound to the caller's connection without a transaction. SqlClient refuses
      ' it while that connection has a pending local transaction.
      Using scCommand As New SqlCommand(strSelectStmt, scConnection)
        Using sdaAdapter As New SqlDataAdapter(scCommand)
          GetDataTable = New clsDtxGraderLabels()
          ' If the connection was closed, Fill opens it for this read and closes it again. An open
          ' connection is left open.
          sdaAdapter.Fill(GetDataTable)
        End Using
      End Using

    Catch ex As System.Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbxGraderLabels.GetDataTable: Error retrieving" & _
                                     " data from table ""xGraderLabels"": " & _
                                     ex.Message, _
                                     ex)
    End Try
  End Function


  ''' <summary>
  ''' Here strOrderBy comes before the connection. The sort text must pass SafeOrderBy.
  ''' </summary>
  Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, _
                                          ByVal scConnection As SqlClient.SqlConnection) _
                            As clsDtxGraderLabels
    Try
      ' The sort argument comes first here. A Nothing or empty sort text leaves ORDER BY with no
      ' expression, and the query fails.
      Dim strSelectStmt As String = _
            "SELECT [LabelID], [LabelName], [LabelFilePath] " & _
              "FROM [xGraderLabels]" & _
             " ORDER BY " & SafeOrderBy(strOrderBy)

      Using scCommand As New SqlCommand(strSelectStmt, scConnection)
        Using sdaAdapter As New SqlDataAdapter(scCommand)
          GetDataTableSort = New clsDtxGraderLabels()
          sdaAdapter.Fill(GetDataTableSort)
        End Using
      End Using

    Catch ex As System.Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbxGraderLabels.GetDataTable: Error retrieving" & _
                                     " data from table ""xGraderLabels"": " & _
                                     ex.Message, _
                                     ex)
    End Try
  End Function


  ''' <summary>
  ''' Exact-match filter on the caller's connection. With no parameters it returns every row.
  ''' </summary>
  Friend Shared Function GetDataTable(ByVal scConnection As SqlClient.SqlConnection, _
                                      ByVal ParamArray aspParams() As SqlParameter) _
                            As clsDtxGraderLabels
    Try
      Dim lstWhere As New List(Of String)()

      Dim strSelectStmt As String = _
          "SELECT [LabelID], [LabelName], [LabelFilePath] " & _
            "FROM [xGraderLabels]"

      For Each spParam As SqlParameter In aspParams
        If spParam.ParameterName.StartsWith("@") = False Then _
          Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & _
                                         spParam.ParameterName)

        lstWhere.Add("[" & spParam.ParameterName.Trim(New Char() {CChar("@")}) & "] " & _
                            "= " & _
                            spParam.ParameterName)
      Next

      ' With no parameters, the WHERE clause is omitted and every row comes back.
      If lstWhere.Count > 0 Then _
        strSelectStmt += " WHERE " & Join(lstWhere.ToArray, " AND ")

      Using scCommand As New SqlCommand(strSelectStmt, scConnection)
        ' The parameter objects move into this command's collection, so they must not already
        ' belong to another command's.
        scCommand.Parameters.AddRange(aspParams)
        Using sdaAdapter As New SqlDataAdapter(scCommand)
          GetDataTable = New clsDtxGraderLabels()
          sdaAdapter.Fill(GetDataTable)
        End Using
      End Using

    Catch ex As System.Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbxGraderLabels.GetDataTable: Error retrieving" & _
                                     " data from table ""xGraderLabels"": " & _
                                     ex.Message, _
                                     ex)
    End Try
  End Function

  ''' <summary>
  ''' Exact-match filter plus a checked sort on the caller's connection.
  ''' </summary>
  Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, _
                                          ByVal scConnection As SqlClient.SqlConnection, _
                                          ByVal ParamArray aspParams() As SqlParameter) _
                            As clsDtxGraderLabels
    Try
      Dim lstWhere As New List(Of String)()

      Dim strSelectStmt As String = _
          "SELECT [LabelID], [LabelName], [LabelFilePath] " & _
            "FROM [xGraderLabels]"

      For Each spParam As SqlParameter In aspParams
        If spParam.ParameterName.StartsWith("@") = False Then _
          Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & _
                                         spParam.ParameterName)

        lstWhere.Add("[" & spParam.ParameterName.Trim(New Char() {CChar("@")}) & "] " & _
                            "= " & _
                            spParam.ParameterName)
      Next

      If lstWhere.Count > 0 Then _
        strSelectStmt += " WHERE " & Join(lstWhere.ToArray, " AND ")

      ' The sort text is checked after the filter is built, so a bad parameter name is reported
      ' before a bad sort expression.
      strSelectStmt += " ORDER BY " & SafeOrderBy(strOrderBy)
      Using scCommand As New SqlCommand(strSelectStmt, scConnection)
        scCommand.Parameters.AddRange(aspParams)
        Using sdaAdapter As New SqlDataAdapter(scCommand)
          GetDataTableSort = New clsDtxGraderLabels()
          ' Rows arrive already filtered and in the requested order.
          sdaAdapter.Fill(GetDataTableSort)
        End Using
      End Using
    Catch ex As System.Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbxGraderLabels.GetDataTable: Error retrieving" & _
                                     " data from table ""xGraderLabels"": " & _
                                     ex.Message, _
                                     ex)
    End Try
  End Function

  ''' <summary>
  ''' LIKE/= filter on the caller's connection.
  ''' </summary>
  Friend Shared Function GetDataTableLike(ByVal scConnection As SqlClient.SqlConnection, _
                                          ByVal ParamArray aspParams() As SqlParameter) _
                            As clsDtxGraderLabels
    Try
      Dim lstWhere As New List(Of String)()

      Dim strSelectStmt As String = _
          "SELECT [LabelID], [LabelName], [LabelFilePath] " & _
            "FROM [xGraderLabels]"

      For Each spParam As SqlParameter In aspParams
        If spParam.ParameterName.StartsWith("@") = False Then _
          Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & _
                                         spParam.ParameterName)

        ' The same column can take either branch. An Integer value 5 gives =, while the string "5"
        ' gives LIKE.
        If TypeOf spParam.Value Is String Then
          lstWhere.Add("[" & spParam.ParameterName.Trim(New Char() {CChar("@")}) & "] " & _
                              "LIKE " & _
                              spParam.ParameterName)
        Else
          lstWhere.Add("[" & spParam.ParameterName.Trim(New Char() {CChar("@")}) & "] " & _
                              "= " & _
                              spParam.ParameterName)
        End If

      Next

      If lstWhere.Count > 0 Then _
        strSelectStmt += " WHERE " & Join(lstWhere.ToArray, " AND ")

      Using scCommand As New SqlCommand(strSelectStmt, scConnection)
        scCommand.Parameters.AddRange(aspParams)
        Using sdaAdapter As New SqlDataAdapter(scCommand)
          GetDataTableLike = New clsDtxGraderLabels()
          ' Every matching row is kept, and the connection is left in the state the caller gave
          ' it.
          sdaAdapter.Fill(GetDataTableLike)
        End Using
      End Using

    Catch ex As System.Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbxGraderLabels.GetDataTable: Error retrieving" & _
                                     " data from table ""xGraderLabels"": " & _
                                     ex.Message, _
                                     ex)
    End Try
  End Function

  ''' <summary>
  ''' LIKE/= filter plus a checked sort on the caller's connection.
  ''' </summary>
  Friend Shared Function GetDataTableLikeSort(ByVal strOrderBy As String, _
                                              ByVal scConnection As SqlClient.SqlConnection, _
                                              ByVal ParamArray aspParams() As SqlParameter) _
                            As clsDtxGraderLabels
    Try
      Dim lstWhere As New List(Of String)()

      Dim strSelectStmt As String = _
          "SELECT [LabelID], [LabelName], [LabelFilePath] " & _
            "FROM [xGraderLabels]"

      For Each spParam As SqlParameter In aspParams
        If spParam.ParameterName.StartsWith("@") = False Then _
          Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & _
                                         spParam.ParameterName)

        If TypeOf spParam.Value Is String Then
          lstWhere.Add("[" & spParam.ParameterName.Trim(New Char() {CChar("@")}) & "] " & _
                              "LIKE " & _
                              spParam.ParameterName)
        Else
          lstWhere.Add("[" & spParam.ParameterName.Trim(New Char() {CChar("@")}) & "] " & _
                              "= " & _
                              spParam.ParameterName)
        End If

      Next

      If lstWhere.Count > 0 Then _
        strSelectStmt += " WHERE " & Join(lstWhere.ToArray, " AND ")

      ' Sorting applies to the filtered rows only.
      strSelectStmt += " ORDER BY " & SafeOrderBy(strOrderBy)
      Using scCommand As New SqlCommand(strSelectStmt, scConnection)
        scCommand.Parameters.AddRange(aspParams)
        Using sdaAdapter As New SqlDataAdapter(scCommand)
          GetDataTableLikeSort = New clsDtxGraderLabels()
          sdaAdapter.Fill(GetDataTableLikeSort)
        End Using
      End Using

    Catch ex As System.Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbxGraderLabels.GetDataTable: Error retrieving" & _
                                     " data from table ""xGraderLabels"": " & _
                                     ex.Message, _
                                     ex)
    End Try
  End Function

  ''' <summary>
  ''' Rows with this LabelID on the caller's connection.
  ''' </summary>
  Friend Shared Function GetDataTable(ByVal scConnection As SqlClient.SqlConnection, _
                                      ByVal intLabelID As Integer) _
                                    As clsDtxGraderLabels
    Try
      Dim strSelectStmt As String = _
            "SELECT [LabelID], [LabelName], [LabelFilePath] " & _
              "FROM [xGraderLabels] " & _
             "WHERE [LabelID] = @LabelID"

      Using scCommand As New SqlCommand(strSelectStmt, scConnection)
        scCommand.Parameters.AddWithValue("@LabelID", intLabelID)
        Using sdaAdapter As New SqlDataAdapter(scCommand)
          GetDataTable = New clsDtxGraderLabels()
          ' A LabelID with no row leaves the table empty. On success the method returns a table,
          ' never Nothing.
          sdaAdapter.Fill(GetDataTable)
        End Using
      End Using

    Catch ex As System.Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbxGraderLabels.GetDataTable: Error retrieving" & _
                                     " data from table ""xGraderLabels"": " & _
                                     ex.Message, _
                                     ex)
    End Try
  End Function

  ''' <summary>
  ''' Rows with this LabelID, sorted, on the caller's connection.
  ''' </summary>
  Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, _
                                          ByVal scConnection As SqlClient.SqlConnection, _
                                          ByVal intLabelID As Integer) _
                                    As clsDtxGraderLabels
    Try
      ' The ORDER BY follows the fixed WHERE clause. With a single LabelID, the sort changes
      ' anything only if several rows share that ID.
      Dim strSelectStmt As String = _
            "SELECT [LabelID], [LabelName], [LabelFilePath] " & _
              "FROM [xGraderLabels] " & _
             "WHERE [LabelID] = @LabelID " & _
             "ORDER BY " & SafeOrderBy(strOrderBy)

      Using scCommand As New SqlCommand(strSelectStmt, scConnection)
        scCommand.Parameters.AddWithValue("@LabelID", intLabelID)
        Using sdaAdapter As New SqlDataAdapter(scCommand)
          GetDataTableSort = New clsDtxGraderLabels()
          sdaAdapter.Fill(GetDataTableSort)
        End Using
      End Using

    Catch ex As System.Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbxGraderLabels.GetDataTable: Error retrieving" & _
                                     " data from table ""xGraderLabels"": " & _
                                     ex.Message, _
                                     ex)
    End Try
  End Function


#End Region

#Region " GetDataSet "

  ''' <summary>
  ''' Whole table, loaded into a new data set over the caller's connection.
  ''' </summary>
  Friend Shared Function GetDataSet(ByVal scConnection As SqlClient.SqlConnection) _
                             As clsDsxGraderLabels
    Try
      Dim strSelectStmt As String = _
            "SELECT [LabelID], [LabelName], [LabelFilePath] " & _
              "FROM [xGraderLabels]"

      ' Bound to the caller's connection without a transaction, so a pending local transaction on
      ' that connection makes Fill throw.
      Using scCommand As New SqlCommand(strSelectStmt, scConnection)
        Using sdaAdapter As New SqlDataAdapter(scCommand)
          GetDataSet = New clsDsxGraderLabels
          ' Fill opens a closed connection for this read and closes it again, and leaves an open
          ' one as it was.
          sdaAdapter.Fill(GetDataSet, "xGraderLabels")
        End Using
      End Using
    Catch ex As System.Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbxGraderLabels.GetDataSet: Error retrieving" & _
                                     " data from table ""xGraderLabels"": " & _
                                     ex.Message, _
                                     ex)
    End Try
  End Function

  ''' <summary>
  ''' Whole table, sorted by a checked expression, loaded into a data set over the caller's
  ''' connection.
  ''' </summary>
  Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, _
                                        ByVal scConnection As SqlClient.SqlConnection) _
                             As clsDsxGraderLabels
    Try
      ' The sort comes first in the argument list, and SafeOrderBy checks it before the command is
      ' created.
      Dim strSelectStmt As String = _
          "SELECT [LabelID], [LabelName], [LabelFilePath] " & _
            "FROM [xGraderLabels]" & _
           " ORDER BY " & SafeOrderBy(strOrderBy)

      Using scCommand As New SqlCommand(strSelectStmt, scConnection)
        Using sdaAdapter As New SqlDataAdapter(scCommand)
          GetDataSetSort = New clsDsxGraderLabels
          sdaAdapter.Fill(GetDataSetSort, "xGraderLabels")
        End Using
      End Using
    Catch ex As System.Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbxGraderLabels.GetDataSet: Error retrieving" & _
                                     " data from table ""xGraderLabels"": " & _
                                     ex.Message, _
                                     ex)
    End Try
  End Function

  ''' <summary>
  ''' Exact-match filter into a data set over the caller's connection.
  ''' </summary>
  Friend Shared Function GetDataSet(ByVal scConnection As SqlClient.SqlConnection, _
                                    ByVal ParamArray aspParams() As SqlParameter) _
                             As clsDsxGraderLabels
    Try
      Dim lstWhere As New List(Of String)()

      Dim strSelectStmt As String = _
          "SELECT [LabelID], [LabelName], [LabelFilePath] " & _
            "FROM [xGraderLabels]"

      For Each spParam As SqlParameter In aspParams
        If spParam.ParameterName.StartsWith("@") = False Then _
          Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & _
                                         spParam.ParameterName)

        ' Each name, trimmed of '@' at both ends, becomes a bracketed column compared with =.
        lstWhere.Add("[" & spParam.ParameterName.Trim(New Char() {CChar("@")}) & "] " & _
                            "= " & _
                            spParam.ParameterName)
      Next

      If lstWhere.Count > 0 Then _
        strSelectStmt += " WHERE " & Join(lstWhere.ToArray, " AND ")

      Using scCommand As New SqlCommand(strSelectStmt, scConnection)
        ' The caller's parameters supply the values for the WHERE placeholders built above,
        ' matched by name.
        scCommand.Parameters.AddRange(aspParams)
        Using sdaAdapter As New SqlDataAdapter(scCommand)
          GetDataSet = New clsDsxGraderLabels
          sdaAdapter.Fill(GetDataSet, "xGraderLabels")
        End Using
      End Using
    Catch ex As System.Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbxGraderLabels.GetDataSet: Error retrieving" & _
                                     " data from table ""xGraderLabels"": " & _
                                     ex.Message, _
                                     ex)
    End Try
  End Function

  ''' <summary>
  ''' Exact-match filter and checked sort into a data set over the caller's connection.
  ''' </summary>
  Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, _
                                        ByVal scConnection As SqlClient.SqlConnection, _
                                        ByVal ParamArray aspParams() As SqlParameter) _
                             As clsDsxGraderLabels
    Try
      Dim lstWhere As New List(Of String)()

      Dim strSelectStmt As String = _
          "SELECT [LabelID], [LabelName], [LabelFilePath] " & _
            "FROM [xGraderLabels]"

      For Each spParam As SqlParameter In aspParams
        If spParam.ParameterName.StartsWith("@") = False Then _
          Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & _
                                         spParam.ParameterName)

        lstWhere.Add("[" & spParam.ParameterName.Trim(New Char() {CChar("@")}) & "] " & _
                            "= " & _
                            spParam.ParameterName)
      Next

      If lstWhere.Count > 0 Then _
        strSelectStmt += " WHERE " & Join(lstWhere.ToArray, " AND ")

      ' The sort is checked only after the WHERE clause is complete.
      strSelectStmt += " ORDER BY " & SafeOrderBy(strOrderBy)
      Using scCommand As New SqlCommand(strSelectStmt, scConnection)
        scCommand.Parameters.AddRange(aspParams)
        Using sdaAdapter As New SqlDataAdapter(scCommand)
          GetDataSetSort = New clsDsxGraderLabels
          sdaAdapter.Fill(GetDataSetSort, "xGraderLabels")
        End Using
      End Using
    Catch ex As System.Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbxGraderLabels.GetDataSet: Error retrieving" & _
                                     " data from table ""xGraderLabels"": " & _
                                     ex.Message, _
                                     ex)
    End Try
  End Function

  ''' <summary>
  ''' LIKE/= filter into a data set over the caller's connection.
  ''' </summary>
  Friend Shared Function GetDataSetLike(ByVal scConnection As SqlClient.SqlConnection, _
                                        ByVal ParamArray aspParams() As SqlParameter) _
                             As clsDsxGraderLabels
    Try
      Dim lstWhere As New List(Of String)()

      Dim strSelectStmt As String = _
          "SELECT [LabelID], [LabelName], [LabelFilePath] " & _
            "FROM [xGraderLabels]"

      For Each spParam As SqlParameter In aspParams
        If spParam.ParameterName.StartsWith("@") = False Then _
          Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & _
                                         spParam.ParameterName)

        ' A string value makes the condition LIKE; every other value makes it =.
        If TypeOf spParam.Value Is String Then
          lstWhere.Add("[" & spParam.ParameterName.Trim(New Char() {CChar("@")}) & "] " & _
                              "LIKE " & _
                              spParam.ParameterName)
        Else
          lstWhere.Add("[" & spParam.ParameterName.Trim(New Char() {CChar("@")}) & "] " & _
                              "= " & _
                              spParam.ParameterName)
        End If

      Next

      If lstWhere.Count > 0 Then _
        strSelectStmt += " WHERE " & Join(lstWhere.ToArray, " AND ")

      Using scCommand As New SqlCommand(strSelectStmt, scConnection)
        scCommand.Parameters.AddRange(aspParams)
        Using sdaAdapter As New SqlDataAdapter(scCommand)
          GetDataSetLike = New clsDsxGraderLabels
          ' All matching rows go into the named table of the new data set.
          sdaAdapter.Fill(GetDataSetLike, "xGraderLabels")
        End Using
      End Using
    Catch ex As System.Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbxGraderLabels.GetDataSet: Error retrieving" & _
                                     " data from table ""xGraderLabels"": " & _
                                     ex.Message, _
                                     ex)
    End Try
  End Function

  ''' <summary>
  ''' LIKE/= filter and checked sort into a data set over the caller's connection.
  ''' </summary>
  Friend Shared Function GetDataSetLikeSort(ByVal strOrderBy As String, _
                                            ByVal scConnection As SqlClient.SqlConnection, _
                                            ByVal ParamArray aspParams() As SqlParameter) _
                             As clsDsxGraderLabels
    Try
      Dim lstWhere As New List(Of String)()

      Dim strSelectStmt As String = _
          "SELECT [LabelID], [LabelName], [LabelFilePath] " & _
            "FROM [xGraderLabels]"

      For Each spParam As SqlParameter In aspParams
        If spParam.ParameterName.StartsWith("@") = False Then _
          Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & _
                                         spParam.ParameterName)

        If TypeOf spParam.Value Is String Then
          lstWhere.Add("[" & spParam.ParameterName.Trim(New Char() {CChar("@")}) & "] " & _
                              "LIKE " & _
                              spParam.ParameterName)
        Else
          lstWhere.Add("[" & spParam.ParameterName.Trim(New Char() {CChar("@")}) & "] " & _
                              "= " & _
                              spParam.ParameterName)
        End If

      Next

      If lstWhere.Count > 0 Then _
        strSelectStmt += " WHERE " & Join(lstWhere.ToArray, " AND ")

      ' Sorting applies only to rows that passed the LIKE and = filter.
      strSelectStmt += " ORDER BY " & SafeOrderBy(strOrderBy)
      Using scCommand As New SqlCommand(strSelectStmt, scConnection)
        scCommand.Parameters.AddRange(aspParams)
        Using sdaAdapter As New SqlDataAdapter(scCommand)
          GetDataSetLikeSort = New clsDsxGraderLabels
          sdaAdapter.Fill(GetDataSetLikeSort, "xGraderLabels")
        End Using
      End Using
    Catch ex As System.Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbxGraderLabels.GetDataSet: Error retrieving" & _
                                     " data from table ""xGraderLabels"": " & _
                                     ex.Message, _
                                     ex)
    End Try
  End Function

  ''' <summary>
  ''' Rows with this LabelID, loaded into a data set over the caller's connection.
  ''' </summary>
  Friend Shared Function GetDataSet(ByVal scConnection As SqlClient.SqlConnection, _
                                    ByVal intLabelID As Integer) _
                                As clsDsxGraderLabels
    Try
      Dim strSelectStmt As String = _
          "SELECT [LabelID], [LabelName], [LabelFilePath] " & _
            "FROM [xGraderLabels] " & _
           "WHERE [LabelID] = @LabelID"

      Using scCommand As New SqlCommand(strSelectStmt, scConnection)
        ' The Integer argument becomes an Int parameter that matches the LabelID column
        ' comparison.
        scCommand.Parameters.AddWithValue("@LabelID", intLabelID)
        Using sdaAdapter As New SqlDataAdapter(scCommand)
          GetDataSet = New clsDsxGraderLabels
          sdaAdapter.Fill(GetDataSet, "xGraderLabels")
        End Using
      End Using
    Catch ex As System.Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbxGraderLabels.GetDataSet: Error retrieving" & _
                                     " data from table ""xGraderLabels"": " & _
                                     ex.Message, _
                                     ex)
    End Try
  End Function

  ''' <summary>
  ''' Rows with this LabelID, sorted, loaded into a data set over the caller's connection.
  ''' </summary>
  Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, _
                                        ByVal scConnection As SqlClient.SqlConnection, _
                                        ByVal intLabelID As Integer) _
                                As clsDsxGraderLabels
    Try
      Dim strSelectStmt As String = _
          "SELECT [LabelID], [LabelName], [LabelFilePath] " & _
            "FROM [xGraderLabels] " & _
           "WHERE [LabelID] = @LabelID " & _
           "ORDER BY " & SafeOrderBy(strOrderBy)

      Using scCommand As New SqlCommand(strSelectStmt, scConnection)
        ' The LabelID filter and the checked sort are already part of the SQL text; only this
        ' parameter remains to be bound.
        scCommand.Parameters.AddWithValue("@LabelID", intLabelID)
        Using sdaAdapter As New SqlDataAdapter(scCommand)
          GetDataSetSort = New clsDsxGraderLabels
          sdaAdapter.Fill(GetDataSetSort, "xGraderLabels")
        End Using
      End Using
    Catch ex As System.Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbxGraderLabels.GetDataSet: Error retrieving" & _
                                     " data from table ""xGraderLabels"": " & _
                                     ex.Message, _
                                     ex)
    End Try
  End Function

#End Region

#Region " GetRecord "

  ''' <summary>
  ''' Same as GetDataSet(scConnection, intLabelID).
  ''' </summary>
  Friend Shared Function GetRecord(ByVal scConnection As SqlClient.SqlConnection, _
                                   ByVal intLabelID As Integer) _
                                As clsDsxGraderLabels
    Try
      Dim strSelectStmt As String = _
          "SELECT [LabelID], [LabelName], [LabelFilePath] " & _
            "FROM [xGraderLabels] " & _
           "WHERE [LabelID] = @LabelID"

      Using scCommand As New SqlCommand(strSelectStmt, scConnection)
        ' The same single-ID read as GetDataSet(scConnection, intLabelID), on the caller's
        ' connection.
        scCommand.Parameters.AddWithValue("@LabelID", intLabelID)
        Using sdaAdapter As New SqlDataAdapter(scCommand)
          GetRecord = New clsDsxGraderLabels
          sdaAdapter.Fill(GetRecord, "xGraderLabels")
        End Using
      End Using
    Catch ex As System.Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbxGraderLabels.GetRecord: Error retrieving" & _
                                     " data from table ""xGraderLabels"": " & _
                                     ex.Message, _
                                     ex)
    End Try
  End Function

  ''' <summary>
  ''' Same as GetDataSet(scConnection, aspParams).
  ''' </summary>
  Friend Shared Function GetRecord(ByVal scConnection As SqlClient.SqlConnection, _
                                   ByVal ParamArray aspParams() As SqlParameter) _
                              As clsDsxGraderLabels
    Try
      Dim lstWhere As New List(Of String)()

      Dim strSelectStmt As String = _
          "SELECT [LabelID], [LabelName], [LabelFilePath] " & _
            "FROM [xGraderLabels]"

      For Each spParam As SqlParameter In aspParams
        If spParam.ParameterName.StartsWith("@") = False Then _
          Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & _
                                         spParam.ParameterName)

        ' Exact match only; string values here are compared with =, not LIKE.
        lstWhere.Add("[" & spParam.ParameterName.Trim(New Char() {CChar("@")}) & "] " & _
                            "= " & _
                            spParam.ParameterName)
      Next

      If lstWhere.Count > 0 Then _
        strSelectStmt += " WHERE " & Join(lstWhere.ToArray, " AND ")

      Using scCommand As New SqlCommand(strSelectStmt, scConnection)
        scCommand.Parameters.AddRange(aspParams)
        Using sdaAdapter As New SqlDataAdapter(scCommand)
          GetRecord = New clsDsxGraderLabels
          sdaAdapter.Fill(GetRecord, "xGraderLabels")
        End Using
      End Using
    Catch ex As System.Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbxGraderLabels.GetRecord: Error retrieving" & _
                                     " data from table ""xGraderLabels"": " & _
                                     ex.Message, _
                                     ex)
    End Try
  End Function

  ''' <summary>
  ''' Same as GetDataSetLike(scConnection, aspParams).
  ''' </summary>
  Friend Shared Function GetRecordLike(ByVal scConnection As SqlClient.SqlConnection, _
                                       ByVal ParamArray aspParams() As SqlParameter) _
                              As clsDsxGraderLabels
    Try
      Dim lstWhere As New List(Of String)()

      Dim strSelectStmt As String = _
          "SELECT [LabelID], [LabelName], [LabelFilePath] " & _
            "FROM [xGraderLabels]"

      For Each spParam As SqlParameter In aspParams
        If spParam.ParameterName.StartsWith("@") = False Then _
          Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & _
                                         spParam.ParameterName)

        ' A string value makes this condition LIKE, so % and _ in the value act as wildcards.
        If TypeOf spParam.Value Is String Then
          lstWhere.Add("[" & spParam.ParameterName.Trim(New Char() {CChar("@")}) & "] " & _
                              "LIKE " & _
                              spParam.ParameterName)
        Else
          lstWhere.Add("[" & spParam.ParameterName.Trim(New Char() {CChar("@")}) & "] " & _
                              "= " & _
                              spParam.ParameterName)
        End If

      Next

      If lstWhere.Count > 0 Then _
        strSelectStmt += " WHERE " & Join(lstWhere.ToArray, " AND ")

      Using scCommand As New SqlCommand(strSelectStmt, scConnection)
        scCommand.Parameters.AddRange(aspParams)
        Using sdaAdapter As New SqlDataAdapter(scCommand)
          GetRecordLike = New clsDsxGraderLabels
          sdaAdapter.Fill(GetRecordLike, "xGraderLabels")
        End Using
      End Using
    Catch ex As System.Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbxGraderLabels.GetRecord: Error retrieving" & _
                                     " data from table ""xGraderLabels"": " & _
                                     ex.Message, _
                                     ex)
    End Try
  End Function


#End Region

#Region " GetDataRow (Transaction) "

  ''' <summary>
  ''' The command joins stTransaction, so rows written earlier in that same transaction are visible
  ''' to this read. The transaction must belong to scConnection.
  ''' </summary>
  Friend Shared Function GetDataRow(ByVal scConnection As SqlClient.SqlConnection, _
                                    ByVal stTransaction As SqlClient.SqlTransaction) _
                           As clsDrxGraderLabels
    GetDataRow = Nothing
    Try
      Dim strSelectStmt As String = _
            "SELECT [LabelID], [LabelName], [LabelFilePath] " & _
              "FROM [xGraderLabels]"

      ' The third argument enlists the command in stTransaction. A transaction that belongs to
      ' another connection, or one that has already ended, makes Fill fail.
      Using scCommand As New SqlCommand(strSelectStmt, scConnection, stTransaction)
        Using sdaAdapter As New SqlDataAdapter(scCommand)
          Using dtxGraderLabels As New clsDtxGraderLabels()
            ' Rows changed earlier in this same transaction, including uncommitted changes, are
            ' read here as this session sees them.
            sdaAdapter.Fill(dtxGraderLabels)
            If dtxGraderLabels.Rows.Count > 0 Then
              GetDataRow = CType(dtxGraderLabels.Rows(0), clsDrxGraderLabels)
            End If
          End Using
        End Using
      End Using

    Catch ex As System.Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbxGraderLabels.GetDataRow: Error retrieving" & _
                                     " data from table ""xGraderLabels"": " & _
                                     ex.Message, _
                                     ex)
    End Try
  End Function

  ''' <summary>
  ''' Exact-match lookup inside stTransaction. It returns the first matching row or Nothing.
  ''' </summary>
  Friend Shared Function GetDataRow(ByVal scConnection As SqlClient.SqlConnection, _
                                    ByVal stTransaction As SqlClient.SqlTransaction, _
                                    ByVal ParamArray aspParams() As SqlParameter) _
                           As clsDrxGraderLabels
    GetDataRow = Nothing
    Try
      Dim lstWhere As New List(Of String)()

      Dim strSelectStmt As String = _
          "SELECT [LabelID], [LabelName], [LabelFilePath] " & _
            "FROM [xGraderLabels]"

      For Each spParam As SqlParameter In aspParams
        If spParam.ParameterName.StartsWith("@") = False Then _
          Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & _
                                         spParam.ParameterName)

        lstWhere.Add("[" & spParam.ParameterName.Trim(New Char() {CChar("@")}) & "] " & _
                            "= " & _
                            spParam.ParameterName)
      Next

      If lstWhere.Count > 0 Then _
        strSelectStmt += " WHERE " & Join(lstWhere.ToArray, " AND ")

      ' Carrying stTransaction lets this read run while the transaction is pending, which
      ' SqlClient would refuse for a command without it.
      Using scCommand As New SqlCommand(strSelectStmt, scConnection, stTransaction)
        scCommand.Parameters.AddRange(aspParams)
        Using sdaAdapter As New SqlDataAdapter(scCommand)
          Using dtxGraderLabels As New clsDtxGraderLabels()
            sdaAdapter.Fill(dtxGraderLabels)
            If dtxGraderLabels.Rows.Count > 0 Then
              GetDataRow = CType(dtxGraderLabels.Rows(0), clsDrxGraderLabels)
            End If
          End Using
        End Using
      End Using

    Catch ex As System.Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbxGraderLabels.GetDataRow: Error retrieving" & _
                                     " data from table ""xGraderLabels"": " & _
                                     ex.Message, _
                                     ex)
    End Try
  End Function

  ''' <summary>
  ''' LIKE/= lookup inside stTransaction. It returns the first matching row or Nothing.
  ''' </summary>
  Friend Shared Function GetDataRowLike(ByVal scConnection As SqlClient.SqlConnection, _
                                        ByVal stTransaction As SqlClient.SqlTransaction, _
                                        ByVal ParamArray aspParams() As SqlParameter) _
                            As clsDrxGraderLabels
    GetDataRowLike = Nothing
    Try
      Dim lstWhere As New List(Of String)()

      Dim strSelectStmt As String = _
          "SELECT [LabelID], [LabelName], [LabelFilePath] " & _
            "FROM [xGraderLabels]"

      For Each spParam As SqlParameter In aspParams
        If spParam.ParameterName.StartsWith("@") = False Then _
          Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & _
                                         spParam.ParameterName)

        If TypeOf spParam.Value Is String Then
          lstWhere.Add("[" & spParam.ParameterName.Trim(New Char() {CChar("@")}) & "] " & _
                              "LIKE " & _
                              spParam.ParameterName)
        Else
          lstWhere.Add("[" & spParam.ParameterName.Trim(New Char() {CChar("@")}) & "] " & _
                              "= " & _
                              spParam.ParameterName)
        End If

      Next

      If lstWhere.Count > 0 Then _
        strSelectStmt += " WHERE " & Join(lstWhere.ToArray, " AND ")

      ' Enlisting in stTransaction keeps the LIKE lookup inside the caller's unit of work.
      Using scCommand As New SqlCommand(strSelectStmt, scConnection, stTransaction)
        scCommand.Parameters.AddRange(aspParams)
        Using sdaAdapter As New SqlDataAdapter(scCommand)
          Using dtxGraderLabels As New clsDtxGraderLabels()
            sdaAdapter.Fill(dtxGraderLabels)
            If dtxGraderLabels.Rows.Count > 0 Then
              GetDataRowLike = CType(dtxGraderLabels.Rows(0), clsDrxGraderLabels)
            End If
          End Using
        End Using
      End Using

    Catch ex As System.Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbxGraderLabels.GetDataRow: Error retrieving" & _
                                     " data from table ""xGraderLabels"": " & _
                                     ex.Message, _
                                     ex)
    End Try
  End Function

  ''' <summary>
  ''' LabelID lookup inside stTransaction. A row inserted earlier in the same transaction is found
  ''' here.
  ''' </summary>
  Friend Shared Function GetDataRow(ByVal scConnection As SqlClient.SqlConnection, _
                                    ByVal stTransaction As SqlClient.SqlTransaction, _
                                    ByVal intLabelID As Integer) _
                                   As clsDrxGraderLabels
    GetDataRow = Nothing
    Try
      Dim strSelectStmt As String = _
            "SELECT [LabelID], [LabelName], [LabelFilePath] " & _
              "FROM [xGraderLabels] " & _
             "WHERE [LabelID] = @LabelID"

      ' Enlisting in the transaction means a LabelID inserted earlier in it, but not yet
      ' committed, is found here.
      Using scCommand As New SqlCommand(strSelectStmt, scConnection, stTransaction)
        scCommand.Parameters.AddWithValue("@LabelID", intLabelID)
        Using sdaAdapter As New SqlDataAdapter(scCommand)
          Using dtxGraderLabels As New clsDtxGraderLabels()
            sdaAdapter.Fill(dtxGraderLabels)
            If dtxGraderLabels.Rows.Count > 0 Then
              ' If no row matches, the Count check leaves the result at Nothing.
              GetDataRow = CType(dtxGraderLabels.Rows(0), clsDrxGraderLabels)
            End If
          End Using
        End Using
      End Using

    Catch ex As System.Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbxGraderLabels.GetDataRow: Error retrieving" & _
                                     " data from table ""xGraderLabels"": " & _
                                     ex.Message, _
                                     ex)
    End Try
  End Function

#End Region

#Region " GetDataTable (Transaction) "

  ''' <summary>
  ''' Whole table read inside stTransaction.
  ''' </summary>
  Friend Shared Function GetDataTable(ByVal scConnection As SqlClient.SqlConnection, _
                                      ByVal stTransaction As SqlClient.SqlTransaction) _
                            As clsDtxGraderLabels
    Try
      Dim strSelectStmt As String = _
            "SELECT [LabelID], [LabelName], [LabelFilePath] " & _
              "FROM [xGraderLabels]"

      ' The whole-table read runs inside stTransaction, so it reflects this transaction's own
      ' uncommitted changes.
      Using scCommand As New SqlCommand(strSelectStmt, scConnection, stTransaction)
        Using sdaAdapter As New SqlDataAdapter(scCommand)
          GetDataTable = New clsDtxGraderLabels()
          ' The connection already holds the open transaction, so Fill uses it as it is and does
          ' not close it.
          sdaAdapter.Fill(GetDataTable)
        End Using
      End Using

    Catch ex As System.Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbxGraderLabels.GetDataTable: Error retrieving" & _
                                     " data from table ""xGraderLabels"": " & _
                                     ex.Message, _
                                     ex)
    End Try
  End Function

  ''' <summary>
  ''' Whole table, with a checked sort, read inside stTransaction.
  ''' </summary>
  Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, _
                                          ByVal scConnection As SqlClient.SqlConnection, _
                                          ByVal stTransaction As SqlClient.SqlTransaction) _
                            As clsDtxGraderLabels
    Try
      Dim strSelectStmt As String = _
            "SELECT [LabelID], [LabelName], [LabelFilePath] " & _
              "FROM [xGraderLabels]" & _
             " ORDER BY " & SafeOrderBy(strOrderBy)

      ' The sorted read is enlisted in the caller's transaction like the other overloads that take
      ' stTransaction.
      Using scCommand As New SqlCommand(strSelectStmt, scConnection, stTransaction)
        Using sdaAdapter As New SqlDataAdapter(scCommand)
          GetDataTableSort = New clsDtxGraderLabels()
          sdaAdapter.Fill(GetDataTableSort)
        End Using
      End Using

    Catch ex As System.Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbxGraderLabels.GetDataTable: Error retrieving" & _
                                     " data from table ""xGraderLabels"": " & _
                                     ex.Message, _
                                     ex)
    End Try
  End Function

  ''' <summary>
  ''' Exact-match filter read inside stTransaction.
  ''' </summary>
  Friend Shared Function GetDataTable(ByVal scConnection As SqlClient.SqlConnection, _
                                      ByVal stTransaction As SqlClient.SqlTransaction, _
                                      ByVal ParamArray aspParams() As SqlParameter) _
                            As clsDtxGraderLabels
    Try
      Dim lstWhere As New List(Of String)()

      Dim strSelectStmt As String = _
          "SELECT [LabelID], [LabelName], [LabelFilePath] " & _
            "FROM [xGraderLabels]"

      For Each spParam As SqlParameter In aspParams
        If spParam.ParameterName.StartsWith("@") = False Then _
          Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & _
                                         spParam.ParameterName)

        lstWhere.Add("[" & spParam.ParameterName.Trim(New Char() {CChar("@")}) & "] " & _
                            "= " & _
                            spParam.ParameterName)
      Next

      If lstWhere.Count > 0 Then _
        strSelectStmt += " WHERE " & Join(lstWhere.ToArray, " AND ")

      ' The caller's parameters are attached to a command that carries stTransaction, so the
      ' filtered read sees the transaction's own changes.
      Using scCommand As New SqlCommand(strSelectStmt, scConnection, stTransaction)
        scCommand.Parameters.AddRange(aspParams)
        Using sdaAdapter As New SqlDataAdapter(scCommand)
          GetDataTable = New clsDtxGraderLabels()
          sdaAdapter.Fill(GetDataTable)
        End Using
      End Using

    Catch ex As System.Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbxGraderLabels.GetDataTable: Error retrieving" & _
                                     " data from table ""xGraderLabels"": " & _
                                     ex.Message, _
                                     ex)
    End Try
  End Function

  ''' <summary>
  ''' Exact-match filter and checked sort, read inside stTransaction.
  ''' </summary>
  Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, _
                                          ByVal scConnection As SqlClient.SqlConnection, _
                                          ByVal stTransaction As SqlClient.SqlTransaction, _
                                          ByVal ParamArray aspParams() As SqlParameter) _
                            As clsDtxGraderLabels
    Try
      Dim lstWhere As New List(Of String)()

      Dim strSelectStmt As String = _
          "SELECT [LabelID], [LabelName], [LabelFilePath] " & _
            "FROM [xGraderLabels]"

      For Each spParam As SqlParameter In aspParams
        If spParam.ParameterName.StartsWith("@") = False Then _
          Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & _
                                         spParam.ParameterName)

        lstWhere.Add("[" & spParam.ParameterName.Trim(New Char() {CChar("@")}) & "] " & _
                            "= " & _
                            spParam.ParameterName)
      Next

      If lstWhere.Count > 0 Then _
        strSelectStmt += " WHERE " & Join(lstWhere.ToArray, " AND ")

      strSelectStmt += " ORDER BY " & SafeOrderBy(strOrderBy)
      ' Filter first, then the checked sort, all inside stTransaction.
      Using scCommand As New SqlCommand(strSelectStmt, scConnection, stTransaction)
        scCommand.Parameters.AddRange(aspParams)
        Using sdaAdapter As New SqlDataAdapter(scCommand)
          GetDataTableSort = New clsDtxGraderLabels()
          sdaAdapter.Fill(GetDataTableSort)
        End Using
      End Using

    Catch ex As System.Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbxGraderLabels.GetDataTable: Error retrieving" & _
                                     " data from table ""xGraderLabels"": " & _
                                     ex.Message, _
                                     ex)
    End Try
  End Function

  ''' <summary>
  ''' LIKE/= filter read inside stTransaction.
  ''' </summary>
  Friend Shared Function GetDataTableLike(ByVal scConnection As SqlClient.SqlConnection, _
                                          ByVal stTransaction As SqlClient.SqlTransaction, _
                                          ByVal ParamArray aspParams() As SqlParameter) _
                            As clsDtxGraderLabels
    Try
      Dim lstWhere As New List(Of String)()

      Dim strSelectStmt As String = _
          "SELECT [LabelID], [LabelName], [LabelFilePath] " & _
            "FROM [xGraderLabels]"

      For Each spParam As SqlParameter In aspParams
        If spParam.ParameterName.StartsWith("@") = False Then _
          Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & _
                                         spParam.ParameterName)

        If TypeOf spParam.Value Is String Then
          lstWhere.Add("[" & spParam.ParameterName.Trim(New Char() {CChar("@")}) & "] " & _
                              "LIKE " & _
                              spParam.ParameterName)
        Else
          lstWhere.Add("[" & spParam.ParameterName.Trim(New Char() {CChar("@")}) & "] " & _
                              "= " & _
                              spParam.ParameterName)
        End If

      Next

      If lstWhere.Count > 0 Then _
        strSelectStmt += " WHERE " & Join(lstWhere.ToArray, " AND ")

      ' The LIKE and = filter is read inside stTransaction.
      Using scCommand As New SqlCommand(strSelectStmt, scConnection, stTransaction)
        scCommand.Parameters.AddRange(aspParams)
        Using sdaAdapter As New SqlDataAdapter(scCommand)
          GetDataTableLike = New clsDtxGraderLabels()
          sdaAdapter.Fill(GetDataTableLike)
        End Using
      End Using

    Catch ex As System.Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbxGraderLabels.GetDataTable: Error retrieving" & _
                                     " data from table ""xGraderLabels"": " & _
                                     ex.Message, _
                                     ex)
    End Try
  End Function

  ''' <summary>
  ''' LIKE/= filter and checked sort, read inside stTransaction.
  ''' </summary>
  Friend Shared Function GetDataTableLikeSort(ByVal strOrderBy As String, _
                                              ByVal scConnection As SqlClient.SqlConnection, _
                                              ByVal stTransaction As SqlClient.SqlTransaction, _
                                              ByVal ParamArray aspParams() As SqlParameter) _
                            As clsDtxGraderLabels
    Try
      Dim lstWhere As New List(Of String)()

      Dim strSelectStmt As String = _
          "SELECT [LabelID], [LabelName], [LabelFilePath] " & _
            "FROM [xGraderLabels]"

      For Each spParam As SqlParameter In aspParams
        If spParam.ParameterName.StartsWith("@") = False Then _
          Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & _
                                         spParam.ParameterName)

        If TypeOf spParam.Value Is String Then
          lstWhere.Add("[" & spParam.ParameterName.Trim(New Char() {CChar("@")}) & "] " & _
                              "LIKE " & _
                              spParam.ParameterName)
        Else
          lstWhere.Add("[" & spParam.ParameterName.Trim(New Char() {CChar("@")}) & "] " & _
                              "= " & _
                              spParam.ParameterName)
        End If

      Next

      If lstWhere.Count > 0 Then _
        strSelectStmt += " WHERE " & Join(lstWhere.ToArray, " AND ")

      strSelectStmt += " ORDER BY " & SafeOrderBy(strOrderBy)
      ' The filtered and sorted read carries the transaction, as SqlClient requires on a
      ' connection with a pending transaction.
      Using scCommand As New SqlCommand(strSelectStmt, scConnection, stTransaction)
        scCommand.Parameters.AddRange(aspParams)
        Using sdaAdapter As New SqlDataAdapter(scCommand)
          GetDataTableLikeSort = New clsDtxGraderLabels()
          sdaAdapter.Fill(GetDataTableLikeSort)
        End Using
      End Using

    Catch ex As System.Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbxGraderLabels.GetDataTable: Error retrieving" & _
                                     " data from table ""xGraderLabels"": " & _
                                     ex.Message, _
                                     ex)
    End Try
  End Function

  ''' <summary>
  ''' Rows with this LabelID, read inside stTransaction.
  ''' </summary>
  Friend Shared Function GetDataTable(ByVal scConnection As SqlClient.SqlConnection, _
                                      ByVal stTransaction As SqlClient.SqlTransaction, _
                                      ByVal intLabelID As Integer) _
                                    As clsDtxGraderLabels
    Try
      Dim strSelectStmt As String = _
            "SELECT [LabelID], [LabelName], [LabelFilePath] " & _
              "FROM [xGraderLabels] " & _
             "WHERE [LabelID] = @LabelID"

      ' A row with this LabelID inserted earlier in the same transaction appears in the result.
      Using scCommand As New SqlCommand(strSelectStmt, scConnection, stTransaction)
        scCommand.Parameters.AddWithValue("@LabelID", intLabelID)
        Using sdaAdapter As New SqlDataAdapter(scCommand)
          GetDataTable = New clsDtxGraderLabels()
          sdaAdapter.Fill(GetDataTable)
        End Using
      End Using

    Catch ex As System.Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbxGraderLabels.GetDataTable: Error retrieving" & _
                                     " data from table ""xGraderLabels"": " & _
                                     ex.Message, _
                                     ex)
    End Try
  End Function

  ''' <summary>
  ''' Rows with this LabelID, sorted, read inside stTransaction.
  ''' </summary>
  Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, _
                                          ByVal scConnection As SqlClient.SqlConnection, _
                                          ByVal stTransaction As SqlClient.SqlTransaction, _
                                          ByVal intLabelID As Integer) _
                                    As clsDtxGraderLabels
    Try
      Dim strSelectStmt As String = _
            "SELECT [LabelID], [LabelName], [LabelFilePath] " & _
              "FROM [xGraderLabels] " & _
             "WHERE [LabelID] = @LabelID " & _
             "ORDER BY " & SafeOrderBy(strOrderBy)

      ' The LabelID filter and sort run inside the caller's transaction.
      Using scCommand As New SqlCommand(strSelectStmt, scConnection, stTransaction)
        scCommand.Parameters.AddWithValue("@LabelID", intLabelID)
        Using sdaAdapter As New SqlDataAdapter(scCommand)
          GetDataTableSort = New clsDtxGraderLabels()
          sdaAdapter.Fill(GetDataTableSort)
        End Using
      End Using

    Catch ex As System.Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbxGraderLabels.GetDataTable: Error retrieving" & _
                                     " data from table ""xGraderLabels"": " & _
                                     ex.Message, _
                                     ex)
    End Try
  End Function

#End Region

#Region " GetDataSet (Transaction) "

  ''' <summary>
  ''' Whole table loaded into a data set inside stTransaction.
  ''' </summary>
  Friend Shared Function GetDataSet(ByVal scConnection As SqlClient.SqlConnection, _
                                    ByVal stTransaction As SqlClient.SqlTransaction) _
                             As clsDsxGraderLabels
    Try
      Dim strSelectStmt As String = _
            "SELECT [LabelID], [LabelName], [LabelFilePath] " & _
              "FROM [xGraderLabels]"

      ' The whole table is loaded into a new data set, inside stTransaction.
      Using scCommand As New SqlCommand(strSelectStmt, scConnection, stTransaction)
        Using sdaAdapter As New SqlDataAdapter(scCommand)
          GetDataSet = New clsDsxGraderLabels
          sdaAdapter.Fill(GetDataSet, "xGraderLabels")
        End Using
      End Using
    Catch ex As System.Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbxGraderLabels.GetDataSet: Error retrieving" & _
                                     " data from table ""xGraderLabels"": " & _
                                     ex.Message, _
                                     ex)
    End Try
  End Function

  ''' <summary>
  ''' Whole table with a checked sort, loaded into a data set inside stTransaction.
  ''' </summary>
  Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, _
                                        ByVal scConnection As SqlClient.SqlConnection, _
                                        ByVal stTransaction As SqlClient.SqlTransaction) _
                             As clsDsxGraderLabels
    Try
      Dim strSelectStmt As String = _
          "SELECT [LabelID], [LabelName], [LabelFilePath] " & _
            "FROM [xGraderLabels]" & _
           " ORDER BY " & SafeOrderBy(strOrderBy)

      ' The sorted whole-table read is enlisted in stTransaction.
      Using scCommand As New SqlCommand(strSelectStmt, scConnection, stTransaction)
        Using sdaAdapter As New SqlDataAdapter(scCommand)
          GetDataSetSort = New clsDsxGraderLabels
          sdaAdapter.Fill(GetDataSetSort, "xGraderLabels")
        End Using
      End Using
    Catch ex As System.Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbxGraderLabels.GetDataSet: Error retrieving" & _
                                     " data from table ""xGraderLabels"": " & _
                                     ex.Message, _
                                     ex)
    End Try
  End Function

  ''' <summary>
  ''' Exact-match filter into a data set inside stTransaction.
  ''' </summary>
  Friend Shared Function GetDataSet(ByVal scConnection As SqlClient.SqlConnection, _
                                    ByVal stTransaction As SqlClient.SqlTransaction, _
                                    ByVal ParamArray aspParams() As SqlParameter) _
                             As clsDsxGraderLabels
    Try
      Dim lstWhere As New List(Of String)()

      Dim strSelectStmt As String = _
          "SELECT [LabelID], [LabelName], [LabelFilePath] " & _
            "FROM [xGraderLabels]"

      For Each spParam As SqlParameter In aspParams
        If spParam.ParameterName.StartsWith("@") = False Then _
          Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & _
                                         spParam.ParameterName)

        lstWhere.Add("[" & spParam.ParameterName.Trim(New Char() {CChar("@")}) & "] " & _
                            "= " & _
                            spParam.ParameterName)
      Next

      If lstWhere.Count > 0 Then _
        strSelectStmt += " WHERE " & Join(lstWhere.ToArray, " AND ")

      ' The exact-match filter runs inside the caller's transaction and fills the named table of a
      ' new data set.
      Using scCommand As New SqlCommand(strSelectStmt, scConnection, stTransaction)
        scCommand.Parameters.AddRange(aspParams)
        Using sdaAdapter As New SqlDataAdapter(scCommand)
          GetDataSet = New clsDsxGraderLabels
          sdaAdapter.Fill(GetDataSet, "xGraderLabels")
        End Using
      End Using
    Catch ex As System.Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbxGraderLabels.GetDataSet: Error retrieving" & _
                                     " data from table ""xGraderLabels"": " & _
                                     ex.Message, _
                                     ex)
    End Try
  End Function

  ''' <summary>
  ''' Exact-match filter and checked sort into a data set inside stTransaction.
  ''' </summary>
  Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, _
                                        ByVal scConnection As SqlClient.SqlConnection, _
                                        ByVal stTransaction As SqlClient.SqlTransaction, _
                                        ByVal ParamArray aspParams() As SqlParameter) _
                             As clsDsxGraderLabels
    Try
      Dim lstWhere As New List(Of String)()

      Dim strSelectStmt As String = _
          "SELECT [LabelID], [LabelName], [LabelFilePath] " & _
            "FROM [xGraderLabels]"

      For Each spParam As SqlParameter In aspParams
        If spParam.ParameterName.StartsWith("@") = False Then _
          Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & _
                                         spParam.ParameterName)

        lstWhere.Add("[" & spParam.ParameterName.Trim(New Char() {CChar("@")}) & "] " & _
                            "= " & _
                            spParam.ParameterName)
      Next

      If lstWhere.Count > 0 Then _
        strSelectStmt += " WHERE " & Join(lstWhere.ToArray, " AND ")

      strSelectStmt += " ORDER BY " & SafeOrderBy(strOrderBy)
      ' Filter, then the checked sort, inside stTransaction, loaded into a data set.
      Using scCommand As New SqlCommand(strSelectStmt, scConnection, stTransaction)
        scCommand.Parameters.AddRange(aspParams)
        Using sdaAdapter As New SqlDataAdapter(scCommand)
          GetDataSetSort = New clsDsxGraderLabels
          sdaAdapter.Fill(GetDataSetSort, "xGraderLabels")
        End Using
      End Using
    Catch ex As System.Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbxGraderLabels.GetDataSet: Error retrieving" & _
                                     " data from table ""xGraderLabels"": " & _
                                     ex.Message, _
                                     ex)
    End Try
  End Function

  ''' <summary>
  ''' LIKE/= filter into a data set inside stTransaction.
  ''' </summary>
  Friend Shared Function GetDataSetLike(ByVal scConnection As SqlClient.SqlConnection, _
                                        ByVal stTransaction As SqlClient.SqlTransaction, _
                                        ByVal ParamArray aspParams() As SqlParameter) _
                             As clsDsxGraderLabels
    Try
      Dim lstWhere As New List(Of String)()

      Dim strSelectStmt As String = _
          "SELECT [LabelID], [LabelName], [LabelFilePath] " & _
            "FROM [xGraderLabels]"

      For Each spParam As SqlParameter In aspParams
        If spParam.ParameterName.StartsWith("@") = False Then _
          Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & _
                                         spParam.ParameterName)

        If TypeOf spParam.Value Is String Then
          lstWhere.Add("[" & spParam.ParameterName.Trim(New Char() {CChar("@")}) & "] " & _
                              "LIKE " & _
                              spParam.ParameterName)
        Else
          lstWhere.Add("[" & spParam.ParameterName.Trim(New Char() {CChar("@")}) & "] " & _
                              "= " & _
                              spParam.ParameterName)
        End If

      Next

      If lstWhere.Count > 0 Then _
        strSelectStmt += " WHERE " & Join(lstWhere.ToArray, " AND ")

      ' The LIKE and = filter runs inside stTransaction and fills a data set.
      Using scCommand As New SqlCommand(strSelectStmt, scConnection, stTransaction)
        scCommand.Parameters.AddRange(aspParams)
        Using sdaAdapter As New SqlDataAdapter(scCommand)
          GetDataSetLike = New clsDsxGraderLabels
          sdaAdapter.Fill(GetDataSetLike, "xGraderLabels")
        End Using
      End Using
    Catch ex As System.Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbxGraderLabels.GetDataSet: Error retrieving" & _
                                     " data from table ""xGraderLabels"": " & _
                                     ex.Message, _
                                     ex)
    End Try
  End Function

  ''' <summary>
  ''' LIKE/= filter and checked sort into a data set inside stTransaction.
  ''' </summary>
  Friend Shared Function GetDataSetLikeSort(ByVal strOrderBy As String, _
                                            ByVal scConnection As SqlClient.SqlConnection, _
                                            ByVal stTransaction As SqlClient.SqlTransaction, _
                                            ByVal ParamArray aspParams() As SqlParameter) _
                             As clsDsxGraderLabels
    Try
      Dim lstWhere As New List(Of String)()

      Dim strSelectStmt As String = _
          "SELECT [LabelID], [LabelName], [LabelFilePath] " & _
            "FROM [xGraderLabels]"

      For Each spParam As SqlParameter In aspParams
        If spParam.ParameterName.StartsWith("@") = False Then _
          Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & _
                                         spParam.ParameterName)

        If TypeOf spParam.Value Is String Then
          lstWhere.Add("[" & spParam.ParameterName.Trim(New Char() {CChar("@")}) & "] " & _
                              "LIKE " & _
                              spParam.ParameterName)
        Else
          lstWhere.Add("[" & spParam.ParameterName.Trim(New Char() {CChar("@")}) & "] " & _
                              "= " & _
                              spParam.ParameterName)
        End If

      Next

      If lstWhere.Count > 0 Then _
        strSelectStmt += " WHERE " & Join(lstWhere.ToArray, " AND ")

      strSelectStmt += " ORDER BY " & SafeOrderBy(strOrderBy)
      ' The LIKE and = filter and the checked sort run inside the transaction.
      Using scCommand As New SqlCommand(strSelectStmt, scConnection, stTransaction)
        scCommand.Parameters.AddRange(aspParams)
        Using sdaAdapter As New SqlDataAdapter(scCommand)
          GetDataSetLikeSort = New clsDsxGraderLabels
          sdaAdapter.Fill(GetDataSetLikeSort, "xGraderLabels")
        End Using
      End Using
    Catch ex As System.Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbxGraderLabels.GetDataSet: Error retrieving" & _
                                     " data from table ""xGraderLabels"": " & _
                                     ex.Message, _
                                     ex)
    End Try
  End Function

  ''' <summary>
  ''' Rows with this LabelID into a data set inside stTransaction.
  ''' </summary>
  Friend Shared Function GetDataSet(ByVal scConnection As SqlClient.SqlConnection, _
                                    ByVal stTransaction As SqlClient.SqlTransaction, _
                                    ByVal intLabelID As Integer) _
                                As clsDsxGraderLabels
    Try
      Dim strSelectStmt As String = _
          "SELECT [LabelID], [LabelName], [LabelFilePath] " & _
            "FROM [xGraderLabels] " & _
           "WHERE [LabelID] = @LabelID"

      ' Rows with this LabelID as this transaction sees them, uncommitted changes included.
      Using scCommand As New SqlCommand(strSelectStmt, scConnection, stTransaction)
        scCommand.Parameters.AddWithValue("@LabelID", intLabelID)
        Using sdaAdapter As New SqlDataAdapter(scCommand)
          GetDataSet = New clsDsxGraderLabels
          sdaAdapter.Fill(GetDataSet, "xGraderLabels")
        End Using
      End Using
    Catch ex As System.Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbxGraderLabels.GetDataSet: Error retrieving" & _
                                     " data from table ""xGraderLabels"": " & _
                                     ex.Message, _
                                     ex)
    End Try
  End Function

#End Region

#Region " GetRecord (Transaction) "

  ''' <summary>
  ''' Same as GetDataSet(scConnection, stTransaction, intLabelID).
  ''' </summary>
  Friend Shared Function GetRecord(ByVal scConnection As SqlClient.SqlConnection, _
                                   ByVal stTransaction As SqlClient.SqlTransaction, _
                                   ByVal intLabelID As Integer) _
                                As clsDsxGraderLabels
    Try
      Dim strSelectStmt As String = _
          "SELECT [LabelID], [LabelName], [LabelFilePath] " & _
            "FROM [xGraderLabels] " & _
           "WHERE [LabelID] = @LabelID"

      ' The same read as GetDataSet(scConnection, stTransaction, intLabelID).
      Using scCommand As New SqlCommand(strSelectStmt, scConnection, stTransaction)
        scCommand.Parameters.AddWithValue("@LabelID", intLabelID)
        Using sdaAdapter As New SqlDataAdapter(scCommand)
          GetRecord = New clsDsxGraderLabels
          sdaAdapter.Fill(GetRecord, "xGraderLabels")
        End Using
      End Using
    Catch ex As System.Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbxGraderLabels.GetRecord: Error retrieving" & _
                                     " data from table ""xGraderLabels"": " & _
                                     ex.Message, _
                                     ex)
    End Try
  End Function

  ''' <summary>
  ''' Same as GetDataSet(scConnection, stTransaction, aspParams).
  ''' </summary>
  Friend Shared Function GetRecord(ByVal scConnection As SqlClient.SqlConnection, _
                                   ByVal stTransaction As SqlClient.SqlTransaction, _
                                   ByVal ParamArray aspParams() As SqlParameter) _
                              As clsDsxGraderLabels
    Try
      Dim lstWhere As New List(Of String)()

      Dim strSelectStmt As String = _
          "SELECT [LabelID], [LabelName], [LabelFilePath] " & _
            "FROM [xGraderLabels]"

      For Each spParam As SqlParameter In aspParams
        If spParam.ParameterName.StartsWith("@") = False Then _
          Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & _
                                         spParam.ParameterName)

        lstWhere.Add("[" & spParam.ParameterName.Trim(New Char() {CChar("@")}) & "] " & _
                            "= " & _
                            spParam.ParameterName)
      Next

      If lstWhere.Count > 0 Then _
        strSelectStmt += " WHERE " & Join(lstWhere.ToArray, " AND ")

      ' The same exact-match read as the matching GetDataSet overload that takes stTransaction.
      Using scCommand As New SqlCommand(strSelectStmt, scConnection, stTransaction)
        scCommand.Parameters.AddRange(aspParams)
        Using sdaAdapter As New SqlDataAdapter(scCommand)
          GetRecord = New clsDsxGraderLabels
          sdaAdapter.Fill(GetRecord, "xGraderLabels")
        End Using
      End Using
    Catch ex As System.Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbxGraderLabels.GetRecord: Error retrieving" & _
                                     " data from table ""xGraderLabels"": " & _
                                     ex.Message, _
                                     ex)
    End Try
  End Function

  ''' <summary>
  ''' Same as GetDataSetLike(scConnection, stTransaction, aspParams).
  ''' </summary>
  Friend Shared Function GetRecordLike(ByVal scConnection As SqlClient.SqlConnection, _
                                       ByVal stTransaction As SqlClient.SqlTransaction, _
                                       ByVal ParamArray aspParams() As SqlParameter) _
                              As clsDsxGraderLabels
    Try
      Dim lstWhere As New List(Of String)()

      Dim strSelectStmt As String = _
          "SELECT [LabelID], [LabelName], [LabelFilePath] " & _
            "FROM [xGraderLabels]"

      For Each spParam As SqlParameter In aspParams
        If spParam.ParameterName.StartsWith("@") = False Then _
          Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & _
                                         spParam.ParameterName)

        If TypeOf spParam.Value Is String Then
          lstWhere.Add("[" & spParam.ParameterName.Trim(New Char() {CChar("@")}) & "] " & _
                              "LIKE " & _
                              spParam.ParameterName)
        Else
          lstWhere.Add("[" & spParam.ParameterName.Trim(New Char() {CChar("@")}) & "] " & _
                              "= " & _
                              spParam.ParameterName)
        End If

      Next

      If lstWhere.Count > 0 Then _
        strSelectStmt += " WHERE " & Join(lstWhere.ToArray, " AND ")

      ' The same LIKE and = read as the matching GetDataSetLike overload that takes stTransaction.
      Using scCommand As New SqlCommand(strSelectStmt, scConnection, stTransaction)
        scCommand.Parameters.AddRange(aspParams)
        Using sdaAdapter As New SqlDataAdapter(scCommand)
          GetRecordLike = New clsDsxGraderLabels
          sdaAdapter.Fill(GetRecordLike, "xGraderLabels")
        End Using
      End Using
    Catch ex As System.Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbxGraderLabels.GetRecord: Error retrieving" & _
                                     " data from table ""xGraderLabels"": " & _
                                     ex.Message, _
                                     ex)
    End Try
  End Function

#End Region

#Region " Delete "

  ''' <summary>
  ''' Delete on the caller's connection. ExecuteNonQuery needs the connection already open; unlike
  ''' Fill, it does not open it.
  ''' </summary>
  Friend Shared Sub Delete(ByVal scConnection As SqlClient.SqlConnection, _
                           ByVal intLabelID As Integer)
    Try
      Dim strDeleteStmt As String = _
          "DELETE FROM [xGraderLabels] " & _
           "WHERE [LabelID] = @LabelID"

      ' No transaction is attached, so a pending local transaction on scConnection makes the
      ' DELETE throw.
      Using scCommand As New SqlCommand(strDeleteStmt, scConnection)
        scCommand.Parameters.AddWithValue("@LabelID", intLabelID)
        ' With no transaction open, the delete commits as soon as it finishes. The affected-row
        ' count is discarded.
        scCommand.ExecuteNonQuery()
      End Using

    Catch ex As System.Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbxGraderLabels.Delete: Error deleting data" & _
                                     " from table ""xGraderLabels"": " & _
                                     ex.Message, _
                                     ex)
    End Try
  End Sub

  ''' <summary>
  ''' Delete inside stTransaction. The rows come back if the caller rolls back.
  ''' </summary>
  Friend Shared Sub Delete(ByVal scConnection As SqlClient.SqlConnection, _
                           ByVal stTransaction As SqlClient.SqlTransaction, _
                           ByVal intLabelID As Integer)
    Try
      Dim strDeleteStmt As String = _
          "DELETE FROM [xGraderLabels] " & _
           "WHERE [LabelID] = @LabelID"

      ' Enlisting in stTransaction keeps the delete undoable until the caller commits.
      Using scCommand As New SqlCommand(strDeleteStmt, scConnection, stTransaction)
        scCommand.Parameters.AddWithValue("@LabelID", intLabelID)
        ' This method neither commits nor rolls back; that decision stays with the caller.
        scCommand.ExecuteNonQuery()
      End Using

    Catch ex As System.Threading.ThreadAbortException
      Throw
    Catch ex As Exception
      Throw New ApplicationException("clsDbxGraderLabels.Delete: Error deleting data" & _
                                     " from table ""xGraderLabels"": " & _
                                     ex.Message, _
                                     ex)
    End Try
  End Sub

#End Region

#End Region

#Region " GetGraderLabels "

  ''' <summary>
  ''' Returns only LabelName, sorted by name, in a plain untyped DataTable for lists that show names
  ''' alone. Every exception here is wrapped, and there is no separate pass-through for
  ''' ThreadAbortException.
  ''' </summary>
  Friend Shared Function GetGraderLabels() As DataTable
    Try
      ' There is no DISTINCT, so a name that appears in several rows is returned once for each
      ' row.
      Dim strSelectStmt As String = _
          "SELECT [LabelName] " & _
            "FROM [xGraderLabels]" & _
           " ORDER BY [LabelName]"

      Using scConnection As New SqlConnection(mdlDeclaration.g_strConnectionString)
        ' A connection of its own, closed again before the method returns.
        scConnection.Open()

        Using scCommand As New SqlCommand(strSelectStmt, scConnection)
          Using sdaAdapter As New SqlDataAdapter(scCommand)
            ' An untyped table. Fill creates its single LabelName column from the result.
            GetGraderLabels = New DataTable("xGraderLabels")
            ' Rows are added in the ascending LabelName order the server sorted them in. NULL
            ' names, if the column holds any, come first.
            sdaAdapter.Fill(GetGraderLabels)
          End Using
        End Using

        scConnection.Close()
      End Using

    Catch ex As System.Exception
      Throw New ApplicationException("clsDbxGraderLabels.GetGraderLabels: Error retrieving" & _
                                     " data from table ""xGraderLabels"": " & _
                                     ex.Message, _
                                     ex)
    End Try
  End Function

#End Region

#Region " SafeOrderBy "

  ''' <summary>
  ''' Checks a caller-supplied sort expression before it is pasted after ORDER BY, since SQL Server
  ''' cannot take column names or sort directions as parameters. It either returns the text
  ''' unchanged or throws. It never rewrites or quotes it.
  ''' </summary>
  Private Shared Function SafeOrderBy(ByVal strOrderBy As String) As String
    ' Null or empty input is returned as it is, without going through the pattern check.
    If String.IsNullOrEmpty(strOrderBy) Then Return strOrderBy

    ' One sort item is a bracketed name or a run of word characters. It may be dotted into further
    ' such parts and may end with whitespace plus ASC or DESC. Example: "[xGraderLabels].LabelName
    ' DESC" is a single item.
    Dim strItem As String = "(\[[^\]]+\]|\w+)(\.(\[[^\]]+\]|\w+))*(\s+(ASC|DESC))?"
    ' The whole string must be one or more items separated by commas, with only whitespace around
    ' them. "LabelName DESC, [LabelID]" passes. "LabelName DESC;" throws, because the semicolon
    ' fits no item. IgnoreCase lets "desc" and "Asc" through as well.
    If Not Regex.IsMatch(strOrderBy, "^\s*" & strItem & "(\s*,\s*" & strItem & ")*\s*$", RegexOptions.IgnoreCase) Then _
      Throw New ApplicationException("Invalid sort expression: " & strOrderBy)

    ' Reaching this line means the whole text matched the pattern. The original string is returned
    ' exactly as given, surrounding whitespace included: "  LabelName  " comes back unchanged, and
    ' SQL Server ignores the spaces around the ORDER BY expression.
    Return strOrderBy
  End Function

#End Region

End Class
