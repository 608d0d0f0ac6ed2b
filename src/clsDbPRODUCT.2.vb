' Writes one new product row into the PRODUCT table of a SQL Server database, using a single
' shared method that takes every column value as its own argument. The caller supplies a
' SqlConnection that is already open. The method turns each argument into a named SqlClient
' parameter, maps absent values to database NULL, runs one INSERT, and disposes only the command
' it created. It keeps no state between calls, so calls can come in any order, and the
' connection's lifetime and any surrounding transaction stay with the caller. Any failure other
' than a thread abort leaves the method as an ApplicationException that names the table and wraps
' the original exception.
Partial Friend NotInheritable Class clsDbPRODUCT

#Region " Instance Variables "

#End Region

#Region " Data Access Methods "

    ''' <summary>
    ''' Each argument becomes exactly one named parameter of the INSERT. Argument order matters only
    ''' to callers, because the SQL text binds by parameter name. The product code, general
    ''' statement and description strings, the grade IDs, and the Active, EnterPieces and UseExpiry
    ''' Booleans are sent exactly as given. A grade ID of 0 is therefore stored as 0, not NULL. A
    ''' Nullable argument with no value becomes NULL, and so does any other string that is Nothing.
    ''' The method returns nothing and does not read back any identity or default value the table
    ''' assigns.
    ''' </summary>
    Friend Shared Sub Insert(
            ByVal scConnection As System.Data.SqlClient.SqlConnection, _
            ByVal strfldProductCode As String, _
            ByVal lngfldProductEANBarcode As Long, _
            ByVal strfldProductGeneralStatement As String, _
            ByVal strfldProductDescription As String, _
            ByVal decfldProductFixWeight As Nullable(Of Decimal), _
            ByVal decfldProductMinWeight As Nullable(Of Decimal), _
            ByVal decfldProductMaxWeight As Nullable(Of Decimal), _
            ByVal shtfldProductMSAGrade As Nullable(Of Short), _
            ByVal strfldProductHungStyle As String, _
            ByVal lngfldMSAGrillGradeID As Long, _
            ByVal lngfldMSACornGradeID As Long, _
            ByVal lngfldMSARoastGradeID As Long, _
            ByVal lngfldMSAStirFryGradeID As Long, _
            ByVal lngfldMSASlowCookGradeID As Long, _
            ByVal lngfldMSAThinSliceGradeID As Long, _
            ByVal blnfldProductActive As Boolean, _
            ByVal blnfldProductEnterPieces As Boolean, _
            ByVal decfldProductPrice As Nullable(Of Decimal), _
            ByVal blnfldProductUseExpiry As Boolean, _
            ByVal decfldProductTareWeight As Nullable(Of Decimal), _
            ByVal intfldProductTypeID As Nullable(Of Integer), _
            ByVal blnfldProductTax As Nullable(Of Boolean), _
            ByVal blnfldProductWeightBase As Nullable(Of Boolean), _
            ByVal shtfldSpecieCode As Nullable(Of Short), _
            ByVal strfldProductPackage As String, _
            ByVal strfldProductGrade As String, _
            ByVal strfldProductAccountingCode As String, _
            ByVal decfldProductMinLevel As Nullable(Of Decimal), _
            ByVal decfldProductValue As Nullable(Of Decimal), _
            ByVal decfldProductLevel As Nullable(Of Decimal), _
            ByVal intfldProductPieces As Nullable(Of Integer), _
            ByVal decfldProductLevelWeight As Nullable(Of Decimal), _
            ByVal decfldProductMaxLevel2 As Nullable(Of Decimal), _
            ByVal dtfldProductLastWarning As Nullable(Of DateTime), _
            ByVal blnfldProductTriger As Nullable(Of Boolean), _
            ByVal dtfldProductLastPrint As Nullable(Of DateTime), _
            ByVal strfldProductLevelDays2 As String, _
            ByVal strfldProductLevelDays As String, _
            ByVal decfldProductMaxLevel As Nullable(Of Decimal), _
            ByVal decfldProductMinLevel2 As Nullable(Of Decimal), _
            ByVal intfldProductPicked As Nullable(Of Integer), _
            ByVal intfldProductShelfSize As Nullable(Of Integer), _
            ByVal blnfldProductCounter As Nullable(Of Boolean), _
            ByVal lngfldProductLocationID As Nullable(Of Long), _
            ByVal strfldProductCustCode As String, _
            ByVal blnfldProductNonInventory As Nullable(Of Boolean), _
            ByVal decfldProductPackets As Nullable(Of Decimal), _
            ByVal decfldProductPacked As Nullable(Of Decimal), _
            ByVal strfldProductNutritionAllergens As String, _
            ByVal strfldProductNutritionIngredients As String, _
            ByVal decfldProductNutritionPotassium As Nullable(Of Decimal), _
            ByVal decfldProductNutritionSodium As Nullable(Of Decimal), _
            ByVal decfldProductNutritionSugars As Nullable(Of Decimal), _
            ByVal decfldProductNutritionCarbTotal As Nullable(Of Decimal), _
            ByVal decfldProductNutritionFat As Nullable(Of Decimal), _
            ByVal decfldProductNutritionProtein As Nullable(Of Decimal), _
            ByVal decfldProductNutritionEnergy As Nullable(Of Decimal), _
            ByVal decfldProductNutritionSize As Nullable(Of Decimal), _
            ByVal decfldProductNutritionServes As Nullable(Of Decimal), _
            ByVal lngfldProductCategoryID As Nullable(Of Long), _
            ByVal decfldProductNutritionFatTotal As Nullable(Of Decimal), _
            ByVal decfldProductPackedWeight As Nullable(Of Decimal), _
            ByVal decfldPriceRetailCost As Nullable(Of Decimal), _
            ByVal decfldPriceRetailPrice1 As Nullable(Of Decimal), _
            ByVal decfldPriceRetailPrice2 As Nullable(Of Decimal), _
            ByVal decfldPriceRetailPrice3 As Nullable(Of Decimal), _
            ByVal decfldPriceRetailPrice4 As Nullable(Of Decimal), _
            ByVal decfldPriceRetailPrice5 As Nullable(Of Decimal), _
            ByVal decfldPriceRetailPrice6 As Nullable(Of Decimal), _
            ByVal strfldProductRetailReadyDescription As String, _
            ByVal strfldProductRetailReadyPackage As String, _
            ByVal intfldProductPickedTarget As Nullable(Of Integer), _
            ByVal decfldProductPickedTargetWeight As Nullable(Of Decimal), _
            ByVal decfldProductRetailReadyFixWeight As Nullable(Of Decimal), _
            ByVal decfldPriceRetailPrice7 As Nullable(Of Decimal), _
            ByVal decfldPriceRetailPrice8 As Nullable(Of Decimal), _
            ByVal decfldPriceRetailPrice9 As Nullable(Of Decimal), _
            ByVal decfldPriceRetailPrice10 As Nullable(Of Decimal), _
            ByVal blnfldProductPiecesDependent As Nullable(Of Boolean), _
            ByVal blnfldProductHideReplenishment As Nullable(Of Boolean), _
            ByVal intfldProductWarningDays As Nullable(Of Integer), _
            ByVal blnfldProductFrozen As Nullable(Of Boolean), _
            ByVal blnfldProductExport As Nullable(Of Boolean), _
            ByVal lngfldMSAYakinikuGradeID As Long, _
            ByVal lngfldMSAShabuShabuGradeID As Long, _
            ByVal blnProductIsSynch As Nullable(Of Boolean), _
            ByVal strProductLabel As String)

        ' SQL Server pairs the column list and the VALUES list by position, so both lists must
        ' stay in the same order. SqlClient binds by name, so every @ placeholder must match a
        ' name added below. Adding a column takes four matching edits: a new argument, a column
        ' entry, a placeholder and a Parameters.Add call. The text is a Const built only from
        ' literals, so it is joined at compile time and not on each call. The brackets make each
        ' name read as an identifier.
        Const strSQL As String = "INSERT INTO [PRODUCT] (" & _
                "[fldProductCode], " & _
                "[fldProductEANBarcode], " & _
                "[fldProductGeneralStatement], " & _
                "[fldProductDescription], " & _
                "[fldProductFixWeight], " & _
                "[fldProductMinWeight], " & _
                "[fldProductMaxWeight], " & _
                "[fldProductMSAGrade], " & _
                "[fldProductHungStyle], " & _
                "[fldMSAGrillGradeID], " & _
                "[fldMSACornGradeID], " & _
                "[fldMSARoastGradeID], " & _
                "[fldMSAStirFryGradeID], " & _
                "[fldMSASlowCookGradeID], " & _
                "[fldMSAThinSliceGradeID], " & _
                "[fldProductActive], " & _
                "[fldProductEnterPieces], " & _
                "[fldProductPrice], " & _
                "[fldProductUseExpiry], " & _
                "[fldProductTareWeight], " & _
                "[fldProductTypeID], " & _
                "[fldProductTax], " & _
                "[fldProductWeightBase], " & _
                "[fldSpecieCode], " & _
                "[fldProductPackage], " & _
                "[fldProductGrade], " & _
                "[fldProductAccountingCode], " & _
                "[fldProductMinLevel], " & _
                "[fldProductValue], " & _
                "[fldProductLevel], " & _
                "[fldProductPieces], " & _
                "[fldProductLevelWeight], " & _
                "[fldProductMaxLevel2], " & _
                "[fldProductLastWarning], " & _
                "[fldProductTriger], " & _
                "[fldProductLastPrint], " & _
                "[fldProductLevelDays2], " & _
                "[fldProductLevelDays], " & _
                "[fldProductMaxLevel], " & _
                "[fldProductMinLevel2], " & _
                "[fldProductPicked], " & _
                "[fldProductShelfSize], " & _
                "[fldProductCounter], " & _
                "[fldProductLocationID], " & _
                "[fldProductCustCode], " & _
                "[fldProductNonInventory], " & _
                "[fldProductPackets], " & _
                "[fldProductPacked], " & _
                "[fldProductNutritionAllergens], " & _
                "[fldProductNutritionIngredients], " & _
                "[fldProductNutritionPotassium], " & _
                "[fldProductNutritionSodium], " & _
                "[fldProductNutritionSugars], " & _
                "[fldProductNutritionCarbTotal], " & _
                "[fldProductNutritionFat], " & _
                "[fldProductNutritionProtein], " & _
                "[fldProductNutritionEnergy], " & _
                "[fldProductNutritionSize], " & _
                "[fldProductNutritionServes], " & _
                "[fldProductCategoryID], " & _
                "[fldProductNutritionFatTotal], " & _
                "[fldProductPackedWeight], " & _
                "[fldPriceRetailCost], " & _
                "[fldPriceRetailPrice1], " & _
                "[fldPriceRetailPrice2], " & _
                "[fldPriceRetailPrice3], " & _
                "[fldPriceRetailPrice4], " & _
                "[fldPriceRetailPrice5], " & _
                "[fldPriceRetailPrice6], " & _
                "[fldProductRetailReadyDescription], " & _
                "[fldProductRetailReadyPackage], " & _
                "[fldProductPickedTarget], " & _
                "[fldProductPickedTargetWeight], " & _
                "[fldProductRetailReadyFixWeight], " & _
                "[fldPriceRetailPrice7], " & _
                "[fldPriceRetailPrice8], " & _
                "[fldPriceRetailPrice9], " & _
                "[fldPriceRetailPrice10], " & _
                "[fldProductPiecesDependent], " & _
                "[fldProductHideReplenishment], " & _
                "[fldProductWarningDays], " & _
                "[fldProductFrozen], " & _
                "[fldProductExport], " & _
                "[fldMSAYakinikuGradeID], " & _
                "[fldMSAShabuShabuGradeID], " & _
                "[ProductIsSynch], " & _
                "[ProductLabel]" & _
                ") VALUES (" & _
                "@fldProductCode, " & _
                "@fldProductEANBarcode, " & _
                "@fldProductGeneralStatement, " & _
                "@fldProductDescription, " & _
                "@fldProductFixWeight, " & _
                "@fldProductMinWeight, " & _
                "@fldProductMaxWeight, " & _
                "@fldProductMSAGrade, " & _
                "@fldProductHungStyle, " & _
                "@fldMSAGrillGradeID, " & _
                "@fldMSACornGradeID, " & _
                "@fldMSARoastGradeID, " & _
                "@fldMSAStirFryGradeID, " & _
                "@fldMSASlowCookGradeID, " & _
                "@fldMSAThinSliceGradeID, " & _
                "@fldProductActive, " & _
                "@fldProductEnterPieces, " & _
                "@fldProductPrice, " & _
                "@fldProductUseExpiry, " & _
                "@fldProductTareWeight, " & _
                "@fldProductTypeID, " & _
                "@fldProductTax, " & _
                "@fldProductWeightBase, " & _
                "@fldSpecieCode, " & _
                "@fldProductPackage, " & _
                "@fldProductGrade, " & _
                "@fldProductAccountingCode, " & _
                "@fldProductMinLevel, " & _
                "@fldProductValue, " & _
                "@fldProductLevel, " & _
                "@fldProductPieces, " & _
                "@fldProductLevelWeight, " & _
                "@fldProductMaxLevel2, " & _
                "@fldProductLastWarning, " & _
                "@fldProductTriger, " & _
                "@fldProductLastPrint, " & _
                "@fldProductLevelDays2, " & _
                "@fldProductLevelDays, " & _
                "@fldProductMaxLevel, " & _
                "@fldProductMinLevel2, " & _
                "@fldProductPicked, " & _
                "@fldProductShelfSize, " & _
                "@fldProductCounter, " & _
                "@fldProductLocationID, " & _
                "@fldProductCustCode, " & _
                "@fldProductNonInventory, " & _
                "@fldProductPackets, " & _
                "@fldProductPacked, " & _
                "@fldProductNutritionAllergens, " & _
                "@fldProductNutritionIngredients, " & _
                "@fldProductNutritionPotassium, " & _
                "@fldProductNutritionSodium, " & _
                "@fldProductNutritionSugars, " & _
                "@fldProductNutritionCarbTotal, " & _
                "@fldProductNutritionFat, " & _
                "@fldProductNutritionProtein, " & _
                "@fldProductNutritionEnergy, " & _
                "@fldProductNutritionSize, " & _
                "@fldProductNutritionServes, " & _
                "@fldProductCategoryID, " & _
                "@fldProductNutritionFatTotal, " & _
                "@fldProductPackedWeight, " & _
                "@fldPriceRetailCost, " & _
                "@fldPriceRetailPrice1, " & _
                "@fldPriceRetailPrice2, " & _
                "@fldPriceRetailPrice3, " & _
                "@fldPriceRetailPrice4, " & _
                "@fldPriceRetailPrice5, " & _
                "@fldPriceRetailPrice6, " & _
                "@fldProductRetailReadyDescription, " & _
                "@fldProductRetailReadyPackage, " & _
                "@fldProductPickedTarget, " & _
                "@fldProductPickedTargetWeight, " & _
                "@fldProductRetailReadyFixWeight, " & _
                "@fldPriceRetailPrice7, " & _
                "@fldPriceRetailPrice8, " & _
                "@fldPriceRetailPrice9, " & _
                "@fldPriceRetailPrice10, " & _
                "@fldProductPiecesDependent, " & _
                "@fldProductHideReplenishment, " & _
                "@fldProductWarningDays, " & _
                "@fldProductFrozen, " & _
                "@fldProductExport, " & _
                "@fldMSAYakinikuGradeID, " & _
                "@fldMSAShabuShabuGradeID, " & _
                "@ProductIsSynch, " & _
                "@ProductLabel" & _
                ")"


        ' The Try covers both building the command and running it. An error while parameters are
        ' being added is therefore wrapped the same way as a failed insert.
        Try

            ' The command is bound to the caller's connection and is disposed when the block ends,
            ' even on error. The connection itself is never opened or closed here, so it must
            ' already be open and it stays open afterwards. No Transaction is assigned to the
            ' command. If the caller has begun a SqlTransaction on this connection, SqlClient
            ' refuses to run the command, and that error is wrapped below.
            Using scCommand As SqlClient.SqlCommand = _
                    New SqlClient.SqlCommand(strSQL, scConnection)

                ' The product code is added with no Nothing check. A VarChar parameter with no
                ' size lets SqlClient size it from the string's length. If Nothing is passed,
                ' Value becomes null rather than DBNull, and SqlClient treats that as a parameter
                ' that was not supplied. The statement then fails and reaches the caller as the
                ' wrapped ApplicationException.
                scCommand.Parameters.Add("@fldProductCode", SqlDbType.VarChar).Value = strfldProductCode
                ' The barcode is a Long sent as BigInt, so every 64-bit value fits. Because the
                ' argument is not Nullable, a product without a barcode can only be written as
                ' some number, for example 0, which is stored unchanged.
                scCommand.Parameters.Add("@fldProductEANBarcode", SqlDbType.BigInt).Value = lngfldProductEANBarcode
                ' The general statement and description follow the same unchecked rule as the
                ' code. Both must be non-Nothing for the insert to run at all.
                scCommand.Parameters.Add("@fldProductGeneralStatement", SqlDbType.VarChar).Value = strfldProductGeneralStatement
                scCommand.Parameters.Add("@fldProductDescription", SqlDbType.VarChar).Value = strfldProductDescription
                ' This If/Else pattern repeats for every Nullable argument. When HasValue is
                ' False, DBNull.Value is sent and SQL Server stores NULL. Otherwise the Nullable
                ' is assigned to the Object-typed Value, which boxes the underlying value rather
                ' than a Nullable wrapper. Both branches add a parameter with the same name and
                ' type, so exactly one parameter per placeholder exists whichever branch runs.
                If decfldProductFixWeight.HasValue = False Then
                    scCommand.Parameters.Add("@fldProductFixWeight", SqlDbType.Money).Value = System.DBNull.Value
                Else
                    ' Decimals are sent as Money, a fixed-point type with four decimal places. A
                    ' weight such as 12.34567 cannot be stored exactly and is kept to four places.
                    ' A value outside Money's range of roughly plus or minus 922 trillion makes
                    ' the call fail.
                    scCommand.Parameters.Add("@fldProductFixWeight", SqlDbType.Money).Value = decfldProductFixWeight
                End If
                ' The minimum and maximum weights are sent independently. Nothing here checks that
                ' the minimum is below the maximum or that either relates to FixWeight. A minimum
                ' of 2.0 with a maximum of 1.5 is written as given, so any such rule must come
                ' from the caller or the table.
                If decfldProductMinWeight.HasValue = False Then
                    scCommand.Parameters.Add("@fldProductMinWeight", SqlDbType.Money).Value = System.DBNull.Value
                Else
                    scCommand.Parameters.Add("@fldProductMinWeight", SqlDbType.Money).Value = decfldProductMinWeight
                End If
                If decfldProductMaxWeight.HasValue = False Then
                    scCommand.Parameters.Add("@fldProductMaxWeight", SqlDbType.Money).Value = System.DBNull.Value
                Else
                    scCommand.Parameters.Add("@fldProductMaxWeight", SqlDbType.Money).Value = decfldProductMaxWeight
                End If
                ' Short arguments map to SmallInt, whose range matches Short exactly, so no value
                ' of the argument can overflow the parameter.
                If shtfldProductMSAGrade.HasValue = False Then
                    scCommand.Parameters.Add("@fldProductMSAGrade", SqlDbType.SmallInt).Value = System.DBNull.Value
                Else
                    scCommand.Parameters.Add("@fldProductMSAGrade", SqlDbType.SmallInt).Value = shtfldProductMSAGrade
                End If
                ' Optional strings are tested with Is Nothing rather than HasValue. Only Nothing
                ' becomes NULL; a zero-length string is written as a zero-length string. A caller
                ' that wants NULL stored must pass Nothing.
                If strfldProductHungStyle Is Nothing Then
                    scCommand.Parameters.Add("@fldProductHungStyle", SqlDbType.VarChar).Value = System.DBNull.Value
                Else
                    scCommand.Parameters.Add("@fldProductHungStyle", SqlDbType.VarChar).Value = strfldProductHungStyle
                End If
                ' These six grade IDs, like the two near the end of the list, are plain Long
                ' values and are always written as numbers. A caller has no way to store NULL in
                ' them through this method.
                scCommand.Parameters.Add("@fldMSAGrillGradeID", SqlDbType.BigInt).Value = lngfldMSAGrillGradeID
                scCommand.Parameters.Add("@fldMSACornGradeID", SqlDbType.BigInt).Value = lngfldMSACornGradeID
                scCommand.Parameters.Add("@fldMSARoastGradeID", SqlDbType.BigInt).Value = lngfldMSARoastGradeID
                scCommand.Parameters.Add("@fldMSAStirFryGradeID", SqlDbType.BigInt).Value = lngfldMSAStirFryGradeID
                scCommand.Parameters.Add("@fldMSASlowCookGradeID", SqlDbType.BigInt).Value = lngfldMSASlowCookGradeID
                scCommand.Parameters.Add("@fldMSAThinSliceGradeID", SqlDbType.BigInt).Value = lngfldMSAThinSliceGradeID
                ' Active and EnterPieces are plain Booleans sent as Bit, so they are always stored
                ' as 1 for True or 0 for False and never as NULL.
                scCommand.Parameters.Add("@fldProductActive", SqlDbType.Bit).Value = blnfldProductActive
                scCommand.Parameters.Add("@fldProductEnterPieces", SqlDbType.Bit).Value = blnfldProductEnterPieces
                ' A price with no value is stored as NULL, not 0. Readers of the row can therefore
                ' tell a missing price apart from a price of zero.
                If decfldProductPrice.HasValue = False Then
                    scCommand.Parameters.Add("@fldProductPrice", SqlDbType.Money).Value = System.DBNull.Value
                Else
                    scCommand.Parameters.Add("@fldProductPrice", SqlDbType.Money).Value = decfldProductPrice
                End If
                ' UseExpiry is the last plain Boolean. The flags after it are Nullable(Of
                ' Boolean), so for those a third state, NULL, can reach the table.
                scCommand.Parameters.Add("@fldProductUseExpiry", SqlDbType.Bit).Value = blnfldProductUseExpiry
                If decfldProductTareWeight.HasValue = False Then
                    ' Tare weight passes through without validation, like the other weights. A
                    ' negative amount such as -0.25 is a legal Money value and is stored unless a
                    ' table constraint rejects it.
                    scCommand.Parameters.Add("@fldProductTareWeight", SqlDbType.Money).Value = System.DBNull.Value
                Else
                    scCommand.Parameters.Add("@fldProductTareWeight", SqlDbType.Money).Value = decfldProductTareWeight
                End If
                ' Integer arguments map to Int, which has the same 32-bit range, so any Integer
                ' the caller passes fits the parameter.
                If intfldProductTypeID.HasValue = False Then
                    scCommand.Parameters.Add("@fldProductTypeID", SqlDbType.Int).Value = System.DBNull.Value
                Else
                    scCommand.Parameters.Add("@fldProductTypeID", SqlDbType.Int).Value = intfldProductTypeID
                End If
                ' Tax and WeightBase are Nullable Booleans sent as Bit: True becomes 1, False
                ' becomes 0, and an empty value becomes NULL. Code that reads these columns must
                ' handle all three states.
                If blnfldProductTax.HasValue = False Then
                    scCommand.Parameters.Add("@fldProductTax", SqlDbType.Bit).Value = System.DBNull.Value
                Else
                    scCommand.Parameters.Add("@fldProductTax", SqlDbType.Bit).Value = blnfldProductTax
                End If
                If blnfldProductWeightBase.HasValue = False Then
                    scCommand.Parameters.Add("@fldProductWeightBase", SqlDbType.Bit).Value = System.DBNull.Value
                Else
                    scCommand.Parameters.Add("@fldProductWeightBase", SqlDbType.Bit).Value = blnfldProductWeightBase
                End If
                If shtfldSpecieCode.HasValue = False Then
                    scCommand.Parameters.Add("@fldSpecieCode", SqlDbType.SmallInt).Value = System.DBNull.Value
                Else
                    scCommand.Parameters.Add("@fldSpecieCode", SqlDbType.SmallInt).Value = shtfldSpecieCode
                End If
                If strfldProductPackage Is Nothing Then
                    scCommand.Parameters.Add("@fldProductPackage", SqlDbType.VarChar).Value = System.DBNull.Value
                Else
                    scCommand.Parameters.Add("@fldProductPackage", SqlDbType.VarChar).Value = strfldProductPackage
                End If
                If strfldProductGrade Is Nothing Then
                    scCommand.Parameters.Add("@fldProductGrade", SqlDbType.VarChar).Value = System.DBNull.Value
                Else
                    scCommand.Parameters.Add("@fldProductGrade", SqlDbType.VarChar).Value = strfldProductGrade
                End If
                If strfldProductAccountingCode Is Nothing Then
                    scCommand.Parameters.Add("@fldProductAccountingCode", SqlDbType.VarChar).Value = System.DBNull.Value
                Else
                    scCommand.Parameters.Add("@fldProductAccountingCode", SqlDbType.VarChar).Value = strfldProductAccountingCode
                End If
                ' The level columns are also sent as Money and share its four-decimal precision. A
                ' MinLevel of 2.5 is stored as 2.5000, and an empty MinLevel is NULL rather than
                ' zero.
                If decfldProductMinLevel.HasValue = False Then
                    scCommand.Parameters.Add("@fldProductMinLevel", SqlDbType.Money).Value = System.DBNull.Value
                Else
                    scCommand.Parameters.Add("@fldProductMinLevel", SqlDbType.Money).Value = decfldProductMinLevel
                End If
                If decfldProductValue.HasValue = False Then
                    scCommand.Parameters.Add("@fldProductValue", SqlDbType.Money).Value = System.DBNull.Value
                Else
                    scCommand.Parameters.Add("@fldProductValue", SqlDbType.Money).Value = decfldProductValue
                End If
                If decfldProductLevel.HasValue = False Then
                    scCommand.Parameters.Add("@fldProductLevel", SqlDbType.Money).Value = System.DBNull.Value
                Else
                    scCommand.Parameters.Add("@fldProductLevel", SqlDbType.Money).Value = decfldProductLevel
                End If
                ' The piece count is sent as Int. Zero and negative counts are not rejected here,
                ' and an empty count is stored as NULL, which is different from 0.
                If intfldProductPieces.HasValue = False Then
                    scCommand.Parameters.Add("@fldProductPieces", SqlDbType.Int).Value = System.DBNull.Value
                Else
                    scCommand.Parameters.Add("@fldProductPieces", SqlDbType.Int).Value = intfldProductPieces
                End If
                If decfldProductLevelWeight.HasValue = False Then
                    scCommand.Parameters.Add("@fldProductLevelWeight", SqlDbType.Money).Value = System.DBNull.Value
                Else
                    scCommand.Parameters.Add("@fldProductLevelWeight", SqlDbType.Money).Value = decfldProductLevelWeight
                End If
                If decfldProductMaxLevel2.HasValue = False Then
                    scCommand.Parameters.Add("@fldProductMaxLevel2", SqlDbType.Money).Value = System.DBNull.Value
                Else
                    scCommand.Parameters.Add("@fldProductMaxLevel2", SqlDbType.Money).Value = decfldProductMaxLevel2
                End If
                ' The DateTime type maps to the SQL datetime type. Its range begins well after
                ' DateTime.MinValue, and its precision is about a three-hundredth of a second.
                ' Passing DateTime.MinValue instead of leaving the Nullable empty makes the insert
                ' fail instead of storing NULL. The value's Kind is not applied, so the stored
                ' time is in whatever clock the caller used.
                If dtfldProductLastWarning.HasValue = False Then
                    scCommand.Parameters.Add("@fldProductLastWarning", SqlDbType.DateTime).Value = System.DBNull.Value
                Else
                    scCommand.Parameters.Add("@fldProductLastWarning", SqlDbType.DateTime).Value = dtfldProductLastWarning
                End If
                ' The Triger spelling is carried through the argument, the placeholder and the
                ' column. All three must keep that exact spelling for the parameter to bind.
                If blnfldProductTriger.HasValue = False Then
                    scCommand.Parameters.Add("@fldProductTriger", SqlDbType.Bit).Value = System.DBNull.Value
                Else
                    scCommand.Parameters.Add("@fldProductTriger", SqlDbType.Bit).Value = blnfldProductTriger
                End If
                If dtfldProductLastPrint.HasValue = False Then
                    scCommand.Parameters.Add("@fldProductLastPrint", SqlDbType.DateTime).Value = System.DBNull.Value
                Else
                    scCommand.Parameters.Add("@fldProductLastPrint", SqlDbType.DateTime).Value = dtfldProductLastPrint
                End If
                If strfldProductLevelDays2 Is Nothing Then
                    scCommand.Parameters.Add("@fldProductLevelDays2", SqlDbType.VarChar).Value = System.DBNull.Value
                Else
                    scCommand.Parameters.Add("@fldProductLevelDays2", SqlDbType.VarChar).Value = strfldProductLevelDays2
                End If
                ' The two level-days values are free text sent as VarChar. Their content is not
                ' parsed or checked here, so whatever format the caller builds is stored exactly
                ' as passed.
                If strfldProductLevelDays Is Nothing Then
                    scCommand.Parameters.Add("@fldProductLevelDays", SqlDbType.VarChar).Value = System.DBNull.Value
                Else
                    scCommand.Parameters.Add("@fldProductLevelDays", SqlDbType.VarChar).Value = strfldProductLevelDays
                End If
                If decfldProductMaxLevel.HasValue = False Then
                    scCommand.Parameters.Add("@fldProductMaxLevel", SqlDbType.Money).Value = System.DBNull.Value
                Else
                    scCommand.Parameters.Add("@fldProductMaxLevel", SqlDbType.Money).Value = decfldProductMaxLevel
                End If
                If decfldProductMinLevel2.HasValue = False Then
                    scCommand.Parameters.Add("@fldProductMinLevel2", SqlDbType.Money).Value = System.DBNull.Value
                Else
                    scCommand.Parameters.Add("@fldProductMinLevel2", SqlDbType.Money).Value = decfldProductMinLevel2
                End If
                ' Picked and ShelfSize are separate Int values. Neither is derived from the other
                ' or from the level fields here, so the caller must supply each one consistently.
                If intfldProductPicked.HasValue = False Then
                    scCommand.Parameters.Add("@fldProductPicked", SqlDbType.Int).Value = System.DBNull.Value
                Else
                    scCommand.Parameters.Add("@fldProductPicked", SqlDbType.Int).Value = intfldProductPicked
                End If
                If intfldProductShelfSize.HasValue = False Then
                    scCommand.Parameters.Add("@fldProductShelfSize", SqlDbType.Int).Value = System.DBNull.Value
                Else
                    scCommand.Parameters.Add("@fldProductShelfSize", SqlDbType.Int).Value = intfldProductShelfSize
                End If
                If blnfldProductCounter.HasValue = False Then
                    scCommand.Parameters.Add("@fldProductCounter", SqlDbType.Bit).Value = System.DBNull.Value
                Else
                    scCommand.Parameters.Add("@fldProductCounter", SqlDbType.Bit).Value = blnfldProductCounter
                End If
                ' Unlike the grade IDs, the location and category IDs are Nullable(Of Long). A
                ' product with no location or category can therefore be stored with NULL in that
                ' column.
                If lngfldProductLocationID.HasValue = False Then
                    scCommand.Parameters.Add("@fldProductLocationID", SqlDbType.BigInt).Value = System.DBNull.Value
                Else
                    scCommand.Parameters.Add("@fldProductLocationID", SqlDbType.BigInt).Value = lngfldProductLocationID
                End If
                If strfldProductCustCode Is Nothing Then
                    scCommand.Parameters.Add("@fldProductCustCode", SqlDbType.VarChar).Value = System.DBNull.Value
                Else
                    scCommand.Parameters.Add("@fldProductCustCode", SqlDbType.VarChar).Value = strfldProductCustCode
                End If
                If blnfldProductNonInventory.HasValue = False Then
                    scCommand.Parameters.Add("@fldProductNonInventory", SqlDbType.Bit).Value = System.DBNull.Value
                Else
                    scCommand.Parameters.Add("@fldProductNonInventory", SqlDbType.Bit).Value = blnfldProductNonInventory
                End If
                ' Packets and Packed are Decimal rather than Integer. Fractional values such as
                ' 1.5 are accepted and stored with Money's four decimal places.
                If decfldProductPackets.HasValue = False Then
                    scCommand.Parameters.Add("@fldProductPackets", SqlDbType.Money).Value = System.DBNull.Value
                Else
                    scCommand.Parameters.Add("@fldProductPackets", SqlDbType.Money).Value = decfldProductPackets
                End If
                If decfldProductPacked.HasValue = False Then
                    scCommand.Parameters.Add("@fldProductPacked", SqlDbType.Money).Value = System.DBNull.Value
                Else
                    scCommand.Parameters.Add("@fldProductPacked", SqlDbType.Money).Value = decfldProductPacked
                End If
                ' Allergen and ingredient text is sent as VarChar, so characters outside the
                ' column's code page may not survive the conversion. Only the label near the end
                ' is sent as NVarChar.
                If strfldProductNutritionAllergens Is Nothing Then
                    scCommand.Parameters.Add("@fldProductNutritionAllergens", SqlDbType.VarChar).Value = System.DBNull.Value
                Else
                    scCommand.Parameters.Add("@fldProductNutritionAllergens", SqlDbType.VarChar).Value = strfldProductNutritionAllergens
                End If
                If strfldProductNutritionIngredients Is Nothing Then
                    scCommand.Parameters.Add("@fldProductNutritionIngredients", SqlDbType.VarChar).Value = System.DBNull.Value
                Else
                    scCommand.Parameters.Add("@fldProductNutritionIngredients", SqlDbType.VarChar).Value = strfldProductNutritionIngredients
                End If
                ' Each nutrition figure is an independent Nullable Decimal. One missing figure
                ' becomes NULL without affecting the others. None is computed from another here,
                ' so FatTotal is not derived from Fat.
                If decfldProductNutritionPotassium.HasValue = False Then
                    scCommand.Parameters.Add("@fldProductNutritionPotassium", SqlDbType.Money).Value = System.DBNull.Value
                Else
                    scCommand.Parameters.Add("@fldProductNutritionPotassium", SqlDbType.Money).Value = decfldProductNutritionPotassium
                End If
                If decfldProductNutritionSodium.HasValue = False Then
                    scCommand.Parameters.Add("@fldProductNutritionSodium", SqlDbType.Money).Value = System.DBNull.Value
                Else
                    scCommand.Parameters.Add("@fldProductNutritionSodium", SqlDbType.Money).Value = decfldProductNutritionSodium
                End If
                If decfldProductNutritionSugars.HasValue = False Then
                    scCommand.Parameters.Add("@fldProductNutritionSugars", SqlDbType.Money).Value = System.DBNull.Value
                Else
                    scCommand.Parameters.Add("@fldProductNutritionSugars", SqlDbType.Money).Value = decfldProductNutritionSugars
                End If
                If decfldProductNutritionCarbTotal.HasValue = False Then
                    scCommand.Parameters.Add("@fldProductNutritionCarbTotal", SqlDbType.Money).Value = System.DBNull.Value
                Else
                    scCommand.Parameters.Add("@fldProductNutritionCarbTotal", SqlDbType.Money).Value = decfldProductNutritionCarbTotal
                End If
                If decfldProductNutritionFat.HasValue = False Then
                    scCommand.Parameters.Add("@fldProductNutritionFat", SqlDbType.Money).Value = System.DBNull.Value
                Else
                    scCommand.Parameters.Add("@fldProductNutritionFat", SqlDbType.Money).Value = decfldProductNutritionFat
                End If
                If decfldProductNutritionProtein.HasValue = False Then
                    scCommand.Parameters.Add("@fldProductNutritionProtein", SqlDbType.Money).Value = System.DBNull.Value
                Else
                    scCommand.Parameters.Add("@fldProductNutritionProtein", SqlDbType.Money).Value = decfldProductNutritionProtein
                End If
                If decfldProductNutritionEnergy.HasValue = False Then
                    scCommand.Parameters.Add("@fldProductNutritionEnergy", SqlDbType.Money).Value = System.DBNull.Value
                Else
                    scCommand.Parameters.Add("@fldProductNutritionEnergy", SqlDbType.Money).Value = decfldProductNutritionEnergy
                End If
                If decfldProductNutritionSize.HasValue = False Then
                    scCommand.Parameters.Add("@fldProductNutritionSize", SqlDbType.Money).Value = System.DBNull.Value
                Else
                    scCommand.Parameters.Add("@fldProductNutritionSize", SqlDbType.Money).Value = decfldProductNutritionSize
                End If
                If decfldProductNutritionServes.HasValue = False Then
                    scCommand.Parameters.Add("@fldProductNutritionServes", SqlDbType.Money).Value = System.DBNull.Value
                Else
                    scCommand.Parameters.Add("@fldProductNutritionServes", SqlDbType.Money).Value = decfldProductNutritionServes
                End If
                If lngfldProductCategoryID.HasValue = False Then
                    scCommand.Parameters.Add("@fldProductCategoryID", SqlDbType.BigInt).Value = System.DBNull.Value
                Else
                    scCommand.Parameters.Add("@fldProductCategoryID", SqlDbType.BigInt).Value = lngfldProductCategoryID
                End If
                If decfldProductNutritionFatTotal.HasValue = False Then
                    scCommand.Parameters.Add("@fldProductNutritionFatTotal", SqlDbType.Money).Value = System.DBNull.Value
                Else
                    scCommand.Parameters.Add("@fldProductNutritionFatTotal", SqlDbType.Money).Value = decfldProductNutritionFatTotal
                End If
                If decfldProductPackedWeight.HasValue = False Then
                    scCommand.Parameters.Add("@fldProductPackedWeight", SqlDbType.Money).Value = System.DBNull.Value
                Else
                    scCommand.Parameters.Add("@fldProductPackedWeight", SqlDbType.Money).Value = decfldProductPackedWeight
                End If
                ' The retail cost and each retail price slot are independent Nullable values. A
                ' slot left empty is stored as NULL on its own, with no fallback to
                ' fldProductPrice or to another slot.
                If decfldPriceRetailCost.HasValue = False Then
                    scCommand.Parameters.Add("@fldPriceRetailCost", SqlDbType.Money).Value = System.DBNull.Value
                Else
                    scCommand.Parameters.Add("@fldPriceRetailCost", SqlDbType.Money).Value = decfldPriceRetailCost
                End If
                If decfldPriceRetailPrice1.HasValue = False Then
                    scCommand.Parameters.Add("@fldPriceRetailPrice1", SqlDbType.Money).Value = System.DBNull.Value
                Else
                    scCommand.Parameters.Add("@fldPriceRetailPrice1", SqlDbType.Money).Value = decfldPriceRetailPrice1
                End If
                If decfldPriceRetailPrice2.HasValue = False Then
                    scCommand.Parameters.Add("@fldPriceRetailPrice2", SqlDbType.Money).Value = System.DBNull.Value
                Else
                    scCommand.Parameters.Add("@fldPriceRetailPrice2", SqlDbType.Money).Value = decfldPriceRetailPrice2
                End If
                If decfldPriceRetailPrice3.HasValue = False Then
                    scCommand.Parameters.Add("@fldPriceRetailPrice3", SqlDbType.Money).Value = System.DBNull.Value
                Else
                    scCommand.Parameters.Add("@fldPriceRetailPrice3", SqlDbType.Money).Value = decfldPriceRetailPrice3
                End If
                If decfldPriceRetailPrice4.HasValue = False Then
                    scCommand.Parameters.Add("@fldPriceRetailPrice4", SqlDbType.Money).Value = System.DBNull.Value
                Else
                    scCommand.Parameters.Add("@fldPriceRetailPrice4", SqlDbType.Money).Value = decfldPriceRetailPrice4
                End If
                If decfldPriceRetailPrice5.HasValue = False Then
                    scCommand.Parameters.Add("@fldPriceRetailPrice5", SqlDbType.Money).Value = System.DBNull.Value
                Else
                    scCommand.Parameters.Add("@fldPriceRetailPrice5", SqlDbType.Money).Value = decfldPriceRetailPrice5
                End If
                If decfldPriceRetailPrice6.HasValue = False Then
                    scCommand.Parameters.Add("@fldPriceRetailPrice6", SqlDbType.Money).Value = System.DBNull.Value
                Else
                    scCommand.Parameters.Add("@fldPriceRetailPrice6", SqlDbType.Money).Value = decfldPriceRetailPrice6
                End If
                If strfldProductRetailReadyDescription Is Nothing Then
                    scCommand.Parameters.Add("@fldProductRetailReadyDescription", SqlDbType.VarChar).Value = System.DBNull.Value
                Else
                    scCommand.Parameters.Add("@fldProductRetailReadyDescription", SqlDbType.VarChar).Value = strfldProductRetailReadyDescription
                End If
                If strfldProductRetailReadyPackage Is Nothing Then
                    scCommand.Parameters.Add("@fldProductRetailReadyPackage", SqlDbType.VarChar).Value = System.DBNull.Value
                Else
                    scCommand.Parameters.Add("@fldProductRetailReadyPackage", SqlDbType.VarChar).Value = strfldProductRetailReadyPackage
                End If
                ' The picked target is a count sent as Int, while its weight target is sent as
                ' Money. Either one can be NULL while the other holds a value, since nothing here
                ' ties them together.
                If intfldProductPickedTarget.HasValue = False Then
                    scCommand.Parameters.Add("@fldProductPickedTarget", SqlDbType.Int).Value = System.DBNull.Value
                Else
                    scCommand.Parameters.Add("@fldProductPickedTarget", SqlDbType.Int).Value = intfldProductPickedTarget
                End If
                If decfldProductPickedTargetWeight.HasValue = False Then
                    scCommand.Parameters.Add("@fldProductPickedTargetWeight", SqlDbType.Money).Value = System.DBNull.Value
                Else
                    scCommand.Parameters.Add("@fldProductPickedTargetWeight", SqlDbType.Money).Value = decfldProductPickedTargetWeight
                End If
                If decfldProductRetailReadyFixWeight.HasValue = False Then
                    scCommand.Parameters.Add("@fldProductRetailReadyFixWeight", SqlDbType.Money).Value = System.DBNull.Value
                Else
                    scCommand.Parameters.Add("@fldProductRetailReadyFixWeight", SqlDbType.Money).Value = decfldProductRetailReadyFixWeight
                End If
                ' Price slots 7 to 10 come after the retail-ready fields. SQL Server does not care
                ' about the order of Parameters.Add calls, because binding is by name. Keeping
                ' them aligned with the column list makes the four matching edits easier to check.
                If decfldPriceRetailPrice7.HasValue = False Then
                    scCommand.Parameters.Add("@fldPriceRetailPrice7", SqlDbType.Money).Value = System.DBNull.Value
                Else
                    scCommand.Parameters.Add("@fldPriceRetailPrice7", SqlDbType.Money).Value = decfldPriceRetailPrice7
                End If
                If decfldPriceRetailPrice8.HasValue = False Then
                    scCommand.Parameters.Add("@fldPriceRetailPrice8", SqlDbType.Money).Value = System.DBNull.Value
                Else
                    scCommand.Parameters.Add("@fldPriceRetailPrice8", SqlDbType.Money).Value = decfldPriceRetailPrice8
                End If
                If decfldPriceRetailPrice9.HasValue = False Then
                    scCommand.Parameters.Add("@fldPriceRetailPrice9", SqlDbType.Money).Value = System.DBNull.Value
                Else
                    scCommand.Parameters.Add("@fldPriceRetailPrice9", SqlDbType.Money).Value = decfldPriceRetailPrice9
                End If
                If decfldPriceRetailPrice10.HasValue = False Then
                    scCommand.Parameters.Add("@fldPriceRetailPrice10", SqlDbType.Money).Value = System.DBNull.Value
                Else
                    scCommand.Parameters.Add("@fldPriceRetailPrice10", SqlDbType.Money).Value = decfldPriceRetailPrice10
                End If
                If blnfldProductPiecesDependent.HasValue = False Then
                    scCommand.Parameters.Add("@fldProductPiecesDependent", SqlDbType.Bit).Value = System.DBNull.Value
                Else
                    scCommand.Parameters.Add("@fldProductPiecesDependent", SqlDbType.Bit).Value = blnfldProductPiecesDependent
                End If
                If blnfldProductHideReplenishment.HasValue = False Then
                    scCommand.Parameters.Add("@fldProductHideReplenishment", SqlDbType.Bit).Value = System.DBNull.Value
                Else
                    scCommand.Parameters.Add("@fldProductHideReplenishment", SqlDbType.Bit).Value = blnfldProductHideReplenishment
                End If
                ' WarningDays is an Int with no range check. An empty value is stored as NULL and
                ' a 0 is stored as 0, and these are different values in the table.
                If intfldProductWarningDays.HasValue = False Then
                    scCommand.Parameters.Add("@fldProductWarningDays", SqlDbType.Int).Value = System.DBNull.Value
                Else
                    scCommand.Parameters.Add("@fldProductWarningDays", SqlDbType.Int).Value = intfldProductWarningDays
                End If
                ' Frozen and Export follow the three-state Bit pattern. An empty value does not
                ' default to False; it is written as NULL.
                If blnfldProductFrozen.HasValue = False Then
                    scCommand.Parameters.Add("@fldProductFrozen", SqlDbType.Bit).Value = System.DBNull.Value
                Else
                    scCommand.Parameters.Add("@fldProductFrozen", SqlDbType.Bit).Value = blnfldProductFrozen
                End If
                If blnfldProductExport.HasValue = False Then
                    scCommand.Parameters.Add("@fldProductExport", SqlDbType.Bit).Value = System.DBNull.Value
                Else
                    scCommand.Parameters.Add("@fldProductExport", SqlDbType.Bit).Value = blnfldProductExport
                End If
                ' These two grade IDs follow the same always-sent rule as the other grade IDs,
                ' even though they sit near the end of the column list.
                scCommand.Parameters.Add("@fldMSAYakinikuGradeID", SqlDbType.BigInt).Value = lngfldMSAYakinikuGradeID
                scCommand.Parameters.Add("@fldMSAShabuShabuGradeID", SqlDbType.BigInt).Value = lngfldMSAShabuShabuGradeID
                ' This column and the label have no fld prefix, in both the SQL text and the
                ' parameter name. Renaming either one means changing both places together, or
                ' SqlClient reports an undeclared or unsupplied parameter.
                If blnProductIsSynch.HasValue = False Then
                    scCommand.Parameters.Add("@ProductIsSynch", SqlDbType.Bit).Value = System.DBNull.Value
                Else
                    scCommand.Parameters.Add("@ProductIsSynch", SqlDbType.Bit).Value = blnProductIsSynch
                End If
                If strProductLabel Is Nothing Then
                    ' The label is the only NVarChar parameter, so Unicode text reaches the column
                    ' without conversion. Its size is inferred from the string's length.
                    scCommand.Parameters.Add("@ProductLabel", SqlDbType.NVarChar).Value = System.DBNull.Value
                Else
                    scCommand.Parameters.Add("@ProductLabel", SqlDbType.NVarChar).Value = strProductLabel
                End If


                ' Runs the single INSERT, and the returned row count is discarded. With no
                ' transaction on the command, SQL Server commits the row when the call returns,
                ' unless the connection is enlisted in an ambient transaction. A constraint
                ' violation, a value out of range or a missing parameter raises an exception here,
                ' and it is wrapped below.
                scCommand.ExecuteNonQuery()

            End Using

        Catch thrExc As System.Threading.ThreadAbortException

            ' A thread abort is rethrown with a bare Throw, which keeps its type and stack trace.
            ' Without this handler, the general Catch below would first wrap the abort in an
            ' ApplicationException, even though the runtime raises the abort again when that
            ' handler ends.
            Throw

        Catch excError As System.Exception

            ' Any other exception becomes an ApplicationException. Its message starts with the
            ' method and table name and ends with the original message. For example, a duplicate
            ' key yields "clsDbPRODUCT.Insert: Error inserting record to table "PRODUCT": "
            ' followed by SQL Server's own text. The original exception is kept as InnerException,
            ' so a caller that needs a SqlException number must look there. A Catch for
            ' SqlException around this call never fires.
            Throw New System.ApplicationException( _
                "clsDbPRODUCT.Insert: Error inserting record to table """ & _
                "PRODUCT" & """: " & excError.Message, excError)

        End Try

    End Sub
#End Region

End Class
