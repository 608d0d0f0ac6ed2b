' Reads, deletes and lists rows of the CUSTOMER table through SqlClient, and defines a typed
' DataTable for its sixteen columns. The two record readers derive a WHERE clause from the names
' of the SqlParameters passed in, attach those same parameters to the command, and fill a new
' clsDsCUSTOMER under the table name "CUSTOMER". The Delete overloads differ only in who owns the
' connection: one opens and closes its own from g_strConnectionString, and the others run on a
' caller's connection, one of them inside the caller's transaction. Each data-access method except
' GetCustomers lets ThreadAbortException pass unchanged and wraps other failures in an
' ApplicationException that keeps the inner exception. clsDtCUSTOMER caches DataColumn references
' that InitClass or InitVars must set before its column properties return anything.
Imports System.Data.SqlClient

Partial Friend NotInheritable Class clsDbCUSTOMER
    ''' <summary>
    ''' Retrieves a CUSTOMER record from the database
    ''' </summary>
    ''' <param name="scConnection">The SQLConnection to use</param>
    ''' <param name="stTransaction">The SQLTransaction to use</param>
    ''' <param name="aspParams">Array of SQLParameter objects</param>
    ''' <returns>clsDsCUSTOMER object</returns>
    ''' <remarks>
    ''' <para>This function will retrieve CUSTOMER data from the database based 
    ''' on the passed-in object array.  Each item in the array should be a 
    ''' SQLParameter object containing the field name and value.  All the field 
    ''' names must begin with a leading '@'.  They will then be combined to form 
    ''' the WHERE clause of a SELECT SQL statement.</para>
    ''' </remarks>
    Friend Shared Function GetRecord( _
    ByVal scConnection As System.Data.SqlClient.SqlConnection, _
    ByVal stTransaction As System.Data.SqlClient.SqlTransaction, _
    ByVal ParamArray aspParams() As System.Data.SqlClient.SqlParameter) As clsDsCUSTOMER

        ' The parameter-name check sits inside this Try, so its ApplicationException is caught
        ' below and wrapped again. The message then reads "clsDbCUSTOMER.GetRecord: Error
        ' retrieving data from table "CUSTOMER": Parameter name missing leading '@'...".
        Try
            ' Dimension variables 
            Dim strSQL As String
            ' Holds one condition per parameter, in the order the caller passed them. If no
            ' parameters are given, it stays empty, no WHERE is added, and every CUSTOMER row is
            ' returned.
            Dim arrstrWhere As New System.Collections.Generic.List(Of String)
            ' The loop variable is declared outside the loop, but only its value within each pass
            ' is used.
            Dim spParams As System.Data.SqlClient.SqlParameter

            ' These sixteen columns are the ones InitClass defines in clsDtCUSTOMER, listed in the
            ' same order.
            strSQL = "SELECT " & _
                     "[fldCustomerID], " & _
                     "[fldCustomerCode], " & _
                     "[fldCustomerName], " & _
                     "[fldCustomerAddress], " & _
                     "[fldCustomerCity], " & _
                     "[fldCustomerState], " & _
                     "[fldCustomerPostcode], " & _
                     "[fldCustomerTel], " & _
                     "[fldCustomerFax], " & _
                     "[fldCustomerEmail], " & _
                     "[fldCustomerWeb], " & _
                     "[fldCustomerABN], " & _
                     "[fldCustomerContact1], " & _
                     "[fldCustomerContact2], " & _
                     "[fldCustomerActive], " & _
                     "[fldCustomerPoints] " & _
                     "FROM [CUSTOMER]"

            ' Loop through the method's input parameter array, creating
            ' a WHERE clause based on the data.
            ' NOTE: Parameter names must begin with '@'.
            For Each spParams In aspParams

                ' The parameter name is used twice: as the SQL placeholder and, with '@' removed,
                ' as the column name. A name without '@' would give a placeholder that does not
                ' match, so it is rejected here.
                If Not spParams.ParameterName.StartsWith("@") Then
                    Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " & spParams.ParameterName)
                End If
                ' Trim removes '@' from both ends. For example, "@fldCustomerCode" gives
                ' "[fldCustomerCode] = @fldCustomerCode", and "@@x" gives "[x] = @@x".
                arrstrWhere.Add("[" & spParams.ParameterName.Trim(New Char() {"@"c}) & "] = " & spParams.ParameterName)

            Next

            ' If there is a WHERE clause, concatenate it to the SQL statement.
            If arrstrWhere.Count > 0 Then
                ' Conditions are only ever combined with AND. Two parameters give "... FROM
                ' [CUSTOMER] WHERE [fldCustomerCode] = @fldCustomerCode AND [fldCustomerActive] =
                ' @fldCustomerActive".
                strSQL &= " WHERE " & Join(arrstrWhere.ToArray, " AND ")
            End If

            ' Dimension the ADO.NET objects and get the data from the database.
            Using cmSELECT As New System.Data.SqlClient.SqlCommand(strSQL, scConnection, stTransaction)

                ' Add the method's parameters to the SQL Server command object and
                ' retrieve the data.
                cmSELECT.Parameters.AddRange(aspParams)

                ' The same SqlParameter objects the WHERE clause was built from are attached to
                ' the command. Their values therefore bind to the placeholders by name.
                Using adData As New System.Data.SqlClient.SqlDataAdapter(cmSELECT)

                    ' Assigning to the function name sets the return value. When no row matches,
                    ' the caller still gets a dataset, not Nothing; its CUSTOMER table is simply
                    ' empty.
                    GetRecord = New clsDsCUSTOMER
                    ' Fill writes into the dataset table named "CUSTOMER" and creates that table
                    ' if none exists. If the connection is closed, Fill opens it and closes it
                    ' again afterwards.
                    adData.Fill(GetRecord, "CUSTOMER")

                End Using

            End Using

        Catch exThread As System.Threading.ThreadAbortException
            ' This Catch must stay ahead of the general one. Otherwise a thread abort would be
            ' wrapped as an ApplicationException like any other failure.
            Throw

        Catch ex As Exception
            ' Error returning data from database, so throw an application exception
            Throw New System.ApplicationException("clsDbCUSTOMER.GetRecord: Error retrieving data from table ""CUSTOMER"": " & ex.Message, ex)

        End Try

    End Function
    ''' <summary>
    ''' Retrieves a CUSTOMER record from the database
    ''' </summary>
    ''' <param name="scConnection">The SQLConnection to use</param>
    ''' <param name="stTransaction">The SQLTransaction to use</param>
    ''' <param name="aspParams">Array of SQLParameter objects</param>
    ''' <returns>clsDsCUSTOMER object</returns>
    ''' <remarks>
    ''' <para>This function will retrieve CUSTOMER data from the database based 
    ''' on the passed-in object array.  Each item in the array should be a 
    ''' SQLParameter object containing the field name and value.  All the field 
    ''' names must begin with a leading '@'.  They will then be combined to form 
    ''' the WHERE clause of a SELECT SQL statement.  String parameter values 
    ''' can contain wildcard characters.</para>
    ''' </remarks>
    Friend Shared Function GetRecordLike( _
    ByVal scConnection As System.Data.SqlClient.SqlConnection, _
    ByVal stTransaction As System.Data.SqlClient.SqlTransaction, _
    ByVal ParamArray aspParams() As System.Data.SqlClient.SqlParameter) As clsDsCUSTOMER

        ' The steps match GetRecord, except that the comparison operator is chosen per parameter
        ' from the type of its value.
        Try
            ' Dimension variables 
            Dim strSQL As String
            ' As in GetRecord, no parameters means no WHERE clause and every row is returned.
            Dim arrstrWhere As New System.Collections.Generic.List(Of String)
            Dim spParams As System.Data.SqlClient.SqlParameter

            strSQL = "SELECT " & _
                     "[fldCustomerID], " & _
                     "[fldCustomerCode], " & _
                     "[fldCustomerName], " & _
                     "[fldCustomerAddress], " & _
                     "[fldCustomerCity], " & _
                     "[fldCustomerState], " & _
                     "[fldCustomerPostcode], " & _
                     "[fldCustomerTel], " & _
                     "[fldCustomerFax], " & _
                     "[fldCustomerEmail], " & _
                     "[fldCustomerWeb], " & _
                     "[fldCustomerABN], " & _
                     "[fldCustomerContact1], " & _
                     "[fldCustomerContact2], " & _
                     "[fldCustomerActive], " & _
                     "[fldCustomerPoints] " & _
                     "FROM [CUSTOMER]"

            ' Loop through the method's input parameter array, creating
            ' a WHERE clause based on the data.
            ' NOTE: Parameter names must begin with '@'.
            For Each spParams In aspParams

                ' A name without '@' is rejected. The exception is raised inside the Try, so the
                ' Catch below wraps it.
                If Not spParams.ParameterName.StartsWith("@") Then
                    Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " & spParams.ParameterName)
                End If
                ' The operator depends on the runtime type of Value, not on the parameter's
                ' SqlDbType. A String value "Sm%" for @fldCustomerName gives "[fldCustomerName]
                ' LIKE @fldCustomerName", which matches names beginning with "Sm". A Long for
                ' @fldCustomerID gives "=". A value of Nothing or DBNull is not a String, so it
                ' also gets "=".
                If TypeOf spParams.Value Is String Then
                    ' A String without wildcard characters still goes through LIKE, so the match
                    ' then behaves like equality.
                    arrstrWhere.Add("[" & spParams.ParameterName.Trim(New Char() {"@"c}) & "] LIKE " & spParams.ParameterName)
                Else
                    arrstrWhere.Add("[" & spParams.ParameterName.Trim(New Char() {"@"c}) & "] = " & spParams.ParameterName)
                End If

            Next

            ' If there is a WHERE clause, concatenate it to the SQL statement.
            If arrstrWhere.Count > 0 Then
                ' As in GetRecord, LIKE and "=" conditions are joined only with AND.
                strSQL &= " WHERE " & Join(arrstrWhere.ToArray, " AND ")
            End If

            ' Dimension the ADO.NET objects and get the data from the database.
            Using cmSELECT As New System.Data.SqlClient.SqlCommand(strSQL, scConnection, stTransaction)

                ' Add the method's parameters to the SQL Server command object and
                ' retrieve the data.
                cmSELECT.Parameters.AddRange(aspParams)

                Using adData As New System.Data.SqlClient.SqlDataAdapter(cmSELECT)

                    GetRecordLike = New clsDsCUSTOMER
                    ' The result is filled into the table named "CUSTOMER", as in GetRecord. This
                    ' lets callers read both methods' results the same way.
                    adData.Fill(GetRecordLike, "CUSTOMER")

                End Using

            End Using

        Catch exThread As System.Threading.ThreadAbortException
            ' Rethrown unchanged so a thread abort is not reported as a data error.
            Throw

        Catch ex As Exception
            ' Error returning data from database, so throw an application exception
            Throw New System.ApplicationException("clsDbCUSTOMER.GetRecord: Error retrieving data from table ""CUSTOMER"": " & ex.Message, ex)

        End Try

    End Function

    ''' <summary>
    ''' This overload owns its connection: it opens one from g_strConnectionString and disposes it
    ''' when done. Because of that, it cannot take part in a caller's transaction.
    ''' </summary>
    Friend Shared Sub Delete(ByVal lngfldCustomerID As Long)

        Try
            ' Dimension variables 
            Dim strSQL As String

            ' The ID is bound as a parameter instead of being placed in the SQL text.
            strSQL = "DELETE FROM [CUSTOMER] " & _
                     "WHERE [fldCustomerID] = @fldCustomerID"

            ' The Using block disposes the connection even when ExecuteNonQuery throws. The
            ' explicit Close is then only needed on the success path.
            Using cnConnection As New System.Data.SqlClient.SqlConnection(g_strConnectionString)

                cnConnection.Open()

                ' Dimension the ADO.NET object and execute the DELETE SQL statement.
                Using cmDELETE As New System.Data.SqlClient.SqlCommand(strSQL, cnConnection)

                    ' AddWithValue infers the SQL type from the Long argument, which maps to
                    ' bigint.
                    cmDELETE.Parameters.AddWithValue("@fldCustomerID", lngfldCustomerID)

                    ' The affected-row count is discarded. Deleting an ID that does not exist
                    ' completes without error.
                    cmDELETE.ExecuteNonQuery()

                End Using

                ' Garbage collects cmDELETE here because of Using blocks
                cnConnection.Close()

            End Using  ' cnConnection

        Catch exThread As System.Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            ' The original exception is kept as InnerException, and its message is appended after
            ' the method-name prefix.
            Throw New System.ApplicationException("clsDbCUSTOMER.Delete: Error deleting data from table ""CUSTOMER"": " & ex.Message, ex)

        End Try

    End Sub

    ''' <summary>
    ''' This overload runs on the caller's connection, which must already be open because nothing
    ''' here opens or closes it. No transaction is attached to the command.
    ''' </summary>
    Friend Shared Sub Delete( _
    ByVal scConnection As System.Data.SqlClient.SqlConnection, _
    ByVal lngfldCustomerID As Long)

        Try

            ' Dimension variables 
            Dim strSQL As String

            strSQL = "DELETE FROM [CUSTOMER] " & _
                     "WHERE [fldCustomerID] = @fldCustomerID"

            ' Dimension the ADO.NET object and execute the DELETE SQL statement.
            Using cmDELETE As New System.Data.SqlClient.SqlCommand(strSQL, scConnection)

                ' The parameter name must match the @fldCustomerID placeholder in the SQL text.
                cmDELETE.Parameters.AddWithValue("@fldCustomerID", lngfldCustomerID)

                ' As in the first overload, zero affected rows is not treated as an error.
                cmDELETE.ExecuteNonQuery()

            End Using

            ' Garbage collects cmDELETE here because of Using blocks

        Catch exThread As System.Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New System.ApplicationException("clsDbCUSTOMER.Delete: Error deleting data from table ""CUSTOMER"": " & ex.Message, ex)

        End Try

    End Sub

    ''' <summary>
    ''' The command is enlisted in stTransaction, so the delete commits or rolls back with the
    ''' caller's other work. Committing is left to the caller, and the connection must be the one
    ''' the transaction belongs to.
    ''' </summary>
    Friend Shared Sub Delete( _
    ByVal scConnection As System.Data.SqlClient.SqlConnection, _
    ByVal stTransaction As System.Data.SqlClient.SqlTransaction, _
    ByVal lngfldCustomerID As Long)

        Try

            ' Dimension variables 
            Dim strSQL As String

            strSQL = "DELETE FROM [CUSTOMER] " & _
                     "WHERE [fldCustomerID] = @fldCustomerID"

            ' Dimension the ADO.NET object and execute the DELETE SQL statement.
            Using cmDELETE As New System.Data.SqlClient.SqlCommand(strSQL, scConnection, stTransaction)

                ' The ID is bound by parameter, as in the other overloads.
                cmDELETE.Parameters.AddWithValue("@fldCustomerID", lngfldCustomerID)

                cmDELETE.ExecuteNonQuery()

            End Using

            ' Garbage collects cmDELETE here because of Using blocks

        Catch exThread As System.Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New System.ApplicationException("clsDbCUSTOMER.Delete: Error deleting data from table ""CUSTOMER"": " & ex.Message, ex)

        End Try

    End Sub

    ''' <summary>
    ''' Returns a DataTable named "Customer" holding only the codes of active customers, sorted
    ''' ascending. It opens and closes its own connection.
    ''' </summary>
    Friend Shared Function GetCustomers() As System.Data.DataTable

        Try

            ' Dimension variables 
            Dim strSQL As String

            ' The filter fldCustomerActive=1 leaves out both inactive rows and rows where the flag
            ' is NULL. The result has the single column fldCustomerCode.
            strSQL = "SELECT [fldCustomerCode] FROM [Customer] WHERE fldCustomerActive=1 ORDER BY fldCustomerCode"

            Using cnConnection As New System.Data.SqlClient.SqlConnection(g_strConnectionString)

                cnConnection.Open()

                ' Dimension the ADO.NET objects and get the data from the database.
                Using cmSELECT As New System.Data.SqlClient.SqlCommand(strSQL, cnConnection), _
                           adData As New System.Data.SqlClient.SqlDataAdapter(cmSELECT)

                    ' A plain DataTable is used here, not clsDtCUSTOMER. Its one column is created
                    ' by Fill from the result schema.
                    GetCustomers = New System.Data.DataTable("Customer")
                    adData.Fill(GetCustomers)

                End Using

                ' Garbage collects cmSELECT and adData here because of Using blocks

                cnConnection.Close()

            End Using ' cnConnection

        Catch ex As Exception
            ' Every failure here, including failure to open the connection, is wrapped with the
            ' method-name prefix and the inner exception.
            Throw New System.ApplicationException("clsDbCustomer.GetCustomers: Error retrieving data from table ""Customer"": " & ex.Message, ex)

        End Try

    End Function

    Partial Friend Class clsDtCUSTOMER
        Inherits System.Data.TypedTableBase(Of clsDrCUSTOMER)

        ''' <summary>
        ''' These cached column references are set by InitClass for a new table, or looked up by
        ''' InitVars after cloning or deserialization. Until then they are Nothing, and so are the
        ''' matching Column properties.
        ''' </summary>
        Private m_dcfldCustomerID As System.Data.DataColumn
        Private m_dcfldCustomerCode As System.Data.DataColumn
        Private m_dcfldCustomerName As System.Data.DataColumn
        Private m_dcfldCustomerAddress As System.Data.DataColumn
        Private m_dcfldCustomerCity As System.Data.DataColumn
        Private m_dcfldCustomerState As System.Data.DataColumn
        Private m_dcfldCustomerPostcode As System.Data.DataColumn
        Private m_dcfldCustomerTel As System.Data.DataColumn
        Private m_dcfldCustomerFax As System.Data.DataColumn
        Private m_dcfldCustomerEmail As System.Data.DataColumn
        Private m_dcfldCustomerWeb As System.Data.DataColumn
        Private m_dcfldCustomerABN As System.Data.DataColumn
        Private m_dcfldCustomerContact1 As System.Data.DataColumn
        Private m_dcfldCustomerContact2 As System.Data.DataColumn
        Private m_dcfldCustomerActive As System.Data.DataColumn
        Private m_dcfldCustomerPoints As System.Data.DataColumn

        ''' <summary>
        ''' These typed events are raised from OnRowChanging and OnRowChanged only when at least one
        ''' handler is attached.
        ''' </summary>
        Public Event CUSTOMERRowChanging As CUSTOMERRowChangeEventHandler
        Public Event CUSTOMERRowChanged As CUSTOMERRowChangeEventHandler

        ''' <summary>
        ''' BeginInit and EndInit bracket InitClass, which builds the full schema. TableName is set
        ''' to "CUSTOMER" first.
        ''' </summary>
        Public Sub New()
            Me.TableName = "CUSTOMER"
            Me.BeginInit()
            Me.InitClass()
            Me.EndInit()
        End Sub

        ''' <summary>
        ''' This constructor copies table-level settings but creates no columns. It calls neither
        ''' InitClass nor InitVars, so the column fields stay Nothing. table.DataSet is
        ''' dereferenced, so the source table must belong to a DataSet.
        ''' </summary>
        Friend Sub New(ByVal table As System.Data.DataTable)
            Me.TableName = table.TableName
            ' CaseSensitive, Locale and Namespace are copied only where they differ from the
            ' DataSet's. Otherwise this table keeps inheriting those values from its DataSet.
            If Not (table.CaseSensitive = table.DataSet.CaseSensitive) Then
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
        ''' The base constructor restores the columns from the serialized data. InitVars then finds
        ''' them by name so the cached fields point at them.
        ''' </summary>
        Protected Sub New(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
            Me.InitVars()
        End Sub

        ''' <summary>
        ''' Each Column property returns the cached field. It is Nothing until InitClass or InitVars
        ''' has run, or if InitVars found no column of that name.
        ''' </summary>
        Public ReadOnly Property fldCustomerIDColumn() As System.Data.DataColumn
            Get
                Return m_dcfldCustomerID
            End Get
        End Property

        Public ReadOnly Property fldCustomerCodeColumn() As System.Data.DataColumn
            Get
                Return m_dcfldCustomerCode
            End Get
        End Property

        Public ReadOnly Property fldCustomerNameColumn() As System.Data.DataColumn
            Get
                Return m_dcfldCustomerName
            End Get
        End Property

        Public ReadOnly Property fldCustomerAddressColumn() As System.Data.DataColumn
            Get
                Return m_dcfldCustomerAddress
            End Get
        End Property

        Public ReadOnly Property fldCustomerCityColumn() As System.Data.DataColumn
            Get
                Return m_dcfldCustomerCity
            End Get
        End Property

        Public ReadOnly Property fldCustomerStateColumn() As System.Data.DataColumn
            Get
                Return m_dcfldCustomerState
            End Get
        End Property

        Public ReadOnly Property fldCustomerPostcodeColumn() As System.Data.DataColumn
            Get
                Return m_dcfldCustomerPostcode
            End Get
        End Property

        Public ReadOnly Property fldCustomerTelColumn() As System.Data.DataColumn
            Get
                Return m_dcfldCustomerTel
            End Get
        End Property

        Public ReadOnly Property fldCustomerFaxColumn() As System.Data.DataColumn
            Get
                Return m_dcfldCustomerFax
            End Get
        End Property

        Public ReadOnly Property fldCustomerEmailColumn() As System.Data.DataColumn
            Get
                Return m_dcfldCustomerEmail
            End Get
        End Property

        Public ReadOnly Property fldCustomerWebColumn() As System.Data.DataColumn
            Get
                Return m_dcfldCustomerWeb
            End Get
        End Property

        Public ReadOnly Property fldCustomerABNColumn() As System.Data.DataColumn
            Get
                Return m_dcfldCustomerABN
            End Get
        End Property

        Public ReadOnly Property fldCustomerContact1Column() As System.Data.DataColumn
            Get
                Return m_dcfldCustomerContact1
            End Get
        End Property

        Public ReadOnly Property fldCustomerContact2Column() As System.Data.DataColumn
            Get
                Return m_dcfldCustomerContact2
            End Get
        End Property

        Public ReadOnly Property fldCustomerActiveColumn() As System.Data.DataColumn
            Get
                Return m_dcfldCustomerActive
            End Get
        End Property

        Public ReadOnly Property fldCustomerPointsColumn() As System.Data.DataColumn
            Get
                Return m_dcfldCustomerPoints
            End Get
        End Property

        ''' <summary>
        ''' Count is the same as Rows.Count. It exists so callers do not need to go through Rows.
        ''' </summary>
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property

        ''' <summary>
        ''' The cast holds for rows this table creates, because NewRowFromBuilder always builds
        ''' clsDrCUSTOMER. An index out of range throws from Rows.
        ''' </summary>
        Default Public ReadOnly Property Item(ByVal index As Integer) As clsDrCUSTOMER
            Get
                Return CType(Me.Rows(index), clsDrCUSTOMER)
            End Get
        End Property

        Public Sub AddCUSTOMERRow(ByVal row As clsDrCUSTOMER)
            Me.Rows.Add(row)
        End Sub

        ''' <summary>
        ''' ItemArray assigns values by position, so the argument order must match the column order
        ''' in InitClass: fldCustomerID first, fldCustomerPoints last. Rows.Add then applies the
        ''' AllowDBNull rules to the new row.
        ''' </summary>
        Public Function AddCUSTOMERRow(ByVal fldCustomerID As Long, ByVal fldCustomerCode As String, ByVal fldCustomerName As String, ByVal fldCustomerAddress As String, ByVal fldCustomerCity As String, ByVal fldCustomerState As String, ByVal fldCustomerPostcode As String, ByVal fldCustomerTel As String, ByVal fldCustomerFax As String, ByVal fldCustomerEmail As String, ByVal fldCustomerWeb As String, ByVal fldCustomerABN As String, ByVal fldCustomerContact1 As String, ByVal fldCustomerContact2 As String, ByVal fldCustomerActive As Boolean, ByVal fldCustomerPoints As Long) As clsDrCUSTOMER
            Dim rowCUSTOMER As clsDrCUSTOMER = CType(Me.NewRow, clsDrCUSTOMER)
            Dim columnValuesArray() As Object = New Object() {fldCustomerID, fldCustomerCode, fldCustomerName, fldCustomerAddress, fldCustomerCity, fldCustomerState, fldCustomerPostcode, fldCustomerTel, fldCustomerFax, fldCustomerEmail, fldCustomerWeb, fldCustomerABN, fldCustomerContact1, fldCustomerContact2, fldCustomerActive, fldCustomerPoints}
            rowCUSTOMER.ItemArray = columnValuesArray
            Me.Rows.Add(rowCUSTOMER)
            Return rowCUSTOMER
        End Function

        ''' <summary>
        ''' MyBase.Clone uses CreateInstance to get a clsDtCUSTOMER and copies the schema. Without
        ''' InitVars, the clone's cached fields would stay Nothing instead of pointing at its own
        ''' columns.
        ''' </summary>
        Public Overrides Function Clone() As System.Data.DataTable
            Dim cln As clsDtCUSTOMER = CType(MyBase.Clone, clsDtCUSTOMER)
            cln.InitVars()
            Return cln
        End Function

        ''' <summary>
        ''' Returning the typed class here makes Clone and other base-class copies produce
        ''' clsDtCUSTOMER rather than a plain DataTable.
        ''' </summary>
        Protected Overrides Function CreateInstance() As System.Data.DataTable
            Return New clsDtCUSTOMER()
        End Function

        ''' <summary>
        ''' Looks up each column by name. A column that is absent leaves its field Nothing rather
        ''' than raising an error.
        ''' </summary>
        Friend Sub InitVars()
            m_dcfldCustomerID = Me.Columns("fldCustomerID")
            m_dcfldCustomerCode = Me.Columns("fldCustomerCode")
            m_dcfldCustomerName = Me.Columns("fldCustomerName")
            m_dcfldCustomerAddress = Me.Columns("fldCustomerAddress")
            m_dcfldCustomerCity = Me.Columns("fldCustomerCity")
            m_dcfldCustomerState = Me.Columns("fldCustomerState")
            m_dcfldCustomerPostcode = Me.Columns("fldCustomerPostcode")
            m_dcfldCustomerTel = Me.Columns("fldCustomerTel")
            m_dcfldCustomerFax = Me.Columns("fldCustomerFax")
            m_dcfldCustomerEmail = Me.Columns("fldCustomerEmail")
            m_dcfldCustomerWeb = Me.Columns("fldCustomerWeb")
            m_dcfldCustomerABN = Me.Columns("fldCustomerABN")
            m_dcfldCustomerContact1 = Me.Columns("fldCustomerContact1")
            m_dcfldCustomerContact2 = Me.Columns("fldCustomerContact2")
            m_dcfldCustomerActive = Me.Columns("fldCustomerActive")
            m_dcfldCustomerPoints = Me.Columns("fldCustomerPoints")
        End Sub

        ''' <summary>
        ''' Creates the sixteen columns in a fixed order, and that order defines the ItemArray
        ''' positions used by AddCUSTOMERRow. Only fldCustomerID, fldCustomerCode and
        ''' fldCustomerName reject DBNull.
        ''' </summary>
        Private Sub InitClass()
            m_dcfldCustomerID = New System.Data.DataColumn("fldCustomerID", GetType(Long), Nothing, System.Data.MappingType.Element)
            m_dcfldCustomerID.AllowDBNull = False
            Me.Columns.Add(m_dcfldCustomerID)
            m_dcfldCustomerCode = New System.Data.DataColumn("fldCustomerCode", GetType(String), Nothing, System.Data.MappingType.Element)
            m_dcfldCustomerCode.AllowDBNull = False
            Me.Columns.Add(m_dcfldCustomerCode)
            m_dcfldCustomerName = New System.Data.DataColumn("fldCustomerName", GetType(String), Nothing, System.Data.MappingType.Element)
            m_dcfldCustomerName.AllowDBNull = False
            Me.Columns.Add(m_dcfldCustomerName)
            m_dcfldCustomerAddress = New System.Data.DataColumn("fldCustomerAddress", GetType(String), Nothing, System.Data.MappingType.Element)
            m_dcfldCustomerAddress.AllowDBNull = True
            Me.Columns.Add(m_dcfldCustomerAddress)
            m_dcfldCustomerCity = New System.Data.DataColumn("fldCustomerCity", GetType(String), Nothing, System.Data.MappingType.Element)
            m_dcfldCustomerCity.AllowDBNull = True
            Me.Columns.Add(m_dcfldCustomerCity)
            m_dcfldCustomerState = New System.Data.DataColumn("fldCustomerState", GetType(String), Nothing, System.Data.MappingType.Element)
            m_dcfldCustomerState.AllowDBNull = True
            Me.Columns.Add(m_dcfldCustomerState)
            m_dcfldCustomerPostcode = New System.Data.DataColumn("fldCustomerPostcode", GetType(String), Nothing, System.Data.MappingType.Element)
            m_dcfldCustomerPostcode.AllowDBNull = True
            Me.Columns.Add(m_dcfldCustomerPostcode)
            m_dcfldCustomerTel = New System.Data.DataColumn("fldCustomerTel", GetType(String), Nothing, System.Data.MappingType.Element)
            m_dcfldCustomerTel.AllowDBNull = True
            Me.Columns.Add(m_dcfldCustomerTel)
            m_dcfldCustomerFax = New System.Data.DataColumn("fldCustomerFax", GetType(String), Nothing, System.Data.MappingType.Element)
            m_dcfldCustomerFax.AllowDBNull = True
            Me.Columns.Add(m_dcfldCustomerFax)
            m_dcfldCustomerEmail = New System.Data.DataColumn("fldCustomerEmail", GetType(String), Nothing, System.Data.MappingType.Element)
            m_dcfldCustomerEmail.AllowDBNull = True
            Me.Columns.Add(m_dcfldCustomerEmail)
            m_dcfldCustomerWeb = New System.Data.DataColumn("fldCustomerWeb", GetType(String), Nothing, System.Data.MappingType.Element)
            m_dcfldCustomerWeb.AllowDBNull = True
            Me.Columns.Add(m_dcfldCustomerWeb)
            m_dcfldCustomerABN = New System.Data.DataColumn("fldCustomerABN", GetType(String), Nothing, System.Data.MappingType.Element)
            m_dcfldCustomerABN.AllowDBNull = True
            Me.Columns.Add(m_dcfldCustomerABN)
            m_dcfldCustomerContact1 = New System.Data.DataColumn("fldCustomerContact1", GetType(String), Nothing, System.Data.MappingType.Element)
            m_dcfldCustomerContact1.AllowDBNull = True
            Me.Columns.Add(m_dcfldCustomerContact1)
            m_dcfldCustomerContact2 = New System.Data.DataColumn("fldCustomerContact2", GetType(String), Nothing, System.Data.MappingType.Element)
            m_dcfldCustomerContact2.AllowDBNull = True
            Me.Columns.Add(m_dcfldCustomerContact2)
            m_dcfldCustomerActive = New System.Data.DataColumn("fldCustomerActive", GetType(Boolean), Nothing, System.Data.MappingType.Element)
            m_dcfldCustomerActive.AllowDBNull = True
            Me.Columns.Add(m_dcfldCustomerActive)
            m_dcfldCustomerPoints = New System.Data.DataColumn("fldCustomerPoints", GetType(Long), Nothing, System.Data.MappingType.Element)
            m_dcfldCustomerPoints.AllowDBNull = True
            Me.Columns.Add(m_dcfldCustomerPoints)
        End Sub

        ''' <summary>
        ''' NewRow returns a detached row. It is added to the table only when passed to
        ''' AddCUSTOMERRow or Rows.Add.
        ''' </summary>
        Public Function NewCUSTOMERRow() As clsDrCUSTOMER
            Return CType(Me.NewRow, clsDrCUSTOMER)
        End Function

        ''' <summary>
        ''' The base NewRow calls this method, so every row it makes is a clsDrCUSTOMER. The CType
        ''' casts elsewhere in this class depend on that.
        ''' </summary>
        Protected Overrides Function NewRowFromBuilder(ByVal builder As System.Data.DataRowBuilder) As System.Data.DataRow
            Return New clsDrCUSTOMER(builder)
        End Function

        ''' <summary>
        ''' Reports the row type to the base class so that base code creating rows uses
        ''' clsDrCUSTOMER.
        ''' </summary>
        Protected Overrides Function GetRowType() As System.Type
            Return GetType(clsDrCUSTOMER)
        End Function

        ''' <summary>
        ''' The base handling runs first. The typed event then reuses the same row, cast to
        ''' clsDrCUSTOMER, and the same action. CUSTOMERRowChangedEvent is the hidden field VB
        ''' generates for the event.
        ''' </summary>
        Protected Overrides Sub OnRowChanged(ByVal e As System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            If Not (Me.CUSTOMERRowChangedEvent Is Nothing) Then
                RaiseEvent CUSTOMERRowChanged(Me, New clsDtCUSTOMERRowChangeEventArgs(CType(e.Row, clsDrCUSTOMER), e.Action))
            End If
        End Sub

        ''' <summary>
        ''' Works like OnRowChanged but fires before the change is applied, so handlers of
        ''' CUSTOMERRowChanging see the row before the change takes effect.
        ''' </summary>
        Protected Overrides Sub OnRowChanging(ByVal e As System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            If Not (Me.CUSTOMERRowChangingEvent Is Nothing) Then
                RaiseEvent CUSTOMERRowChanging(Me, New clsDtCUSTOMERRowChangeEventArgs(CType(e.Row, clsDrCUSTOMER), e.Action))
            End If
        End Sub

    End Class

End Class
