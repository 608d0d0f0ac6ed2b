' Reads rows of the PRODUCT table into a new clsDtPRODUCT through a SqlDataAdapter, using a
' SqlConnection the caller supplies. The functions share one column list and differ only in how
' they finish the SQL: no filter, a caller-written ORDER BY clause, an equality WHERE built from
' parameter names, LIKE for string-valued parameters, or a lookup by one product code. Each one
' wraps any failure except a thread abort in an ApplicationException and keeps the original as its
' inner exception, so callers get one exception type for database errors. The caller owns the
' connection, and Fill opens or closes it as needed.
Imports System.Data.SqlClient

Partial Friend NotInheritable Class clsDbPRODUCT

    '----------------------------------------------------------------------------------------------------
    Friend Shared Function GetDataTable( _
            ByVal scConnection As SqlConnection _
            ) As clsDtPRODUCT

        ' Returns all rows with no filter or ordering, so the row order is whatever the server
        ' produces. An empty table gives an empty clsDtPRODUCT rather than Nothing.
        Try

            ' The same column list is written out in full in every function of this class, so a
            ' column added to or renamed in PRODUCT has to be changed in each copy. Fill matches
            ' the result columns to the clsDtPRODUCT columns by name.
            Dim strSql As String = "SELECT [fldProductCode], [fldProductEANBarcode], [fldProductGeneralStatement], [fldProductDescription], [fldProductFixWeight], [fldProductMinWeight], [fldProductMaxWeight], [fldProductMSAGrade], [fldProductHungStyle], [fldMSAGrillGradeID], [fldMSACornGradeID], [fldMSARoastGradeID], [fldMSAStirFryGradeID], [fldMSASlowCookGradeID], [fldMSAThinSliceGradeID], [fldProductActive], [fldProductEnterPieces], [fldProductPrice], [fldProductUseExpiry], [fldProductTareWeight], [fldProductTypeID], [fldProductTax], [fldProductWeightBase], [fldSpecieCode], [fldProductPackage], [fldProductGrade], [fldProductAccountingCode], [fldProductMinLevel], [fldProductValue], [fldProductLevel], [fldProductPieces], [fldProductLevelWeight], [fldProductMaxLevel2], [fldProductLastWarning], [fldProductTriger], [fldProductLastPrint], [fldProductLevelDays2], [fldProductLevelDays], [fldProductMaxLevel], [fldProductMinLevel2], [fldProductPicked], [fldProductShelfSize], [fldProductCounter], [fldProductLocationID], [fldProductCustCode], [fldProductNonInventory], [fldProductPackets], [fldProductPacked], [fldProductNutritionAllergens], [fldProductNutritionIngredients], [fldProductNutritionPotassium], [fldProductNutritionSodium], [fldProductNutritionSugars], [fldProductNutritionCarbTotal], [fldProductNutritionFat], [fldProductNutritionProtein], [fldProductNutritionEnergy], [fldProductNutritionSize], [fldProductNutritionServes], [fldProductCategoryID], [fldProductNutritionFatTotal], [fldProductPackedWeight], [fldPriceRetailCost], [fldPriceRetailPrice1], [fldPriceRetailPrice2], [fldPriceRetailPrice3], [fldPriceRetailPrice4], [fldPriceRetailPrice5], [fldPriceRetailPrice6], [fldProductRetailReadyDescription], [fldProductRetailReadyPackage], [fldProductPickedTarget], [fldProductPickedTargetWeight], [fldProductRetailReadyFixWeight], [fldPriceRetailPrice7], [fldPriceRetailPrice8], [fldPriceRetailPrice9], [fldPriceRetailPrice10], [fldProductPiecesDependent], [fldProductHideReplenishment], [fldProductWarningDays], [fldProductFrozen], [fldProductExport], [fldMSAYakinikuGradeID], [fldMSAShabuShabuGradeID], [ProductIsSynch], [ProductLabel] FROM [PRODUCT]"

            ' The command and the adapter are both disposed when the Using blocks end, including
            ' when Fill throws. The connection passed in is not disposed here and stays with the
            ' caller.
            Using scCommand As New SqlCommand(strSql, scConnection)
                ' The adapter uses scCommand as its select command, and no insert, update or
                ' delete commands are set on it.
                Using sdaAdapter As New SqlDataAdapter(scCommand)

                    ' Assigning to the function name sets the return value before the fill, so the
                    ' table Fill writes into is the table that gets returned. If Fill throws, the
                    ' Catch below raises an exception instead of returning the partly filled
                    ' table.
                    GetDataTable = New clsDtPRODUCT
                    ' Fill opens the connection if it is closed and closes it again afterwards,
                    ' but it leaves an already open connection open. scCommand.Transaction is
                    ' never set, so SqlClient rejects this command on a connection that has an
                    ' open local transaction, and that error reaches the caller wrapped.
                    sdaAdapter.Fill(GetDataTable)

                End Using
            End Using

        Catch ex As Threading.ThreadAbortException
            ' A thread abort is rethrown unchanged rather than wrapped, so code that watches for
            ' aborts still sees its real type.
            Throw

        Catch ex As Exception
            ' Every other failure, such as a bad column name, a timeout or a lost connection, is
            ' wrapped here. The original message is appended to the new one, and the original
            ' exception is kept as InnerException, so the real cause and its stack trace are not
            ' lost.
            Throw New ApplicationException(String.Concat("clsDbPRODUCT.GetDataTable: ", _
                "Error retrieving data from table ""PRODUCT"": ", _
                ex.Message), ex)

        End Try

    End Function

    '----------------------------------------------------------------------------------------------------
    Friend Shared Function GetDataTableSort( _
            ByVal strOrderBy As String, _
            ByVal scConnection As SqlConnection _
            ) As clsDtPRODUCT

        ' Runs the same query as the unfiltered GetDataTable, with the rows ordered by the clause
        ' the caller passes.
        Try

            ' strOrderBy is appended as raw SQL text after ORDER BY, so it must be a valid
            ' ordering clause, such as [fldProductDescription] DESC or [fldProductCode],
            ' [fldProductPrice]. An empty string leaves ORDER BY with nothing after it, and the
            ' server's syntax error reaches the caller wrapped.
            Dim strSql As String = "SELECT [fldProductCode], [fldProductEANBarcode], [fldProductGeneralStatement], [fldProductDescription], [fldProductFixWeight], [fldProductMinWeight], [fldProductMaxWeight], [fldProductMSAGrade], [fldProductHungStyle], [fldMSAGrillGradeID], [fldMSACornGradeID], [fldMSARoastGradeID], [fldMSAStirFryGradeID], [fldMSASlowCookGradeID], [fldMSAThinSliceGradeID], [fldProductActive], [fldProductEnterPieces], [fldProductPrice], [fldProductUseExpiry], [fldProductTareWeight], [fldProductTypeID], [fldProductTax], [fldProductWeightBase], [fldSpecieCode], [fldProductPackage], [fldProductGrade], [fldProductAccountingCode], [fldProductMinLevel], [fldProductValue], [fldProductLevel], [fldProductPieces], [fldProductLevelWeight], [fldProductMaxLevel2], [fldProductLastWarning], [fldProductTriger], [fldProductLastPrint], [fldProductLevelDays2], [fldProductLevelDays], [fldProductMaxLevel], [fldProductMinLevel2], [fldProductPicked], [fldProductShelfSize], [fldProductCounter], [fldProductLocationID], [fldProductCustCode], [fldProductNonInventory], [fldProductPackets], [fldProductPacked], [fldProductNutritionAllergens], [fldProductNutritionIngredients], [fldProductNutritionPotassium], [fldProductNutritionSodium], [fldProductNutritionSugars], [fldProductNutritionCarbTotal], [fldProductNutritionFat], [fldProductNutritionProtein], [fldProductNutritionEnergy], [fldProductNutritionSize], [fldProductNutritionServes], [fldProductCategoryID], [fldProductNutritionFatTotal], [fldProductPackedWeight], [fldPriceRetailCost], [fldPriceRetailPrice1], [fldPriceRetailPrice2], [fldPriceRetailPrice3], [fldPriceRetailPrice4], [fldPriceRetailPrice5], [fldPriceRetailPrice6], [fldProductRetailReadyDescription], [fldProductRetailReadyPackage], [fldProductPickedTarget], [fldProductPickedTargetWeight], [fldProductRetailReadyFixWeight], [fldPriceRetailPrice7], [fldPriceRetailPrice8], [fldPriceRetailPrice9], [fldPriceRetailPrice10], [fldProductPiecesDependent], [fldProductHideReplenishment], [fldProductWarningDays], [fldProductFrozen], [fldProductExport], [fldMSAYakinikuGradeID], [fldMSAShabuShabuGradeID], [ProductIsSynch], [ProductLabel] FROM [PRODUCT] ORDER BY " & strOrderBy

            Using scCommand As New SqlCommand(strSql, scConnection)
                Using sdaAdapter As New SqlDataAdapter(scCommand)

                    ' The fill step is the same as in GetDataTable; only the SQL text differs.
                    GetDataTableSort = New clsDtPRODUCT
                    sdaAdapter.Fill(GetDataTableSort)

                End Using
            End Using

        Catch ex As Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            ' The message prefix names GetDataTable, as in the other functions, so the inner
            ' exception's stack trace is what shows that this function raised the error.
            Throw New ApplicationException(String.Concat("clsDbPRODUCT.GetDataTable: ", _
                "Error retrieving data from table ""PRODUCT"": ", _
                ex.Message), ex)

        End Try

    End Function

    '----------------------------------------------------------------------------------------------------
    Friend Shared Function GetDataTable( _
            ByVal scConnection As SqlConnection, _
            ByVal ParamArray aspParams As SqlParameter() _
            ) As clsDtPRODUCT

        ' Filters by equality on any number of columns. Each parameter's name, without its
        ' at-sign, is used as the column to compare, so parameter names must match PRODUCT column
        ' names exactly.
        Try

            Dim spCurParam As SqlParameter
            ' Holds one condition per parameter; the conditions are joined with AND later.
            Dim aryWhr As New List(Of String)
            Dim strSql As String

            strSql = "SELECT [fldProductCode], [fldProductEANBarcode], [fldProductGeneralStatement], [fldProductDescription], [fldProductFixWeight], [fldProductMinWeight], [fldProductMaxWeight], [fldProductMSAGrade], [fldProductHungStyle], [fldMSAGrillGradeID], [fldMSACornGradeID], [fldMSARoastGradeID], [fldMSAStirFryGradeID], [fldMSASlowCookGradeID], [fldMSAThinSliceGradeID], [fldProductActive], [fldProductEnterPieces], [fldProductPrice], [fldProductUseExpiry], [fldProductTareWeight], [fldProductTypeID], [fldProductTax], [fldProductWeightBase], [fldSpecieCode], [fldProductPackage], [fldProductGrade], [fldProductAccountingCode], [fldProductMinLevel], [fldProductValue], [fldProductLevel], [fldProductPieces], [fldProductLevelWeight], [fldProductMaxLevel2], [fldProductLastWarning], [fldProductTriger], [fldProductLastPrint], [fldProductLevelDays2], [fldProductLevelDays], [fldProductMaxLevel], [fldProductMinLevel2], [fldProductPicked], [fldProductShelfSize], [fldProductCounter], [fldProductLocationID], [fldProductCustCode], [fldProductNonInventory], [fldProductPackets], [fldProductPacked], [fldProductNutritionAllergens], [fldProductNutritionIngredients], [fldProductNutritionPotassium], [fldProductNutritionSodium], [fldProductNutritionSugars], [fldProductNutritionCarbTotal], [fldProductNutritionFat], [fldProductNutritionProtein], [fldProductNutritionEnergy], [fldProductNutritionSize], [fldProductNutritionServes], [fldProductCategoryID], [fldProductNutritionFatTotal], [fldProductPackedWeight], [fldPriceRetailCost], [fldPriceRetailPrice1], [fldPriceRetailPrice2], [fldPriceRetailPrice3], [fldPriceRetailPrice4], [fldPriceRetailPrice5], [fldPriceRetailPrice6], [fldProductRetailReadyDescription], [fldProductRetailReadyPackage], [fldProductPickedTarget], [fldProductPickedTargetWeight], [fldProductRetailReadyFixWeight], [fldPriceRetailPrice7], [fldPriceRetailPrice8], [fldPriceRetailPrice9], [fldPriceRetailPrice10], [fldProductPiecesDependent], [fldProductHideReplenishment], [fldProductWarningDays], [fldProductFrozen], [fldProductExport], [fldMSAYakinikuGradeID], [fldMSAShabuShabuGradeID], [ProductIsSynch], [ProductLabel] FROM [PRODUCT]"

            ' For example, parameters @fldSpecieCode and @fldProductActive give WHERE
            ' [fldSpecieCode] = @fldSpecieCode AND [fldProductActive] = @fldProductActive. With no
            ' parameters the loop adds nothing, and the query returns all rows, the same as the
            ' first GetDataTable.
            For Each spCurParam In aspParams
                ' A name without a leading at-sign is refused before any SQL runs. The
                ' ApplicationException thrown here is caught below and wrapped again, so the
                ' caller sees this message inside the general retrieval error.
                If Not spCurParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException(String.Concat( _
                        "Parameter name missing leading '@'. Parameter: ", _
                        spCurParam.ParameterName))
                End If

                ' Trim removes at-signs from both ends of the name, so @fldProductCode becomes the
                ' column [fldProductCode]. The full parameter name is reused unchanged as the
                ' placeholder on the right-hand side.
                aryWhr.Add(String.Concat("[", spCurParam.ParameterName.Trim("@"c), _
                    "] = ", spCurParam.ParameterName))
            Next spCurParam

            ' WHERE is added only when at least one condition exists, so an empty parameter list
            ' never produces an empty WHERE clause.
            If aryWhr.Count > 0 Then strSql = String.Concat(strSql, _
                " WHERE ", Join(aryWhr.ToArray, " AND "))

            ' The command is built only after the SQL text is complete, because the WHERE clause
            ' depends on every parameter passing the check above.
            Using scCommand As New SqlCommand(strSql, scConnection)
                ' The caller's own parameter objects are added to this command, so their values
                ' and types go to the server as given. AddRange rejects a parameter that already
                ' belongs to another command's collection.
                scCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlDataAdapter(scCommand)

                    ' A filter that matches nothing gives an empty table, not Nothing.
                    GetDataTable = New clsDtPRODUCT
                    sdaAdapter.Fill(GetDataTable)

                End Using
            End Using

        Catch ex As Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException(String.Concat("clsDbPRODUCT.GetDataTable: ", _
                "Error retrieving data from table ""PRODUCT"": ", _
                ex.Message), ex)

        End Try

    End Function

    '----------------------------------------------------------------------------------------------------
    Friend Shared Function GetDataTableSort( _
            ByVal strOrderBy As String, _
            ByVal scConnection As SqlConnection, _
            ByVal ParamArray aspParams As SqlParameter() _
            ) As clsDtPRODUCT

        ' Combines the equality filter of the parameterized GetDataTable with the raw ORDER BY
        ' text of the first GetDataTableSort.
        Try

            Dim spCurParam As SqlParameter
            Dim aryWhr As New List(Of String)
            Dim strSql As String

            strSql = "SELECT [fldProductCode], [fldProductEANBarcode], [fldProductGeneralStatement], [fldProductDescription], [fldProductFixWeight], [fldProductMinWeight], [fldProductMaxWeight], [fldProductMSAGrade], [fldProductHungStyle], [fldMSAGrillGradeID], [fldMSACornGradeID], [fldMSARoastGradeID], [fldMSAStirFryGradeID], [fldMSASlowCookGradeID], [fldMSAThinSliceGradeID], [fldProductActive], [fldProductEnterPieces], [fldProductPrice], [fldProductUseExpiry], [fldProductTareWeight], [fldProductTypeID], [fldProductTax], [fldProductWeightBase], [fldSpecieCode], [fldProductPackage], [fldProductGrade], [fldProductAccountingCode], [fldProductMinLevel], [fldProductValue], [fldProductLevel], [fldProductPieces], [fldProductLevelWeight], [fldProductMaxLevel2], [fldProductLastWarning], [fldProductTriger], [fldProductLastPrint], [fldProductLevelDays2], [fldProductLevelDays], [fldProductMaxLevel], [fldProductMinLevel2], [fldProductPicked], [fldProductShelfSize], [fldProductCounter], [fldProductLocationID], [fldProductCustCode], [fldProductNonInventory], [fldProductPackets], [fldProductPacked], [fldProductNutritionAllergens], [fldProductNutritionIngredients], [fldProductNutritionPotassium], [fldProductNutritionSodium], [fldProductNutritionSugars], [fldProductNutritionCarbTotal], [fldProductNutritionFat], [fldProductNutritionProtein], [fldProductNutritionEnergy], [fldProductNutritionSize], [fldProductNutritionServes], [fldProductCategoryID], [fldProductNutritionFatTotal], [fldProductPackedWeight], [fldPriceRetailCost], [fldPriceRetailPrice1], [fldPriceRetailPrice2], [fldPriceRetailPrice3], [fldPriceRetailPrice4], [fldPriceRetailPrice5], [fldPriceRetailPrice6], [fldProductRetailReadyDescription], [fldProductRetailReadyPackage], [fldProductPickedTarget], [fldProductPickedTargetWeight], [fldProductRetailReadyFixWeight], [fldPriceRetailPrice7], [fldPriceRetailPrice8], [fldPriceRetailPrice9], [fldPriceRetailPrice10], [fldProductPiecesDependent], [fldProductHideReplenishment], [fldProductWarningDays], [fldProductFrozen], [fldProductExport], [fldMSAYakinikuGradeID], [fldMSAShabuShabuGradeID], [ProductIsSynch], [ProductLabel] FROM [PRODUCT]"

            ' Each parameter is checked and turned into a condition before anything is sent to the
            ' server, so one bad name stops the whole query.
            For Each spCurParam In aspParams
                If Not spCurParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException(String.Concat( _
                        "Parameter name missing leading '@'. Parameter: ", _
                        spCurParam.ParameterName))
                End If

                ' The same rule applies here: the column compared is the parameter name with its
                ' at-signs removed.
                aryWhr.Add(String.Concat("[", spCurParam.ParameterName.Trim("@"c), _
                    "] = ", spCurParam.ParameterName))
            Next spCurParam

            If aryWhr.Count > 0 Then strSql = String.Concat(strSql, _
                " WHERE ", Join(aryWhr.ToArray, " AND "))

            ' ORDER BY comes after the optional WHERE, as SQL requires. With no parameters the
            ' text ends in FROM [PRODUCT] ORDER BY, followed by strOrderBy.
            strSql = String.Concat(strSql, " ORDER BY ", strOrderBy)

            Using scCommand As New SqlCommand(strSql, scConnection)
                ' The parameters are attached once the SQL text is final. Their names always match
                ' the placeholders in the WHERE clause, because the placeholders were copied from
                ' these same names.
                scCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlDataAdapter(scCommand)

                    GetDataTableSort = New clsDtPRODUCT
                    sdaAdapter.Fill(GetDataTableSort)

                End Using
            End Using

        Catch ex As Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            ' The message prefix is the same shared text as in the other functions.
            Throw New ApplicationException(String.Concat("clsDbPRODUCT.GetDataTable: ", _
                "Error retrieving data from table ""PRODUCT"": ", _
                ex.Message), ex)

        End Try

    End Function

    '----------------------------------------------------------------------------------------------------
    Friend Shared Function GetDataTableLike( _
            ByVal scConnection As SqlConnection, _
            ByVal ParamArray aspParams As SqlParameter() _
            ) As clsDtPRODUCT

        ' Works like the parameterized GetDataTable, except that a parameter whose Value is a
        ' String is compared with LIKE, so the caller controls matching through wildcards in the
        ' value.
        Try

            Dim spCurParam As SqlParameter
            Dim aryWhr As New List(Of String)
            Dim strSql As String

            strSql = "SELECT [fldProductCode], [fldProductEANBarcode], [fldProductGeneralStatement], [fldProductDescription], [fldProductFixWeight], [fldProductMinWeight], [fldProductMaxWeight], [fldProductMSAGrade], [fldProductHungStyle], [fldMSAGrillGradeID], [fldMSACornGradeID], [fldMSARoastGradeID], [fldMSAStirFryGradeID], [fldMSASlowCookGradeID], [fldMSAThinSliceGradeID], [fldProductActive], [fldProductEnterPieces], [fldProductPrice], [fldProductUseExpiry], [fldProductTareWeight], [fldProductTypeID], [fldProductTax], [fldProductWeightBase], [fldSpecieCode], [fldProductPackage], [fldProductGrade], [fldProductAccountingCode], [fldProductMinLevel], [fldProductValue], [fldProductLevel], [fldProductPieces], [fldProductLevelWeight], [fldProductMaxLevel2], [fldProductLastWarning], [fldProductTriger], [fldProductLastPrint], [fldProductLevelDays2], [fldProductLevelDays], [fldProductMaxLevel], [fldProductMinLevel2], [fldProductPicked], [fldProductShelfSize], [fldProductCounter], [fldProductLocationID], [fldProductCustCode], [fldProductNonInventory], [fldProductPackets], [fldProductPacked], [fldProductNutritionAllergens], [fldProductNutritionIngredients], [fldProductNutritionPotassium], [fldProductNutritionSodium], [fldProductNutritionSugars], [fldProductNutritionCarbTotal], [fldProductNutritionFat], [fldProductNutritionProtein], [fldProductNutritionEnergy], [fldProductNutritionSize], [fldProductNutritionServes], [fldProductCategoryID], [fldProductNutritionFatTotal], [fldProductPackedWeight], [fldPriceRetailCost], [fldPriceRetailPrice1], [fldPriceRetailPrice2], [fldPriceRetailPrice3], [fldPriceRetailPrice4], [fldPriceRetailPrice5], [fldPriceRetailPrice6], [fldProductRetailReadyDescription], [fldProductRetailReadyPackage], [fldProductPickedTarget], [fldProductPickedTargetWeight], [fldProductRetailReadyFixWeight], [fldPriceRetailPrice7], [fldPriceRetailPrice8], [fldPriceRetailPrice9], [fldPriceRetailPrice10], [fldProductPiecesDependent], [fldProductHideReplenishment], [fldProductWarningDays], [fldProductFrozen], [fldProductExport], [fldMSAYakinikuGradeID], [fldMSAShabuShabuGradeID], [ProductIsSynch], [ProductLabel] FROM [PRODUCT]"

            ' The at-sign check is the same as in the equality functions and runs before the
            ' choice between LIKE and equality.
            For Each spCurParam In aspParams
                If Not spCurParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException(String.Concat( _
                        "Parameter name missing leading '@'. Parameter: ", _
                        spCurParam.ParameterName))
                End If

                ' The choice depends on the runtime type of Value, not on the parameter's
                ' SqlDbType. A value of %beef% gives [fldProductDescription] LIKE
                ' @fldProductDescription and matches descriptions containing beef under the
                ' column's collation. A value of 12, a Boolean, Nothing or DBNull is not a String,
                ' so it gets an equality test. A string with no wildcard matches only the same
                ' text.
                If TypeOf spCurParam.Value Is String Then aryWhr.Add( _
                    String.Concat("[", spCurParam.ParameterName.Trim("@"c), _
                        "] LIKE ", spCurParam.ParameterName)) _
                Else aryWhr.Add(String.Concat("[", _
                    spCurParam.ParameterName.Trim("@"c), "] = ", _
                    spCurParam.ParameterName))
            Next spCurParam

            ' Conditions of both kinds are joined with AND, so a row is returned only when it
            ' satisfies every parameter.
            If aryWhr.Count > 0 Then strSql = String.Concat(strSql, _
                " WHERE ", Join(aryWhr.ToArray, " AND "))

            Using scCommand As New SqlCommand(strSql, scConnection)
                ' The parameter values are sent as given. Wildcard characters are not added or
                ' escaped here.
                scCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlDataAdapter(scCommand)

                    GetDataTableLike = New clsDtPRODUCT
                    sdaAdapter.Fill(GetDataTableLike)

                End Using
            End Using

        Catch ex As Threading.ThreadAbortException
            ' A thread abort is rethrown as itself, the same as in the other functions.
            Throw

        Catch ex As Exception
            Throw New ApplicationException(String.Concat("clsDbPRODUCT.GetDataTable: ", _
                "Error retrieving data from table ""PRODUCT"": ", _
                ex.Message), ex)

        End Try

    End Function

    '----------------------------------------------------------------------------------------------------
    Friend Shared Function GetDataTableLikeSort( _
            ByVal strOrderBy As String, _
            ByVal scConnection As SqlConnection, _
            ByVal ParamArray aspParams As SqlParameter() _
            ) As clsDtPRODUCT

        ' Applies the same LIKE-or-equality filter as GetDataTableLike, then the caller's ORDER BY
        ' text.
        Try

            Dim spCurParam As SqlParameter
            Dim aryWhr As New List(Of String)
            Dim strSql As String

            strSql = "SELECT [fldProductCode], [fldProductEANBarcode], [fldProductGeneralStatement], [fldProductDescription], [fldProductFixWeight], [fldProductMinWeight], [fldProductMaxWeight], [fldProductMSAGrade], [fldProductHungStyle], [fldMSAGrillGradeID], [fldMSACornGradeID], [fldMSARoastGradeID], [fldMSAStirFryGradeID], [fldMSASlowCookGradeID], [fldMSAThinSliceGradeID], [fldProductActive], [fldProductEnterPieces], [fldProductPrice], [fldProductUseExpiry], [fldProductTareWeight], [fldProductTypeID], [fldProductTax], [fldProductWeightBase], [fldSpecieCode], [fldProductPackage], [fldProductGrade], [fldProductAccountingCode], [fldProductMinLevel], [fldProductValue], [fldProductLevel], [fldProductPieces], [fldProductLevelWeight], [fldProductMaxLevel2], [fldProductLastWarning], [fldProductTriger], [fldProductLastPrint], [fldProductLevelDays2], [fldProductLevelDays], [fldProductMaxLevel], [fldProductMinLevel2], [fldProductPicked], [fldProductShelfSize], [fldProductCounter], [fldProductLocationID], [fldProductCustCode], [fldProductNonInventory], [fldProductPackets], [fldProductPacked], [fldProductNutritionAllergens], [fldProductNutritionIngredients], [fldProductNutritionPotassium], [fldProductNutritionSodium], [fldProductNutritionSugars], [fldProductNutritionCarbTotal], [fldProductNutritionFat], [fldProductNutritionProtein], [fldProductNutritionEnergy], [fldProductNutritionSize], [fldProductNutritionServes], [fldProductCategoryID], [fldProductNutritionFatTotal], [fldProductPackedWeight], [fldPriceRetailCost], [fldPriceRetailPrice1], [fldPriceRetailPrice2], [fldPriceRetailPrice3], [fldPriceRetailPrice4], [fldPriceRetailPrice5], [fldPriceRetailPrice6], [fldProductRetailReadyDescription], [fldProductRetailReadyPackage], [fldProductPickedTarget], [fldProductPickedTargetWeight], [fldProductRetailReadyFixWeight], [fldPriceRetailPrice7], [fldPriceRetailPrice8], [fldPriceRetailPrice9], [fldPriceRetailPrice10], [fldProductPiecesDependent], [fldProductHideReplenishment], [fldProductWarningDays], [fldProductFrozen], [fldProductExport], [fldMSAYakinikuGradeID], [fldMSAShabuShabuGradeID], [ProductIsSynch], [ProductLabel] FROM [PRODUCT]"

            For Each spCurParam In aspParams
                If Not spCurParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException(String.Concat( _
                        "Parameter name missing leading '@'. Parameter: ", _
                        spCurParam.ParameterName))
                End If

                ' For each parameter, a String value produces LIKE and any other value produces =,
                ' as in GetDataTableLike.
                If TypeOf spCurParam.Value Is String Then aryWhr.Add( _
                    String.Concat("[", spCurParam.ParameterName.Trim("@"c), _
                        "] LIKE ", spCurParam.ParameterName)) _
                Else aryWhr.Add(String.Concat("[", _
                    spCurParam.ParameterName.Trim("@"c), "] = ", _
                    spCurParam.ParameterName))
            Next spCurParam

            If aryWhr.Count > 0 Then strSql = String.Concat(strSql, _
                " WHERE ", Join(aryWhr.ToArray, " AND "))

            ' For example, a parameter @fldProductDescription with value A% and strOrderBy
            ' [fldProductCode] give WHERE [fldProductDescription] LIKE @fldProductDescription
            ' ORDER BY [fldProductCode].
            strSql = String.Concat(strSql, " ORDER BY ", strOrderBy)

            Using scCommand As New SqlCommand(strSql, scConnection)
                ' Parameters are attached only after both the WHERE and ORDER BY text are
                ' complete.
                scCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlDataAdapter(scCommand)

                    GetDataTableLikeSort = New clsDtPRODUCT
                    sdaAdapter.Fill(GetDataTableLikeSort)

                End Using
            End Using

        Catch ex As Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            ' Failures here carry the same prefix and the inner exception, as in the other
            ' functions.
            Throw New ApplicationException(String.Concat("clsDbPRODUCT.GetDataTable: ", _
                "Error retrieving data from table ""PRODUCT"": ", _
                ex.Message), ex)

        End Try

    End Function

    '----------------------------------------------------------------------------------------------------
    Friend Shared Function GetDataTable( _
            ByVal scConnection As SqlConnection, _
            ByVal strfldProductCode As String) As clsDtPRODUCT

        ' Fetches the rows for one product code. The table holds zero or more rows, and an unknown
        ' code gives an empty table.
        Try

            ' Unlike the ParamArray functions, this WHERE clause is fixed in the text, so only the
            ' parameter's value changes between calls.
            Dim strSql As String = "SELECT [fldProductCode], [fldProductEANBarcode], [fldProductGeneralStatement], [fldProductDescription], [fldProductFixWeight], [fldProductMinWeight], [fldProductMaxWeight], [fldProductMSAGrade], [fldProductHungStyle], [fldMSAGrillGradeID], [fldMSACornGradeID], [fldMSARoastGradeID], [fldMSAStirFryGradeID], [fldMSASlowCookGradeID], [fldMSAThinSliceGradeID], [fldProductActive], [fldProductEnterPieces], [fldProductPrice], [fldProductUseExpiry], [fldProductTareWeight], [fldProductTypeID], [fldProductTax], [fldProductWeightBase], [fldSpecieCode], [fldProductPackage], [fldProductGrade], [fldProductAccountingCode], [fldProductMinLevel], [fldProductValue], [fldProductLevel], [fldProductPieces], [fldProductLevelWeight], [fldProductMaxLevel2], [fldProductLastWarning], [fldProductTriger], [fldProductLastPrint], [fldProductLevelDays2], [fldProductLevelDays], [fldProductMaxLevel], [fldProductMinLevel2], [fldProductPicked], [fldProductShelfSize], [fldProductCounter], [fldProductLocationID], [fldProductCustCode], [fldProductNonInventory], [fldProductPackets], [fldProductPacked], [fldProductNutritionAllergens], [fldProductNutritionIngredients], [fldProductNutritionPotassium], [fldProductNutritionSodium], [fldProductNutritionSugars], [fldProductNutritionCarbTotal], [fldProductNutritionFat], [fldProductNutritionProtein], [fldProductNutritionEnergy], [fldProductNutritionSize], [fldProductNutritionServes], [fldProductCategoryID], [fldProductNutritionFatTotal], [fldProductPackedWeight], [fldPriceRetailCost], [fldPriceRetailPrice1], [fldPriceRetailPrice2], [fldPriceRetailPrice3], [fldPriceRetailPrice4], [fldPriceRetailPrice5], [fldPriceRetailPrice6], [fldProductRetailReadyDescription], [fldProductRetailReadyPackage], [fldProductPickedTarget], [fldProductPickedTargetWeight], [fldProductRetailReadyFixWeight], [fldPriceRetailPrice7], [fldPriceRetailPrice8], [fldPriceRetailPrice9], [fldPriceRetailPrice10], [fldProductPiecesDependent], [fldProductHideReplenishment], [fldProductWarningDays], [fldProductFrozen], [fldProductExport], [fldMSAYakinikuGradeID], [fldMSAShabuShabuGradeID], [ProductIsSynch], [ProductLabel] FROM [PRODUCT] WHERE [fldProductCode] = @fldProductCode"

            Using scCommand As New SqlCommand(strSql, scConnection)
                ' AddWithValue infers the parameter type from the String argument and sends it as
                ' Unicode text. A code of Nothing leaves the parameter with no value, so SqlClient
                ' reports it as not supplied, and that error arrives wrapped by the Catch below.
                scCommand.Parameters.AddWithValue("@fldProductCode", strfldProductCode)
                Using sdaAdapter As New SqlDataAdapter(scCommand)

                    GetDataTable = New clsDtPRODUCT
                    sdaAdapter.Fill(GetDataTable)

                End Using
            End Using

        Catch ex As Threading.ThreadAbortException
            ' A thread abort passes through unwrapped here as well.
            Throw

        Catch ex As Exception
            ' A failed lookup is reported with the same wrapped message as the other functions,
            ' and the product code is not included in that message.
            Throw New ApplicationException(String.Concat("clsDbPRODUCT.GetDataTable: ", _
                "Error retrieving data from table ""PRODUCT"": ", _
                ex.Message), ex)

        End Try

    End Function

End Class
