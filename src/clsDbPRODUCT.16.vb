' Reads rows of the PRODUCT table into the typed clsDtPRODUCT table and its clsDrPRODUCT rows,
' using a connection and transaction passed in by the caller, which these methods never dispose.
' Each query method builds a SELECT with the same fixed column list. It can add a WHERE clause
' derived from the names of the SqlParameters the caller supplies: equality, or LIKE for string
' values in the Like variants. The Sort variants also add an ORDER BY text that first passes
' ValidateOrderBy. A SqlDataAdapter then fills a new clsDtPRODUCT; the row methods return its
' first row or Nothing, and the table methods return the whole table. Every failure except a
' thread abort reaches the caller as an ApplicationException wrapping the original error.
Partial Friend NotInheritable Class clsDbPRODUCT


    '================================================================================
    ' GetDataRowLike Overload
    '================================================================================
    Friend Shared Function GetDataRowLike(ByVal scConnection As SqlClient.SqlConnection _
                                    , ByVal stTransaction As SqlClient.SqlTransaction _
                                    , ByVal ParamArray aspParams As System.Data.SqlClient.SqlParameter()) As clsDrPRODUCT

        ' Returns the first PRODUCT row that matches all given parameters, or Nothing when no row
        ' matches. A string value is compared with LIKE and any other value with =. With no
        ' parameters there is no WHERE clause, so the first row of the whole table comes back.
        Dim drReturn As clsDrPRODUCT = Nothing
        ' Everything inside is caught and rewrapped, including the parameter-name check below, so
        ' the caller always sees an ApplicationException whose InnerException holds the first
        ' error.
        Try
            ' SQL command text
            Dim strSQL As String

            ' Parsed parameters
            Dim strParams As New List(Of String)
            ' Each parameter's name, minus its '@', also serves as the column it filters, so a
            ' name must match a PRODUCT column exactly or the server rejects the query.
            Dim spParam As System.Data.SqlClient.SqlParameter

            ' Base SQL command
            strSQL = "SELECT [fldProductCode], [fldProductEANBarcode], [fldProductGeneralStatement], " & _
            "[fldProductDescription], [fldProductFixWeight], [fldProductMinWeight], " & _
            "[fldProductMaxWeight], [fldProductMSAGrade], [fldProductHungStyle], " & _
            "[fldMSAGrillGradeID], [fldMSACornGradeID], [fldMSARoastGradeID], " & _
            "[fldMSAStirFryGradeID], [fldMSASlowCookGradeID], [fldMSAThinSliceGradeID], " & _
            "[fldProductActive], [fldProductEnterPieces], [fldProductPrice], " & _
            "[fldProductUseExpiry], [fldProductTareWeight], [fldProductTypeID], " & _
            "[fldProductTax], [fldProductWeightBase], [fldSpecieCode], " & _
            "[fldProductPackage], [fldProductGrade], [fldProductAccountingCode], " & _
            "[fldProductMinLevel], [fldProductValue], [fldProductLevel], " & _
            "[fldProductPieces], [fldProductLevelWeight], [fldProductMaxLevel2], " & _
            "[fldProductLastWarning], [fldProductTriger], [fldProductLastPrint], " & _
            "[fldProductLevelDays2], [fldProductLevelDays], [fldProductMaxLevel], " & _
            "[fldProductMinLevel2], [fldProductPicked], [fldProductShelfSize], " & _
            "[fldProductCounter], [fldProductLocationID], [fldProductCustCode], " & _
            "[fldProductNonInventory], [fldProductPackets], [fldProductPacked], " & _
            "[fldProductNutritionAllergens], [fldProductNutritionIngredients], " & _
            "[fldProductNutritionPotassium], [fldProductNutritionSodium], " & _
            "[fldProductNutritionSugars], [fldProductNutritionCarbTotal], " & _
            "[fldProductNutritionFat], [fldProductNutritionProtein], " & _
            "[fldProductNutritionEnergy], [fldProductNutritionSize], " & _
            "[fldProductNutritionServes], [fldProductCategoryID], " & _
            "[fldProductNutritionFatTotal], [fldProductPackedWeight], " & _
            "[fldPriceRetailCost], [fldPriceRetailPrice1], [fldPriceRetailPrice2], " & _
            "[fldPriceRetailPrice3], [fldPriceRetailPrice4], [fldPriceRetailPrice5], " & _
            "[fldPriceRetailPrice6], [fldProductRetailReadyDescription], " & _
            "[fldProductRetailReadyPackage], [fldProductPickedTarget], " & _
            "[fldProductPickedTargetWeight], [fldProductRetailReadyFixWeight], " & _
            "[fldPriceRetailPrice7], [fldPriceRetailPrice8], [fldPriceRetailPrice9], " & _
            "[fldPriceRetailPrice10], [fldProductPiecesDependent], [fldProductHideReplenishment], " & _
            "[fldProductWarningDays], [fldProductFrozen], [fldProductExport], " & _
            "[fldMSAYakinikuGradeID], [fldMSAShabuShabuGradeID], [ProductIsSynch], " & _
            "[ProductLabel] " & _
            "FROM [PRODUCT]"

            ' Append WHERE clause
            For Each spParam In aspParams
                ' A name without '@' could not serve as both the placeholder and the column name,
                ' so it is refused before any SQL is sent.
                If Not spParam.ParameterName.StartsWith("@") Then
                    ' This is thrown inside the Try, so the catch at the end wraps it, and the
                    ' caller finds this message in the InnerException.
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                ' Only a value whose runtime type is String takes the LIKE branch. Nothing or
                ' DBNull is not a String, so it falls to =, and a comparison with NULL is not true
                ' under SQL Server's default ANSI_NULLS setting, so such a filter matches no row.
                If TypeOf spParam.Value Is String Then
                    ' Trim with '@' strips it from both ends of the name. For example,
                    ' "@fldSpecieCode" with value "B%" becomes "[fldSpecieCode] LIKE
                    ' @fldSpecieCode". Wildcards such as % or _ must already be in the value;
                    ' without them LIKE compares the whole text.
                    strParams.Add("[" & spParam.ParameterName.Trim(New Char() {"@"}) & "] LIKE " & spParam.ParameterName)
                Else
                    ' Non-string values give an exact test; for example, a Boolean on
                    ' @fldProductActive gives "[fldProductActive] = @fldProductActive".
                    strParams.Add("[" & spParam.ParameterName.Trim(New Char() {"@"}) & "] = " & spParam.ParameterName)
                End If
            Next
            ' An empty ParamArray leaves the list empty, so the query has no filter at all.
            If strParams.Count > 0 Then
                ' Conditions are joined with AND, so a row must satisfy every one. Two parameters
                ' give "WHERE [fldSpecieCode] LIKE @fldSpecieCode AND [fldProductActive] =
                ' @fldProductActive".
                strSQL &= " WHERE " & Join(strParams.ToArray(), " AND ")
            End If

            ' Initialise command object
            Using scmCommand As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)

                ' The caller's own SqlParameter objects are attached to the command and supply the
                ' values for the placeholders written into the WHERE text above.
                scmCommand.Parameters.AddRange(aspParams)

                ' Get data
                Using sdaAdapter As New SqlClient.SqlDataAdapter(scmCommand)
                    ' A fresh typed table receives the result. It is disposed at the end of this
                    ' block, while the row taken from it is handed back to the caller.
                    Using dtData As New clsDtPRODUCT
                        ' Fill maps result columns to the table's columns by name. It opens the
                        ' connection itself if it is closed and closes it afterwards. By default,
                        ' a column missing from clsDtPRODUCT is added to the table rather than
                        ' raising an error.
                        sdaAdapter.Fill(dtData)
                        ' No match leaves drReturn as Nothing, which is what the caller gets for
                        ' an empty result.
                        If dtData.Rows.Count > 0 Then
                            ' With several matches only the first is kept, and without an ORDER BY
                            ' the server decides which row comes first. The cast holds only if
                            ' clsDtPRODUCT creates clsDrPRODUCT rows; otherwise the
                            ' InvalidCastException is wrapped by the catch below.
                            drReturn = DirectCast(dtData.Rows(0), clsDrPRODUCT)
                        End If
                    End Using
                End Using

            End Using
        Catch pexError As Threading.ThreadAbortException
            ' Re-throw but don't pass go...
            Throw

        Catch exError As Exception
            ' Wrapping keeps the original exception as InnerException and adds the table name to
            ' its message. This applies to SQL errors, such as an unknown column name built from a
            ' parameter, as well as to the checks above.
            Throw New ApplicationException("clsDbPRODUCT.GetDataRow: Error retrieving data from table ""PRODUCT"": " & exError.Message, exError)

        End Try

        ' Reached only when no exception escaped, holding either the first matching row or
        ' Nothing.
        Return drReturn

    End Function


    '================================================================================
    ' GetDataRow
    '================================================================================
    Friend Shared Function GetDataRow(ByVal scConnection As SqlClient.SqlConnection _
                                    , ByVal stTransaction As SqlClient.SqlTransaction _
                                    , ByVal strfldProductCode As String) _
                                    As clsDrPRODUCT

        ' Looks up a product by exact fldProductCode and returns its row, or Nothing when the code
        ' is not in the table. Unlike the ParamArray methods, the filter column is fixed in the
        ' SQL text, so no name checks are needed.
        Dim drReturn As clsDrPRODUCT = Nothing
        ' Any error, including a failed cast of the row, reaches the caller as an
        ' ApplicationException with the original as InnerException.
        Try
            ' Command text
            Dim strSQL As String

            ' Command text
            strSQL = "SELECT [fldProductCode], [fldProductEANBarcode], [fldProductGeneralStatement], " & _
            "[fldProductDescription], [fldProductFixWeight], [fldProductMinWeight], " & _
            "[fldProductMaxWeight], [fldProductMSAGrade], [fldProductHungStyle], " & _
            "[fldMSAGrillGradeID], [fldMSACornGradeID], [fldMSARoastGradeID], " & _
            "[fldMSAStirFryGradeID], [fldMSASlowCookGradeID], [fldMSAThinSliceGradeID], " & _
            "[fldProductActive], [fldProductEnterPieces], [fldProductPrice], " & _
            "[fldProductUseExpiry], [fldProductTareWeight], [fldProductTypeID], " & _
            "[fldProductTax], [fldProductWeightBase], [fldSpecieCode], " & _
            "[fldProductPackage], [fldProductGrade], [fldProductAccountingCode], " & _
            "[fldProductMinLevel], [fldProductValue], [fldProductLevel], " & _
            "[fldProductPieces], [fldProductLevelWeight], [fldProductMaxLevel2], " & _
            "[fldProductLastWarning], [fldProductTriger], [fldProductLastPrint], " & _
            "[fldProductLevelDays2], [fldProductLevelDays], [fldProductMaxLevel], " & _
            "[fldProductMinLevel2], [fldProductPicked], [fldProductShelfSize], " & _
            "[fldProductCounter], [fldProductLocationID], [fldProductCustCode], " & _
            "[fldProductNonInventory], [fldProductPackets], [fldProductPacked], " & _
            "[fldProductNutritionAllergens], [fldProductNutritionIngredients], " & _
            "[fldProductNutritionPotassium], [fldProductNutritionSodium], " & _
            "[fldProductNutritionSugars], [fldProductNutritionCarbTotal], " & _
            "[fldProductNutritionFat], [fldProductNutritionProtein], " & _
            "[fldProductNutritionEnergy], [fldProductNutritionSize], " & _
            "[fldProductNutritionServes], [fldProductCategoryID], " & _
            "[fldProductNutritionFatTotal], [fldProductPackedWeight], " & _
            "[fldPriceRetailCost], [fldPriceRetailPrice1], [fldPriceRetailPrice2], " & _
            "[fldPriceRetailPrice3], [fldPriceRetailPrice4], [fldPriceRetailPrice5], " & _
            "[fldPriceRetailPrice6], [fldProductRetailReadyDescription], " & _
            "[fldProductRetailReadyPackage], [fldProductPickedTarget], " & _
            "[fldProductPickedTargetWeight], [fldProductRetailReadyFixWeight], " & _
            "[fldPriceRetailPrice7], [fldPriceRetailPrice8], [fldPriceRetailPrice9], " & _
            "[fldPriceRetailPrice10], [fldProductPiecesDependent], [fldProductHideReplenishment], " & _
            "[fldProductWarningDays], [fldProductFrozen], [fldProductExport], " & _
            "[fldMSAYakinikuGradeID], [fldMSAShabuShabuGradeID], [ProductIsSynch], " & _
            "[ProductLabel] " & _
            "FROM [PRODUCT] WHERE [fldProductCode] = @fldProductCode"

            ' Initialise command object
            Using scmCommand As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)

                ' AddWithValue infers the SQL type from the String argument. A Nothing code leaves
                ' the parameter without a value, which SQL Server rejects as not supplied, and the
                ' catch below wraps that error.
                scmCommand.Parameters.AddWithValue("@fldProductCode", strfldProductCode)

                ' Get data
                Using sdaAdapter As New SqlClient.SqlDataAdapter(scmCommand)
                    ' A temporary typed table holds the result; only the row leaves this block.
                    Using dtData As New clsDtPRODUCT
                        ' Fill opens a closed connection for the duration of the call. When a
                        ' transaction is passed, its connection is already open, so Fill leaves it
                        ' open.
                        sdaAdapter.Fill(dtData)
                        ' An unknown code returns no rows, so drReturn stays Nothing.
                        If dtData.Rows.Count > 0 Then
                            ' If several rows share the code, the first one the server returns is
                            ' used.
                            drReturn = DirectCast(dtData.Rows(0), clsDrPRODUCT)
                        End If
                    End Using
                End Using

            End Using
        Catch pexError As Threading.ThreadAbortException
            ' Re-throw but don't pass go...
            Throw

        Catch exError As Exception
            ' Callers need only catch ApplicationException; the SQL detail is in InnerException.
            Throw New ApplicationException("clsDbPRODUCT.GetDataRow: Error retrieving data from table ""PRODUCT"": " & exError.Message, exError)

        End Try

        ' Either the found row or Nothing.
        Return drReturn

    End Function


    '================================================================================
    ' GetDataTable
    '================================================================================
    Friend Shared Function GetDataTable(ByVal scConnection As SqlClient.SqlConnection _
                                       , ByVal stTransaction As SqlClient.SqlTransaction) _
                                       As clsDtPRODUCT

        ' Returns every PRODUCT row, unfiltered and in no guaranteed order, as a new clsDtPRODUCT
        ' that the caller then owns.
        Dim dtReturn As clsDtPRODUCT
        Try
            ' Command text
            Dim strSQL As String

            ' Every query here uses the same column list. Fill matches it to clsDtPRODUCT by
            ' column name, so adding or renaming a column means changing each copy together with
            ' the typed table.
            strSQL = "SELECT [fldProductCode], [fldProductEANBarcode], [fldProductGeneralStatement], " & _
