Imports System.Data.SqlClient
Imports System.Text.RegularExpressions

Partial Friend NotInheritable Class clsDbPRODUCT

#Region "GetDataTable..."

    ''' <summary>
    ''' Each SqlParameter passed in becomes one equality test on the column of the same name, and
    ''' the matching PRODUCT rows come back in a new clsDtPRODUCT. With no arguments the array is
    ''' empty, no WHERE is added and every row is read. A single String argument goes to the
    ''' fldProductCode overload further down instead, because a String cannot be passed where a
    ''' SqlParameter is expected. The method is Shared, and the strings, connection, command and
    ''' table it builds all stay local to the call.
    ''' </summary>
    Friend Shared Function GetDataTable(ByVal ParamArray aspParams() As SqlParameter) As clsDtPRODUCT
        ' Everything from building the SQL to filling the table sits inside this Try. A failure at
        ' any step therefore reaches the caller as the same ApplicationException type, with the
        ' exception of that step kept inside it.
        Try
            ' This collects one condition per parameter, in argument order, to be joined with AND
            ' after the loop. The order of the conditions follows the order of the arguments but
            ' does not change which rows match.
            Dim astrSQLWhere As New List(Of String)
            ' This column list is repeated in every method of the class. Fill maps result columns
            ' to the table's columns by name, not by position. A column added, removed or renamed
            ' in one copy but not the others makes the methods return differently shaped tables.
            Dim strSQL As String = "SELECT [fldProductCode]" & _
                                        ", [fldProductEANBarcode]" & _
                                        ", [fldProductGeneralStatement]" & _
                                        ", [fldProductDescription]" & _
                                        ", [fldProductFixWeight]" & _
                                        ", [fldProductMinWeight]" & _
                                        ", [fldProductMaxWeight]" & _
                                        ", [fldProductMSAGrade]" & _
                                        ", [fldProductHungStyle]" & _
                                        ", [fldMSAGrillGradeID]" & _
                                        ", [fldMSACornGradeID]" & _
                                        ", [fldMSARoastGradeID]" & _
                                        ", [fldMSAStirFryGradeID]" & _
                                        ", [fldMSASlowCookGradeID]" & _
                                        ", [fldMSAThinSliceGradeID]" & _
                                        ", [fldProductActive]" & _
                                        ", [fldProductEnterPieces]" & _
                                        ", [fldProductPrice]" & _
                                        ", [fldProductUseExpiry]" & _
                                        ", [fldProductTareWeight]" & _
                                        ", [fldProductTypeID]" & _
                                        ", [fldProductTax]" & _
                                        ", [fldProductWeightBase]" & _
                                        ", [fldSpecieCode]" & _
                                        ", [fldProductPackage]" & _
                                        ", [fldProductGrade]" & _
                                        ", [fldProductAccountingCode]" & _
                                        ", [fldProductMinLevel]" & _
                                        ", [fldProductValue]" & _
                                        ", [fldProductLevel]" & _
                                        ", [fldProductPieces]" & _
                                        ", [fldProductLevelWeight]" & _
                                        ", [fldProductMaxLevel2]" & _
                                        ", [fldProductLastWarning]" & _
                                        ", [fldProductTriger]" & _
                                        ", [fldProductLastPrint]" & _
                                        ", [fldProductLevelDays2]" & _
                                        ", [fldProductLevelDays]" & _
                                        ", [fldProductMaxLevel]" & _
                                        ", [fldProductMinLevel2]" & _
                                        ", [fldProductPicked]" & _
                                        ", [fldProductShelfSize]" & _
                                        ", [fldProductCounter]" & _
                                        ", [fldProductLocationID]" & _
                                        ", [fldProductCustCode]" & _
                                        ", [fldProductNonInventory]" & _
                                        ", [fldProductPackets]" & _
                                        ", [fldProductPacked]" & _
                                        ", [fldProductNutritionAllergens]" & _
                                        ", [fldProductNutritionIngredients]" & _
                                        ", [fldProductNutritionPotassium]" & _
                                        ", [fldProductNutritionSodium]" & _
                                        ", [fldProductNutritionSugars]" & _
                                        ", [fldProductNutritionCarbTotal]" & _
                                        ", [fldProductNutritionFat]" & _
                                        ", [fldProductNutritionProtein]" & _
                                        ", [fldProductNutritionEnergy]" & _
                                        ", [fldProductNutritionSize]" & _
                                        ", [fldProductNutritionServes]" & _
                                        ", [fldProductCategoryID]" & _
                                        ", [fldProductNutritionFatTotal]" & _
                                        ", [fldProductPackedWeight]" & _
                                        ", [fldPriceRetailCost]" & _
                                        ", [fldPriceRetailPrice1]" & _
                                        ", [fldPriceRetailPrice2]" & _
                                        ", [fldPriceRetailPrice3]" & _
                                        ", [fldPriceRetailPrice4]" & _
                                        ", [fldPriceRetailPrice5]" & _
                                        ", [fldPriceRetailPrice6]" & _
                                        ", [fldProductRetailReadyDescription]" & _
                                        ", [fldProductRetailReadyPackage]" & _
                                        ", [fldProductPickedTarget]" & _
                                        ", [fldProductPickedTargetWeight]" & _
                                        ", [fldProductRetailReadyFixWeight]" & _
                                        ", [fldPriceRetailPrice7]" & _
                                        ", [fldPriceRetailPrice8]" & _
                                        ", [fldPriceRetailPrice9]" & _
                                        ", [fldPriceRetailPrice10]" & _
                                        ", [fldProductPiecesDependent]" & _
                                        ", [fldProductHideReplenishment]" & _
                                        ", [fldProductWarningDays]" & _
                                        ", [fldProductFrozen]" & _
                                        ", [fldProductExport]" & _
                                        ", [fldMSAYakinikuGradeID]" & _
                                        ", [fldMSAShabuShabuGradeID]" & _
                                        ", [ProductIsSynch]" & _
                                        ", [ProductLabel]" & _
                                   " FROM [PRODUCT]"

            'No "order by" is specified, to protect the user from long running times

            For Each par As SqlParameter In aspParams
                ' The name serves both as the column name and as the placeholder in the SQL text,
                ' so it must carry the @ that the server expects. This exception is raised inside
                ' the Try, so the Catch below wraps it again. Callers see it as the inner
                ' exception of a second ApplicationException.
                If Not par.ParameterName.StartsWith("@") Then _
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & par.ParameterName)
                ' Trim removes @ from both ends of the name. For "@fldProductActive" this adds
                ' "[fldProductActive] = @fldProductActive". A name that is not a PRODUCT column
                ' only fails at the server, as an invalid column error wrapped by the Catch. A
                ' Value of DBNull gives "= NULL", which matches no rows under SQL Server's default
                ' ANSI_NULLS setting.
                astrSQLWhere.Add("[" & par.ParameterName.Trim("@"c) & "] = " & par.ParameterName)
            Next
            ' Two parameters, for example, give "WHERE [fldProductActive] = @fldProductActive AND
            ' [fldSpecieCode] = @fldSpecieCode". OR conditions cannot be expressed through this
            ' method.
            If astrSQLWhere.Count > 0 Then strSQL &= " WHERE " & Join(astrSQLWhere.ToArray, " AND ")

            ' A new connection is made from g_strConnectionString on every call, and nothing is
            ' kept between calls.
            Using conOpen As New SqlConnection(g_strConnectionString)
                ' The connection is opened before Fill. The adapter leaves an already open
                ' connection open, so the Close and the Using below are what release it.
                conOpen.Open()
                ' The text holds only column names and @ placeholders, never the values
                ' themselves. The values travel separately and are not parsed as part of the
                ' statement. The command keeps the default CommandTimeout of 30 seconds, which
                ' limits how long an unfiltered read of a large table may run before the call
                ' fails.
                Using cmdFill As New SqlCommand(strSQL, conOpen)
                    ' The same parameter objects that named the columns now supply the values, so
                    ' the WHERE text and the parameter list always agree. Once added, the objects
                    ' belong to this command's collection. Passing the same SqlParameter instances
                    ' to a later call raises an error saying they are already contained by another
                    ' collection.
                    cmdFill.Parameters.AddRange(aspParams)
                    ' Only the select command is given to the adapter. It is used here to read,
                    ' and nothing in this method writes changes back through it.
                    Using adp As New SqlDataAdapter(cmdFill)
                        ' The table is created before Fill, so a query that matches nothing still
                        ' returns an empty table, not Nothing. If Fill throws, this partly filled
                        ' table is discarded along with the exception.
                        GetDataTable = New clsDtPRODUCT
                        ' Fill runs the command, reads every returned row into the table, and
                        ' returns a row count that is discarded here, so callers read Rows.Count
                        ' instead. Result columns are matched to the table's columns by name.
                        ' Under the default MissingSchemaAction, a result column that the typed
                        ' table lacks is added to it.
                        adp.Fill(GetDataTable)
                    End Using
                End Using
                ' This line is skipped when Fill throws. End Using still disposes the connection
                ' in that case.
                conOpen.Close()
            End Using
        Catch ex As Threading.ThreadAbortException
            ' A thread abort is rethrown as is, so the wrapper below does not disguise it as a
            ' data error.
            Throw
        Catch ex As Exception
            ' Every other failure is wrapped with the table name: a bad parameter name, an
            ' unusable connection string or a server error. The original exception stays available
            ' as InnerException.
            Throw New ApplicationException("clsDbPRODUCT.GetDataTable: Error retrieving data from table ""PRODUCT"": " & ex.Message, ex)
        End Try

    End Function

    ''' <summary>
    ''' This filters the same way as GetDataTable and then appends strOrderBy as the ORDER BY
    ''' clause, once it passes CheckOrderBy. strOrderBy must name at least one column.
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal ParamArray aspParams() As SqlParameter) As clsDtPRODUCT
        ' As in GetDataTable, the whole body is guarded, and that includes the call to
        ' CheckOrderBy. A rejected sort clause therefore reaches the caller as an
        ' ApplicationException that holds the one thrown by CheckOrderBy as InnerException.
        Try
            ' A call with only strOrderBy picks this overload, because the other GetDataTableSort
            ' needs a second String. aspParams is then empty, this list stays empty, and the whole
            ' table is read and sorted.
            Dim astrSQLWhere As New List(Of String)
            ' The select list matches the one in GetDataTable column for column, so callers can
            ' handle a table from either method the same way.
            Dim strSQL As String = "SELECT [fldProductCode]" & _
                                        ", [fldProductEANBarcode]" & _
                                        ", [fldProductGeneralStatement]" & _
                                        ", [fldProductDescription]" & _
                                        ", [fldProductFixWeight]" & _
                                        ", [fldProductMinWeight]" & _
                                        ", [fldProductMaxWeight]" & _
                                        ", [fldProductMSAGrade]" & _
                                        ", [fldProductHungStyle]" & _
                                        ", [fldMSAGrillGradeID]" & _
                                        ", [fldMSACornGradeID]" & _
                                        ", [fldMSARoastGradeID]" & _
                                        ", [fldMSAStirFryGradeID]" & _
                                        ", [fldMSASlowCookGradeID]" & _
                                        ", [fldMSAThinSliceGradeID]" & _
                                        ", [fldProductActive]" & _
                                        ", [fldProductEnterPieces]" & _
                                        ", [fldProductPrice]" & _
                                        ", [fldProductUseExpiry]" & _
                                        ", [fldProductTareWeight]" & _
                                        ", [fldProductTypeID]" & _
                                        ", [fldProductTax]" & _
                                        ", [fldProductWeightBase]" & _
                                        ", [fldSpecieCode]" & _
                                        ", [fldProductPackage]" & _
                                        ", [fldProductGrade]" & _
                                        ", [fldProductAccountingCode]" & _
                                        ", [fldProductMinLevel]" & _
                                        ", [fldProductValue]" & _
                                        ", [fldProductLevel]" & _
                                        ", [fldProductPieces]" & _
                                        ", [fldProductLevelWeight]" & _
                                        ", [fldProductMaxLevel2]" & _
                                        ", [fldProductLastWarning]" & _
                                        ", [fldProductTriger]" & _
                                        ", [fldProductLastPrint]" & _
                                        ", [fldProductLevelDays2]" & _
                                        ", [fldProductLevelDays]" & _
                                        ", [fldProductMaxLevel]" & _
                                        ", [fldProductMinLevel2]" & _
                                        ", [fldProductPicked]" & _
                                        ", [fldProductShelfSize]" & _
                                        ", [fldProductCounter]" & _
                                        ", [fldProductLocationID]" & _
                                        ", [fldProductCustCode]" & _
                                        ", [fldProductNonInventory]" & _
                                        ", [fldProductPackets]" & _
                                        ", [fldProductPacked]" & _
                                        ", [fldProductNutritionAllergens]" & _
                                        ", [fldProductNutritionIngredients]" & _
                                        ", [fldProductNutritionPotassium]" & _
                                        ", [fldProductNutritionSodium]" & _
                                        ", [fldProductNutritionSugars]" & _
                                        ", [fldProductNutritionCarbTotal]" & _
                                        ", [fldProductNutritionFat]" & _
                                        ", [fldProductNutritionProtein]" & _
                                        ", [fldProductNutritionEnergy]" & _
                                        ", [fldProductNutritionSize]" & _
                                        ", [fldProductNutritionServes]" & _
                                        ", [fldProductCategoryID]" & _
                                        ", [fldProductNutritionFatTotal]" & _
                                        ", [fldProductPackedWeight]" & _
                                        ", [fldPriceRetailCost]" & _
                                        ", [fldPriceRetailPrice1]" & _
                                        ", [fldPriceRetailPrice2]" & _
                                        ", [fldPriceRetailPrice3]" & _
                                        ", [fldPriceRetailPrice4]" & _
                                        ", [fldPriceRetailPrice5]" & _
                                        ", [fldPriceRetailPrice6]" & _
                                        ", [fldProductRetailReadyDescription]" & _
                                        ", [fldProductRetailReadyPackage]" & _
                                        ", [fldProductPickedTarget]" & _
                                        ", [fldProductPickedTargetWeight]" & _
                                        ", [fldProductRetailReadyFixWeight]" & _
                                        ", [fldPriceRetailPrice7]" & _
                                        ", [fldPriceRetailPrice8]" & _
                                        ", [fldPriceRetailPrice9]" & _
                                        ", [fldPriceRetailPrice10]" & _
                                        ", [fldProductPiecesDependent]" & _
                                        ", [fldProductHideReplenishment]" & _
                                        ", [fldProductWarningDays]" & _
                                        ", [fldProductFrozen]" & _
                                        ", [fldProductExport]" & _
                                        ", [fldMSAYakinikuGradeID]" & _
                                        ", [fldMSAShabuShabuGradeID]" & _
                                        ", [ProductIsSynch]" & _
                                        ", [ProductLabel]" & _
                                   " FROM [PRODUCT]"

            ' Two parameters with the same name produce the same condition twice and declare the
            ' same variable twice. The server rejects that, so each column can be filtered only
            ' once per call.
            For Each par As SqlParameter In aspParams
                ' The check runs for each parameter before any SQL is sent, so one badly named
                ' parameter fails the whole call even when the others are valid.
                If Not par.ParameterName.StartsWith("@") Then _
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & par.ParameterName)
                ' Each parameter becomes one equality condition, built exactly as in GetDataTable.
                astrSQLWhere.Add("[" & par.ParameterName.Trim("@"c) & "] = " & par.ParameterName)
            Next
            ' The WHERE clause is joined before ORDER BY is appended because SQL requires that
            ' order of clauses. If the sort were appended first, the text would not parse.
            If astrSQLWhere.Count > 0 Then strSQL &= " WHERE " & Join(astrSQLWhere.ToArray, " AND ")
            ' The clause is checked before the connection opens, so a rejected clause never
            ' reaches the server. A Nothing or empty strOrderBy passes the check and leaves "
            ' ORDER BY " with nothing after it. The server rejects that as a syntax error, and it
            ' surfaces as the wrapped ApplicationException.
            strSQL &= " ORDER BY " & CheckOrderBy(strOrderBy)

            ' If g_strConnectionString is malformed, the SqlConnection constructor throws, and the
            ' Catch below wraps that failure the same way as a query failure.
            Using conOpen As New SqlConnection(g_strConnectionString)
                ' Opening draws from SqlClient's connection pool unless the connection string
                ' turns pooling off. A new connection per call is therefore usually a reused
                ' pooled one rather than a fresh login.
                conOpen.Open()
                ' Column names cannot be sent as parameter values, so the sort text has to be part
                ' of the command string itself. CheckOrderBy is the only check on its form before
                ' it gets here.
                Using cmdFill As New SqlCommand(strSQL, conOpen)
                    ' The parameters are matched to the placeholders by name, not by their
                    ' position in the collection. Each one keeps the SqlDbType the caller set, or
                    ' the type SqlClient infers from Value, and the server converts types when it
                    ' compares the parameter with the column.
                    cmdFill.Parameters.AddRange(aspParams)
                    ' A new adapter is made on each call, so no table mappings or schema from an
                    ' earlier call carry over.
                    Using adp As New SqlDataAdapter(cmdFill)
                        ' Assigning to the function name sets the return value at this point, so
                        ' the table that Fill loads on the next line is the one returned.
                        GetDataTableSort = New clsDtPRODUCT
                        ' Rows are added to the table in the order the server returns them, so the
                        ' ORDER BY is kept in the Rows collection. A DataView over the table can
                        ' still re-sort it without another query.
                        adp.Fill(GetDataTableSort)
                    End Using
                End Using
                ' Close returns the connection to the pool. The Dispose from End Using then has
                ' nothing left to release.
                conOpen.Close()
            End Using
        Catch ex As Threading.ThreadAbortException
            ' Catch clauses are tested in order. This one must stay above the general Exception
            ' clause, which would otherwise catch the abort first.
            Throw
        Catch ex As Exception
            ' Message carries both the table name and the server's text. The full SqlException,
            ' including its error Number, stays available as InnerException.
            Throw New ApplicationException("clsDbPRODUCT.GetDataTable: Error retrieving data from table ""PRODUCT"": " & ex.Message, ex)
        End Try

    End Function

    ''' <summary>
    ''' This works like GetDataTable, except that a parameter whose Value is a String is compared
    ''' with LIKE instead of =. The method adds no wildcards, so callers put % or _ into the value
    ''' themselves. "Beef%" finds values that start with Beef, while "Beef" alone matches only that
    ''' exact text, the same as =. Values that are not strings still use equality, so one call can
    ''' combine a pattern on one column with an exact number on another.
    ''' </summary>
    Friend Shared Function GetDataTableLike(ByVal ParamArray aspParams() As SqlParameter) As clsDtPRODUCT
        ' The Try also covers the type test in the loop, so every failure, from a bad parameter
        ' name to a server error, surfaces as one ApplicationException.
        Try
            ' This list can hold a mix of LIKE and = conditions, one per parameter, all later
            ' joined with AND.
            Dim astrSQLWhere As New List(Of String)
            ' The column list is the same as in the other methods, so a LIKE search returns a
            ' table shaped exactly like an exact-match search.
            Dim strSQL As String = "SELECT [fldProductCode]" & _
                                        ", [fldProductEANBarcode]" & _
                                        ", [fldProductGeneralStatement]" & _
                                        ", [fldProductDescription]" & _
                                        ", [fldProductFixWeight]" & _
                                        ", [fldProductMinWeight]" & _
                                        ", [fldProductMaxWeight]" & _
                                        ", [fldProductMSAGrade]" & _
                                        ", [fldProductHungStyle]" & _
                                        ", [fldMSAGrillGradeID]" & _
                                        ", [fldMSACornGradeID]" & _
                                        ", [fldMSARoastGradeID]" & _
                                        ", [fldMSAStirFryGradeID]" & _
                                        ", [fldMSASlowCookGradeID]" & _
                                        ", [fldMSAThinSliceGradeID]" & _
                                        ", [fldProductActive]" & _
                                        ", [fldProductEnterPieces]" & _
                                        ", [fldProductPrice]" & _
                                        ", [fldProductUseExpiry]" & _
                                        ", [fldProductTareWeight]" & _
                                        ", [fldProductTypeID]" & _
                                        ", [fldProductTax]" & _
                                        ", [fldProductWeightBase]" & _
                                        ", [fldSpecieCode]" & _
                                        ", [fldProductPackage]" & _
                                        ", [fldProductGrade]" & _
                                        ", [fldProductAccountingCode]" & _
                                        ", [fldProductMinLevel]" & _
                                        ", [fldProductValue]" & _
                                        ", [fldProductLevel]" & _
                                        ", [fldProductPieces]" & _
                                        ", [fldProductLevelWeight]" & _
                                        ", [fldProductMaxLevel2]" & _
                                        ", [fldProductLastWarning]" & _
                                        ", [fldProductTriger]" & _
                                        ", [fldProductLastPrint]" & _
                                        ", [fldProductLevelDays2]" & _
                                        ", [fldProductLevelDays]" & _
                                        ", [fldProductMaxLevel]" & _
                                        ", [fldProductMinLevel2]" & _
                                        ", [fldProductPicked]" & _
                                        ", [fldProductShelfSize]" & _
                                        ", [fldProductCounter]" & _
                                        ", [fldProductLocationID]" & _
                                        ", [fldProductCustCode]" & _
                                        ", [fldProductNonInventory]" & _
                                        ", [fldProductPackets]" & _
                                        ", [fldProductPacked]" & _
                                        ", [fldProductNutritionAllergens]" & _
                                        ", [fldProductNutritionIngredients]" & _
                                        ", [fldProductNutritionPotassium]" & _
                                        ", [fldProductNutritionSodium]" & _
                                        ", [fldProductNutritionSugars]" & _
                                        ", [fldProductNutritionCarbTotal]" & _
                                        ", [fldProductNutritionFat]" & _
                                        ", [fldProductNutritionProtein]" & _
                                        ", [fldProductNutritionEnergy]" & _
                                        ", [fldProductNutritionSize]" & _
                                        ", [fldProductNutritionServes]" & _
                                        ", [fldProductCategoryID]" & _
                                        ", [fldProductNutritionFatTotal]" & _
                                        ", [fldProductPackedWeight]" & _
                                        ", [fldPriceRetailCost]" & _
                                        ", [fldPriceRetailPrice1]" & _
                                        ", [fldPriceRetailPrice2]" & _
                                        ", [fldPriceRetailPrice3]" & _
                                        ", [fldPriceRetailPrice4]" & _
                                        ", [fldPriceRetailPrice5]" & _
                                        ", [fldPriceRetailPrice6]" & _
                                        ", [fldProductRetailReadyDescription]" & _
                                        ", [fldProductRetailReadyPackage]" & _
                                        ", [fldProductPickedTarget]" & _
                                        ", [fldProductPickedTargetWeight]" & _
                                        ", [fldProductRetailReadyFixWeight]" & _
                                        ", [fldPriceRetailPrice7]" & _
                                        ", [fldPriceRetailPrice8]" & _
                                        ", [fldPriceRetailPrice9]" & _
                                        ", [fldPriceRetailPrice10]" & _
                                        ", [fldProductPiecesDependent]" & _
                                        ", [fldProductHideReplenishment]" & _
                                        ", [fldProductWarningDays]" & _
                                        ", [fldProductFrozen]" & _
                                        ", [fldProductExport]" & _
                                        ", [fldMSAYakinikuGradeID]" & _
                                        ", [fldMSAShabuShabuGradeID]" & _
                                        ", [ProductIsSynch]" & _
                                        ", [ProductLabel]" & _
                                   " FROM [PRODUCT]"

            'No "order by" is specified, to protect the user from long running times

            For Each par As SqlParameter In aspParams
                ' The @ check comes before the type test, so a misnamed parameter is rejected
                ' whatever the type of its value.
                If Not par.ParameterName.StartsWith("@") Then _
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & par.ParameterName)
                ' The choice follows the .NET type of Value at call time, not SqlDbType or the
                ' column's type. A code passed as the string "12" is compared with LIKE, while the
                ' same code passed as an Integer uses =. Nothing and DBNull are not strings, so
                ' they take the = branch.
                If TypeOf par.Value Is String Then
                    ' _ and [ are LIKE pattern characters, so a string containing them can match
                    ' more than its literal text. For example, "AB_1" also matches "ABX1".
                    astrSQLWhere.Add("[" & par.ParameterName.Trim("@"c) & "] LIKE " & par.ParameterName)
                Else
                    ' Numbers, dates, Booleans, Nothing and DBNull all reach this branch. Their
                    ' columns are matched exactly, so a filter such as fldProductActive = True
                    ' next to a description pattern narrows the result by both.
                    astrSQLWhere.Add("[" & par.ParameterName.Trim("@"c) & "] = " & par.ParameterName)
                End If
            Next
            ' For example, @fldProductDescription = "%Steak%" and @fldProductActive = True give
            ' WHERE [fldProductDescription] LIKE @fldProductDescription AND [fldProductActive] =
            ' @fldProductActive.
            If astrSQLWhere.Count > 0 Then strSQL &= " WHERE " & Join(astrSQLWhere.ToArray, " AND ")

            ' From here on the method runs the same steps as GetDataTable. Only the WHERE text
            ' differs.
            Using conOpen As New SqlConnection(g_strConnectionString)
                ' Open can fail on an unreachable server or a rejected login. Those exceptions
                ' reach the Catch below the same way as query errors.
                conOpen.Open()
                ' The patterns are sent as parameter values. % and _ inside them act as wildcards,
                ' but the server does not read them as SQL text.
                Using cmdFill As New SqlCommand(strSQL, conOpen)
                    ' The parameters must be attached after the text is built, because the text
                    ' refers to them by name. Their order in the collection does not matter.
                    cmdFill.Parameters.AddRange(aspParams)
                    ' A pattern that begins with % gives the server no leading characters to
                    ' search an index by, so such a search reads through every row of PRODUCT.
                    Using adp As New SqlDataAdapter(cmdFill)
                        ' A pattern that matches nothing still returns this empty table, not
                        ' Nothing.
                        GetDataTableLike = New clsDtPRODUCT
                        ' No ORDER BY is added, so rows come back in whatever order the server
                        ' chooses. GetDataTableLikeSort covers the case where the order matters.
                        adp.Fill(GetDataTableLike)
                    End Using
                End Using
                ' The connection is closed before the table is returned. A DataTable holds its
                ' rows without a connection, so the result stays usable afterwards.
                conOpen.Close()
            End Using
        Catch ex As Threading.ThreadAbortException
            ' The abort is rethrown unchanged, so code further up sees the original
            ' ThreadAbortException rather than a wrapper.
            Throw
        Catch ex As Exception
            ' The wrapper hides the SqlException type at the top level. Callers that catch
            ' SqlException directly will not see it; they catch ApplicationException and read
            ' InnerException.
            Throw New ApplicationException("clsDbPRODUCT.GetDataTable: Error retrieving data from table ""PRODUCT"": " & ex.Message, ex)
        End Try

    End Function

    ''' <summary>
    ''' This combines the LIKE filtering of GetDataTableLike with the checked ORDER BY of
    ''' GetDataTableSort.
    ''' </summary>
    Friend Shared Function GetDataTableLikeSort(ByVal strOrderBy As String, ByVal ParamArray aspParams() As SqlParameter) As clsDtPRODUCT
        ' The steps run in the same order as in GetDataTableSort: build the conditions, join them,
        ' append the checked sort, then query.
        Try
            ' As in GetDataTableLike, string values become LIKE conditions and all other values
            ' become equality conditions.
            Dim astrSQLWhere As New List(Of String)
            ' The column list is unchanged. ORDER BY may also name a PRODUCT column outside this
            ' list, since SQL Server does not limit sorting to the selected columns.
            Dim strSQL As String = "SELECT [fldProductCode]" & _
                                        ", [fldProductEANBarcode]" & _
                                        ", [fldProductGeneralStatement]" & _
                                        ", [fldProductDescription]" & _
                                        ", [fldProductFixWeight]" & _
                                        ", [fldProductMinWeight]" & _
                                        ", [fldProductMaxWeight]" & _
                                        ", [fldProductMSAGrade]" & _
                                        ", [fldProductHungStyle]" & _
                                        ", [fldMSAGrillGradeID]" & _
                                        ", [fldMSACornGradeID]" & _
                                        ", [fldMSARoastGradeID]" & _
                                        ", [fldMSAStirFryGradeID]" & _
                                        ", [fldMSASlowCookGradeID]" & _
                                        ", [fldMSAThinSliceGradeID]" & _
                                        ", [fldProductActive]" & _
                                        ", [fldProductEnterPieces]" & _
                                        ", [fldProductPrice]" & _
                                        ", [fldProductUseExpiry]" & _
                                        ", [fldProductTareWeight]" & _
                                        ", [fldProductTypeID]" & _
                                        ", [fldProductTax]" & _
                                        ", [fldProductWeightBase]" & _
                                        ", [fldSpecieCode]" & _
                                        ", [fldProductPackage]" & _
                                        ", [fldProductGrade]" & _
                                        ", [fldProductAccountingCode]" & _
                                        ", [fldProductMinLevel]" & _
                                        ", [fldProductValue]" & _
                                        ", [fldProductLevel]" & _
                                        ", [fldProductPieces]" & _
                                        ", [fldProductLevelWeight]" & _
                                        ", [fldProductMaxLevel2]" & _
                                        ", [fldProductLastWarning]" & _
                                        ", [fldProductTriger]" & _
                                        ", [fldProductLastPrint]" & _
                                        ", [fldProductLevelDays2]" & _
                                        ", [fldProductLevelDays]" & _
                                        ", [fldProductMaxLevel]" & _
                                        ", [fldProductMinLevel2]" & _
                                        ", [fldProductPicked]" & _
                                        ", [fldProductShelfSize]" & _
                                        ", [fldProductCounter]" & _
                                        ", [fldProductLocationID]" & _
                                        ", [fldProductCustCode]" & _
                                        ", [fldProductNonInventory]" & _
                                        ", [fldProductPackets]" & _
                                        ", [fldProductPacked]" & _
                                        ", [fldProductNutritionAllergens]" & _
                                        ", [fldProductNutritionIngredients]" & _
                                        ", [fldProductNutritionPotassium]" & _
                                        ", [fldProductNutritionSodium]" & _
                                        ", [fldProductNutritionSugars]" & _
                                        ", [fldProductNutritionCarbTotal]" & _
                                        ", [fldProductNutritionFat]" & _
                                        ", [fldProductNutritionProtein]" & _
                                        ", [fldProductNutritionEnergy]" & _
                                        ", [fldProductNutritionSize]" & _
                                        ", [fldProductNutritionServes]" & _
                                        ", [fldProductCategoryID]" & _
                                        ", [fldProductNutritionFatTotal]" & _
                                        ", [fldProductPackedWeight]" & _
                                        ", [fldPriceRetailCost]" & _
                                        ", [fldPriceRetailPrice1]" & _
                                        ", [fldPriceRetailPrice2]" & _
                                        ", [fldPriceRetailPrice3]" & _
                                        ", [fldPriceRetailPrice4]" & _
                                        ", [fldPriceRetailPrice5]" & _
                                        ", [fldPriceRetailPrice6]" & _
                                        ", [fldProductRetailReadyDescription]" & _
                                        ", [fldProductRetailReadyPackage]" & _
                                        ", [fldProductPickedTarget]" & _
                                        ", [fldProductPickedTargetWeight]" & _
                                        ", [fldProductRetailReadyFixWeight]" & _
                                        ", [fldPriceRetailPrice7]" & _
                                        ", [fldPriceRetailPrice8]" & _
                                        ", [fldPriceRetailPrice9]" & _
                                        ", [fldPriceRetailPrice10]" & _
                                        ", [fldProductPiecesDependent]" & _
                                        ", [fldProductHideReplenishment]" & _
                                        ", [fldProductWarningDays]" & _
                                        ", [fldProductFrozen]" & _
                                        ", [fldProductExport]" & _
                                        ", [fldMSAYakinikuGradeID]" & _
                                        ", [fldMSAShabuShabuGradeID]" & _
                                        ", [ProductIsSynch]" & _
                                        ", [ProductLabel]" & _
                                   " FROM [PRODUCT]"

            ' When only strOrderBy is passed, this loop runs zero times and the whole table is
            ' read in sorted order.
            For Each par As SqlParameter In aspParams
                ' The name is rejected before the type test, so the caller sees the @ error even
                ' for string values.
                If Not par.ParameterName.StartsWith("@") Then _
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & par.ParameterName)
                ' For example, strOrderBy = "fldProductDescription" with @fldProductDescription =
                ' "Lamb%" gives WHERE [fldProductDescription] LIKE @fldProductDescription ORDER BY
                ' fldProductDescription.
                If TypeOf par.Value Is String Then
                    ' The server reads the wildcard characters, so a literal % in a search value
                    ' must be escaped inside the value, for example as [%].
                    astrSQLWhere.Add("[" & par.ParameterName.Trim("@"c) & "] LIKE " & par.ParameterName)
                Else
                    ' Values that are not strings are matched exactly, whatever characters their
                    ' text form would contain.
                    astrSQLWhere.Add("[" & par.ParameterName.Trim("@"c) & "] = " & par.ParameterName)
                End If
            Next
            ' The conditions come before ORDER BY in the final text, as SQL requires.
            If astrSQLWhere.Count > 0 Then strSQL &= " WHERE " & Join(astrSQLWhere.ToArray, " AND ")
            ' The same rule applies as in GetDataTableSort: an empty strOrderBy leaves a clause
            ' that the server rejects.
            strSQL &= " ORDER BY " & CheckOrderBy(strOrderBy)

            ' The connection is made only after the full statement, sort included, has been built
            ' and checked.
            Using conOpen As New SqlConnection(g_strConnectionString)
                ' Fill would open and close a closed connection by itself. Opening it here means
                ' the adapter finds it already open, and the Close below ends it.
                conOpen.Open()
                ' The statement text is built fresh on every call and is not cached between calls.
                Using cmdFill As New SqlCommand(strSQL, conOpen)
                    ' A parameter whose Value is Nothing is not sent to the server. The command
                    ' then fails, because its text refers to a variable that was never supplied.
                    cmdFill.Parameters.AddRange(aspParams)
                    ' The adapter exists only for this one Fill.
                    Using adp As New SqlDataAdapter(cmdFill)
                        ' The table is created just before Fill, so an empty result returns this
                        ' empty table.
                        GetDataTableLikeSort = New clsDtPRODUCT
                        ' The table receives its rows in the sequence given by the checked ORDER
                        ' BY.
                        adp.Fill(GetDataTableLikeSort)
                    End Using
                End Using
                ' After Close the returned table stays usable, since it holds the data without a
                ' connection.
                conOpen.Close()
            End Using
        Catch ex As Threading.ThreadAbortException
            ' This clause is kept above the general Catch so that an abort is not wrapped.
            Throw
        Catch ex As Exception
            ' The original exception is kept as InnerException. That may be the SqlException from
            ' the server, or the ApplicationException thrown by CheckOrderBy, which then ends up
            ' nested one level deeper.
            Throw New ApplicationException("clsDbPRODUCT.GetDataTable: Error retrieving data from table ""PRODUCT"": " & ex.Message, ex)
        End Try

    End Function

