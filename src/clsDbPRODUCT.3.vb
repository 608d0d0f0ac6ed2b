' Writes one new row into the PRODUCT table with a single parameterized INSERT. The INSERT runs on
' a connection and transaction that the caller supplies and keeps ownership of. Each value
' argument of Insert is bound to the @ parameter for its column. Nullable values with no value,
' and strings that are Nothing, become DBNull. Non-nullable arguments are always written as given.
' The command is disposed whether the statement succeeds or fails, and any failure other than a
' thread abort reaches the caller as an ApplicationException carrying the table name and the
' original exception.
Option Explicit On
Option Strict On

Imports System.Data
Imports System.Data.SqlClient

Partial Friend NotInheritable Class clsDbPRODUCT

    ''' <summary>
    ''' Callers must open scConnection first. The command joins stTransaction, so commit, rollback
    ''' and undoing a failed insert stay the caller's job. Arguments reach columns through their
    ''' position in this signature, so a caller that swaps two arguments of the same type, for
    ''' example two grade IDs, still compiles and stores each value in the other's column.
    ''' </summary>
    Friend Shared Sub Insert(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal strfldProductCode As String, ByVal lngfldProductEANBarcode As Long, ByVal strfldProductGeneralStatement As String, ByVal strfldProductDescription As String, ByVal decfldProductFixWeight As Nullable(Of Decimal), ByVal decfldProductMinWeight As Nullable(Of Decimal), ByVal decfldProductMaxWeight As Nullable(Of Decimal), ByVal shtfldProductMSAGrade As Nullable(Of Short), ByVal strfldProductHungStyle As String, _
                            ByVal lngfldMSAGrillGradeID As Long, _
                            ByVal lngfldMSACornGradeID As Long, _
                            ByVal lngfldMSARoastGradeID As Long, _
                            ByVal lngfldMSAStirFryGradeID As Long, _
                            ByVal lngfldMSASlowCookGradeID As Long, _
                            ByVal lngfldMSAThinSliceGradeID As Long, _
                            ByVal blnfldProductActive As Boolean, ByVal blnfldProductEnterPieces As Boolean, ByVal decfldProductPrice As Nullable(Of Decimal), ByVal blnfldProductUseExpiry As Boolean, ByVal decfldProductTareWeight As Nullable(Of Decimal), ByVal intfldProductTypeID As Nullable(Of Integer), ByVal blnfldProductTax As Nullable(Of Boolean), ByVal blnfldProductWeightBase As Nullable(Of Boolean), ByVal shtfldSpecieCode As Nullable(Of Short), ByVal strfldProductPackage As String, ByVal strfldProductGrade As String, ByVal strfldProductAccountingCode As String, ByVal decfldProductMinLevel As Nullable(Of Decimal), ByVal decfldProductValue As Nullable(Of Decimal), ByVal decfldProductLevel As Nullable(Of Decimal), ByVal intfldProductPieces As Nullable(Of Integer), ByVal decfldProductLevelWeight As Nullable(Of Decimal), ByVal decfldProductMaxLevel2 As Nullable(Of Decimal), ByVal dtfldProductLastWarning As Nullable(Of Date), ByVal blnfldProductTriger As Nullable(Of Boolean), ByVal dtfldProductLastPrint As Nullable(Of Date), ByVal strfldProductLevelDays2 As String, ByVal strfldProductLevelDays As String, ByVal decfldProductMaxLevel As Nullable(Of Decimal), ByVal decfldProductMinLevel2 As Nullable(Of Decimal), ByVal intfldProductPicked As Nullable(Of Integer), ByVal intfldProductShelfSize As Nullable(Of Integer), ByVal blnfldProductCounter As Nullable(Of Boolean), ByVal lngfldProductLocationID As Nullable(Of Long), ByVal strfldProductCustCode As String, ByVal blnfldProductNonInventory As Nullable(Of Boolean), ByVal decfldProductPackets As Nullable(Of Decimal), ByVal decfldProductPacked As Nullable(Of Decimal), ByVal strfldProductNutritionAllergens As String, ByVal strfldProductNutritionIngredients As String, ByVal decfldProductNutritionPotassium As Nullable(Of Decimal), ByVal decfldProductNutritionSodium As Nullable(Of Decimal), ByVal decfldProductNutritionSugars As Nullable(Of Decimal), ByVal decfldProductNutritionCarbTotal As Nullable(Of Decimal), ByVal decfldProductNutritionFat As Nullable(Of Decimal), ByVal decfldProductNutritionProtein As Nullable(Of Decimal), ByVal decfldProductNutritionEnergy As Nullable(Of Decimal), ByVal decfldProductNutritionSize As Nullable(Of Decimal), ByVal decfldProductNutritionServes As Nullable(Of Decimal), ByVal lngfldProductCategoryID As Nullable(Of Long), ByVal decfldProductNutritionFatTotal As Nullable(Of Decimal), ByVal decfldProductPackedWeight As Nullable(Of Decimal), ByVal decfldPriceRetailCost As Nullable(Of Decimal), ByVal decfldPriceRetailPrice1 As Nullable(Of Decimal), ByVal decfldPriceRetailPrice2 As Nullable(Of Decimal), ByVal decfldPriceRetailPrice3 As Nullable(Of Decimal), ByVal decfldPriceRetailPrice4 As Nullable(Of Decimal), ByVal decfldPriceRetailPrice5 As Nullable(Of Decimal), ByVal decfldPriceRetailPrice6 As Nullable(Of Decimal), ByVal strfldProductRetailReadyDescription As String, ByVal strfldProductRetailReadyPackage As String, ByVal intfldProductPickedTarget As Nullable(Of Integer), ByVal decfldProductPickedTargetWeight As Nullable(Of Decimal), ByVal decfldProductRetailReadyFixWeight As Nullable(Of Decimal), ByVal decfldPriceRetailPrice7 As Nullable(Of Decimal), ByVal decfldPriceRetailPrice8 As Nullable(Of Decimal), ByVal decfldPriceRetailPrice9 As Nullable(Of Decimal), ByVal decfldPriceRetailPrice10 As Nullable(Of Decimal), ByVal blnfldProductPiecesDependent As Nullable(Of Boolean), ByVal blnfldProductHideReplenishment As Nullable(Of Boolean), ByVal intfldProductWarningDays As Nullable(Of Integer), ByVal blnfldProductFrozen As Nullable(Of Boolean), ByVal blnfldProductExport As Nullable(Of Boolean), ByVal lngfldMSAYakinikuGradeID As Long, ByVal lngfldMSAShabuShabuGradeID As Long, ByVal blnProductIsSynch As Nullable(Of Boolean), ByVal strProductLabel As String)

        ' The Try covers both building the command and running it. A bad parameter value, such as
        ' a datetime out of range, and a database error, such as a key or constraint violation,
        ' are therefore reported through the same wrapped exception below.
        Try
            ' The column list and the VALUES list pair up by position, not by name: the n-th
            ' column receives the n-th placeholder. When a column is added or removed, change both
            ' lists at the same position, add the matching Parameters.Add below and add a new
            ' argument to Insert. A placeholder with no added parameter makes SQL Server reject
            ' the statement. Because this is a Const, the text never varies, and every value
            ' travels as a parameter rather than being spliced into the SQL.
            Const strSQL As String = "INSERT INTO [PRODUCT] ([fldProductCode], [fldProductEANBarcode], [fldProductGeneralStatement], [fldProductDescription], [fldProductFixWeight], [fldProductMinWeight], [fldProductMaxWeight], [fldProductMSAGrade], [fldProductHungStyle], [fldMSAGrillGradeID], [fldMSACornGradeID], [fldMSARoastGradeID], [fldMSAStirFryGradeID], [fldMSASlowCookGradeID], [fldMSAThinSliceGradeID], [fldProductActive], [fldProductEnterPieces], [fldProductPrice], [fldProductUseExpiry], [fldProductTareWeight], [fldProductTypeID], [fldProductTax], [fldProductWeightBase], [fldSpecieCode], [fldProductPackage], [fldProductGrade], [fldProductAccountingCode], [fldProductMinLevel], [fldProductValue], [fldProductLevel], [fldProductPieces], [fldProductLevelWeight], [fldProductMaxLevel2], [fldProductLastWarning], [fldProductTriger], [fldProductLastPrint], [fldProductLevelDays2], [fldProductLevelDays], [fldProductMaxLevel], [fldProductMinLevel2], [fldProductPicked], [fldProductShelfSize], [fldProductCounter], [fldProductLocationID], [fldProductCustCode], [fldProductNonInventory], [fldProductPackets], [fldProductPacked], [fldProductNutritionAllergens], [fldProductNutritionIngredients], [fldProductNutritionPotassium], [fldProductNutritionSodium], [fldProductNutritionSugars], [fldProductNutritionCarbTotal], [fldProductNutritionFat], [fldProductNutritionProtein], [fldProductNutritionEnergy], [fldProductNutritionSize], [fldProductNutritionServes], [fldProductCategoryID], [fldProductNutritionFatTotal], [fldProductPackedWeight], [fldPriceRetailCost], [fldPriceRetailPrice1], [fldPriceRetailPrice2], [fldPriceRetailPrice3], [fldPriceRetailPrice4], [fldPriceRetailPrice5], [fldPriceRetailPrice6], [fldProductRetailReadyDescription], [fldProductRetailReadyPackage], [fldProductPickedTarget], [fldProductPickedTargetWeight], [fldProductRetailReadyFixWeight], [fldPriceRetailPrice7], [fldPriceRetailPrice8], [fldPriceRetailPrice9], [fldPriceRetailPrice10], [fldProductPiecesDependent], [fldProductHideReplenishment], [fldProductWarningDays], [fldProductFrozen], [fldProductExport], [fldMSAYakinikuGradeID], [fldMSAShabuShabuGradeID], [ProductIsSynch], [ProductLabel]) VALUES (@fldProductCode, @fldProductEANBarcode, @fldProductGeneralStatement, @fldProductDescription, @fldProductFixWeight, @fldProductMinWeight, @fldProductMaxWeight, @fldProductMSAGrade, @fldProductHungStyle, @fldMSAGrillGradeID, @fldMSACornGradeID, @fldMSARoastGradeID, @fldMSAStirFryGradeID, @fldMSASlowCookGradeID, @fldMSAThinSliceGradeID, @fldProductActive, @fldProductEnterPieces, @fldProductPrice, @fldProductUseExpiry, @fldProductTareWeight, @fldProductTypeID, @fldProductTax, @fldProductWeightBase, @fldSpecieCode, @fldProductPackage, @fldProductGrade, @fldProductAccountingCode, @fldProductMinLevel, @fldProductValue, @fldProductLevel, @fldProductPieces, @fldProductLevelWeight, @fldProductMaxLevel2, @fldProductLastWarning, @fldProductTriger, @fldProductLastPrint, @fldProductLevelDays2, @fldProductLevelDays, @fldProductMaxLevel, @fldProductMinLevel2, @fldProductPicked, @fldProductShelfSize, @fldProductCounter, @fldProductLocationID, @fldProductCustCode, @fldProductNonInventory, @fldProductPackets, @fldProductPacked, @fldProductNutritionAllergens, @fldProductNutritionIngredients, @fldProductNutritionPotassium, @fldProductNutritionSodium, @fldProductNutritionSugars, @fldProductNutritionCarbTotal, @fldProductNutritionFat, @fldProductNutritionProtein, @fldProductNutritionEnergy, @fldProductNutritionSize, @fldProductNutritionServes, @fldProductCategoryID, @fldProductNutritionFatTotal, @fldProductPackedWeight, @fldPriceRetailCost, @fldPriceRetailPrice1, @fldPriceRetailPrice2, @fldPriceRetailPrice3, @fldPriceRetailPrice4, @fldPriceRetailPrice5, @fldPriceRetailPrice6, @fldProductRetailReadyDescription, @fldProductRetailReadyPackage, @fldProductPickedTarget, @fldProductPickedTargetWeight, @fldProductRetailReadyFixWeight, @fldPriceRetailPrice7, @fldPriceRetailPrice8, @fldPriceRetailPrice9, @fldPriceRetailPrice10, @fldProductPiecesDependent, @fldProductHideReplenishment, @fldProductWarningDays, @fldProductFrozen, @fldProductExport, @fldMSAYakinikuGradeID, @fldMSAShabuShabuGradeID, @ProductIsSynch, @ProductLabel)"

            ' Passing the transaction to the constructor enlists the command in it. If the
            ' connection has a local transaction open, ADO.NET requires the command to carry that
            ' same transaction, so stTransaction may be Nothing only when none is open. The Using
            ' block disposes the command on every path, including when ExecuteNonQuery throws,
            ' before control reaches the Catch clauses.
            Using scmdDatabase As New SqlCommand(strSQL, scConnection, stTransaction)

                ' Parameters are added in placeholder order for readability, but SqlClient matches
                ' them by name, so their order here has no effect. The product code is bound
                ' without a Nothing check. A Nothing leaves the parameter with no value, which SQL
                ' Server treats as not supplied and refuses, so callers must pass a string. An
                ' empty string is stored as an empty varchar, not NULL.
                scmdDatabase.Parameters.Add("@fldProductCode", SqlDbType.VarChar).Value = strfldProductCode
                ' Long maps to BigInt with the full 64-bit range, so any barcode the caller holds
                ' fits. There is no NULL path: a caller without a barcode must still pass some
                ' Long, and 0 is stored as 0.
                scmdDatabase.Parameters.Add("@fldProductEANBarcode", SqlDbType.BigInt).Value = lngfldProductEANBarcode
                ' Like the code, the general statement and the description are required strings.
                ' No Size is set on these VarChar parameters, so SqlClient sizes each one from the
                ' length of its value. Text longer than the column's declared width is therefore
                ' not cut here; the server normally refuses it with a truncation error.
                scmdDatabase.Parameters.Add("@fldProductGeneralStatement", SqlDbType.VarChar).Value = strfldProductGeneralStatement
                scmdDatabase.Parameters.Add("@fldProductDescription", SqlDbType.VarChar).Value = strfldProductDescription
                ' This If/Else is the pattern for every optional value below. A Nullable without a
                ' value becomes DBNull.Value, so the column gets NULL; assigning Nothing would
                ' instead leave the parameter unsupplied. When a value is present, the Nullable is
                ' boxed as its underlying Decimal. Money holds four decimal places, so
                ' decfldProductFixWeight = 2.5D writes 2.5000 and an empty Nullable writes NULL.
                If (decfldProductFixWeight.HasValue = False) Then
                    scmdDatabase.Parameters.Add("@fldProductFixWeight", SqlDbType.Money).Value = System.DBNull.Value
                Else
                    scmdDatabase.Parameters.Add("@fldProductFixWeight", SqlDbType.Money).Value = decfldProductFixWeight
                End If
                ' Minimum and maximum weight are bound independently. Nothing here compares them
                ' with each other or with the fixed weight, so any such rule belongs to the caller
                ' or the table.
                If (decfldProductMinWeight.HasValue = False) Then
                    scmdDatabase.Parameters.Add("@fldProductMinWeight", SqlDbType.Money).Value = System.DBNull.Value
                Else
                    scmdDatabase.Parameters.Add("@fldProductMinWeight", SqlDbType.Money).Value = decfldProductMinWeight
                End If
                If (decfldProductMaxWeight.HasValue = False) Then
                    scmdDatabase.Parameters.Add("@fldProductMaxWeight", SqlDbType.Money).Value = System.DBNull.Value
                Else
                    scmdDatabase.Parameters.Add("@fldProductMaxWeight", SqlDbType.Money).Value = decfldProductMaxWeight
                End If
                ' SmallInt has the same range as Short, so any grade value the caller can hold is
                ' sent unchanged. An empty Nullable is the only way to get NULL.
                If (shtfldProductMSAGrade.HasValue = False) Then
                    scmdDatabase.Parameters.Add("@fldProductMSAGrade", SqlDbType.SmallInt).Value = System.DBNull.Value
                Else
                    scmdDatabase.Parameters.Add("@fldProductMSAGrade", SqlDbType.SmallInt).Value = shtfldProductMSAGrade
                End If
                ' Strings use an Is Nothing test instead of HasValue, so only Nothing maps to
                ' NULL. An empty or whitespace string is written as given, which keeps a blank
                ' hung style distinguishable from a missing one in the table.
                If (strfldProductHungStyle Is Nothing) Then
                    scmdDatabase.Parameters.Add("@fldProductHungStyle", SqlDbType.VarChar).Value = System.DBNull.Value
                Else
                    scmdDatabase.Parameters.Add("@fldProductHungStyle", SqlDbType.VarChar).Value = strfldProductHungStyle
                End If
                ' The grade ID arguments on these lines are plain Longs and are bound
                ' unconditionally. This method therefore cannot store NULL in these columns: a
                ' caller with no grade must supply a Long such as 0, which is stored literally.
                scmdDatabase.Parameters.Add("@fldMSAGrillGradeID", SqlDbType.BigInt).Value = lngfldMSAGrillGradeID
                scmdDatabase.Parameters.Add("@fldMSACornGradeID", SqlDbType.BigInt).Value = lngfldMSACornGradeID
                scmdDatabase.Parameters.Add("@fldMSARoastGradeID", SqlDbType.BigInt).Value = lngfldMSARoastGradeID
                scmdDatabase.Parameters.Add("@fldMSAStirFryGradeID", SqlDbType.BigInt).Value = lngfldMSAStirFryGradeID
                scmdDatabase.Parameters.Add("@fldMSASlowCookGradeID", SqlDbType.BigInt).Value = lngfldMSASlowCookGradeID
                scmdDatabase.Parameters.Add("@fldMSAThinSliceGradeID", SqlDbType.BigInt).Value = lngfldMSAThinSliceGradeID
                ' Active and EnterPieces are non-nullable Booleans, so they always land as bit 1
                ' (True) or 0 (False). The Nullable(Of Boolean) flags further down differ: they
                ' can also store NULL as a third state.
                scmdDatabase.Parameters.Add("@fldProductActive", SqlDbType.Bit).Value = blnfldProductActive
                scmdDatabase.Parameters.Add("@fldProductEnterPieces", SqlDbType.Bit).Value = blnfldProductEnterPieces
                ' Price follows the Money pattern. Money's range is roughly plus or minus 922
                ' trillion, so a Decimal beyond it is rejected when the command executes and
                ' surfaces as the wrapped exception.
                If (decfldProductPrice.HasValue = False) Then
                    scmdDatabase.Parameters.Add("@fldProductPrice", SqlDbType.Money).Value = System.DBNull.Value
                Else
                    scmdDatabase.Parameters.Add("@fldProductPrice", SqlDbType.Money).Value = decfldProductPrice
                End If
                ' UseExpiry sits between two optional values but has no Nothing branch. True is
                ' written as 1 and False as 0.
                scmdDatabase.Parameters.Add("@fldProductUseExpiry", SqlDbType.Bit).Value = blnfldProductUseExpiry
                ' Tare weight is stored as given. The method does no subtraction or comparison
                ' with FixWeight, MinWeight or MaxWeight.
                If (decfldProductTareWeight.HasValue = False) Then
                    scmdDatabase.Parameters.Add("@fldProductTareWeight", SqlDbType.Money).Value = System.DBNull.Value
                Else
                    scmdDatabase.Parameters.Add("@fldProductTareWeight", SqlDbType.Money).Value = decfldProductTareWeight
                End If
                ' The type ID is an Integer mapped to the 32-bit Int type. An empty Nullable
                ' writes NULL rather than 0, so a query looking for products without a type must
                ' test IS NULL.
                If (intfldProductTypeID.HasValue = False) Then
                    scmdDatabase.Parameters.Add("@fldProductTypeID", SqlDbType.Int).Value = System.DBNull.Value
                Else
                    scmdDatabase.Parameters.Add("@fldProductTypeID", SqlDbType.Int).Value = intfldProductTypeID
                End If
                ' Tax is a three-state flag: True stores 1, False stores 0, and no value stores
                ' NULL. Code that reads this column back has to handle NULL separately from False.
                If (blnfldProductTax.HasValue = False) Then
                    scmdDatabase.Parameters.Add("@fldProductTax", SqlDbType.Bit).Value = System.DBNull.Value
                Else
                    scmdDatabase.Parameters.Add("@fldProductTax", SqlDbType.Bit).Value = blnfldProductTax
                End If
                ' WeightBase uses the same three-state handling as Tax.
                If (blnfldProductWeightBase.HasValue = False) Then
                    scmdDatabase.Parameters.Add("@fldProductWeightBase", SqlDbType.Bit).Value = System.DBNull.Value
                Else
                    scmdDatabase.Parameters.Add("@fldProductWeightBase", SqlDbType.Bit).Value = blnfldProductWeightBase
                End If
                ' The specie code goes in as SmallInt. A Short such as 3 is sent as 3, and an
                ' empty Nullable as NULL.
                If (shtfldSpecieCode.HasValue = False) Then
                    scmdDatabase.Parameters.Add("@fldSpecieCode", SqlDbType.SmallInt).Value = System.DBNull.Value
                Else
                    scmdDatabase.Parameters.Add("@fldSpecieCode", SqlDbType.SmallInt).Value = shtfldSpecieCode
                End If
                ' Package, grade and accounting code each repeat the string rule: Nothing becomes
                ' NULL, and anything else, including an empty string, is stored verbatim.
                If (strfldProductPackage Is Nothing) Then
                    scmdDatabase.Parameters.Add("@fldProductPackage", SqlDbType.VarChar).Value = System.DBNull.Value
                Else
                    scmdDatabase.Parameters.Add("@fldProductPackage", SqlDbType.VarChar).Value = strfldProductPackage
                End If
                If (strfldProductGrade Is Nothing) Then
                    scmdDatabase.Parameters.Add("@fldProductGrade", SqlDbType.VarChar).Value = System.DBNull.Value
                Else
                    scmdDatabase.Parameters.Add("@fldProductGrade", SqlDbType.VarChar).Value = strfldProductGrade
                End If
                ' The accounting code is sent as VarChar, so characters outside the database code
                ' page for that column may not survive. ProductLabel, at the end, is the only
                ' string sent as NVarChar.
                If (strfldProductAccountingCode Is Nothing) Then
                    scmdDatabase.Parameters.Add("@fldProductAccountingCode", SqlDbType.VarChar).Value = System.DBNull.Value
                Else
                    scmdDatabase.Parameters.Add("@fldProductAccountingCode", SqlDbType.VarChar).Value = strfldProductAccountingCode
                End If
                ' The level figures (MinLevel, Level, MaxLevel and their 2 variants) are Money
                ' values, so fractions to four decimal places are kept. For example, a MinLevel of
                ' 12.75 is written as 12.7500.
                If (decfldProductMinLevel.HasValue = False) Then
                    scmdDatabase.Parameters.Add("@fldProductMinLevel", SqlDbType.Money).Value = System.DBNull.Value
                Else
                    scmdDatabase.Parameters.Add("@fldProductMinLevel", SqlDbType.Money).Value = decfldProductMinLevel
                End If
                ' Value is bound as Money, like the prices. An empty Nullable stores NULL, not 0,
                ' so a SUM over this column skips products with no value instead of counting them
                ' as zero.
                If (decfldProductValue.HasValue = False) Then
                    scmdDatabase.Parameters.Add("@fldProductValue", SqlDbType.Money).Value = System.DBNull.Value
                Else
                    scmdDatabase.Parameters.Add("@fldProductValue", SqlDbType.Money).Value = decfldProductValue
                End If
                ' Level is written exactly as passed. This method does not derive it from
                ' LevelWeight, Pieces or any other argument, so keeping them consistent is up to
                ' the caller.
                If (decfldProductLevel.HasValue = False) Then
                    scmdDatabase.Parameters.Add("@fldProductLevel", SqlDbType.Money).Value = System.DBNull.Value
                Else
                    scmdDatabase.Parameters.Add("@fldProductLevel", SqlDbType.Money).Value = decfldProductLevel
                End If
                ' Pieces is an Integer count mapped to Int. An empty Nullable stores NULL, which
                ' differs from a count of 0 when read back.
                If (intfldProductPieces.HasValue = False) Then
                    scmdDatabase.Parameters.Add("@fldProductPieces", SqlDbType.Int).Value = System.DBNull.Value
                Else
                    scmdDatabase.Parameters.Add("@fldProductPieces", SqlDbType.Int).Value = intfldProductPieces
                End If
                If (decfldProductLevelWeight.HasValue = False) Then
                    scmdDatabase.Parameters.Add("@fldProductLevelWeight", SqlDbType.Money).Value = System.DBNull.Value
                Else
                    scmdDatabase.Parameters.Add("@fldProductLevelWeight", SqlDbType.Money).Value = decfldProductLevelWeight
                End If
                ' MaxLevel2 is bound here, while MaxLevel comes later near LevelDays, and the SQL
                ' lists use the same order. Moving one of these parameter blocks changes nothing,
                ' because binding is by name. Moving a column name in strSQL without moving its
                ' placeholder would put values in the wrong columns.
                If (decfldProductMaxLevel2.HasValue = False) Then
                    scmdDatabase.Parameters.Add("@fldProductMaxLevel2", SqlDbType.Money).Value = System.DBNull.Value
                Else
                    scmdDatabase.Parameters.Add("@fldProductMaxLevel2", SqlDbType.Money).Value = decfldProductMaxLevel2
                End If
                ' A DateTime parameter accepts only the SQL datetime range, whose lower bound is
                ' far above Date.MinValue. An uninitialised Date passed as a value, rather than as
                ' an empty Nullable, makes the command fail with an overflow that is wrapped
                ' below.
                If (dtfldProductLastWarning.HasValue = False) Then
                    scmdDatabase.Parameters.Add("@fldProductLastWarning", SqlDbType.DateTime).Value = System.DBNull.Value
                Else
                    ' SQL datetime stores time in steps of about 1/300 of a second, so the stored
                    ' LastWarning may differ from the passed Date by a few milliseconds. Compare
                    ' at a coarser precision when reading it back.
                    scmdDatabase.Parameters.Add("@fldProductLastWarning", SqlDbType.DateTime).Value = dtfldProductLastWarning
                End If
                ' The flag name is spelled Triger in the column, the parameter and the argument
                ' alike. The column and the parameter placeholder must keep the same spelling, or
                ' the insert fails.
                If (blnfldProductTriger.HasValue = False) Then
                    scmdDatabase.Parameters.Add("@fldProductTriger", SqlDbType.Bit).Value = System.DBNull.Value
                Else
                    scmdDatabase.Parameters.Add("@fldProductTriger", SqlDbType.Bit).Value = blnfldProductTriger
                End If
                If (dtfldProductLastPrint.HasValue = False) Then
                    scmdDatabase.Parameters.Add("@fldProductLastPrint", SqlDbType.DateTime).Value = System.DBNull.Value
                Else
                    scmdDatabase.Parameters.Add("@fldProductLastPrint", SqlDbType.DateTime).Value = dtfldProductLastPrint
                End If
                ' LevelDays2 and LevelDays are plain strings, so they are stored in whatever
                ' format the caller builds them. This method does not parse or validate their
                ' contents.
                If (strfldProductLevelDays2 Is Nothing) Then
                    scmdDatabase.Parameters.Add("@fldProductLevelDays2", SqlDbType.VarChar).Value = System.DBNull.Value
                Else
                    scmdDatabase.Parameters.Add("@fldProductLevelDays2", SqlDbType.VarChar).Value = strfldProductLevelDays2
                End If
                If (strfldProductLevelDays Is Nothing) Then
                    scmdDatabase.Parameters.Add("@fldProductLevelDays", SqlDbType.VarChar).Value = System.DBNull.Value
                Else
                    scmdDatabase.Parameters.Add("@fldProductLevelDays", SqlDbType.VarChar).Value = strfldProductLevelDays
                End If
                ' MaxLevel is bound independently of MinLevel. Neither pair is checked to ensure
                ' the minimum does not exceed the maximum.
                If (decfldProductMaxLevel.HasValue = False) Then
                    scmdDatabase.Parameters.Add("@fldProductMaxLevel", SqlDbType.Money).Value = System.DBNull.Value
                Else
                    scmdDatabase.Parameters.Add("@fldProductMaxLevel", SqlDbType.Money).Value = decfldProductMaxLevel
                End If
                If (decfldProductMinLevel2.HasValue = False) Then
                    scmdDatabase.Parameters.Add("@fldProductMinLevel2", SqlDbType.Money).Value = System.DBNull.Value
                Else
                    scmdDatabase.Parameters.Add("@fldProductMinLevel2", SqlDbType.Money).Value = decfldProductMinLevel2
                End If
                ' Picked and ShelfSize are Integer counts. Int has exactly the same range as
                ' Integer, so no value can overflow on the way in.
                If (intfldProductPicked.HasValue = False) Then
                    scmdDatabase.Parameters.Add("@fldProductPicked", SqlDbType.Int).Value = System.DBNull.Value
                Else
                    scmdDatabase.Parameters.Add("@fldProductPicked", SqlDbType.Int).Value = intfldProductPicked
                End If
                If (intfldProductShelfSize.HasValue = False) Then
                    scmdDatabase.Parameters.Add("@fldProductShelfSize", SqlDbType.Int).Value = System.DBNull.Value
                Else
                    scmdDatabase.Parameters.Add("@fldProductShelfSize", SqlDbType.Int).Value = intfldProductShelfSize
                End If
                ' Counter is another three-state flag: True, False or NULL.
                If (blnfldProductCounter.HasValue = False) Then
                    scmdDatabase.Parameters.Add("@fldProductCounter", SqlDbType.Bit).Value = System.DBNull.Value
                Else
                    scmdDatabase.Parameters.Add("@fldProductCounter", SqlDbType.Bit).Value = blnfldProductCounter
                End If
                ' LocationID is an optional BigInt, so leaving it empty stores NULL. The grade IDs
                ' above are also BigInt, but this method can never store NULL in them.
                If (lngfldProductLocationID.HasValue = False) Then
                    scmdDatabase.Parameters.Add("@fldProductLocationID", SqlDbType.BigInt).Value = System.DBNull.Value
                Else
                    scmdDatabase.Parameters.Add("@fldProductLocationID", SqlDbType.BigInt).Value = lngfldProductLocationID
                End If
                If (strfldProductCustCode Is Nothing) Then
                    scmdDatabase.Parameters.Add("@fldProductCustCode", SqlDbType.VarChar).Value = System.DBNull.Value
                Else
                    scmdDatabase.Parameters.Add("@fldProductCustCode", SqlDbType.VarChar).Value = strfldProductCustCode
                End If
                ' NonInventory is three-state. A caller that wants a definite no must pass False,
                ' because an empty Nullable stores NULL.
                If (blnfldProductNonInventory.HasValue = False) Then
                    scmdDatabase.Parameters.Add("@fldProductNonInventory", SqlDbType.Bit).Value = System.DBNull.Value
                Else
                    scmdDatabase.Parameters.Add("@fldProductNonInventory", SqlDbType.Bit).Value = blnfldProductNonInventory
                End If
                ' Packets and Packed are Decimal values stored as Money, so a fractional count
                ' such as 1.5 is kept as 1.5000.
                If (decfldProductPackets.HasValue = False) Then
                    scmdDatabase.Parameters.Add("@fldProductPackets", SqlDbType.Money).Value = System.DBNull.Value
                Else
                    scmdDatabase.Parameters.Add("@fldProductPackets", SqlDbType.Money).Value = decfldProductPackets
                End If
                If (decfldProductPacked.HasValue = False) Then
                    scmdDatabase.Parameters.Add("@fldProductPacked", SqlDbType.Money).Value = System.DBNull.Value
                Else
                    scmdDatabase.Parameters.Add("@fldProductPacked", SqlDbType.Money).Value = decfldProductPacked
                End If
                ' Allergens and ingredients are free text sent as VarChar with an inferred size. A
                ' long ingredient list must fit the column's declared width; any server error
                ' surfaces as the wrapped ApplicationException.
                If (strfldProductNutritionAllergens Is Nothing) Then
                    scmdDatabase.Parameters.Add("@fldProductNutritionAllergens", SqlDbType.VarChar).Value = System.DBNull.Value
                Else
                    scmdDatabase.Parameters.Add("@fldProductNutritionAllergens", SqlDbType.VarChar).Value = strfldProductNutritionAllergens
                End If
                If (strfldProductNutritionIngredients Is Nothing) Then
                    scmdDatabase.Parameters.Add("@fldProductNutritionIngredients", SqlDbType.VarChar).Value = System.DBNull.Value
                Else
                    scmdDatabase.Parameters.Add("@fldProductNutritionIngredients", SqlDbType.VarChar).Value = strfldProductNutritionIngredients
                End If
                ' Every nutrition figure, from potassium through serves, uses Money rather than a
                ' floating-point type, so values are exact to four decimal places. For example,
                ' sodium 0.125 is stored as 0.1250, and an empty Nullable as NULL.
                If (decfldProductNutritionPotassium.HasValue = False) Then
                    scmdDatabase.Parameters.Add("@fldProductNutritionPotassium", SqlDbType.Money).Value = System.DBNull.Value
                Else
                    scmdDatabase.Parameters.Add("@fldProductNutritionPotassium", SqlDbType.Money).Value = decfldProductNutritionPotassium
                End If
                If (decfldProductNutritionSodium.HasValue = False) Then
                    scmdDatabase.Parameters.Add("@fldProductNutritionSodium", SqlDbType.Money).Value = System.DBNull.Value
                Else
                    scmdDatabase.Parameters.Add("@fldProductNutritionSodium", SqlDbType.Money).Value = decfldProductNutritionSodium
                End If
                If (decfldProductNutritionSugars.HasValue = False) Then
                    scmdDatabase.Parameters.Add("@fldProductNutritionSugars", SqlDbType.Money).Value = System.DBNull.Value
                Else
                    scmdDatabase.Parameters.Add("@fldProductNutritionSugars", SqlDbType.Money).Value = decfldProductNutritionSugars
                End If
                If (decfldProductNutritionCarbTotal.HasValue = False) Then
                    scmdDatabase.Parameters.Add("@fldProductNutritionCarbTotal", SqlDbType.Money).Value = System.DBNull.Value
                Else
                    scmdDatabase.Parameters.Add("@fldProductNutritionCarbTotal", SqlDbType.Money).Value = decfldProductNutritionCarbTotal
                End If
                If (decfldProductNutritionFat.HasValue = False) Then
                    scmdDatabase.Parameters.Add("@fldProductNutritionFat", SqlDbType.Money).Value = System.DBNull.Value
                Else
                    scmdDatabase.Parameters.Add("@fldProductNutritionFat", SqlDbType.Money).Value = decfldProductNutritionFat
                End If
                If (decfldProductNutritionProtein.HasValue = False) Then
                    scmdDatabase.Parameters.Add("@fldProductNutritionProtein", SqlDbType.Money).Value = System.DBNull.Value
                Else
                    scmdDatabase.Parameters.Add("@fldProductNutritionProtein", SqlDbType.Money).Value = decfldProductNutritionProtein
                End If
                ' Energy is stored exactly as passed. This method does not compute it from the
                ' fat, protein or carbohydrate values.
                If (decfldProductNutritionEnergy.HasValue = False) Then
                    scmdDatabase.Parameters.Add("@fldProductNutritionEnergy", SqlDbType.Money).Value = System.DBNull.Value
                Else
                    scmdDatabase.Parameters.Add("@fldProductNutritionEnergy", SqlDbType.Money).Value = decfldProductNutritionEnergy
                End If
                If (decfldProductNutritionSize.HasValue = False) Then
                    scmdDatabase.Parameters.Add("@fldProductNutritionSize", SqlDbType.Money).Value = System.DBNull.Value
                Else
                    scmdDatabase.Parameters.Add("@fldProductNutritionSize", SqlDbType.Money).Value = decfldProductNutritionSize
                End If
                ' Serves is a Decimal, so a non-whole serving count such as 2.5 is accepted.
                If (decfldProductNutritionServes.HasValue = False) Then
                    scmdDatabase.Parameters.Add("@fldProductNutritionServes", SqlDbType.Money).Value = System.DBNull.Value
                Else
                    scmdDatabase.Parameters.Add("@fldProductNutritionServes", SqlDbType.Money).Value = decfldProductNutritionServes
                End If
                ' CategoryID is an optional BigInt, and an empty Nullable writes NULL. Any
                ' foreign-key check the table enforces happens in the database, and a violation
                ' appears as the wrapped exception.
                If (lngfldProductCategoryID.HasValue = False) Then
                    scmdDatabase.Parameters.Add("@fldProductCategoryID", SqlDbType.BigInt).Value = System.DBNull.Value
                Else
                    scmdDatabase.Parameters.Add("@fldProductCategoryID", SqlDbType.BigInt).Value = lngfldProductCategoryID
                End If
                ' FatTotal is bound separately from Fat above. Both columns are written, and
                ' neither is computed from the other.
                If (decfldProductNutritionFatTotal.HasValue = False) Then
                    scmdDatabase.Parameters.Add("@fldProductNutritionFatTotal", SqlDbType.Money).Value = System.DBNull.Value
                Else
                    scmdDatabase.Parameters.Add("@fldProductNutritionFatTotal", SqlDbType.Money).Value = decfldProductNutritionFatTotal
                End If
                If (decfldProductPackedWeight.HasValue = False) Then
                    scmdDatabase.Parameters.Add("@fldProductPackedWeight", SqlDbType.Money).Value = System.DBNull.Value
                Else
                    scmdDatabase.Parameters.Add("@fldProductPackedWeight", SqlDbType.Money).Value = decfldProductPackedWeight
                End If
                ' The retail cost and every price slot share the Money pattern, and each slot is
                ' independent. Filling Price3 while leaving Price1 empty stores NULL in Price1 and
                ' the value in Price3.
                If (decfldPriceRetailCost.HasValue = False) Then
                    scmdDatabase.Parameters.Add("@fldPriceRetailCost", SqlDbType.Money).Value = System.DBNull.Value
                Else
                    scmdDatabase.Parameters.Add("@fldPriceRetailCost", SqlDbType.Money).Value = decfldPriceRetailCost
                End If
                If (decfldPriceRetailPrice1.HasValue = False) Then
                    scmdDatabase.Parameters.Add("@fldPriceRetailPrice1", SqlDbType.Money).Value = System.DBNull.Value
                Else
                    scmdDatabase.Parameters.Add("@fldPriceRetailPrice1", SqlDbType.Money).Value = decfldPriceRetailPrice1
                End If
                If (decfldPriceRetailPrice2.HasValue = False) Then
                    scmdDatabase.Parameters.Add("@fldPriceRetailPrice2", SqlDbType.Money).Value = System.DBNull.Value
                Else
                    scmdDatabase.Parameters.Add("@fldPriceRetailPrice2", SqlDbType.Money).Value = decfldPriceRetailPrice2
                End If
                If (decfldPriceRetailPrice3.HasValue = False) Then
                    scmdDatabase.Parameters.Add("@fldPriceRetailPrice3", SqlDbType.Money).Value = System.DBNull.Value
                Else
                    scmdDatabase.Parameters.Add("@fldPriceRetailPrice3", SqlDbType.Money).Value = decfldPriceRetailPrice3
                End If
                If (decfldPriceRetailPrice4.HasValue = False) Then
                    scmdDatabase.Parameters.Add("@fldPriceRetailPrice4", SqlDbType.Money).Value = System.DBNull.Value
                Else
                    scmdDatabase.Parameters.Add("@fldPriceRetailPrice4", SqlDbType.Money).Value = decfldPriceRetailPrice4
                End If
                If (decfldPriceRetailPrice5.HasValue = False) Then
                    scmdDatabase.Parameters.Add("@fldPriceRetailPrice5", SqlDbType.Money).Value = System.DBNull.Value
                Else
                    scmdDatabase.Parameters.Add("@fldPriceRetailPrice5", SqlDbType.Money).Value = decfldPriceRetailPrice5
                End If
                If (decfldPriceRetailPrice6.HasValue = False) Then
                    scmdDatabase.Parameters.Add("@fldPriceRetailPrice6", SqlDbType.Money).Value = System.DBNull.Value
                Else
                    scmdDatabase.Parameters.Add("@fldPriceRetailPrice6", SqlDbType.Money).Value = decfldPriceRetailPrice6
                End If
                ' RetailReadyDescription and RetailReadyPackage sit between Price6 and Price7,
                ' both in the SQL lists and here. Keep that position when editing either list.
                If (strfldProductRetailReadyDescription Is Nothing) Then
                    scmdDatabase.Parameters.Add("@fldProductRetailReadyDescription", SqlDbType.VarChar).Value = System.DBNull.Value
                Else
                    scmdDatabase.Parameters.Add("@fldProductRetailReadyDescription", SqlDbType.VarChar).Value = strfldProductRetailReadyDescription
                End If
                If (strfldProductRetailReadyPackage Is Nothing) Then
                    scmdDatabase.Parameters.Add("@fldProductRetailReadyPackage", SqlDbType.VarChar).Value = System.DBNull.Value
                Else
                    scmdDatabase.Parameters.Add("@fldProductRetailReadyPackage", SqlDbType.VarChar).Value = strfldProductRetailReadyPackage
                End If
                ' PickedTarget is an Integer count and PickedTargetWeight is a Money amount. They
                ' are bound separately and are not checked against each other or against Picked.
                If (intfldProductPickedTarget.HasValue = False) Then
                    scmdDatabase.Parameters.Add("@fldProductPickedTarget", SqlDbType.Int).Value = System.DBNull.Value
                Else
                    scmdDatabase.Parameters.Add("@fldProductPickedTarget", SqlDbType.Int).Value = intfldProductPickedTarget
                End If
                If (decfldProductPickedTargetWeight.HasValue = False) Then
                    scmdDatabase.Parameters.Add("@fldProductPickedTargetWeight", SqlDbType.Money).Value = System.DBNull.Value
                Else
                    scmdDatabase.Parameters.Add("@fldProductPickedTargetWeight", SqlDbType.Money).Value = decfldProductPickedTargetWeight
                End If
                ' RetailReadyFixWeight is stored apart from FixWeight near the top; setting one
                ' does not affect the other.
                If (decfldProductRetailReadyFixWeight.HasValue = False) Then
                    scmdDatabase.Parameters.Add("@fldProductRetailReadyFixWeight", SqlDbType.Money).Value = System.DBNull.Value
                Else
                    scmdDatabase.Parameters.Add("@fldProductRetailReadyFixWeight", SqlDbType.Money).Value = decfldProductRetailReadyFixWeight
                End If
                ' Price7 to Price10 come after the retail-ready fields rather than straight after
                ' Price6. Each is matched to its column by the positional pairing in strSQL, so
                ' this order works as long as the two lists agree.
                If (decfldPriceRetailPrice7.HasValue = False) Then
                    scmdDatabase.Parameters.Add("@fldPriceRetailPrice7", SqlDbType.Money).Value = System.DBNull.Value
                Else
                    scmdDatabase.Parameters.Add("@fldPriceRetailPrice7", SqlDbType.Money).Value = decfldPriceRetailPrice7
                End If
                If (decfldPriceRetailPrice8.HasValue = False) Then
                    scmdDatabase.Parameters.Add("@fldPriceRetailPrice8", SqlDbType.Money).Value = System.DBNull.Value
                Else
                    scmdDatabase.Parameters.Add("@fldPriceRetailPrice8", SqlDbType.Money).Value = decfldPriceRetailPrice8
                End If
                If (decfldPriceRetailPrice9.HasValue = False) Then
                    scmdDatabase.Parameters.Add("@fldPriceRetailPrice9", SqlDbType.Money).Value = System.DBNull.Value
                Else
                    scmdDatabase.Parameters.Add("@fldPriceRetailPrice9", SqlDbType.Money).Value = decfldPriceRetailPrice9
                End If
                If (decfldPriceRetailPrice10.HasValue = False) Then
                    scmdDatabase.Parameters.Add("@fldPriceRetailPrice10", SqlDbType.Money).Value = System.DBNull.Value
                Else
                    scmdDatabase.Parameters.Add("@fldPriceRetailPrice10", SqlDbType.Money).Value = decfldPriceRetailPrice10
                End If
                ' PiecesDependent and HideReplenishment are three-state flags, like Tax.
                If (blnfldProductPiecesDependent.HasValue = False) Then
                    scmdDatabase.Parameters.Add("@fldProductPiecesDependent", SqlDbType.Bit).Value = System.DBNull.Value
                Else
                    scmdDatabase.Parameters.Add("@fldProductPiecesDependent", SqlDbType.Bit).Value = blnfldProductPiecesDependent
                End If
                If (blnfldProductHideReplenishment.HasValue = False) Then
                    scmdDatabase.Parameters.Add("@fldProductHideReplenishment", SqlDbType.Bit).Value = System.DBNull.Value
                Else
                    scmdDatabase.Parameters.Add("@fldProductHideReplenishment", SqlDbType.Bit).Value = blnfldProductHideReplenishment
                End If
                ' WarningDays is an optional Integer, so NULL and 0 remain distinct in the table.
                If (intfldProductWarningDays.HasValue = False) Then
                    scmdDatabase.Parameters.Add("@fldProductWarningDays", SqlDbType.Int).Value = System.DBNull.Value
                Else
                    scmdDatabase.Parameters.Add("@fldProductWarningDays", SqlDbType.Int).Value = intfldProductWarningDays
                End If
                ' Frozen and Export are three-state flags: True, False or NULL.
                If (blnfldProductFrozen.HasValue = False) Then
                    scmdDatabase.Parameters.Add("@fldProductFrozen", SqlDbType.Bit).Value = System.DBNull.Value
                Else
                    scmdDatabase.Parameters.Add("@fldProductFrozen", SqlDbType.Bit).Value = blnfldProductFrozen
                End If
                If (blnfldProductExport.HasValue = False) Then
                    scmdDatabase.Parameters.Add("@fldProductExport", SqlDbType.Bit).Value = System.DBNull.Value
                Else
                    scmdDatabase.Parameters.Add("@fldProductExport", SqlDbType.Bit).Value = blnfldProductExport
                End If
                ' Like the earlier grade IDs, Yakiniku and ShabuShabu are non-nullable Longs with
                ' no NULL branch, even though they sit among optional values.
                scmdDatabase.Parameters.Add("@fldMSAYakinikuGradeID", SqlDbType.BigInt).Value = lngfldMSAYakinikuGradeID
                scmdDatabase.Parameters.Add("@fldMSAShabuShabuGradeID", SqlDbType.BigInt).Value = lngfldMSAShabuShabuGradeID
                ' ProductIsSynch and ProductLabel map to columns without the fld prefix. Their
                ' parameter names drop it too, so they match the placeholders in strSQL exactly.
                If (blnProductIsSynch.HasValue = False) Then
                    scmdDatabase.Parameters.Add("@ProductIsSynch", SqlDbType.Bit).Value = System.DBNull.Value
                Else
                    scmdDatabase.Parameters.Add("@ProductIsSynch", SqlDbType.Bit).Value = blnProductIsSynch
                End If
                ' ProductLabel is the only parameter sent as NVarChar, so it keeps Unicode
                ' characters that a VarChar parameter could lose in code-page conversion. Nothing
                ' still maps to NULL.
                If (strProductLabel Is Nothing) Then
                    scmdDatabase.Parameters.Add("@ProductLabel", SqlDbType.NVarChar).Value = System.DBNull.Value
                Else
                    scmdDatabase.Parameters.Add("@ProductLabel", SqlDbType.NVarChar).Value = strProductLabel
                End If


                ' ExecuteNonQuery runs the statement inside stTransaction and returns the affected
                ' row count, which is discarded. Success is signalled only by the absence of an
                ' exception, and the row stays uncommitted until the caller commits.
                scmdDatabase.ExecuteNonQuery()
            End Using
        Catch ex As System.Threading.ThreadAbortException
            ' ThreadAbortException is caught first so that the general clause below never wraps
            ' it. Throw with no operand rethrows the same exception with its stack intact. This
            ' clause must stay above Catch ex As Exception, because the first matching clause
            ' wins.
            Throw
        Catch ex As Exception

            ' Every other failure, including a SqlException from the server, is wrapped in an
            ' ApplicationException. Its message names the method and the table and then appends
            ' the original message. The original stays reachable as InnerException, so callers can
            ' still inspect details such as a SqlException's Number. Nothing is rolled back here;
            ' the caller decides what happens to stTransaction.
            Throw New System.ApplicationException("clsDbPRODUCT.Insert: Error inserting record to table ""PRODUCT"": " + ex.Message, ex)
        End Try

    End Sub

End Class