"[fldProductDescription], [fldProductFixWeight], [fldProductMinWeight], " & _
"[fldProductMaxWeight], [fldProductMSAGrade], [fldProductHungStyle], " & _
"[fldMSAGrillGradeID], [fldMSACornGradeID], [fldMSARoastGradeID], " & _
"[fldMSAStirFryGradeID], [fldMSASlowCookGradeID], [fldMSAThinSliceGradeID], " & _
"[fldProductActive], [fldProductEnterPieces], [fldProductPrice], " & _
"[fldProductUseExpiry], [fldProductTareWeight], [fldProductTypeID], " & _
"[fldProductTax], [fldProductWeightBase], [fldSpecieCode], " & _
"[fldProductPackage], [fldProductGrade], [fldProductAccountingCode], " & _
"[fldProductMinLevel], [fldProductValue], [fldProductLevel], " & _
"[fldProductPieces], [fldProductLevelWeight], [fldProductMaxLevel2], " & _
"[fldProductLastWarning], [fldProductTriger], [fldProductLastPrint], " & _
"[fldProductLevelDays2], [fldProductLevelDays], [fldProductMaxLevel], " & _
"[fldProductMinLevel2], [fldProductPicked], [fldProductShelfSize], " & _
"[fldProductCounter], [fldProductLocationID], [fldProductCustCode], " & _
"[fldProductNonInventory], [fldProductPackets], [fldProductPacked], " & _
"[fldProductNutritionAllergens], [fldProductNutritionIngredients], " & _
"[fldProductNutritionPotassium], [fldProductNutritionSodium], " & _
"[fldProductNutritionSugars], [fldProductNutritionCarbTotal], " & _
"[fldProductNutritionFat], [fldProductNutritionProtein], " & _
"[fldProductNutritionEnergy], [fldProductNutritionSize], " & _
"[fldProductNutritionServes], [fldProductCategoryID], " & _
"[fldProductNutritionFatTotal], [fldProductPackedWeight], " & _
"[fldPriceRetailCost], [fldPriceRetailPrice1], [fldPriceRetailPrice2], " & _
"[fldPriceRetailPrice3], [fldPriceRetailPrice4], [fldPriceRetailPrice5], " & _
"[fldPriceRetailPrice6], [fldProductRetailReadyDescription], " & _
"[fldProductRetailReadyPackage], [fldProductPickedTarget], " & _
"[fldProductPickedTargetWeight], [fldProductRetailReadyFixWeight], " & _
"[fldPriceRetailPrice7], [fldPriceRetailPrice8], [fldPriceRetailPrice9], " & _
"[fldPriceRetailPrice10], [fldProductPiecesDependent], [fldProductHideReplenishment], " & _
"[fldProductWarningDays], [fldProductFrozen], [fldProductExport], " & _
"[fldMSAYakinikuGradeID], [fldMSAShabuShabuGradeID], [ProductIsSynch], " & _
"[ProductLabel] " & _
"FROM [PRODUCT]"

            ' Initialise command object
            Using scmCommand As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)

                ' Get data
                Using sdaAdapter As New SqlClient.SqlDataAdapter(scmCommand)
                    ' The table is created only inside the Try; if anything fails first, the
                    ' method leaves through the catch and never returns a half-built table.
                    dtReturn = New clsDtPRODUCT
                    ' An empty PRODUCT table yields an empty table, not Nothing.
                    sdaAdapter.Fill(dtReturn)
                End Using

            End Using

        Catch pexError As Threading.ThreadAbortException
            ' Re-throw but don't pass go...
            Throw

        Catch exError As Exception
            ' Every error, such as a lost connection or a bad column name, reaches the caller as
            ' an ApplicationException with the original inside.
            Throw New ApplicationException("clsDbPRODUCT.GetDataTable: Error retrieving data from table ""PRODUCT"": " & exError.Message, exError)

        End Try

        ' When reached, dtReturn was always assigned, so the row methods' Nothing case has no
        ' counterpart here.
        Return dtReturn

    End Function

    ''' <summary>
    ''' Returns every PRODUCT row ordered by strOrderBy, which is placed into the SQL after ORDER
    ''' BY, for example "[fldProductDescription] ASC, fldProductCode".
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String _
                                       , ByVal scConnection As SqlClient.SqlConnection _
                                       , ByVal stTransaction As SqlClient.SqlTransaction) _
                                       As clsDtPRODUCT

        Dim dtReturn As clsDtPRODUCT
        Try
            ' Command text
            Dim strSQL As String

            ' The check runs before any SQL is built. Text outside the allowed pattern throws here
            ' and is wrapped by the catch below without ever reaching the server.
            ValidateOrderBy(strOrderBy)

            ' strOrderBy is joined into the command text itself, because a SqlParameter in ORDER
            ' BY would sort by a constant value rather than name a column. The text that gets
            ' through is limited to what ValidateOrderBy accepts.
            strSQL = "SELECT [fldProductCode], [fldProductEANBarcode], [fldProductGeneralStatement], " & _
"[fldProductDescription], [fldProductFixWeight], [fldProductMinWeight], " & _
"[fldProductMaxWeight], [fldProductMSAGrade], [fldProductHungStyle], " & _
"[fldMSAGrillGradeID], [fldMSACornGradeID], [fldMSARoastGradeID], " & _
"[fldMSAStirFryGradeID], [fldMSASlowCookGradeID], [fldMSAThinSliceGradeID], " & _
"[fldProductActive], [fldProductEnterPieces], [fldProductPrice], " & _
"[fldProductUseExpiry], [fldProductTareWeight], [fldProductTypeID], " & _
"[fldProductTax], [fldProductWeightBase], [fldSpecieCode], " & _
"[fldProductPackage], [fldProductGrade], [fldProductAccountingCode], " & _
"[fldProductMinLevel], [fldProductValue], [fldProductLevel], " & _
"[fldProductPieces], [fldProductLevelWeight], [fldProductMaxLevel2], " & _
"[fldProductLastWarning], [fldProductTriger], [fldProductLastPrint], " & _
"[fldProductLevelDays2], [fldProductLevelDays], [fldProductMaxLevel], " & _
"[fldProductMinLevel2], [fldProductPicked], [fldProductShelfSize], " & _
"[fldProductCounter], [fldProductLocationID], [fldProductCustCode], " & _
"[fldProductNonInventory], [fldProductPackets], [fldProductPacked], " & _
"[fldProductNutritionAllergens], [fldProductNutritionIngredients], " & _
"[fldProductNutritionPotassium], [fldProductNutritionSodium], " & _
"[fldProductNutritionSugars], [fldProductNutritionCarbTotal], " & _
"[fldProductNutritionFat], [fldProductNutritionProtein], " & _
"[fldProductNutritionEnergy], [fldProductNutritionSize], " & _
"[fldProductNutritionServes], [fldProductCategoryID], " & _
"[fldProductNutritionFatTotal], [fldProductPackedWeight], " & _
"[fldPriceRetailCost], [fldPriceRetailPrice1], [fldPriceRetailPrice2], " & _
"[fldPriceRetailPrice3], [fldPriceRetailPrice4], [fldPriceRetailPrice5], " & _
"[fldPriceRetailPrice6], [fldProductRetailReadyDescription], " & _
"[fldProductRetailReadyPackage], [fldProductPickedTarget], " & _
"[fldProductPickedTargetWeight], [fldProductRetailReadyFixWeight], " & _
"[fldPriceRetailPrice7], [fldPriceRetailPrice8], [fldPriceRetailPrice9], " & _
"[fldPriceRetailPrice10], [fldProductPiecesDependent], [fldProductHideReplenishment], " & _
"[fldProductWarningDays], [fldProductFrozen], [fldProductExport], " & _
"[fldMSAYakinikuGradeID], [fldMSAShabuShabuGradeID], [ProductIsSynch], " & _
"[ProductLabel] " & _
"FROM [PRODUCT]" & " ORDER BY " & strOrderBy

            ' Initialise command object
            Using scmCommand As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)

                ' Get data
                Using sdaAdapter As New SqlClient.SqlDataAdapter(scmCommand)
                    ' A new typed table receives the sorted rows.
                    dtReturn = New clsDtPRODUCT
                    ' Fill adds rows in the order the server sends them, so the table's row order
                    ' follows the requested sort.
                    sdaAdapter.Fill(dtReturn)
                End Using

            End Using

        Catch pexError As Threading.ThreadAbortException
            ' Re-throw but don't pass go...
            Throw

        Catch exError As Exception
            ' Failures of the sorted read are wrapped the same way as the unsorted one, with the
            ' original kept as InnerException.
            Throw New ApplicationException("clsDbPRODUCT.GetDataTable: Error retrieving data from table ""PRODUCT"": " & exError.Message, exError)

        End Try

        ' When reached, this is always a filled table, possibly with no rows.
        Return dtReturn

    End Function


    '================================================================================
    ' GetDataTable Overload
    '================================================================================
    Friend Shared Function GetDataTable(ByVal scConnection As SqlClient.SqlConnection _
                                                 , ByVal stTransaction As SqlClient.SqlTransaction _
                                                 , ByVal ParamArray aspParams As System.Data.SqlClient.SqlParameter()) As clsDtPRODUCT

        ' Returns all PRODUCT rows whose columns equal the given parameters, with one condition
        ' per parameter, all joined with AND. Unlike the Like variants, string values are compared
        ' with = too.
        Dim dtReturn As clsDtPRODUCT
        Try
            ' Command text
            Dim strSQL As String

            ' Parsed parameters
            Dim strParams As New List(Of String)
            Dim spParam As System.Data.SqlClient.SqlParameter

            ' Command text
            strSQL = "SELECT [fldProductCode], [fldProductEANBarcode], [fldProductGeneralStatement], " & _
"[fldProductDescription], [fldProductFixWeight], [fldProductMinWeight], " & _
"[fldProductMaxWeight], [fldProductMSAGrade], [fldProductHungStyle], " & _
"[fldMSAGrillGradeID], [fldMSACornGradeID], [fldMSARoastGradeID], " & _
"[fldMSAStirFryGradeID], [fldMSASlowCookGradeID], [fldMSAThinSliceGradeID], " & _
"[fldProductActive], [fldProductEnterPieces], [fldProductPrice], " & _
"[fldProductUseExpiry], [fldProductTareWeight], [fldProductTypeID], " & _
"[fldProductTax], [fldProductWeightBase], [fldSpecieCode], " & _
"[fldProductPackage], [fldProductGrade], [fldProductAccountingCode], " & _
"[fldProductMinLevel], [fldProductValue], [fldProductLevel], " & _
"[fldProductPieces], [fldProductLevelWeight], [fldProductMaxLevel2], " & _
"[fldProductLastWarning], [fldProductTriger], [fldProductLastPrint], " & _
"[fldProductLevelDays2], [fldProductLevelDays], [fldProductMaxLevel], " & _
"[fldProductMinLevel2], [fldProductPicked], [fldProductShelfSize], " & _
"[fldProductCounter], [fldProductLocationID], [fldProductCustCode], " & _
"[fldProductNonInventory], [fldProductPackets], [fldProductPacked], " & _
"[fldProductNutritionAllergens], [fldProductNutritionIngredients], " & _
"[fldProductNutritionPotassium], [fldProductNutritionSodium], " & _
"[fldProductNutritionSugars], [fldProductNutritionCarbTotal], " & _
"[fldProductNutritionFat], [fldProductNutritionProtein], " & _
"[fldProductNutritionEnergy], [fldProductNutritionSize], " & _
"[fldProductNutritionServes], [fldProductCategoryID], " & _
"[fldProductNutritionFatTotal], [fldProductPackedWeight], " & _
"[fldPriceRetailCost], [fldPriceRetailPrice1], [fldPriceRetailPrice2], " & _
"[fldPriceRetailPrice3], [fldPriceRetailPrice4], [fldPriceRetailPrice5], " & _
"[fldPriceRetailPrice6], [fldProductRetailReadyDescription], " & _
"[fldProductRetailReadyPackage], [fldProductPickedTarget], " & _
"[fldProductPickedTargetWeight], [fldProductRetailReadyFixWeight], " & _
"[fldPriceRetailPrice7], [fldPriceRetailPrice8], [fldPriceRetailPrice9], " & _
"[fldPriceRetailPrice10], [fldProductPiecesDependent], [fldProductHideReplenishment], " & _
"[fldProductWarningDays], [fldProductFrozen], [fldProductExport], " & _
"[fldMSAYakinikuGradeID], [fldMSAShabuShabuGradeID], [ProductIsSynch], " & _
"[ProductLabel] " & _
"FROM [PRODUCT]"

            ' Append WHERE clause
            For Each spParam In aspParams
                ' This check keeps the rule that each name is both placeholder and column; without
                ' it, a bare name would produce a placeholder the command could not bind.
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                ' Every parameter becomes an equality test; for example, @fldProductTypeID with
                ' value 3 gives "[fldProductTypeID] = @fldProductTypeID". A string containing % is
                ' matched literally here, not as a wildcard.
                strParams.Add("[" & spParam.ParameterName.Trim(New Char() {"@"}) & "] = " & spParam.ParameterName)
            Next
            ' With no parameters there is no WHERE clause, so this overload returns the same rows
            ' as the one without a ParamArray.
            If strParams.Count > 0 Then
                strSQL &= " WHERE " & Join(strParams.ToArray(), " AND ")
            End If

            ' Initialise command object
            Using scmCommand As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)

                ' Supplies the values for each placeholder written above. A name with no matching
                ' PRODUCT column fails at the server, and the catch below wraps that error.
                scmCommand.Parameters.AddRange(aspParams)

                ' Get data
                Using sdaAdapter As New SqlClient.SqlDataAdapter(scmCommand)
                    dtReturn = New clsDtPRODUCT
                    ' A filter that matches nothing gives an empty table rather than Nothing.
                    sdaAdapter.Fill(dtReturn)
                End Using

            End Using

        Catch pexError As Threading.ThreadAbortException
            ' Re-throw but don't pass go...
            Throw

        Catch exError As Exception
            ' Both the '@' check and server errors arrive here and leave as one
            ' ApplicationException.
            Throw New ApplicationException("clsDbPRODUCT.GetDataTable: Error retrieving data from table ""PRODUCT"": " & exError.Message, exError)

        End Try

        ' The filtered table, possibly empty.
        Return dtReturn

    End Function

    ''' <summary>
    ''' Combines the equality filter of the GetDataTable overload with the checked ORDER BY of
    ''' GetDataTableSort. SQL requires WHERE before ORDER BY, which is why the clauses are appended
    ''' in that order.
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String _
                                                 , ByVal scConnection As SqlClient.SqlConnection _
                                                 , ByVal stTransaction As SqlClient.SqlTransaction _
                                                 , ByVal ParamArray aspParams As System.Data.SqlClient.SqlParameter()) As clsDtPRODUCT

        Dim dtReturn As clsDtPRODUCT
        Try
            ' Command text
            Dim strSQL As String

            ' Parsed parameters
            Dim strParams As New List(Of String)
            Dim spParam As System.Data.SqlClient.SqlParameter

            ' Command text
            strSQL = "SELECT [fldProductCode], [fldProductEANBarcode], [fldProductGeneralStatement], " & _
"[fldProductDescription], [fldProductFixWeight], [fldProductMinWeight], " & _
"[fldProductMaxWeight], [fldProductMSAGrade], [fldProductHungStyle], " & _
"[fldMSAGrillGradeID], [fldMSACornGradeID], [fldMSARoastGradeID], " & _
"[fldMSAStirFryGradeID], [fldMSASlowCookGradeID], [fldMSAThinSliceGradeID], " & _
"[fldProductActive], [fldProductEnterPieces], [fldProductPrice], " & _
"[fldProductUseExpiry], [fldProductTareWeight], [fldProductTypeID], " & _
"[fldProductTax], [fldProductWeightBase], [fldSpecieCode], " & _
"[fldProductPackage], [fldProductGrade], [fldProductAccountingCode], " & _
"[fldProductMinLevel], [fldProductValue], [fldProductLevel], " & _
"[fldProductPieces], [fldProductLevelWeight], [fldProductMaxLevel2], " & _
"[fldProductLastWarning], [fldProductTriger], [fldProductLastPrint], " & _
"[fldProductLevelDays2], [fldProductLevelDays], [fldProductMaxLevel], " & _
"[fldProductMinLevel2], [fldProductPicked], [fldProductShelfSize], " & _
"[fldProductCounter], [fldProductLocationID], [fldProductCustCode], " & _
"[fldProductNonInventory], [fldProductPackets], [fldProductPacked], " & _
"[fldProductNutritionAllergens], [fldProductNutritionIngredients], " & _
"[fldProductNutritionPotassium], [fldProductNutritionSodium], " & _
"[fldProductNutritionSugars], [fldProductNutritionCarbTotal], " & _
"[fldProductNutritionFat], [fldProductNutritionProtein], " & _
"[fldProductNutritionEnergy], [fldProductNutritionSize], " & _
"[fldProductNutritionServes], [fldProductCategoryID], " & _
"[fldProductNutritionFatTotal], [fldProductPackedWeight], " & _
"[fldPriceRetailCost], [fldPriceRetailPrice1], [fldPriceRetailPrice2], " & _
"[fldPriceRetailPrice3], [fldPriceRetailPrice4], [fldPriceRetailPrice5], " & _
"[fldPriceRetailPrice6], [fldProductRetailReadyDescription], " & _
"[fldProductRetailReadyPackage], [fldProductPickedTarget], " & _
"[fldProductPickedTargetWeight], [fldProductRetailReadyFixWeight], " & _
"[fldPriceRetailPrice7], [fldPriceRetailPrice8], [fldPriceRetailPrice9], " & _
"[fldPriceRetailPrice10], [fldProductPiecesDependent], [fldProductHideReplenishment], " & _
"[fldProductWarningDays], [fldProductFrozen], [fldProductExport], " & _
"[fldMSAYakinikuGradeID], [fldMSAShabuShabuGradeID], [ProductIsSynch], " & _
"[ProductLabel] " & _
"FROM [PRODUCT]"

            ' Append WHERE clause
            For Each spParam In aspParams
                ' Names are checked one by one as the WHERE list is built; the first bad name
                ' stops the method before ORDER BY is looked at.
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                ' Equality only, exactly as in the unsorted overload; for example,
                ' "@fldSpecieCode" gives "[fldSpecieCode] = @fldSpecieCode".
                strParams.Add("[" & spParam.ParameterName.Trim(New Char() {"@"}) & "] = " & spParam.ParameterName)
            Next
            ' Without parameters the SQL goes straight from FROM [PRODUCT] to ORDER BY, giving all
            ' rows sorted.
            If strParams.Count > 0 Then
                strSQL &= " WHERE " & Join(strParams.ToArray(), " AND ")
            End If

            ' Add ORDER BY clause
            ValidateOrderBy(strOrderBy)
            ' Validation runs just before this append, after all parameter names passed, so either
            ' kind of bad input stops the method before the command is created.
            strSQL &= " ORDER BY " & strOrderBy

            ' Initialise command object
            Using scmCommand As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)

                ' The parameters bind to the WHERE placeholders only, because the ORDER BY text
                ' contains none.
                scmCommand.Parameters.AddRange(aspParams)

                ' Get data
                Using sdaAdapter As New SqlClient.SqlDataAdapter(scmCommand)
                    dtReturn = New clsDtPRODUCT
                    ' Rows land in the table in the sorted order the server returns.
                    sdaAdapter.Fill(dtReturn)
                End Using

            End Using

        Catch pexError As Threading.ThreadAbortException
            ' Re-throw but don't pass go...
            Throw

        Catch exError As Exception
            ' Errors from the filter, the ORDER BY check or the server all leave as an
            ' ApplicationException carrying the original.
            Throw New ApplicationException("clsDbPRODUCT.GetDataTable: Error retrieving data from table ""PRODUCT"": " & exError.Message, exError)

        End Try

        ' The filtered, sorted table, possibly empty.
        Return dtReturn

    End Function


    ''' <summary>
    ''' Returns all PRODUCT rows matching every parameter, with LIKE for string values and = for
    ''' others. It builds the same WHERE clause as GetDataRowLike but returns the whole result
    ''' instead of its first row.
    ''' </summary>
    Friend Shared Function GetDataTableLike(ByVal scConnection As SqlClient.SqlConnection _
                                                 , ByVal stTransaction As SqlClient.SqlTransaction _
                                                 , ByVal ParamArray aspParams As System.Data.SqlClient.SqlParameter()) As clsDtPRODUCT

        Dim dtReturn As clsDtPRODUCT
        Try
            ' Command text
            Dim strSQL As String

            ' Parsed parameters
            Dim strParams As New List(Of String)
            Dim spParam As System.Data.SqlClient.SqlParameter

            ' Command text
            strSQL = "SELECT [fldProductCode], [fldProductEANBarcode], [fldProductGeneralStatement], " & _
