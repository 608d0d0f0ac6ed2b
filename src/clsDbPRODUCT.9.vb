' Reads and updates rows of the SQL Server table PRODUCT through ADO.NET, turning SqlParameter
' names into column names. The update runs on a connection and transaction that the caller owns.
' Every read opens its own short-lived connection from g_strConnectionString and fills a
' clsDtPRODUCT with the same full column list, then returns either the whole table or its first
' row cast to clsDrPRODUCT. The filtered reads build their WHERE clauses from the parameter names,
' and the sorted read joins a checked ORDER BY text into the query. Each method rethrows
' ThreadAbortException unchanged and wraps any other failure in an ApplicationException that keeps
' the original as its inner exception.
Imports System.Data.SqlClient
Imports System.Text.RegularExpressions

Partial Friend NotInheritable Class clsDbPRODUCT

#Region " Public Methods "

    ''' <summary>
    ''' Update a record in the table PRODUCT. A checking for existence of the record should be 
    ''' done before calling this function.
    ''' </summary>
    ''' <param name="scConnection">An open SqlConnection.</param>
    ''' <param name="stTransaction">The active SqlTransaction or Nothing.</param>
    ''' <param name="strfldProductCode">String value to identify the record.</param>
    ''' <param name="aspParams">Field values in the form of SqlParameter</param>
    ''' <remarks>
    ''' To build SqlParameter arguments, use the "New SqlParameter(@ParameterName, Value)" syntax.
    ''' 
    ''' Example:
    ''' Update(connection, transaction, param1, new SqlParameter("@ParamName1", CType(Value1, String),
    '''        New SqlParameter(@ParamName2", CType(Value2, Integer))
    ''' </remarks>
    Friend Shared Sub Update(ByVal scConnection As SqlConnection, _
                    ByVal stTransaction As SqlTransaction, ByVal strfldProductCode As String, _
                    ByVal ParamArray aspParams As SqlParameter())
        ' strConstruct collects one "[column] = @column" assignment per parameter, and strUpdate
        ' holds the finished statement.
        Dim strUpdate As String, strConstruct As New List(Of String)

        Try
            ' Each parameter's name serves twice: without its '@' it becomes the column name, and
            ' with it the placeholder. For example, a parameter named "@fldProductPrice" yields
            ' "[fldProductPrice] = @fldProductPrice". An empty aspParams leaves the SET list
            ' empty, so the statement is invalid SQL and fails at ExecuteNonQuery, reaching the
            ' caller wrapped.
            For Each param As SqlParameter In aspParams
                ' The check runs before any SQL is built, so one bad name aborts the whole update.
                ' Because it throws inside the Try, its message reaches the caller wrapped a
                ' second time by the catch below.
                If Not param.ParameterName.StartsWith("@") Then _
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & _
                                                    param.ParameterName)
                ' TrimStart removes every leading '@', so a name such as "@@x" also maps to column
                ' [x].
                strConstruct.Add("[" & param.ParameterName.TrimStart("@"c) & "] = " & param.ParameterName)
            Next

            ' Only the key column limits the update, so every row whose fldProductCode equals the
            ' given code gets the same values. A code with no matching row updates nothing and
            ' raises no error.
            strUpdate = "UPDATE [PRODUCT] SET " & _
                        String.Join(", ", strConstruct.ToArray) & _
                        " WHERE [fldProductCode] = @fldProductCode"

            ' The command runs on the caller's connection, which must already be open and is
            ' neither opened nor closed here. Passing the active transaction enlists the update in
            ' it, and Nothing runs it outside any transaction.
            Using cmd As New SqlCommand(strUpdate, scConnection, stTransaction)
                ' The key parameter is added first and typed VarChar, with its length taken from
                ' the value. A caller parameter also named @fldProductCode would also put
                ' fldProductCode into the SET list and give the command two parameters of that
                ' name.
                cmd.Parameters.Add("@fldProductCode", SqlDbType.VarChar).Value = strfldProductCode
                ' The caller's own SqlParameter objects join this command's collection. ADO.NET
                ' lets a parameter belong to only one collection at a time, so the same instances
                ' cannot be passed to a later call.
                cmd.Parameters.AddRange(aspParams)
                ' The affected-row count returned by ExecuteNonQuery is discarded, so the caller
                ' cannot tell whether any row changed.
                cmd.ExecuteNonQuery()
            End Using
        Catch ex As Threading.ThreadAbortException
            ' An abort is rethrown as it is, so it does not reach the caller disguised as a
            ' database error by the general catch below.
            Throw
        Catch ex As Exception
            ' Any other failure, including the name check above and SQL errors, becomes an
            ' ApplicationException. Its message puts a prefix before the original text, and its
            ' InnerException keeps the original with its stack and SqlException details.
            Throw New ApplicationException("clsDbPRODUCT.Update: Error updating record in table " & _
                                           """PRODUCT"": " & ex.Message, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Retrieves records from table PRODUCT.
    ''' </summary>
    ''' <returns>A clsDrPRODUCT object</returns>
    ''' <remarks></remarks>
    Friend Shared Function GetDataRow() As clsDrPRODUCT
        ' This stays Nothing unless the query returns at least one row, so Nothing tells the
        ' caller that the table is empty.
        Dim drResult As clsDrPRODUCT = Nothing
        Dim strSelect As String

        Try
            ' The query has no WHERE or ORDER BY, so the whole table is read into memory just to
            ' keep its first row. SQL Server then promises no particular order, so which row comes
            ' first is not defined.
            strSelect = "SELECT [fldProductCode], [fldProductEANBarcode], [fldProductGeneralStatement], [fldProductDescription], [fldProductFixWeight], [fldProductMinWeight], [fldProductMaxWeight], [fldProductMSAGrade], [fldProductHungStyle], [fldMSAGrillGradeID], [fldMSACornGradeID], [fldMSARoastGradeID], [fldMSAStirFryGradeID], [fldMSASlowCookGradeID], [fldMSAThinSliceGradeID], [fldProductActive], [fldProductEnterPieces], [fldProductPrice], [fldProductUseExpiry], [fldProductTareWeight], [fldProductTypeID], [fldProductTax], [fldProductWeightBase], [fldSpecieCode], [fldProductPackage], [fldProductGrade], [fldProductAccountingCode], [fldProductMinLevel], [fldProductValue], [fldProductLevel], [fldProductPieces], [fldProductLevelWeight], [fldProductMaxLevel2], [fldProductLastWarning], [fldProductTriger], [fldProductLastPrint], [fldProductLevelDays2], [fldProductLevelDays], [fldProductMaxLevel], [fldProductMinLevel2], [fldProductPicked], [fldProductShelfSize], [fldProductCounter], [fldProductLocationID], [fldProductCustCode], [fldProductNonInventory], [fldProductPackets], [fldProductPacked], [fldProductNutritionAllergens], [fldProductNutritionIngredients], [fldProductNutritionPotassium], [fldProductNutritionSodium], [fldProductNutritionSugars], [fldProductNutritionCarbTotal], [fldProductNutritionFat], [fldProductNutritionProtein], [fldProductNutritionEnergy], [fldProductNutritionSize], [fldProductNutritionServes], [fldProductCategoryID], [fldProductNutritionFatTotal], [fldProductPackedWeight], [fldPriceRetailCost], [fldPriceRetailPrice1], [fldPriceRetailPrice2], [fldPriceRetailPrice3], [fldPriceRetailPrice4], [fldPriceRetailPrice5], [fldPriceRetailPrice6], [fldProductRetailReadyDescription], [fldProductRetailReadyPackage], [fldProductPickedTarget], [fldProductPickedTargetWeight], [fldProductRetailReadyFixWeight], [fldPriceRetailPrice7], [fldPriceRetailPrice8], [fldPriceRetailPrice9], [fldPriceRetailPrice10], [fldProductPiecesDependent], [fldProductHideReplenishment], [fldProductWarningDays], [fldProductFrozen], [fldProductExport], [fldMSAYakinikuGradeID], [fldMSAShabuShabuGradeID], [ProductIsSynch], [ProductLabel] FROM [PRODUCT]"

            ' Each call opens its own connection from g_strConnectionString, so this read cannot
            ' share the connection or transaction that Update is given.
            Using cn As New SqlConnection(g_strConnectionString)
                cn.Open()

                Using cmd As New SqlCommand(strSelect, cn)
                    Using da As New SqlDataAdapter(cmd)
                        ' The typed table is disposed when the block ends, but the row cast out of
                        ' it stays reachable through drResult and keeps its values.
                        Using dt As New clsDtPRODUCT
                            da.Fill(dt)
                            ' The cast works only if clsDtPRODUCT creates its rows as
                            ' clsDrPRODUCT. Any other row type raises InvalidCastException, which
                            ' is wrapped below.
                            If dt.Rows.Count > 0 Then _
                                drResult = CType(dt.Rows(0), clsDrPRODUCT)
                        End Using
                    End Using
                End Using

                ' Close runs on the normal path. If Fill throws, the Using block still disposes
                ' the connection and so closes it.
                cn.Close()
            End Using
        Catch ex As Threading.ThreadAbortException
            ' The abort passes through unwrapped, as it does in Update.
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbPRODUCT.GetDataRow: Error retrieving data from table " & _
                                           """PRODUCT"": " & ex.Message, ex)
        End Try

        ' This is reached only when the Try completes. Every failure leaves by an exception
        ' instead of returning Nothing.
        Return drResult
    End Function

    ''' <summary>
    ''' Retrieves record from table PRODUCT.
    ''' </summary>
    ''' <returns>A clsDrPRODUCT object</returns>
    ''' <remarks>
    ''' To build SqlParameter arguments, use the "New SqlParameter(@ParameterName, Value)" syntax.
    ''' 
    ''' Example:
    ''' GetDataRow(New SqlParameter("@ParamName1", CType(Value1, String)(,
    '''            New SqlParameter(@ParamName2", CType(Value2, Integer)))
    ''' </remarks>
    Friend Shared Function GetDataRow(ByVal ParamArray aspParams As SqlParameter()) As clsDrPRODUCT
        ' This stays Nothing when no row matches the filters.
        Dim drResult As clsDrPRODUCT = Nothing
        Dim strSelect As String, strConstruct As New List(Of String)

        Try
            strSelect = "SELECT [fldProductCode], [fldProductEANBarcode], [fldProductGeneralStatement], [fldProductDescription], [fldProductFixWeight], [fldProductMinWeight], [fldProductMaxWeight], [fldProductMSAGrade], [fldProductHungStyle], [fldMSAGrillGradeID], [fldMSACornGradeID], [fldMSARoastGradeID], [fldMSAStirFryGradeID], [fldMSASlowCookGradeID], [fldMSAThinSliceGradeID], [fldProductActive], [fldProductEnterPieces], [fldProductPrice], [fldProductUseExpiry], [fldProductTareWeight], [fldProductTypeID], [fldProductTax], [fldProductWeightBase], [fldSpecieCode], [fldProductPackage], [fldProductGrade], [fldProductAccountingCode], [fldProductMinLevel], [fldProductValue], [fldProductLevel], [fldProductPieces], [fldProductLevelWeight], [fldProductMaxLevel2], [fldProductLastWarning], [fldProductTriger], [fldProductLastPrint], [fldProductLevelDays2], [fldProductLevelDays], [fldProductMaxLevel], [fldProductMinLevel2], [fldProductPicked], [fldProductShelfSize], [fldProductCounter], [fldProductLocationID], [fldProductCustCode], [fldProductNonInventory], [fldProductPackets], [fldProductPacked], [fldProductNutritionAllergens], [fldProductNutritionIngredients], [fldProductNutritionPotassium], [fldProductNutritionSodium], [fldProductNutritionSugars], [fldProductNutritionCarbTotal], [fldProductNutritionFat], [fldProductNutritionProtein], [fldProductNutritionEnergy], [fldProductNutritionSize], [fldProductNutritionServes], [fldProductCategoryID], [fldProductNutritionFatTotal], [fldProductPackedWeight], [fldPriceRetailCost], [fldPriceRetailPrice1], [fldPriceRetailPrice2], [fldPriceRetailPrice3], [fldPriceRetailPrice4], [fldPriceRetailPrice5], [fldPriceRetailPrice6], [fldProductRetailReadyDescription], [fldProductRetailReadyPackage], [fldProductPickedTarget], [fldProductPickedTargetWeight], [fldProductRetailReadyFixWeight], [fldPriceRetailPrice7], [fldPriceRetailPrice8], [fldPriceRetailPrice9], [fldPriceRetailPrice10], [fldProductPiecesDependent], [fldProductHideReplenishment], [fldProductWarningDays], [fldProductFrozen], [fldProductExport], [fldMSAYakinikuGradeID], [fldMSAShabuShabuGradeID], [ProductIsSynch], [ProductLabel] FROM [PRODUCT]"

            ' Each parameter becomes an equality test on the column its name gives, and the tests
            ' are joined with AND. For @fldSpecieCode and @fldProductActive the clause reads
            ' "WHERE [fldSpecieCode] = @fldSpecieCode AND [fldProductActive] = @fldProductActive".
            For Each param As SqlParameter In aspParams

                ' A missing '@' is reported before any connection is opened.
                If Not param.ParameterName.StartsWith("@") Then _
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & _
                                                    param.ParameterName)

                ' Trim strips '@' from both ends of the name, whereas Update strips only leading
                ' ones. A parameter holding DBNull.Value is compared with '=', which matches no
                ' row while ANSI_NULLS is on, so NULL columns cannot be selected this way.
                strConstruct.Add("[" & param.ParameterName.Trim("@"c) & "] = " & _
                                     param.ParameterName)
            Next

            ' With no parameters there is no WHERE clause, and the call behaves like the
            ' parameterless GetDataRow, returning an undefined first row of the whole table.
            If strConstruct.Count > 0 Then _
                strSelect &= " WHERE " & Join(strConstruct.ToArray, " AND ")

            Using cn As New SqlConnection(g_strConnectionString)
                cn.Open()

                Using cmd As New SqlCommand(strSelect, cn)
                    ' The caller's SqlParameter objects are attached here, and their names match
                    ' the placeholders written into the text one for one.
                    cmd.Parameters.AddRange(aspParams)

                    Using da As New SqlDataAdapter(cmd)
                        Using dt As New clsDtPRODUCT
                            da.Fill(dt)
                            ' When several rows match, only the first one returned is kept. With
                            ' no ORDER BY, which row that is is not defined.
                            If dt.Rows.Count > 0 Then _
                                drResult = CType(dt.Rows(0), clsDrPRODUCT)
                        End Using
                    End Using
                End Using

                cn.Close()
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbPRODUCT.GetDataRow: Error retrieving data from table " & _
                                           """PRODUCT"": " & ex.Message, ex)
        End Try

        Return drResult
    End Function

    ''' <summary>
    ''' Retrieves record from table PRODUCT.
    ''' </summary>
    ''' <returns>A clsDrPRODUCT object</returns>
    ''' <remarks>
    ''' The selects operation is a pattern matching operation. The % character
    ''' is used to wildcard more than one character, and _ is used to wildcard
    ''' a single character. To build SqlParameter arguments, use the 
    ''' "New SqlParameter(@ParameterName, Value)" syntax.
    ''' 
    ''' Example:
    ''' GetDataRow(New SqlParameter("@ParamName1", CType(Value1, String)(,
    '''            New SqlParameter(@ParamName2", CType(Value2, Integer)))
    ''' </remarks>
    Friend Shared Function GetDataRowLike(ByVal ParamArray aspParams As SqlParameter()) As clsDrPRODUCT
        ' This stays Nothing when no row matches the patterns and values.
        Dim drResult As clsDrPRODUCT = Nothing
        Dim strSelect As String, strConstruct As New List(Of String)

        Try
            strSelect = "SELECT [fldProductCode], [fldProductEANBarcode], [fldProductGeneralStatement], [fldProductDescription], [fldProductFixWeight], [fldProductMinWeight], [fldProductMaxWeight], [fldProductMSAGrade], [fldProductHungStyle], [fldMSAGrillGradeID], [fldMSACornGradeID], [fldMSARoastGradeID], [fldMSAStirFryGradeID], [fldMSASlowCookGradeID], [fldMSAThinSliceGradeID], [fldProductActive], [fldProductEnterPieces], [fldProductPrice], [fldProductUseExpiry], [fldProductTareWeight], [fldProductTypeID], [fldProductTax], [fldProductWeightBase], [fldSpecieCode], [fldProductPackage], [fldProductGrade], [fldProductAccountingCode], [fldProductMinLevel], [fldProductValue], [fldProductLevel], [fldProductPieces], [fldProductLevelWeight], [fldProductMaxLevel2], [fldProductLastWarning], [fldProductTriger], [fldProductLastPrint], [fldProductLevelDays2], [fldProductLevelDays], [fldProductMaxLevel], [fldProductMinLevel2], [fldProductPicked], [fldProductShelfSize], [fldProductCounter], [fldProductLocationID], [fldProductCustCode], [fldProductNonInventory], [fldProductPackets], [fldProductPacked], [fldProductNutritionAllergens], [fldProductNutritionIngredients], [fldProductNutritionPotassium], [fldProductNutritionSodium], [fldProductNutritionSugars], [fldProductNutritionCarbTotal], [fldProductNutritionFat], [fldProductNutritionProtein], [fldProductNutritionEnergy], [fldProductNutritionSize], [fldProductNutritionServes], [fldProductCategoryID], [fldProductNutritionFatTotal], [fldProductPackedWeight], [fldPriceRetailCost], [fldPriceRetailPrice1], [fldPriceRetailPrice2], [fldPriceRetailPrice3], [fldPriceRetailPrice4], [fldPriceRetailPrice5], [fldPriceRetailPrice6], [fldProductRetailReadyDescription], [fldProductRetailReadyPackage], [fldProductPickedTarget], [fldProductPickedTargetWeight], [fldProductRetailReadyFixWeight], [fldPriceRetailPrice7], [fldPriceRetailPrice8], [fldPriceRetailPrice9], [fldPriceRetailPrice10], [fldProductPiecesDependent], [fldProductHideReplenishment], [fldProductWarningDays], [fldProductFrozen], [fldProductExport], [fldMSAYakinikuGradeID], [fldMSAShabuShabuGradeID], [ProductIsSynch], [ProductLabel] FROM [PRODUCT]"

            ' The operator for each parameter is chosen by the runtime type of its Value, not by
            ' the column's type.
            For Each param As SqlParameter In aspParams

                If Not param.ParameterName.StartsWith("@") Then _
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & _
                                                    param.ParameterName)

                ' String values get LIKE, so % and _ in them act as wildcards. Anything else,
                ' including a Value of Nothing or DBNull.Value, gets '='. For
                ' @fldProductDescription = "Beef%" and @fldProductActive = True, the clause is
                ' "[fldProductDescription] LIKE @fldProductDescription AND [fldProductActive] =
                ' @fldProductActive". A string without wildcards matches as equality does, but any
                ' % or _ inside it still acts as a wildcard.
                If TypeOf (param.Value) Is String Then
                    strConstruct.Add("[" & param.ParameterName.Trim("@"c) & "] LIKE " & _
                                     param.ParameterName)
                Else
                    strConstruct.Add("[" & param.ParameterName.Trim("@"c) & "] = " & _
                                     param.ParameterName)
                End If
            Next

            ' No parameters means no WHERE clause, so the first row of the whole table is
            ' returned.
            If strConstruct.Count > 0 Then _
                strSelect &= " WHERE " & Join(strConstruct.ToArray, " AND ")

            Using cn As New SqlConnection(g_strConnectionString)
                cn.Open()

                Using cmd As New SqlCommand(strSelect, cn)
                    ' These are the caller's own parameter objects, attached just as in the
                    ' exact-match read.
                    cmd.Parameters.AddRange(aspParams)

                    Using da As New SqlDataAdapter(cmd)
                        Using dt As New clsDtPRODUCT
                            da.Fill(dt)

                            ' Only the first of possibly many matches is returned. This matters
                            ' more here, because a pattern often matches several rows.
                            If dt.Rows.Count > 0 Then _
                                drResult = CType(dt.Rows(0), clsDrPRODUCT)
                        End Using
                    End Using
                End Using

                cn.Close()
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            ' A rejected parameter name and any SQL error both end here, wrapped with this prefix.
            Throw New ApplicationException("clsDbPRODUCT.GetDataRow: Error retrieving data from table " & _
                                           """PRODUCT"": " & ex.Message, ex)
        End Try

        Return drResult
    End Function

    ''' <summary>
    ''' Retrieves record from table PRODUCT.
    ''' </summary>
    ''' <returns>A clsDrPRODUCT object</returns>
    ''' <remarks></remarks>
    Friend Shared Function GetDataRow(ByVal strfldProductCode As String) As clsDrPRODUCT
        ' This stays Nothing when no product has this code.
        Dim drResult As clsDrPRODUCT = Nothing
        Dim strSelect As String

        Try
            ' The key filter is written into the text, and only its value travels as a parameter.
            strSelect = "SELECT [fldProductCode], [fldProductEANBarcode], [fldProductGeneralStatement], [fldProductDescription], [fldProductFixWeight], [fldProductMinWeight], [fldProductMaxWeight], [fldProductMSAGrade], [fldProductHungStyle], [fldMSAGrillGradeID], [fldMSACornGradeID], [fldMSARoastGradeID], [fldMSAStirFryGradeID], [fldMSASlowCookGradeID], [fldMSAThinSliceGradeID], [fldProductActive], [fldProductEnterPieces], [fldProductPrice], [fldProductUseExpiry], [fldProductTareWeight], [fldProductTypeID], [fldProductTax], [fldProductWeightBase], [fldSpecieCode], [fldProductPackage], [fldProductGrade], [fldProductAccountingCode], [fldProductMinLevel], [fldProductValue], [fldProductLevel], [fldProductPieces], [fldProductLevelWeight], [fldProductMaxLevel2], [fldProductLastWarning], [fldProductTriger], [fldProductLastPrint], [fldProductLevelDays2], [fldProductLevelDays], [fldProductMaxLevel], [fldProductMinLevel2], [fldProductPicked], [fldProductShelfSize], [fldProductCounter], [fldProductLocationID], [fldProductCustCode], [fldProductNonInventory], [fldProductPackets], [fldProductPacked], [fldProductNutritionAllergens], [fldProductNutritionIngredients], [fldProductNutritionPotassium], [fldProductNutritionSodium], [fldProductNutritionSugars], [fldProductNutritionCarbTotal], [fldProductNutritionFat], [fldProductNutritionProtein], [fldProductNutritionEnergy], [fldProductNutritionSize], [fldProductNutritionServes], [fldProductCategoryID], [fldProductNutritionFatTotal], [fldProductPackedWeight], [fldPriceRetailCost], [fldPriceRetailPrice1], [fldPriceRetailPrice2], [fldPriceRetailPrice3], [fldPriceRetailPrice4], [fldPriceRetailPrice5], [fldPriceRetailPrice6], [fldProductRetailReadyDescription], [fldProductRetailReadyPackage], [fldProductPickedTarget], [fldProductPickedTargetWeight], [fldProductRetailReadyFixWeight], [fldPriceRetailPrice7], [fldPriceRetailPrice8], [fldPriceRetailPrice9], [fldPriceRetailPrice10], [fldProductPiecesDependent], [fldProductHideReplenishment], [fldProductWarningDays], [fldProductFrozen], [fldProductExport], [fldMSAYakinikuGradeID], [fldMSAShabuShabuGradeID], [ProductIsSynch], [ProductLabel] FROM [PRODUCT] WHERE [fldProductCode] = @fldProductCode"

            Using cn As New SqlConnection(g_strConnectionString)
                cn.Open()

                Using cmd As New SqlCommand(strSelect, cn)
                    ' AddWithValue infers NVarChar from the String, whereas Update types the same
                    ' key as VarChar. A Nothing code leaves the parameter without a value, which
                    ' SQL Server rejects as not supplied. The call then fails with a wrapped
                    ' exception rather than returning Nothing.
                    cmd.Parameters.AddWithValue("@fldProductCode", strfldProductCode)

                    Using da As New SqlDataAdapter(cmd)
                        Using dt As New clsDtPRODUCT
                            da.Fill(dt)
                            ' If fldProductCode holds duplicates, the first matching row returned
                            ' is kept.
                            If dt.Rows.Count > 0 Then _
                                drResult = CType(dt.Rows(0), clsDrPRODUCT)
                        End Using
                    End Using
                End Using

                cn.Close()
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbPRODUCT.GetDataRow: Error retrieving data from table " & _
                                           """PRODUCT"": " & ex.Message, ex)
        End Try

        Return drResult
    End Function

    ''' <summary>
    ''' Retrieves records from table PRODUCT.
    ''' </summary>
    ''' <returns>A clsDtPRODUCT object</returns>
    ''' <remarks></remarks>
    Friend Shared Function GetDataTable() As clsDtPRODUCT
        ' This is assigned only inside the Try, and any failure throws, so the final Return never
        ' sees it unset.
        Dim dtResult As clsDtPRODUCT
        Dim strSelect As String

        Try
            ' Every row and every column of PRODUCT is loaded at once.
            strSelect = "SELECT [fldProductCode], [fldProductEANBarcode], [fldProductGeneralStatement], [fldProductDescription], [fldProductFixWeight], [fldProductMinWeight], [fldProductMaxWeight], [fldProductMSAGrade], [fldProductHungStyle], [fldMSAGrillGradeID], [fldMSACornGradeID], [fldMSARoastGradeID], [fldMSAStirFryGradeID], [fldMSASlowCookGradeID], [fldMSAThinSliceGradeID], [fldProductActive], [fldProductEnterPieces], [fldProductPrice], [fldProductUseExpiry], [fldProductTareWeight], [fldProductTypeID], [fldProductTax], [fldProductWeightBase], [fldSpecieCode], [fldProductPackage], [fldProductGrade], [fldProductAccountingCode], [fldProductMinLevel], [fldProductValue], [fldProductLevel], [fldProductPieces], [fldProductLevelWeight], [fldProductMaxLevel2], [fldProductLastWarning], [fldProductTriger], [fldProductLastPrint], [fldProductLevelDays2], [fldProductLevelDays], [fldProductMaxLevel], [fldProductMinLevel2], [fldProductPicked], [fldProductShelfSize], [fldProductCounter], [fldProductLocationID], [fldProductCustCode], [fldProductNonInventory], [fldProductPackets], [fldProductPacked], [fldProductNutritionAllergens], [fldProductNutritionIngredients], [fldProductNutritionPotassium], [fldProductNutritionSodium], [fldProductNutritionSugars], [fldProductNutritionCarbTotal], [fldProductNutritionFat], [fldProductNutritionProtein], [fldProductNutritionEnergy], [fldProductNutritionSize], [fldProductNutritionServes], [fldProductCategoryID], [fldProductNutritionFatTotal], [fldProductPackedWeight], [fldPriceRetailCost], [fldPriceRetailPrice1], [fldPriceRetailPrice2], [fldPriceRetailPrice3], [fldPriceRetailPrice4], [fldPriceRetailPrice5], [fldPriceRetailPrice6], [fldProductRetailReadyDescription], [fldProductRetailReadyPackage], [fldProductPickedTarget], [fldProductPickedTargetWeight], [fldProductRetailReadyFixWeight], [fldPriceRetailPrice7], [fldPriceRetailPrice8], [fldPriceRetailPrice9], [fldPriceRetailPrice10], [fldProductPiecesDependent], [fldProductHideReplenishment], [fldProductWarningDays], [fldProductFrozen], [fldProductExport], [fldMSAYakinikuGradeID], [fldMSAShabuShabuGradeID], [ProductIsSynch], [ProductLabel] FROM [PRODUCT]"

            Using cn As New SqlConnection(g_strConnectionString)
                cn.Open()

                Using cmd As New SqlCommand(strSelect, cn)
                    Using da As New SqlDataAdapter(cmd)
                        ' The table is created outside any Using block because it is handed to the
                        ' caller, who then owns it. An empty PRODUCT yields an empty table, not
                        ' Nothing.
                        dtResult = New clsDtPRODUCT
                        ' Fill finds the connection already open, so it leaves it open for the
                        ' Close that follows.
                        da.Fill(dtResult)
                    End Using
                End Using

                cn.Close()
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbPRODUCT.GetDataTable: Error retrieving data from table " & _
                                           """PRODUCT"": " & ex.Message, ex)
        End Try

        ' The filled table is returned undisposed for the caller to use and release.
        Return dtResult
    End Function

    ''' <summary>
    ''' Retrieves records from table PRODUCT.
    ''' </summary>
    ''' <returns>A clsDtPRODUCT object</returns>
    ''' <remarks></remarks>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String) As clsDtPRODUCT
        Dim dtResult As clsDtPRODUCT
        Dim strSelect As String

        Try
            ' The ORDER BY text is joined straight into the SQL, so it may contain only a
            ' comma-separated list of column names, plain, bracketed or dotted, each optionally
            ' followed by ASC or DESC. "[fldProductDescription]
            ' DESC, fldProductCode" passes, while any quote, semicolon, parenthesis, hyphen or
            ' other word is rejected. Nothing or an empty string passes the check but leaves
            ' ORDER BY with no expression, so the query fails. The rejection is caught below
            ' and wrapped again.
            If strOrderBy IsNot Nothing AndAlso Not Regex.IsMatch(strOrderBy, _
                    "^\s*(?:(?:\[[\w\s]+\]|\w+)(?:\.(?:\[[\w\s]+\]|\w+))*(?:\s+(?:ASC|DESC))?" & _
                    "(?:\s*,\s*(?:\[[\w\s]+\]|\w+)(?:\.(?:\[[\w\s]+\]|\w+))*(?:\s+(?:ASC|DESC))?)*)?\s*$", _
                    RegexOptions.IgnoreCase) Then _
                Throw New ApplicationException("Invalid sort expression: " & strOrderBy)

            ' The checked text follows ORDER BY unchanged. For example, "fldProductCode DESC"
            ' gives "... FROM [PRODUCT] ORDER BY fldProductCode DESC". A well-formed name that is
            ' not a column passes the check and fails only on the server.
            strSelect = "SELECT [fldProductCode], [fldProductEANBarcode], [fldProductGeneralStatement], [fldProductDescription], [fldProductFixWeight], [fldProductMinWeight], [fldProductMaxWeight], [fldProductMSAGrade], [fldProductHungStyle], [fldMSAGrillGradeID], [fldMSACornGradeID], [fldMSARoastGradeID], [fldMSAStirFryGradeID], [fldMSASlowCookGradeID], [fldMSAThinSliceGradeID], [fldProductActive], [fldProductEnterPieces], [fldProductPrice], [fldProductUseExpiry], [fldProductTareWeight], [fldProductTypeID], [fldProductTax], [fldProductWeightBase], [fldSpecieCode], [fldProductPackage], [fldProductGrade], [fldProductAccountingCode], [fldProductMinLevel], [fldProductValue], [fldProductLevel], [fldProductPieces], [fldProductLevelWeight], [fldProductMaxLevel2], [fldProductLastWarning], [fldProductTriger], [fldProductLastPrint], [fldProductLevelDays2], [fldProductLevelDays], [fldProductMaxLevel], [fldProductMinLevel2], [fldProductPicked], [fldProductShelfSize], [fldProductCounter], [fldProductLocationID], [fldProductCustCode], [fldProductNonInventory], [fldProductPackets], [fldProductPacked], [fldProductNutritionAllergens], [fldProductNutritionIngredients], [fldProductNutritionPotassium], [fldProductNutritionSodium], [fldProductNutritionSugars], [fldProductNutritionCarbTotal], [fldProductNutritionFat], [fldProductNutritionProtein], [fldProductNutritionEnergy], [fldProductNutritionSize], [fldProductNutritionServes], [fldProductCategoryID], [fldProductNutritionFatTotal], [fldProductPackedWeight], [fldPriceRetailCost], [fldPriceRetailPrice1], [fldPriceRetailPrice2], [fldPriceRetailPrice3], [fldPriceRetailPrice4], [fldPriceRetailPrice5], [fldPriceRetailPrice6], [fldProductRetailReadyDescription], [fldProductRetailReadyPackage], [fldProductPickedTarget], [fldProductPickedTargetWeight], [fldProductRetailReadyFixWeight], [fldPriceRetailPrice7], [fldPriceRetailPrice8], [fldPriceRetailPrice9], [fldPriceRetailPrice10], [fldProductPiecesDependent], [fldProductHideReplenishment], [fldProductWarningDays], [fldProductFrozen], [fldProductExport], [fldMSAYakinikuGradeID], [fldMSAShabuShabuGradeID], [ProductIsSynch], [ProductLabel] FROM [PRODUCT] ORDER BY " & strOrderBy

            Using cn As New SqlConnection(g_strConnectionString)
                cn.Open()

                Using cmd As New SqlCommand(strSelect, cn)
                    Using da As New SqlDataAdapter(cmd)
                        ' As in GetDataTable, the filled table passes to the caller undisposed,
                        ' and its rows keep the order the server returned.
                        dtResult = New clsDtPRODUCT
                        da.Fill(dtResult)
                    End Using
                End Using

                cn.Close()
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            ' A rejected sort expression also ends here, so its message appears after this prefix,
            ' wrapped a second time.
            Throw New ApplicationException("clsDbPRODUCT.GetDataTable: Error retrieving data from table " & _
                                           """PRODUCT"": " & ex.Message, ex)
        End Try

        Return dtResult
    End Function

#End Region

End Class