#End Region

#Region "GetDataTable for PK..."

    ''' <summary>
    ''' This looks up products by an exact match on fldProductCode. An unknown code gives an empty
    ''' table. If strfldProductCode is Nothing, the parameter value is not sent and the command
    ''' fails. That failure surfaces as the wrapped ApplicationException.
    ''' </summary>
    Friend Shared Function GetDataTable(ByVal strfldProductCode As String) As clsDtPRODUCT
        ' No parameter names are checked in this overload, because its only placeholder is fixed
        ' in the SQL text below.
        Try

            ' The WHERE clause is part of the constant text, so the statement is identical on
            ' every call and only the parameter value changes.
            Dim strSQL As String = "SELECT [fldProductCode]" & _
                                        ", [fldProductEANBarcode]" & _
                                        ", [fldProductGeneralStatement]" & _
                                        ", [fldProductDescription]" & _
                                        ", [fldProductFixWeight]" & _
                                        ", [fldProductMinWeight]" & _
                                        ", [fldProductMaxWeight]" & _
                                        ", [fldProductMSAGrade]" & _
                                        ", [fldProductHungStyle]" & _
                                        ", [fldMSAGrillGradeID]" & _
                                        ", [fldMSACornGradeID]" & _
                                        ", [fldMSARoastGradeID]" & _
                                        ", [fldMSAStirFryGradeID]" & _
                                        ", [fldMSASlowCookGradeID]" & _
                                        ", [fldMSAThinSliceGradeID]" & _
                                        ", [fldProductActive]" & _
                                        ", [fldProductEnterPieces]" & _
                                        ", [fldProductPrice]" & _
                                        ", [fldProductUseExpiry]" & _
                                        ", [fldProductTareWeight]" & _
                                        ", [fldProductTypeID]" & _
                                        ", [fldProductTax]" & _
                                        ", [fldProductWeightBase]" & _
                                        ", [fldSpecieCode]" & _
                                        ", [fldProductPackage]" & _
                                        ", [fldProductGrade]" & _
                                        ", [fldProductAccountingCode]" & _
                                        ", [fldProductMinLevel]" & _
                                        ", [fldProductValue]" & _
                                        ", [fldProductLevel]" & _
                                        ", [fldProductPieces]" & _
                                        ", [fldProductLevelWeight]" & _
                                        ", [fldProductMaxLevel2]" & _
                                        ", [fldProductLastWarning]" & _
                                        ", [fldProductTriger]" & _
                                        ", [fldProductLastPrint]" & _
                                        ", [fldProductLevelDays2]" & _
                                        ", [fldProductLevelDays]" & _
                                        ", [fldProductMaxLevel]" & _
                                        ", [fldProductMinLevel2]" & _
                                        ", [fldProductPicked]" & _
                                        ", [fldProductShelfSize]" & _
                                        ", [fldProductCounter]" & _
                                        ", [fldProductLocationID]" & _
                                        ", [fldProductCustCode]" & _
                                        ", [fldProductNonInventory]" & _
                                        ", [fldProductPackets]" & _
                                        ", [fldProductPacked]" & _
                                        ", [fldProductNutritionAllergens]" & _
                                        ", [fldProductNutritionIngredients]" & _
                                        ", [fldProductNutritionPotassium]" & _
                                        ", [fldProductNutritionSodium]" & _
                                        ", [fldProductNutritionSugars]" & _
                                        ", [fldProductNutritionCarbTotal]" & _
                                        ", [fldProductNutritionFat]" & _
                                        ", [fldProductNutritionProtein]" & _
                                        ", [fldProductNutritionEnergy]" & _
                                        ", [fldProductNutritionSize]" & _
                                        ", [fldProductNutritionServes]" & _
                                        ", [fldProductCategoryID]" & _
                                        ", [fldProductNutritionFatTotal]" & _
                                        ", [fldProductPackedWeight]" & _
                                        ", [fldPriceRetailCost]" & _
                                        ", [fldPriceRetailPrice1]" & _
                                        ", [fldPriceRetailPrice2]" & _
                                        ", [fldPriceRetailPrice3]" & _
                                        ", [fldPriceRetailPrice4]" & _
                                        ", [fldPriceRetailPrice5]" & _
                                        ", [fldPriceRetailPrice6]" & _
                                        ", [fldProductRetailReadyDescription]" & _
                                        ", [fldProductRetailReadyPackage]" & _
                                        ", [fldProductPickedTarget]" & _
                                        ", [fldProductPickedTargetWeight]" & _
                                        ", [fldProductRetailReadyFixWeight]" & _
                                        ", [fldPriceRetailPrice7]" & _
                                        ", [fldPriceRetailPrice8]" & _
                                        ", [fldPriceRetailPrice9]" & _
                                        ", [fldPriceRetailPrice10]" & _
                                        ", [fldProductPiecesDependent]" & _
                                        ", [fldProductHideReplenishment]" & _
                                        ", [fldProductWarningDays]" & _
                                        ", [fldProductFrozen]" & _
                                        ", [fldProductExport]" & _
                                        ", [fldMSAYakinikuGradeID]" & _
                                        ", [fldMSAShabuShabuGradeID]" & _
                                        ", [ProductIsSynch]" & _
                                        ", [ProductLabel]" & _
                                   " FROM [PRODUCT]" & _
                                   " WHERE [fldProductCode] = @fldProductCode"

            ' A new connection is made for each lookup, built the same way as in the filtered
            ' methods.
            Using conOpen As New SqlConnection(g_strConnectionString)
                ' Each single-code lookup costs one open and one round trip, so calling it in a
                ' loop over many codes repeats both every time.
                conOpen.Open()
                ' The command text contains exactly one placeholder, and the next line supplies
                ' it.
                Using cmdFill As New SqlCommand(strSQL, conOpen)
                    ' The name must match the @fldProductCode placeholder in the SQL text.
                    ' AddWithValue infers the type from the String and sends it as NVarChar.
                    cmdFill.Parameters.AddWithValue("@fldProductCode", strfldProductCode)
                    ' The adapter is used only to read the result of the select.
                    Using adp As New SqlDataAdapter(cmdFill)
                        ' A code that matches no row leaves this table empty, which callers can
                        ' test with Rows.Count = 0.
                        GetDataTable = New clsDtPRODUCT
                        ' The method does not check how many rows arrive; it returns all of them.
                        ' SQL Server ignores trailing spaces when it compares strings with =, so
                        ' "AB " finds a row coded "AB".
                        adp.Fill(GetDataTable)
                    End Using
                End Using
                ' This line is reached only after a successful Fill.
                conOpen.Close()
            End Using
        Catch ex As Threading.ThreadAbortException
            ' A thread abort passes through unwrapped.
            Throw
        Catch ex As Exception
            ' An unknown code is not an error. It gives an empty table and never reaches this
            ' Catch.
            Throw New ApplicationException("clsDbPRODUCT.GetDataTable: Error retrieving data from table ""PRODUCT"": " & ex.Message, ex)
        End Try

    End Function


    ''' <summary>
    ''' This is the code lookup of GetDataTable with a checked ORDER BY added to it.
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal strfldProductCode As String) As clsDtPRODUCT
        ' The ORDER BY only has an effect when several rows share the requested code. With a
        ' single matching row there is nothing to reorder.
        Try

            ' CheckOrderBy runs here, while the string is built inside the Try, before any
            ' connection exists. A rejected clause is therefore wrapped like any other failure,
            ' and no connection is opened.
            Dim strSQL As String = "SELECT [fldProductCode]" & _
                                        ", [fldProductEANBarcode]" & _
                                        ", [fldProductGeneralStatement]" & _
                                        ", [fldProductDescription]" & _
                                        ", [fldProductFixWeight]" & _
                                        ", [fldProductMinWeight]" & _
                                        ", [fldProductMaxWeight]" & _
                                        ", [fldProductMSAGrade]" & _
                                        ", [fldProductHungStyle]" & _
                                        ", [fldMSAGrillGradeID]" & _
                                        ", [fldMSACornGradeID]" & _
                                        ", [fldMSARoastGradeID]" & _
                                        ", [fldMSAStirFryGradeID]" & _
                                        ", [fldMSASlowCookGradeID]" & _
                                        ", [fldMSAThinSliceGradeID]" & _
                                        ", [fldProductActive]" & _
                                        ", [fldProductEnterPieces]" & _
                                        ", [fldProductPrice]" & _
                                        ", [fldProductUseExpiry]" & _
                                        ", [fldProductTareWeight]" & _
                                        ", [fldProductTypeID]" & _
                                        ", [fldProductTax]" & _
                                        ", [fldProductWeightBase]" & _
                                        ", [fldSpecieCode]" & _
                                        ", [fldProductPackage]" & _
                                        ", [fldProductGrade]" & _
                                        ", [fldProductAccountingCode]" & _
                                        ", [fldProductMinLevel]" & _
                                        ", [fldProductValue]" & _
                                        ", [fldProductLevel]" & _
                                        ", [fldProductPieces]" & _
                                        ", [fldProductLevelWeight]" & _
                                        ", [fldProductMaxLevel2]" & _
                                        ", [fldProductLastWarning]" & _
                                        ", [fldProductTriger]" & _
                                        ", [fldProductLastPrint]" & _
                                        ", [fldProductLevelDays2]" & _
                                        ", [fldProductLevelDays]" & _
                                        ", [fldProductMaxLevel]" & _
                                        ", [fldProductMinLevel2]" & _
                                        ", [fldProductPicked]" & _
                                        ", [fldProductShelfSize]" & _
                                        ", [fldProductCounter]" & _
                                        ", [fldProductLocationID]" & _
                                        ", [fldProductCustCode]" & _
                                        ", [fldProductNonInventory]" & _
                                        ", [fldProductPackets]" & _
                                        ", [fldProductPacked]" & _
                                        ", [fldProductNutritionAllergens]" & _
                                        ", [fldProductNutritionIngredients]" & _
                                        ", [fldProductNutritionPotassium]" & _
                                        ", [fldProductNutritionSodium]" & _
                                        ", [fldProductNutritionSugars]" & _
                                        ", [fldProductNutritionCarbTotal]" & _
                                        ", [fldProductNutritionFat]" & _
                                        ", [fldProductNutritionProtein]" & _
                                        ", [fldProductNutritionEnergy]" & _
                                        ", [fldProductNutritionSize]" & _
                                        ", [fldProductNutritionServes]" & _
                                        ", [fldProductCategoryID]" & _
                                        ", [fldProductNutritionFatTotal]" & _
                                        ", [fldProductPackedWeight]" & _
                                        ", [fldPriceRetailCost]" & _
                                        ", [fldPriceRetailPrice1]" & _
                                        ", [fldPriceRetailPrice2]" & _
                                        ", [fldPriceRetailPrice3]" & _
                                        ", [fldPriceRetailPrice4]" & _
                                        ", [fldPriceRetailPrice5]" & _
                                        ", [fldPriceRetailPrice6]" & _
                                        ", [fldProductRetailReadyDescription]" & _
                                        ", [fldProductRetailReadyPackage]" & _
                                        ", [fldProductPickedTarget]" & _
                                        ", [fldProductPickedTargetWeight]" & _
                                        ", [fldProductRetailReadyFixWeight]" & _
                                        ", [fldPriceRetailPrice7]" & _
                                        ", [fldPriceRetailPrice8]" & _
                                        ", [fldPriceRetailPrice9]" & _
                                        ", [fldPriceRetailPrice10]" & _
                                        ", [fldProductPiecesDependent]" & _
                                        ", [fldProductHideReplenishment]" & _
                                        ", [fldProductWarningDays]" & _
                                        ", [fldProductFrozen]" & _
                                        ", [fldProductExport]" & _
                                        ", [fldMSAYakinikuGradeID]" & _
                                        ", [fldMSAShabuShabuGradeID]" & _
                                        ", [ProductIsSynch]" & _
                                        ", [ProductLabel]" & _
                                   " FROM [PRODUCT]" & _
                                   " WHERE [fldProductCode] = @fldProductCode" & _
                                   " ORDER BY " & CheckOrderBy(strOrderBy)

            ' A call with two Strings selects this overload. A SqlParameter as the second argument
            ' selects the filtered GetDataTableSort instead.
            Using conOpen As New SqlConnection(g_strConnectionString)
                ' Opening can fail before any SQL runs, and that failure is wrapped the same way
                ' as a query error.
                conOpen.Open()
                ' The checked strOrderBy text is part of this command string, next to the fixed
                ' WHERE.
                Using cmdFill As New SqlCommand(strSQL, conOpen)
                    ' Only the code is sent as a parameter. The sort text cannot be, because
                    ' column names cannot be parameter values.
                    cmdFill.Parameters.AddWithValue("@fldProductCode", strfldProductCode)
                    ' As elsewhere, the adapter is used only to read.
                    Using adp As New SqlDataAdapter(cmdFill)
                        ' The table stays empty when the code is unknown.
                        GetDataTableSort = New clsDtPRODUCT
                        ' Rows land in the table in the order the clause gives.
                        adp.Fill(GetDataTableSort)
                    End Using
                End Using
                ' Closing ends this lookup's use of the connection before the table is returned.
                conOpen.Close()
            End Using
        Catch ex As Threading.ThreadAbortException
            ' The abort is rethrown without a wrapper.
            Throw
        Catch ex As Exception
            ' A rejected sort clause arrives here from the string build and is wrapped like a
            ' server error.
            Throw New ApplicationException("clsDbPRODUCT.GetDataTable: Error retrieving data from table ""PRODUCT"": " & ex.Message, ex)
        End Try

    End Function

#End Region

#Region "GetDataSet..."

    ''' <summary>
    ''' This loads every product row, unfiltered and unordered, into a clsDsPRODUCT. The full table
    ''' is read in a single call.
    ''' </summary>
    Friend Shared Function GetDataSet() As clsDsPRODUCT
        ' The whole read is inside the Try. Its Catch names GetDataSet, so its messages can be
        ' told apart from those of the table methods.
        Try

            'No "order by" is specified, to protect the user from long running times
            Dim strSQL As String = "SELECT [fldProductCode]" & _
                                        ", [fldProductEANBarcode]" & _
                                        ", [fldProductGeneralStatement]" & _
                                        ", [fldProductDescription]" & _
                                        ", [fldProductFixWeight]" & _
                                        ", [fldProductMinWeight]" & _
                                        ", [fldProductMaxWeight]" & _
                                        ", [fldProductMSAGrade]" & _
                                        ", [fldProductHungStyle]" & _
                                        ", [fldMSAGrillGradeID]" & _
                                        ", [fldMSACornGradeID]" & _
                                        ", [fldMSARoastGradeID]" & _
                                        ", [fldMSAStirFryGradeID]" & _
                                        ", [fldMSASlowCookGradeID]" & _
                                        ", [fldMSAThinSliceGradeID]" & _
                                        ", [fldProductActive]" & _
                                        ", [fldProductEnterPieces]" & _
                                        ", [fldProductPrice]" & _
                                        ", [fldProductUseExpiry]" & _
                                        ", [fldProductTareWeight]" & _
                                        ", [fldProductTypeID]" & _
                                        ", [fldProductTax]" & _
                                        ", [fldProductWeightBase]" & _
                                        ", [fldSpecieCode]" & _
                                        ", [fldProductPackage]" & _
                                        ", [fldProductGrade]" & _
                                        ", [fldProductAccountingCode]" & _
                                        ", [fldProductMinLevel]" & _
                                        ", [fldProductValue]" & _
                                        ", [fldProductLevel]" & _
                                        ", [fldProductPieces]" & _
                                        ", [fldProductLevelWeight]" & _
                                        ", [fldProductMaxLevel2]" & _
                                        ", [fldProductLastWarning]" & _
                                        ", [fldProductTriger]" & _
                                        ", [fldProductLastPrint]" & _
                                        ", [fldProductLevelDays2]" & _
                                        ", [fldProductLevelDays]" & _
                                        ", [fldProductMaxLevel]" & _
                                        ", [fldProductMinLevel2]" & _
                                        ", [fldProductPicked]" & _
                                        ", [fldProductShelfSize]" & _
                                        ", [fldProductCounter]" & _
                                        ", [fldProductLocationID]" & _
                                        ", [fldProductCustCode]" & _
                                        ", [fldProductNonInventory]" & _
                                        ", [fldProductPackets]" & _
                                        ", [fldProductPacked]" & _
                                        ", [fldProductNutritionAllergens]" & _
                                        ", [fldProductNutritionIngredients]" & _
                                        ", [fldProductNutritionPotassium]" & _
                                        ", [fldProductNutritionSodium]" & _
                                        ", [fldProductNutritionSugars]" & _
                                        ", [fldProductNutritionCarbTotal]" & _
                                        ", [fldProductNutritionFat]" & _
                                        ", [fldProductNutritionProtein]" & _
                                        ", [fldProductNutritionEnergy]" & _
                                        ", [fldProductNutritionSize]" & _
                                        ", [fldProductNutritionServes]" & _
                                        ", [fldProductCategoryID]" & _
                                        ", [fldProductNutritionFatTotal]" & _
                                        ", [fldProductPackedWeight]" & _
                                        ", [fldPriceRetailCost]" & _
                                        ", [fldPriceRetailPrice1]" & _
                                        ", [fldPriceRetailPrice2]" & _
                                        ", [fldPriceRetailPrice3]" & _
                                        ", [fldPriceRetailPrice4]" & _
                                        ", [fldPriceRetailPrice5]" & _
                                        ", [fldPriceRetailPrice6]" & _
                                        ", [fldProductRetailReadyDescription]" & _
                                        ", [fldProductRetailReadyPackage]" & _
                                        ", [fldProductPickedTarget]" & _
                                        ", [fldProductPickedTargetWeight]" & _
                                        ", [fldProductRetailReadyFixWeight]" & _
                                        ", [fldPriceRetailPrice7]" & _
                                        ", [fldPriceRetailPrice8]" & _
                                        ", [fldPriceRetailPrice9]" & _
                                        ", [fldPriceRetailPrice10]" & _
                                        ", [fldProductPiecesDependent]" & _
                                        ", [fldProductHideReplenishment]" & _
                                        ", [fldProductWarningDays]" & _
                                        ", [fldProductFrozen]" & _
                                        ", [fldProductExport]" & _
                                        ", [fldMSAYakinikuGradeID]" & _
                                        ", [fldMSAShabuShabuGradeID]" & _
                                        ", [ProductIsSynch]" & _
                                        ", [ProductLabel]" & _
                                   " FROM [PRODUCT]"

            ' One connection serves the whole read.
            Using conOpen As New SqlConnection(g_strConnectionString)
                ' This open can fail on the server or the login before any rows are read.
                conOpen.Open()
                ' No parameters are added, because the statement has no placeholders.
                Using cmdFill As New SqlCommand(strSQL, conOpen)
                    ' Only the select command is used, to read.
                    Using adp As New SqlDataAdapter(cmdFill)
                        ' The typed DataSet is created empty, and Fill adds the rows to it.
                        GetDataSet = New clsDsPRODUCT
                        ' "PRODUCT" selects which table in the DataSet receives the rows. If
                        ' clsDsPRODUCT has no table of that name, Fill creates a new table instead
                        ' of filling the typed one.
                        adp.Fill(GetDataSet, "PRODUCT")
                    End Using
                End Using
                ' The DataSet keeps its rows after the connection is closed.
                conOpen.Close()
            End Using
        Catch ex As Threading.ThreadAbortException
            ' Kept above the general Catch, so an abort is not wrapped.
            Throw
        Catch ex As Exception
            ' InnerException holds the original failure.
            Throw New ApplicationException("clsDbPRODUCT.GetDataSet: Error retrieving data from table ""PRODUCT"": " & ex.Message, ex)
        End Try

    End Function

#End Region

    'Allows only column names, brackets, commas, dots and ASC/DESC in an ORDER BY clause
    Private Shared Function CheckOrderBy(ByVal strOrderBy As String) As String
        ' The pattern allows a comma-separated list of column names, each plain, bracketed or
        ' dotted, and each optionally followed by ASC or DESC. "[fldProductDescription] DESC,
        ' fldProductCode" passes. "fldProductPrice - 1" fails on the minus sign, and
        ' "LEN(fldProductCode)" fails on the parentheses. Only the form is checked, so an
        ' unknown column name passes here and fails at the server. Nothing skips the test, and an
        ' empty string matches the pattern, so both are returned unchanged.
        Const strItem As String = "(?:\[[\w\s]+\]|\w+)(?:\.(?:\[[\w\s]+\]|\w+))*(?:\s+(?:ASC|DESC))?\s*"
        ' The ^ and $ anchors make the whole string match, not just part of it. "fldProductCode
        ' ASC DESC" fails, because after ASC and the spaces only a comma or the end may follow. A
        ' bare number such as "2 DESC" passes as a word, and the server reads a number in ORDER BY
        ' as a column position, so it sorts by the second selected column, fldProductEANBarcode.
        ' Bracketed names may contain spaces, so "[Product Code]" passes, but a hyphen inside
        ' brackets does not. A string of spaces passes as well and leaves ORDER BY with no column
        ' after it. IgnoreCase lets asc and desc through in any case.
        If strOrderBy IsNot Nothing AndAlso Not Regex.IsMatch(strOrderBy, "^\s*(?:" & strItem & "(?:,\s*" & strItem & ")*)?$", RegexOptions.IgnoreCase) Then _
            Throw New ApplicationException("Invalid ORDER BY clause: " & strOrderBy)
        ' The text is returned unchanged, neither quoted nor rewritten, and callers place it
        ' directly after ORDER BY.
        Return strOrderBy
    End Function

End Class