"[fldProductDescription], [fldProductFixWeight], [fldProductMinWeight], " & _
"[fldProductMaxWeight], [fldProductMSAGrade], [fldProductHungStyle], " & _
"[fldMSAGrillGradeID], [fldMSACornGradeID], [fldMSARoastGradeID], " & _
"[fldMSAStirFryGradeID], [fldMSASlowCookGradeID], [fldMSAThinSliceGradeID], " & _
"[fldProductActive], [fldProductEnterPieces], [fldProductPrice], " & _
"[fldProductUseExpiry], [fldProductTareWeight], [fldProductTypeID], " & _
"[fldProductTax], [fldProductWeightBase], [fldSpecieCode], " & _
"[fldProductPackage], [fldProductGrade], [fldProductAccountingCode], " & _
"[fldProductMinLevel], [fldProductValue], [fldProductLevel], " & _
"[fldProductPieces], [fldProductLevelWeight], [fldProductMaxLevel2], " & _
"[fldProductLastWarning], [fldProductTriger], [fldProductLastPrint], " & _
"[fldProductLevelDays2], [fldProductLevelDays], [fldProductMaxLevel], " & _
"[fldProductMinLevel2], [fldProductPicked], [fldProductShelfSize], " & _
"[fldProductCounter], [fldProductLocationID], [fldProductCustCode], " & _
"[fldProductNonInventory], [fldProductPackets], [fldProductPacked], " & _
"[fldProductNutritionAllergens], [fldProductNutritionIngredients], " & _
"[fldProductNutritionPotassium], [fldProductNutritionSodium], " & _
"[fldProductNutritionSugars], [fldProductNutritionCarbTotal], " & _
"[fldProductNutritionFat], [fldProductNutritionProtein], " & _
"[fldProductNutritionEnergy], [fldProductNutritionSize], " & _
"[fldProductNutritionServes], [fldProductCategoryID], " & _
"[fldProductNutritionFatTotal], [fldProductPackedWeight], " & _
"[fldPriceRetailCost], [fldPriceRetailPrice1], [fldPriceRetailPrice2], " & _
"[fldPriceRetailPrice3], [fldPriceRetailPrice4], [fldPriceRetailPrice5], " & _
"[fldPriceRetailPrice6], [fldProductRetailReadyDescription], " & _
"[fldProductRetailReadyPackage], [fldProductPickedTarget], " & _
"[fldProductPickedTargetWeight], [fldProductRetailReadyFixWeight], " & _
"[fldPriceRetailPrice7], [fldPriceRetailPrice8], [fldPriceRetailPrice9], " & _
"[fldPriceRetailPrice10], [fldProductPiecesDependent], [fldProductHideReplenishment], " & _
"[fldProductWarningDays], [fldProductFrozen], [fldProductExport], " & _
"[fldMSAYakinikuGradeID], [fldMSAShabuShabuGradeID], [ProductIsSynch], " & _
"[ProductLabel] " & _
"FROM [PRODUCT]"

            ' Append LIKE clause
            For Each spParam In aspParams
                ' A name without '@' is rejected here before any SQL runs, and the catch below
                ' wraps the message.
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                ' The runtime type of each value picks the operator, so the same column can be
                ' searched with LIKE or matched exactly depending on what the caller passes.
                If TypeOf spParam.Value Is String Then
                    ' For example, a value "%Rump%" on @fldProductDescription gives
                    ' "[fldProductDescription] LIKE @fldProductDescription", which matches any
                    ' description containing that text.
                    strParams.Add("[" & spParam.ParameterName.Trim(New Char() {"@"}) & "] LIKE " & spParam.ParameterName)
                Else
                    ' Numbers, Booleans and other non-strings keep an exact = test, since LIKE
                    ' applies to text.
                    strParams.Add("[" & spParam.ParameterName.Trim(New Char() {"@"}) & "] = " & spParam.ParameterName)
                End If
            Next
            ' An empty ParamArray means no WHERE clause, so every row is returned.
            If strParams.Count > 0 Then
                strSQL &= " WHERE " & Join(strParams.ToArray(), " AND ")
            End If

            ' Initialise command object
            Using scmCommand As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)

                ' The parameter values reach the server bound to the placeholders, so wildcard
                ' text in a value is interpreted by LIKE, not inserted into the SQL.
                scmCommand.Parameters.AddRange(aspParams)

                ' Get data
                Using sdaAdapter As New SqlClient.SqlDataAdapter(scmCommand)
                    dtReturn = New clsDtPRODUCT
                    ' Fill appends every matching row; nothing is trimmed to one row as in
                    ' GetDataRowLike.
                    sdaAdapter.Fill(dtReturn)
                End Using

            End Using

        Catch pexError As Threading.ThreadAbortException
            ' Re-throw but don't pass go...
            Throw

        Catch exError As Exception
            ' This wraps every failure, keeping the original as InnerException.
            Throw New ApplicationException("clsDbPRODUCT.GetDataTable: Error retrieving data from table ""PRODUCT"": " & exError.Message, exError)

        End Try

        ' The matching rows, possibly none.
        Return dtReturn

    End Function


    '================================================================================
    ' ORDER BY check: column names, brackets, dots, commas and spaces only
    '================================================================================
    Private Shared Sub ValidateOrderBy(ByVal strOrderBy As String)
        ' Nothing is accepted without any pattern check.
        If strOrderBy Is Nothing Then
            Return
        End If
        ' Allows a comma-separated list of column names (word characters, or bracketed names, joined
        ' by dots), each optionally followed by ASC or DESC. So "[fldProductCode] DESC, fldSpecieCode"
        ' passes, while text containing ';', quotes, parentheses, '-' or other extra words fails.
        ' Column names are not checked against the table; an unknown one fails at the server.
        Dim strItem As String = "(\[[\w\s]+\]|\w+)(\.(\[[\w\s]+\]|\w+))*(\s+(ASC|DESC))?"
        ' The anchors ^ and $ make the whole text fit the pattern. The list is optional, so an
        ' empty or all-blank string also passes. IgnoreCase accepts "desc" as DESC, and the dotted
        ' parts allow "dbo.[PRODUCT].fldProductCode desc". Brackets may hold spaces, as in "[fld
        ' Code]".
        If Not System.Text.RegularExpressions.Regex.IsMatch(strOrderBy, "^\s*(" & strItem & "(\s*,\s*" & strItem & ")*)?\s*$", System.Text.RegularExpressions.RegexOptions.IgnoreCase) Then
            ' This is thrown to the calling Sort method, whose catch wraps it again, so the caller
            ' sees this message inside an outer ApplicationException.
            Throw New ApplicationException("Invalid ORDER BY clause: " & strOrderBy)
        End If
    End Sub

End Class
