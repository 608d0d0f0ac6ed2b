' Reads rows from the PRODUCT table of a SQL Server database into a new clsDsPRODUCT dataset.
' Every method builds the same SELECT column list, may add a WHERE clause (equality, LIKE for
' string values, or a fixed match on fldProductCode) and an ORDER BY text, then opens a new
' SqlConnection from g_strConnectionString and fills the dataset through a SqlDataAdapter. The
' ParamArray overloads take each filtered column from the SqlParameter's own name, so a parameter
' named @fldSpecieCode filters [fldSpecieCode]. The methods share only the global connection
' string and need no calling order. Every failure except a thread abort reaches the caller as an
' ApplicationException wrapping the original exception.
Option Strict Off
Option Explicit On

Imports System.Data.SqlClient
Imports System.Threading

Partial Friend NotInheritable Class clsDbPRODUCT

#Region "Retrieval Methods"

    ''' <summary>
    ''' Returns every PRODUCT row, ordered by the caller's text. strOrderBy is pasted after ORDER BY
    ''' exactly as given, so it must be a valid SQL Server sort list such as
    ''' "[fldProductDescription] DESC". An empty or Nothing value leaves a bare ORDER BY, the server
    ''' rejects the statement, and the caller gets the ApplicationException raised below. A
    ''' one-argument call binds to this overload rather than the ParamArray form, because VB prefers
    ''' a candidate that needs no expanded ParamArray.
    ''' </summary>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String) As clsDsPRODUCT
        ' All work sits inside one Try, so any failure, from opening the connection to filling the
        ' dataset, leaves through the two Catch blocks at the end of the method.
        Try
            'Create SQL query string to read data to strSQL variable
            Dim strSQL As String = "SELECT" _
                    & " [fldProductCode]" _
                    & ", [fldProductEANBarcode]" _
                    & ", [fldProductGeneralStatement]" _
                    & ", [fldProductDescription]" _
                    & ", [fldProductFixWeight]" _
                    & ", [fldProductMinWeight]" _
                    & ", [fldProductMaxWeight]" _
                    & ", [fldProductMSAGrade]" _
                    & ", [fldProductHungStyle]" _
                   & ", [fldMSAGrillGradeID]" _
                   & ", [fldMSACornGradeID]" _
                   & ", [fldMSARoastGradeID]" _
                   & ", [fldMSAStirFryGradeID]" _
                   & ", [fldMSASlowCookGradeID]" _
                   & ", [fldMSAThinSliceGradeID]" _
                   & ", [fldProductActive]" _
                    & ", [fldProductEnterPieces]" _
                    & ", [fldProductPrice]" _
                    & ", [fldProductUseExpiry]" _
                    & ", [fldProductTareWeight]" _
                    & ", [fldProductTypeID]" _
                    & ", [fldProductTax]" _
                    & ", [fldProductWeightBase]" _
                    & ", [fldSpecieCode]" _
                    & ", [fldProductPackage]" _
                    & ", [fldProductGrade]" _
                    & ", [fldProductAccountingCode]" _
                    & ", [fldProductMinLevel]" _
                    & ", [fldProductValue]" _
                    & ", [fldProductLevel]" _
                    & ", [fldProductPieces]" _
                    & ", [fldProductLevelWeight]" _
                    & ", [fldProductMaxLevel2]" _
                    & ", [fldProductLastWarning]" _
                    & ", [fldProductTriger]" _
                    & ", [fldProductLastPrint]" _
                    & ", [fldProductLevelDays2]" _
                    & ", [fldProductLevelDays]" _
                    & ", [fldProductMaxLevel]" _
                    & ", [fldProductMinLevel2]" _
                    & ", [fldProductPicked]" _
                    & ", [fldProductShelfSize]" _
                    & ", [fldProductCounter]" _
                    & ", [fldProductLocationID]" _
                    & ", [fldProductCustCode]" _
                    & ", [fldProductNonInventory]" _
                    & ", [fldProductPackets]" _
                    & ", [fldProductPacked]" _
                    & ", [fldProductNutritionAllergens]" _
                    & ", [fldProductNutritionIngredients]" _
                    & ", [fldProductNutritionPotassium]" _
                    & ", [fldProductNutritionSodium]" _
                    & ", [fldProductNutritionSugars]" _
                    & ", [fldProductNutritionCarbTotal]" _
                    & ", [fldProductNutritionFat]" _
                    & ", [fldProductNutritionProtein]" _
                    & ", [fldProductNutritionEnergy]" _
                    & ", [fldProductNutritionSize]" _
                    & ", [fldProductNutritionServes]" _
                    & ", [fldProductCategoryID]" _
                    & ", [fldProductNutritionFatTotal]" _
                    & ", [fldProductPackedWeight]" _
                    & ", [fldPriceRetailCost]" _
                    & ", [fldPriceRetailPrice1]" _
                    & ", [fldPriceRetailPrice2]" _
                    & ", [fldPriceRetailPrice3]" _
                    & ", [fldPriceRetailPrice4]" _
                    & ", [fldPriceRetailPrice5]" _
                    & ", [fldPriceRetailPrice6]" _
                    & ", [fldProductRetailReadyDescription]" _
                    & ", [fldProductRetailReadyPackage]" _
                    & ", [fldProductPickedTarget]" _
                    & ", [fldProductPickedTargetWeight]" _
                    & ", [fldProductRetailReadyFixWeight]" _
                    & ", [fldPriceRetailPrice7]" _
                    & ", [fldPriceRetailPrice8]" _
                    & ", [fldPriceRetailPrice9]" _
                    & ", [fldPriceRetailPrice10]" _
                    & ", [fldProductPiecesDependent]" _
                    & ", [fldProductHideReplenishment]" _
                    & ", [fldProductWarningDays]" _
                    & ", [fldProductFrozen]" _
                    & ", [fldProductExport]" _
                   & ", [fldMSAYakinikuGradeID]" _
                   & ", [fldMSAShabuShabuGradeID]" _
                    & ", [ProductIsSynch]" _
                    & ", [ProductLabel]" _
                    & " FROM [PRODUCT]" _
                    & " ORDER BY " & strOrderBy

            'Connect to Database
            Using sqlConnection As New SqlConnection( _
                g_strConnectionString)
                ' The connection is opened before the adapter runs. Fill leaves a connection it
                ' finds already open as it is, so the connection stays open through Fill until
                ' Close or the end of the Using block.
                sqlConnection.Open()

                'Create SqlCommand to select data from table
                Using sqlCommand As New SqlCommand(strSQL, sqlConnection)

                    'Retrieve data from table PRODUCT
                    Using sqlDataAdapter As New SqlDataAdapter(sqlCommand)
                        ' Assigning to the function name sets the return value before Fill runs.
                        ' On a normal return the result is therefore never Nothing: when no rows
                        ' exist, the caller gets an empty clsDsPRODUCT.
                        GetDataSetSort = New clsDsPRODUCT()
                        ' Fill runs the SELECT and loads the rows into the dataset table named
                        ' "PRODUCT". It uses a table of that name if the dataset already has one
                        ' and creates it otherwise, so code that reads the result by this name
                        ' depends on this string.
                        sqlDataAdapter.Fill(GetDataSetSort, "PRODUCT")
                    End Using
                End Using

                ' Close runs only when Fill succeeds. On an exception the Using block still
                ' disposes the connection, so the connection is released on both paths.
                sqlConnection.Close()
            End Using
        Catch exc As ThreadAbortException
            ' A ThreadAbortException is rethrown unchanged, so callers see the abort itself rather
            ' than an ApplicationException wrapper produced by the general handler below.
            Throw
        Catch exc As Exception
            ' Every other failure, such as a bad connection string, a rejected SQL statement or a
            ' timeout, is wrapped with the table name and the original message. The original
            ' exception stays reachable through InnerException.
            Throw New System.ApplicationException( _
                "clsDbPRODUCT.GetDataSet: Error retrieving data from table " _
                    & """PRODUCT""" _
                    & ": " & exc.Message, exc)
        End Try
    End Function

    Friend Shared Function GetDataSet( _
            ByVal ParamArray aspParams() As SqlParameter) As clsDsPRODUCT
        ' Name validation happens inside the Try. A bad name therefore also reaches the caller
        ' wrapped in the generic ApplicationException, with the specific message kept as its inner
        ' exception.
        Try
            'Create SQL query string to read data to strSQL variable
            Dim strParamName As SqlParameter
            ' Collects one condition per parameter, in argument order. The order fixes how the
            ' ANDed terms are written but does not change which rows match.
            Dim lstrWhere As New List(Of String)
            ' The column list is written out again in each retrieval method here. A column added
            ' to or removed from PRODUCT must be changed in every copy for all overloads to return
            ' the same shape.
            Dim strSQL As String _
                    = "SELECT" _
                    & " [fldProductCode]" _
                    & ", [fldProductEANBarcode]" _
                    & ", [fldProductGeneralStatement]" _
                    & ", [fldProductDescription]" _
                    & ", [fldProductFixWeight]" _
                    & ", [fldProductMinWeight]" _
                    & ", [fldProductMaxWeight]" _
                    & ", [fldProductMSAGrade]" _
                    & ", [fldProductHungStyle]" _
                   & ", [fldMSAGrillGradeID]" _
                   & ", [fldMSACornGradeID]" _
                   & ", [fldMSARoastGradeID]" _
                   & ", [fldMSAStirFryGradeID]" _
                   & ", [fldMSASlowCookGradeID]" _
                   & ", [fldMSAThinSliceGradeID]" _
                   & ", [fldProductActive]" _
                    & ", [fldProductEnterPieces]" _
                    & ", [fldProductPrice]" _
                    & ", [fldProductUseExpiry]" _
                    & ", [fldProductTareWeight]" _
                    & ", [fldProductTypeID]" _
                    & ", [fldProductTax]" _
                    & ", [fldProductWeightBase]" _
                    & ", [fldSpecieCode]" _
                    & ", [fldProductPackage]" _
                    & ", [fldProductGrade]" _
                    & ", [fldProductAccountingCode]" _
                    & ", [fldProductMinLevel]" _
                    & ", [fldProductValue]" _
                    & ", [fldProductLevel]" _
                    & ", [fldProductPieces]" _
                    & ", [fldProductLevelWeight]" _
                    & ", [fldProductMaxLevel2]" _
                    & ", [fldProductLastWarning]" _
                    & ", [fldProductTriger]" _
                    & ", [fldProductLastPrint]" _
                    & ", [fldProductLevelDays2]" _
                    & ", [fldProductLevelDays]" _
                    & ", [fldProductMaxLevel]" _
                    & ", [fldProductMinLevel2]" _
                    & ", [fldProductPicked]" _
                    & ", [fldProductShelfSize]" _
                    & ", [fldProductCounter]" _
                    & ", [fldProductLocationID]" _
                    & ", [fldProductCustCode]" _
                    & ", [fldProductNonInventory]" _
                    & ", [fldProductPackets]" _
                    & ", [fldProductPacked]" _
                    & ", [fldProductNutritionAllergens]" _
                    & ", [fldProductNutritionIngredients]" _
                    & ", [fldProductNutritionPotassium]" _
                    & ", [fldProductNutritionSodium]" _
                    & ", [fldProductNutritionSugars]" _
                    & ", [fldProductNutritionCarbTotal]" _
                    & ", [fldProductNutritionFat]" _
                    & ", [fldProductNutritionProtein]" _
                    & ", [fldProductNutritionEnergy]" _
                    & ", [fldProductNutritionSize]" _
                    & ", [fldProductNutritionServes]" _
                    & ", [fldProductCategoryID]" _
                    & ", [fldProductNutritionFatTotal]" _
                    & ", [fldProductPackedWeight]" _
                    & ", [fldPriceRetailCost]" _
                    & ", [fldPriceRetailPrice1]" _
                    & ", [fldPriceRetailPrice2]" _
                    & ", [fldPriceRetailPrice3]" _
                    & ", [fldPriceRetailPrice4]" _
                    & ", [fldPriceRetailPrice5]" _
                    & ", [fldPriceRetailPrice6]" _
                    & ", [fldProductRetailReadyDescription]" _
                    & ", [fldProductRetailReadyPackage]" _
                    & ", [fldProductPickedTarget]" _
                    & ", [fldProductPickedTargetWeight]" _
                    & ", [fldProductRetailReadyFixWeight]" _
                    & ", [fldPriceRetailPrice7]" _
                    & ", [fldPriceRetailPrice8]" _
                    & ", [fldPriceRetailPrice9]" _
                    & ", [fldPriceRetailPrice10]" _
                    & ", [fldProductPiecesDependent]" _
                    & ", [fldProductHideReplenishment]" _
                    & ", [fldProductWarningDays]" _
                    & ", [fldProductFrozen]" _
                    & ", [fldProductExport]" _
                   & ", [fldMSAYakinikuGradeID]" _
                   & ", [fldMSAShabuShabuGradeID]" _
                    & ", [ProductIsSynch]" _
                    & ", [ProductLabel]" _
                    & " FROM [PRODUCT]"

            'Build WHERE clause to add to strSQL variable
            For Each strParamName In aspParams
                ' The name must start with @ because the same string is written into the SQL text
                ' as the placeholder, where SQL Server requires the @ prefix. A Nothing element in
                ' the array fails here with a NullReferenceException, which the outer handler
                ' wraps.
                If Not strParamName.ParameterName.StartsWith("@") Then
                    ' This exception is raised inside the Try, so the caller actually receives it
                    ' as the InnerException of the generic ApplicationException built in the final
                    ' Catch.
                    Throw New System.ApplicationException( _
                        "Parameter name missing leading '@'. Parameter: " _
                        & strParamName.ParameterName)
                End If

                ' Trim strips @ from both ends of the name to get the column, so @fldProductActive
                ' gives "[fldProductActive] = @fldProductActive". Because one name supplies both
                ' the column and the placeholder, each column can be filtered by only one value.
                ' The name must also match a PRODUCT column, or the server rejects the query.
                lstrWhere.Add("[" _
                    & strParamName.ParameterName.Trim(New Char() {"@"c}) _
                    & "] = " _
                    & strParamName.ParameterName)
            Next

            ' With no parameters the method adds no WHERE at all rather than an empty one. This
            ' keeps the SQL valid and returns all rows.
            If lstrWhere.Count > 0 Then
                ' Join puts AND between the terms. For example, parameters @fldSpecieCode and
                ' @fldProductActive give " WHERE [fldSpecieCode] = @fldSpecieCode AND
                ' [fldProductActive] = @fldProductActive".
                strSQL &= " WHERE " & Join(lstrWhere.ToArray(), " AND ")
            End If

            'Connect to Database
            Using sqlConnection As New SqlConnection( _
                g_strConnectionString)
                ' Each call opens its own connection from g_strConnectionString and releases it
                ' before returning, so no connection is kept between calls. A change to the global
                ' string takes effect on the next call.
                sqlConnection.Open()

                'Create SqlCommand to select data from table
                Using sqlCommand As New SqlCommand(strSQL, sqlConnection)
                    ' The caller's own parameter objects are attached to this command, so their
                    ' names, types and values are sent exactly as built. The WHERE text above was
                    ' derived from the same objects, which keeps placeholders and parameters in
                    ' step.
                    sqlCommand.Parameters.AddRange(aspParams)

                    'Retrieve data from table PRODUCT
                    Using sqlDataAdapter As New SqlDataAdapter(sqlCommand)
                        ' The new dataset is created inside the innermost Using and outlives it.
                        ' Only the adapter, the command and the connection are disposed.
                        GetDataSet = New clsDsPRODUCT()
                        ' Rows are loaded under the "PRODUCT" table name, as in the unfiltered
                        ' overload.
                        sqlDataAdapter.Fill(GetDataSet, "PRODUCT")
                    End Using
                End Using

                ' Close comes before the Using block's own disposal. On failure only the disposal
                ' runs.
                sqlConnection.Close()
            End Using
        Catch exc As ThreadAbortException
            ' Passes the abort through unwrapped, as in the other retrieval methods.
            Throw
        Catch exc As Exception
            ' A filter that matches nothing is not an error; it yields an empty result. This
            ' handler sees only SQL, connection or parameter-name failures.
            Throw New System.ApplicationException( _
                "clsDbPRODUCT.GetDataSet: Error retrieving data from table " _
                    & """PRODUCT""" _
                    & ": " & exc.Message, exc)
        End Try
    End Function

    Friend Shared Function GetDataSetSort( _
            ByVal strOrderBy As String, _
            ByVal ParamArray aspParams() As SqlParameter) As clsDsPRODUCT
        ' The whole build, including the sort text, is inside the Try. Errors therefore surface in
        ' the same wrapped form as in the unsorted version.
        Try
            'Create SQL query string to read data to strSQL variable
            Dim strParamName As SqlParameter
            ' Holds the equality conditions, one per parameter, exactly as in GetDataSet.
            Dim lstrWhere As New List(Of String)
            ' The SELECT stops at FROM [PRODUCT] here. WHERE and ORDER BY are appended afterwards,
            ' in that order.
            Dim strSQL As String _
                    = "SELECT" _
                    & " [fldProductCode]" _
                    & ", [fldProductEANBarcode]" _
                    & ", [fldProductGeneralStatement]" _
                    & ", [fldProductDescription]" _
                    & ", [fldProductFixWeight]" _
                    & ", [fldProductMinWeight]" _
                    & ", [fldProductMaxWeight]" _
                    & ", [fldProductMSAGrade]" _
                    & ", [fldProductHungStyle]" _
                   & ", [fldMSAGrillGradeID]" _
                   & ", [fldMSACornGradeID]" _
                   & ", [fldMSARoastGradeID]" _
                   & ", [fldMSAStirFryGradeID]" _
                   & ", [fldMSASlowCookGradeID]" _
                   & ", [fldMSAThinSliceGradeID]" _
                   & ", [fldProductActive]" _
                    & ", [fldProductEnterPieces]" _
                    & ", [fldProductPrice]" _
                    & ", [fldProductUseExpiry]" _
                    & ", [fldProductTareWeight]" _
                    & ", [fldProductTypeID]" _
                    & ", [fldProductTax]" _
                    & ", [fldProductWeightBase]" _
                    & ", [fldSpecieCode]" _
                    & ", [fldProductPackage]" _
                    & ", [fldProductGrade]" _
                    & ", [fldProductAccountingCode]" _
                    & ", [fldProductMinLevel]" _
                    & ", [fldProductValue]" _
                    & ", [fldProductLevel]" _
                    & ", [fldProductPieces]" _
                    & ", [fldProductLevelWeight]" _
                    & ", [fldProductMaxLevel2]" _
                    & ", [fldProductLastWarning]" _
                    & ", [fldProductTriger]" _
                    & ", [fldProductLastPrint]" _
                    & ", [fldProductLevelDays2]" _
                    & ", [fldProductLevelDays]" _
                    & ", [fldProductMaxLevel]" _
                    & ", [fldProductMinLevel2]" _
                    & ", [fldProductPicked]" _
                    & ", [fldProductShelfSize]" _
                    & ", [fldProductCounter]" _
                    & ", [fldProductLocationID]" _
                    & ", [fldProductCustCode]" _
                    & ", [fldProductNonInventory]" _
                    & ", [fldProductPackets]" _
                    & ", [fldProductPacked]" _
                    & ", [fldProductNutritionAllergens]" _
                    & ", [fldProductNutritionIngredients]" _
                    & ", [fldProductNutritionPotassium]" _
                    & ", [fldProductNutritionSodium]" _
                    & ", [fldProductNutritionSugars]" _
                    & ", [fldProductNutritionCarbTotal]" _
                    & ", [fldProductNutritionFat]" _
                    & ", [fldProductNutritionProtein]" _
                    & ", [fldProductNutritionEnergy]" _
                    & ", [fldProductNutritionSize]" _
                    & ", [fldProductNutritionServes]" _
                    & ", [fldProductCategoryID]" _
                    & ", [fldProductNutritionFatTotal]" _
                    & ", [fldProductPackedWeight]" _
                    & ", [fldPriceRetailCost]" _
                    & ", [fldPriceRetailPrice1]" _
                    & ", [fldPriceRetailPrice2]" _
                    & ", [fldPriceRetailPrice3]" _
                    & ", [fldPriceRetailPrice4]" _
                    & ", [fldPriceRetailPrice5]" _
                    & ", [fldPriceRetailPrice6]" _
                    & ", [fldProductRetailReadyDescription]" _
                    & ", [fldProductRetailReadyPackage]" _
                    & ", [fldProductPickedTarget]" _
                    & ", [fldProductPickedTargetWeight]" _
                    & ", [fldProductRetailReadyFixWeight]" _
                    & ", [fldPriceRetailPrice7]" _
                    & ", [fldPriceRetailPrice8]" _
                    & ", [fldPriceRetailPrice9]" _
                    & ", [fldPriceRetailPrice10]" _
                    & ", [fldProductPiecesDependent]" _
                    & ", [fldProductHideReplenishment]" _
                    & ", [fldProductWarningDays]" _
                    & ", [fldProductFrozen]" _
                    & ", [fldProductExport]" _
                   & ", [fldMSAYakinikuGradeID]" _
                   & ", [fldMSAShabuShabuGradeID]" _
                    & ", [ProductIsSynch]" _
                    & ", [ProductLabel]" _
                    & " FROM [PRODUCT]"

            'Build WHERE clause to add to strSQL variable
            For Each strParamName In aspParams
                ' This is the same @ prefix check as in GetDataSet. The connection is not opened
                ' until every name has passed, so nothing is sent to the server before then.
                If Not strParamName.ParameterName.StartsWith("@") Then
                    ' The final Catch wraps this exception like every other failure in the method.
                    Throw New System.ApplicationException( _
                        "Parameter name missing leading '@'. Parameter: " _
                        & strParamName.ParameterName)
                End If

                ' Only equality terms are built here. String values are compared with =, not LIKE,
                ' so % or _ characters in a value are matched literally.
                lstrWhere.Add("[" _
                    & strParamName.ParameterName.Trim(New Char() {"@"c}) _
                    & "] = " _
                    & strParamName.ParameterName)
            Next

            ' This is skipped when the ParamArray is empty, which makes this overload return the
            ' same rows as the single-argument GetDataSetSort.
            If lstrWhere.Count > 0 Then
                ' The terms are joined with AND, so a row must satisfy every parameter.
                strSQL &= " WHERE " & Join(lstrWhere.ToArray(), " AND ")
            End If

            ' T-SQL requires ORDER BY to follow the WHERE clause, which is why it is appended only
            ' after the filter is complete. The text is inserted unchanged; for example
            ' "[fldProductCode] ASC" produces "... WHERE ... ORDER BY [fldProductCode] ASC".
            strSQL &= " ORDER BY " & strOrderBy

            'Connect to Database
            Using sqlConnection As New SqlConnection( _
                g_strConnectionString)
                ' The connection is opened only after the SQL text is complete, so a bad parameter
                ' name never costs a round trip to the server.
                sqlConnection.Open()

                'Create SqlCommand to select data from table
                Using sqlCommand As New SqlCommand(strSQL, sqlConnection)
                    ' The parameters are bound after the ORDER BY text is added. The sort text
                    ' itself carries no placeholders, so only the WHERE terms are bound to these
                    ' values.
                    sqlCommand.Parameters.AddRange(aspParams)

                    'Retrieve data from table PRODUCT
                    Using sqlDataAdapter As New SqlDataAdapter(sqlCommand)
                        ' As elsewhere, the result exists before Fill, so an empty match gives an
                        ' empty dataset rather than Nothing.
                        GetDataSetSort = New clsDsPRODUCT()
                        ' Rows arrive in the requested order, and the DataTable keeps them in the
                        ' order Fill adds them.
                        sqlDataAdapter.Fill(GetDataSetSort, "PRODUCT")
                    End Using
                End Using

                ' Releases the connection before returning; disposal covers the error path.
                sqlConnection.Close()
            End Using
        Catch exc As ThreadAbortException
            ' Passes the abort through unwrapped, as in the other overloads.
            Throw
        Catch exc As Exception
            ' An invalid sort expression, or a parameter name that is not a column, ends up here
            ' with the server's message appended to the text.
            Throw New System.ApplicationException( _
                "clsDbPRODUCT.GetDataSet: Error retrieving data from table " _
                    & """PRODUCT""" _
                    & ": " & exc.Message, exc)
        End Try
    End Function

    ''' <summary>
    ''' Works like the parameter form of GetDataSet, but a parameter whose Value is a .NET String is
    ''' compared with LIKE, so the caller puts any % or _ wildcards inside the value. Every other
    ''' value uses =. The choice depends on the runtime type of Value, not on the parameter's
    ''' SqlDbType, so a SqlString or Nothing value takes the = branch.
    ''' </summary>
    Friend Shared Function GetDataSetLike( _
            ByVal ParamArray aspParams() As SqlParameter) As clsDsPRODUCT
        ' As in the other methods, validation, SQL building and retrieval all share this one Try.
        Try
            'Create SQL query string to read data to strSQL variable
            Dim strParamName As SqlParameter
            ' Holds a mix of LIKE and = conditions, one per parameter, in argument order.
            Dim lstrWhere As New List(Of String)
            ' This is the same column list as in the other overloads. The LIKE filtering changes
            ' only which rows come back, not their shape.
            Dim strSQL As String _
                    = "SELECT" _
                    & " [fldProductCode]" _
                    & ", [fldProductEANBarcode]" _
                    & ", [fldProductGeneralStatement]" _
                    & ", [fldProductDescription]" _
                    & ", [fldProductFixWeight]" _
                    & ", [fldProductMinWeight]" _
                    & ", [fldProductMaxWeight]" _
                    & ", [fldProductMSAGrade]" _
                    & ", [fldProductHungStyle]" _
                   & ", [fldMSAGrillGradeID]" _
                   & ", [fldMSACornGradeID]" _
                   & ", [fldMSARoastGradeID]" _
                   & ", [fldMSAStirFryGradeID]" _
                   & ", [fldMSASlowCookGradeID]" _
                   & ", [fldMSAThinSliceGradeID]" _
                   & ", [fldProductActive]" _
                    & ", [fldProductEnterPieces]" _
                    & ", [fldProductPrice]" _
                    & ", [fldProductUseExpiry]" _
                    & ", [fldProductTareWeight]" _
                    & ", [fldProductTypeID]" _
                    & ", [fldProductTax]" _
                    & ", [fldProductWeightBase]" _
                    & ", [fldSpecieCode]" _
                    & ", [fldProductPackage]" _
                    & ", [fldProductGrade]" _
                    & ", [fldProductAccountingCode]" _
                    & ", [fldProductMinLevel]" _
                    & ", [fldProductValue]" _
                    & ", [fldProductLevel]" _
                    & ", [fldProductPieces]" _
                    & ", [fldProductLevelWeight]" _
                    & ", [fldProductMaxLevel2]" _
                    & ", [fldProductLastWarning]" _
                    & ", [fldProductTriger]" _
                    & ", [fldProductLastPrint]" _
                    & ", [fldProductLevelDays2]" _
                    & ", [fldProductLevelDays]" _
                    & ", [fldProductMaxLevel]" _
                    & ", [fldProductMinLevel2]" _
                    & ", [fldProductPicked]" _
                    & ", [fldProductShelfSize]" _
                    & ", [fldProductCounter]" _
                    & ", [fldProductLocationID]" _
                    & ", [fldProductCustCode]" _
                    & ", [fldProductNonInventory]" _
                    & ", [fldProductPackets]" _
                    & ", [fldProductPacked]" _
                    & ", [fldProductNutritionAllergens]" _
                    & ", [fldProductNutritionIngredients]" _
                    & ", [fldProductNutritionPotassium]" _
                    & ", [fldProductNutritionSodium]" _
                    & ", [fldProductNutritionSugars]" _
                    & ", [fldProductNutritionCarbTotal]" _
                    & ", [fldProductNutritionFat]" _
                    & ", [fldProductNutritionProtein]" _
                    & ", [fldProductNutritionEnergy]" _
                    & ", [fldProductNutritionSize]" _
                    & ", [fldProductNutritionServes]" _
                    & ", [fldProductCategoryID]" _
                    & ", [fldProductNutritionFatTotal]" _
                    & ", [fldProductPackedWeight]" _
                    & ", [fldPriceRetailCost]" _
                    & ", [fldPriceRetailPrice1]" _
                    & ", [fldPriceRetailPrice2]" _
                    & ", [fldPriceRetailPrice3]" _
                    & ", [fldPriceRetailPrice4]" _
                    & ", [fldPriceRetailPrice5]" _
                    & ", [fldPriceRetailPrice6]" _
                    & ", [fldProductRetailReadyDescription]" _
                    & ", [fldProductRetailReadyPackage]" _
                    & ", [fldProductPickedTarget]" _
                    & ", [fldProductPickedTargetWeight]" _
                    & ", [fldProductRetailReadyFixWeight]" _
                    & ", [fldPriceRetailPrice7]" _
                    & ", [fldPriceRetailPrice8]" _
                    & ", [fldPriceRetailPrice9]" _
                    & ", [fldPriceRetailPrice10]" _
                    & ", [fldProductPiecesDependent]" _
                    & ", [fldProductHideReplenishment]" _
                    & ", [fldProductWarningDays]" _
                    & ", [fldProductFrozen]" _
                    & ", [fldProductExport]" _
                   & ", [fldMSAYakinikuGradeID]" _
                   & ", [fldMSAShabuShabuGradeID]" _
                    & ", [ProductIsSynch]" _
                    & ", [ProductLabel]" _
                    & " FROM [PRODUCT]"

            'Build WHERE clause to add to strSQL variable
            For Each strParamName In aspParams
                ' The @ check comes before the type test, so a misnamed parameter is rejected
                ' whatever its value.
                If Not strParamName.ParameterName.StartsWith("@") Then
                    ' The final handler catches and wraps this exception before it reaches the
                    ' caller.
                    Throw New System.ApplicationException( _
                        "Parameter name missing leading '@'. Parameter: " _
                        & strParamName.ParameterName)
                End If

                ' For example, @fldProductDescription with Value "BEEF%" becomes
                ' "[fldProductDescription] LIKE @fldProductDescription" and matches descriptions
                ' starting with BEEF. A string with no wildcard, such as "BEEF", matches only that
                ' exact text pattern.
                If TypeOf strParamName.Value Is String Then
                    ' Only the operator differs from the equality branch; the column and the
                    ' placeholder come from the name in the same way.
                    lstrWhere.Add("[" _
                        & strParamName.ParameterName.Trim(New Char() {"@"c}) _
                        & "] LIKE " _
                        & strParamName.ParameterName)
                Else
                    ' Numbers, Booleans, dates and DBNull land here. A DBNull value produces a
                    ' comparison with NULL, which SQL Server does not treat as true under the
                    ' default ANSI_NULLS setting, so such a filter matches no rows.
                    lstrWhere.Add("[" _
                        & strParamName.ParameterName.Trim(New Char() {"@"c}) _
                        & "] = " _
                        & strParamName.ParameterName)
                End If
            Next

            ' An empty ParamArray skips WHERE and returns every row, as in GetDataSet.
            If lstrWhere.Count > 0 Then
                ' For example, @fldProductDescription = "%RUMP%" and @fldProductActive = True give
                ' " WHERE [fldProductDescription] LIKE @fldProductDescription AND
                ' [fldProductActive] = @fldProductActive".
                strSQL &= " WHERE " & Join(lstrWhere.ToArray(), " AND ")
            End If

            'Connect to Database
            Using sqlConnection As New SqlConnection( _
                g_strConnectionString)
                ' Opens a new connection for each call, from the same global connection string.
                sqlConnection.Open()

                'Create SqlCommand to select data from table
                Using sqlCommand As New SqlCommand(strSQL, sqlConnection)
                    ' The string value travels as a parameter value, wildcards included, so the
                    ' LIKE pattern is never written into the SQL text.
                    sqlCommand.Parameters.AddRange(aspParams)

                    'Retrieve data from table PRODUCT
                    Using sqlDataAdapter As New SqlDataAdapter(sqlCommand)
                        ' The dataset is created before Fill, so a successful call never hands
                        ' back Nothing.
                        GetDataSetLike = New clsDsPRODUCT()
                        ' Fills the table named "PRODUCT" in the new dataset.
                        sqlDataAdapter.Fill(GetDataSetLike, "PRODUCT")
                    End Using
                End Using

                ' Closes explicitly on success; the Using block handles the error path.
                sqlConnection.Close()
            End Using
        Catch exc As ThreadAbortException
            ' Passes aborts through unwrapped.
            Throw
        Catch exc As Exception
            ' Covers bad names, invalid columns and server errors alike; the cause is in
            ' InnerException.
            Throw New System.ApplicationException( _
                "clsDbPRODUCT.GetDataSet: Error retrieving data from table " _
                    & """PRODUCT""" _
                    & ": " & exc.Message, exc)
        End Try
    End Function

    Friend Shared Function GetDataSetLikeSort( _
            ByVal strOrderBy As String, _
            ByVal ParamArray aspParams() As SqlParameter) As clsDsPRODUCT
        ' Errors from every step, including a malformed sort, leave through the Catch blocks at
        ' the end.
        Try
            'Create SQL query string to read data to strSQL variable
            Dim strParamName As SqlParameter
            ' Holds the per-parameter conditions, which are built before the sort is appended.
            Dim lstrWhere As New List(Of String)
            ' The same column list appears again here; keep it aligned with the other copies when
            ' the table changes.
            Dim strSQL As String _
                    = "SELECT" _
                    & " [fldProductCode]" _
                    & ", [fldProductEANBarcode]" _
                    & ", [fldProductGeneralStatement]" _
                    & ", [fldProductDescription]" _
                    & ", [fldProductFixWeight]" _
                    & ", [fldProductMinWeight]" _
                    & ", [fldProductMaxWeight]" _
                    & ", [fldProductMSAGrade]" _
                    & ", [fldProductHungStyle]" _
                   & ", [fldMSAGrillGradeID]" _
                   & ", [fldMSACornGradeID]" _
                   & ", [fldMSARoastGradeID]" _
                   & ", [fldMSAStirFryGradeID]" _
                   & ", [fldMSASlowCookGradeID]" _
                   & ", [fldMSAThinSliceGradeID]" _
                   & ", [fldProductActive]" _
                    & ", [fldProductEnterPieces]" _
                    & ", [fldProductPrice]" _
                    & ", [fldProductUseExpiry]" _
                    & ", [fldProductTareWeight]" _
                    & ", [fldProductTypeID]" _
                    & ", [fldProductTax]" _
                    & ", [fldProductWeightBase]" _
                    & ", [fldSpecieCode]" _
                    & ", [fldProductPackage]" _
                    & ", [fldProductGrade]" _
                    & ", [fldProductAccountingCode]" _
                    & ", [fldProductMinLevel]" _
                    & ", [fldProductValue]" _
                    & ", [fldProductLevel]" _
                    & ", [fldProductPieces]" _
                    & ", [fldProductLevelWeight]" _
                    & ", [fldProductMaxLevel2]" _
                    & ", [fldProductLastWarning]" _
                    & ", [fldProductTriger]" _
                    & ", [fldProductLastPrint]" _
                    & ", [fldProductLevelDays2]" _
                    & ", [fldProductLevelDays]" _
                    & ", [fldProductMaxLevel]" _
                    & ", [fldProductMinLevel2]" _
                    & ", [fldProductPicked]" _
                    & ", [fldProductShelfSize]" _
                    & ", [fldProductCounter]" _
                    & ", [fldProductLocationID]" _
                    & ", [fldProductCustCode]" _
                    & ", [fldProductNonInventory]" _
                    & ", [fldProductPackets]" _
                    & ", [fldProductPacked]" _
                    & ", [fldProductNutritionAllergens]" _
                    & ", [fldProductNutritionIngredients]" _
                    & ", [fldProductNutritionPotassium]" _
                    & ", [fldProductNutritionSodium]" _
                    & ", [fldProductNutritionSugars]" _
                    & ", [fldProductNutritionCarbTotal]" _
                    & ", [fldProductNutritionFat]" _
                    & ", [fldProductNutritionProtein]" _
                    & ", [fldProductNutritionEnergy]" _
                    & ", [fldProductNutritionSize]" _
                    & ", [fldProductNutritionServes]" _
                    & ", [fldProductCategoryID]" _
                    & ", [fldProductNutritionFatTotal]" _
                    & ", [fldProductPackedWeight]" _
                    & ", [fldPriceRetailCost]" _
                    & ", [fldPriceRetailPrice1]" _
                    & ", [fldPriceRetailPrice2]" _
                    & ", [fldPriceRetailPrice3]" _
                    & ", [fldPriceRetailPrice4]" _
                    & ", [fldPriceRetailPrice5]" _
                    & ", [fldPriceRetailPrice6]" _
                    & ", [fldProductRetailReadyDescription]" _
                    & ", [fldProductRetailReadyPackage]" _
                    & ", [fldProductPickedTarget]" _
                    & ", [fldProductPickedTargetWeight]" _
                    & ", [fldProductRetailReadyFixWeight]" _
                    & ", [fldPriceRetailPrice7]" _
                    & ", [fldPriceRetailPrice8]" _
                    & ", [fldPriceRetailPrice9]" _
                    & ", [fldPriceRetailPrice10]" _
                    & ", [fldProductPiecesDependent]" _
                    & ", [fldProductHideReplenishment]" _
                    & ", [fldProductWarningDays]" _
                    & ", [fldProductFrozen]" _
                    & ", [fldProductExport]" _
                   & ", [fldMSAYakinikuGradeID]" _
                   & ", [fldMSAShabuShabuGradeID]" _
                    & ", [ProductIsSynch]" _
                    & ", [ProductLabel]" _
                    & " FROM [PRODUCT]"

            'Build WHERE clause to add to strSQL variable
            For Each strParamName In aspParams
                ' Names are checked before any SQL is sent; the connection opens only after this
                ' loop finishes.
                If Not strParamName.ParameterName.StartsWith("@") Then
                    ' The method's general handler wraps this exception like the other failures.
                    Throw New System.ApplicationException( _
                        "Parameter name missing leading '@'. Parameter: " _
                        & strParamName.ParameterName)
                End If

                ' The runtime type of Value picks the operator: a String means LIKE, and anything
                ' else, including Nothing, means =.
                If TypeOf strParamName.Value Is String Then
                    ' Wildcards in the string value control the match; without any, the LIKE term
                    ' acts as a plain text match.
                    lstrWhere.Add("[" _
                        & strParamName.ParameterName.Trim(New Char() {"@"c}) _
                        & "] LIKE " _
                        & strParamName.ParameterName)
                Else
                    ' Non-string values are compared by equality, with wildcard characters playing
                    ' no part.
                    lstrWhere.Add("[" _
                        & strParamName.ParameterName.Trim(New Char() {"@"c}) _
                        & "] = " _
                        & strParamName.ParameterName)
                End If
            Next

            ' With no parameters the query stays unfiltered, but the sort still applies.
            If lstrWhere.Count > 0 Then
                ' The terms are ANDed, so every condition must hold for a row to be returned.
                strSQL &= " WHERE " & Join(lstrWhere.ToArray(), " AND ")
            End If

            ' ORDER BY is appended after WHERE, as T-SQL requires. Swapping these two steps would
            ' put ORDER BY before WHERE, and the server would reject the statement.
            strSQL &= " ORDER BY " & strOrderBy

            'Connect to Database
            Using sqlConnection As New SqlConnection( _
                g_strConnectionString)
                ' The connection is opened only once the full statement is built.
                sqlConnection.Open()

                'Create SqlCommand to select data from table
                Using sqlCommand As New SqlCommand(strSQL, sqlConnection)
                    ' Binds the caller's parameters to the placeholders written into the WHERE
                    ' text; their names must match those placeholders exactly.
                    sqlCommand.Parameters.AddRange(aspParams)

                    'Retrieve data from table PRODUCT
                    Using sqlDataAdapter As New SqlDataAdapter(sqlCommand)
                        ' The result is non-Nothing before Fill runs.
                        GetDataSetLikeSort = New clsDsPRODUCT()
                        ' Rows are added in the order the server returns them, which the ORDER BY
                        ' clause fixes.
                        sqlDataAdapter.Fill(GetDataSetLikeSort, "PRODUCT")
                    End Using
                End Using

                ' Closes on success; disposal covers the failure path.
                sqlConnection.Close()
            End Using
        Catch exc As ThreadAbortException
            ' Passes the abort through unwrapped.
            Throw
        Catch exc As Exception
            ' Throws the wrapped failure, with the original exception as InnerException.
            Throw New System.ApplicationException( _
                "clsDbPRODUCT.GetDataSet: Error retrieving data from table " _
                    & """PRODUCT""" _
                    & ": " & exc.Message, exc)
        End Try
    End Function

    ''' <summary>
    ''' Fetches rows whose fldProductCode equals the given code, building the parameter here instead
    ''' of taking it from the caller. Because a String is not a SqlParameter, GetDataSet("X") binds
    ''' here and not to the ParamArray overload. A code with no match gives an empty result, and
    ''' nothing in this method limits the result to one row.
    ''' </summary>
    Friend Shared Function GetDataSet( _
        ByVal strfldProductCode As String _
            ) As clsDsPRODUCT
        ' One Try covers building, binding and filling, as in the other overloads.
        Try
            'Create SQL query string to read data to strSQL variable
            Dim strSQL As String _
                    = "SELECT" _
                    & " [fldProductCode]" _
                    & ", [fldProductEANBarcode]" _
                    & ", [fldProductGeneralStatement]" _
                    & ", [fldProductDescription]" _
                    & ", [fldProductFixWeight]" _
                    & ", [fldProductMinWeight]" _
                    & ", [fldProductMaxWeight]" _
                    & ", [fldProductMSAGrade]" _
                    & ", [fldProductHungStyle]" _
                   & ", [fldMSAGrillGradeID]" _
                   & ", [fldMSACornGradeID]" _
                   & ", [fldMSARoastGradeID]" _
                   & ", [fldMSAStirFryGradeID]" _
                   & ", [fldMSASlowCookGradeID]" _
                   & ", [fldMSAThinSliceGradeID]" _
                   & ", [fldProductActive]" _
                    & ", [fldProductEnterPieces]" _
                    & ", [fldProductPrice]" _
                    & ", [fldProductUseExpiry]" _
                    & ", [fldProductTareWeight]" _
                    & ", [fldProductTypeID]" _
                    & ", [fldProductTax]" _
                    & ", [fldProductWeightBase]" _
                    & ", [fldSpecieCode]" _
                    & ", [fldProductPackage]" _
                    & ", [fldProductGrade]" _
                    & ", [fldProductAccountingCode]" _
                    & ", [fldProductMinLevel]" _
                    & ", [fldProductValue]" _
                    & ", [fldProductLevel]" _
                    & ", [fldProductPieces]" _
                    & ", [fldProductLevelWeight]" _
                    & ", [fldProductMaxLevel2]" _
                    & ", [fldProductLastWarning]" _
                    & ", [fldProductTriger]" _
                    & ", [fldProductLastPrint]" _
                    & ", [fldProductLevelDays2]" _
                    & ", [fldProductLevelDays]" _
                    & ", [fldProductMaxLevel]" _
                    & ", [fldProductMinLevel2]" _
                    & ", [fldProductPicked]" _
                    & ", [fldProductShelfSize]" _
                    & ", [fldProductCounter]" _
                    & ", [fldProductLocationID]" _
                    & ", [fldProductCustCode]" _
                    & ", [fldProductNonInventory]" _
                    & ", [fldProductPackets]" _
                    & ", [fldProductPacked]" _
                    & ", [fldProductNutritionAllergens]" _
                    & ", [fldProductNutritionIngredients]" _
                    & ", [fldProductNutritionPotassium]" _
                    & ", [fldProductNutritionSodium]" _
                    & ", [fldProductNutritionSugars]" _
                    & ", [fldProductNutritionCarbTotal]" _
                    & ", [fldProductNutritionFat]" _
                    & ", [fldProductNutritionProtein]" _
                    & ", [fldProductNutritionEnergy]" _
                    & ", [fldProductNutritionSize]" _
                    & ", [fldProductNutritionServes]" _
                    & ", [fldProductCategoryID]" _
                    & ", [fldProductNutritionFatTotal]" _
                    & ", [fldProductPackedWeight]" _
                    & ", [fldPriceRetailCost]" _
                    & ", [fldPriceRetailPrice1]" _
                    & ", [fldPriceRetailPrice2]" _
                    & ", [fldPriceRetailPrice3]" _
                    & ", [fldPriceRetailPrice4]" _
                    & ", [fldPriceRetailPrice5]" _
                    & ", [fldPriceRetailPrice6]" _
                    & ", [fldProductRetailReadyDescription]" _
                    & ", [fldProductRetailReadyPackage]" _
                    & ", [fldProductPickedTarget]" _
                    & ", [fldProductPickedTargetWeight]" _
                    & ", [fldProductRetailReadyFixWeight]" _
                    & ", [fldPriceRetailPrice7]" _
                    & ", [fldPriceRetailPrice8]" _
                    & ", [fldPriceRetailPrice9]" _
                    & ", [fldPriceRetailPrice10]" _
                    & ", [fldProductPiecesDependent]" _
                    & ", [fldProductHideReplenishment]" _
                    & ", [fldProductWarningDays]" _
                    & ", [fldProductFrozen]" _
                    & ", [fldProductExport]" _
                   & ", [fldMSAYakinikuGradeID]" _
                   & ", [fldMSAShabuShabuGradeID]" _
                    & ", [ProductIsSynch]" _
                    & ", [ProductLabel]" _
                    & " FROM [PRODUCT]" _
                    & " WHERE" _
                    & " [fldProductCode] = @fldProductCode"

            'Connect to Database
            Using sqlConnection As New SqlConnection( _
                g_strConnectionString)
                ' Opens a per-call connection from the global connection string.
                sqlConnection.Open()

                'Create SqlCommand to select data from table
                Using sqlCommand As New SqlCommand(strSQL, sqlConnection)
                    ' AddWithValue infers the SQL type from the .NET value, so a String is sent as
                    ' nvarchar; the CType to String converts a String to itself. If
                    ' strfldProductCode is Nothing, the parameter has no value, and SqlClient
                    ' reports it as not supplied when the command runs. That error reaches the
                    ' caller wrapped.
                    sqlCommand.Parameters.AddWithValue( _
                        "@fldProductCode", CType( _
                        strfldProductCode, _
                        String))

                    'Retrieve data from table PRODUCT
                    Using sqlDataAdapter As New SqlDataAdapter(sqlCommand)
                        ' The dataset is created before Fill; no match yields an empty dataset
                        ' rather than Nothing.
                        GetDataSet = New clsDsPRODUCT()
                        ' Loads the matching rows into the PRODUCT table of the new dataset.
                        sqlDataAdapter.Fill(GetDataSet, "PRODUCT")
                    End Using
                End Using

                ' Closes on success; the Using block disposes the connection on failure, so the
                ' connection never stays open past the call.
                sqlConnection.Close()
            End Using
        Catch exc As ThreadAbortException
            ' Passes the abort through unwrapped.
            Throw
        Catch exc As Exception
            ' Also covers server and binding errors, such as a Nothing product code.
            Throw New System.ApplicationException( _
                "clsDbPRODUCT.GetDataSet: Error retrieving data from table " _
                    & """PRODUCT""" _
                    & ": " & exc.Message, exc)
        End Try
    End Function

    Friend Shared Function GetDataSetSort( _
        ByVal strOrderBy As String, _
        ByVal strfldProductCode As String _
            ) As clsDsPRODUCT
        ' All steps share one Try, as in the other overloads.
        Try
            'Create SQL query string to read data to strSQL variable
            Dim strSQL As String _
                    = "SELECT" _
                    & " [fldProductCode]" _
                    & ", [fldProductEANBarcode]" _
                    & ", [fldProductGeneralStatement]" _
                    & ", [fldProductDescription]" _
                    & ", [fldProductFixWeight]" _
                    & ", [fldProductMinWeight]" _
                    & ", [fldProductMaxWeight]" _
                    & ", [fldProductMSAGrade]" _
                    & ", [fldProductHungStyle]" _
                   & ", [fldMSAGrillGradeID]" _
                   & ", [fldMSACornGradeID]" _
                   & ", [fldMSARoastGradeID]" _
                   & ", [fldMSAStirFryGradeID]" _
                   & ", [fldMSASlowCookGradeID]" _
                   & ", [fldMSAThinSliceGradeID]" _
                   & ", [fldProductActive]" _
                    & ", [fldProductEnterPieces]" _
                    & ", [fldProductPrice]" _
                    & ", [fldProductUseExpiry]" _
                    & ", [fldProductTareWeight]" _
                    & ", [fldProductTypeID]" _
                    & ", [fldProductTax]" _
                    & ", [fldProductWeightBase]" _
                    & ", [fldSpecieCode]" _
                    & ", [fldProductPackage]" _
                    & ", [fldProductGrade]" _
                    & ", [fldProductAccountingCode]" _
                    & ", [fldProductMinLevel]" _
                    & ", [fldProductValue]" _
                    & ", [fldProductLevel]" _
                    & ", [fldProductPieces]" _
                    & ", [fldProductLevelWeight]" _
                    & ", [fldProductMaxLevel2]" _
                    & ", [fldProductLastWarning]" _
                    & ", [fldProductTriger]" _
                    & ", [fldProductLastPrint]" _
                    & ", [fldProductLevelDays2]" _
                    & ", [fldProductLevelDays]" _
                    & ", [fldProductMaxLevel]" _
                    & ", [fldProductMinLevel2]" _
                    & ", [fldProductPicked]" _
                    & ", [fldProductShelfSize]" _
                    & ", [fldProductCounter]" _
                    & ", [fldProductLocationID]" _
                    & ", [fldProductCustCode]" _
                    & ", [fldProductNonInventory]" _
                    & ", [fldProductPackets]" _
                    & ", [fldProductPacked]" _
                    & ", [fldProductNutritionAllergens]" _
                    & ", [fldProductNutritionIngredients]" _
                    & ", [fldProductNutritionPotassium]" _
                    & ", [fldProductNutritionSodium]" _
                    & ", [fldProductNutritionSugars]" _
                    & ", [fldProductNutritionCarbTotal]" _
                    & ", [fldProductNutritionFat]" _
                    & ", [fldProductNutritionProtein]" _
                    & ", [fldProductNutritionEnergy]" _
                    & ", [fldProductNutritionSize]" _
                    & ", [fldProductNutritionServes]" _
                    & ", [fldProductCategoryID]" _
                    & ", [fldProductNutritionFatTotal]" _
                    & ", [fldProductPackedWeight]" _
                    & ", [fldPriceRetailCost]" _
                    & ", [fldPriceRetailPrice1]" _
                    & ", [fldPriceRetailPrice2]" _
                    & ", [fldPriceRetailPrice3]" _
                    & ", [fldPriceRetailPrice4]" _
                    & ", [fldPriceRetailPrice5]" _
                    & ", [fldPriceRetailPrice6]" _
                    & ", [fldProductRetailReadyDescription]" _
                    & ", [fldProductRetailReadyPackage]" _
                    & ", [fldProductPickedTarget]" _
                    & ", [fldProductPickedTargetWeight]" _
                    & ", [fldProductRetailReadyFixWeight]" _
                    & ", [fldPriceRetailPrice7]" _
                    & ", [fldPriceRetailPrice8]" _
                    & ", [fldPriceRetailPrice9]" _
                    & ", [fldPriceRetailPrice10]" _
                    & ", [fldProductPiecesDependent]" _
                    & ", [fldProductHideReplenishment]" _
                    & ", [fldProductWarningDays]" _
                    & ", [fldProductFrozen]" _
                    & ", [fldProductExport]" _
                   & ", [fldMSAYakinikuGradeID]" _
                   & ", [fldMSAShabuShabuGradeID]" _
                    & ", [ProductIsSynch]" _
                    & ", [ProductLabel]" _
                    & " FROM [PRODUCT]" _
                    & " WHERE" _
                    & " [fldProductCode] = @fldProductCode" _
                    & " ORDER BY " & strOrderBy

            'Connect to Database
            Using sqlConnection As New SqlConnection( _
                g_strConnectionString)
                ' Opens a new connection for this call.
                sqlConnection.Open()

                'Create SqlCommand to select data from table
                Using sqlCommand As New SqlCommand(strSQL, sqlConnection)
                    ' Binds the single fixed placeholder used in the WHERE text. The name
                    ' "@fldProductCode" here must stay identical to the one in that text, or the
                    ' server reports an undeclared variable.
                    sqlCommand.Parameters.AddWithValue( _
                        "@fldProductCode", CType( _
                        strfldProductCode, _
                        String))

                    'Retrieve data from table PRODUCT
                    Using sqlDataAdapter As New SqlDataAdapter(sqlCommand)
                        ' The result is created before Fill.
                        GetDataSetSort = New clsDsPRODUCT()
                        ' Fills the PRODUCT table in the requested sort order.
                        sqlDataAdapter.Fill(GetDataSetSort, "PRODUCT")
                    End Using
                End Using

                ' Closes on success.
                sqlConnection.Close()
            End Using
        Catch exc As ThreadAbortException
            ' Passes the abort through unwrapped.
            Throw
        Catch exc As Exception
            ' Throws the wrapped error; an invalid strOrderBy also ends up here.
            Throw New System.ApplicationException( _
                "clsDbPRODUCT.GetDataSet: Error retrieving data from table " _
                    & """PRODUCT""" _
                    & ": " & exc.Message, exc)
        End Try
    End Function

#End Region

End Class
