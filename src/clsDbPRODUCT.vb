' Inserts one row into the PRODUCT table, with one argument per column. Insert builds a fixed
' INSERT statement in which the column list and the @-placeholder list run in the same order. It
' then opens its own connection from the shared g_strConnectionString, binds each argument as a
' typed SqlParameter and runs the statement once. A Nullable argument without a value, or Nothing
' in any string argument except the first three, becomes DBNull so that the column gets SQL NULL.
' Any failure other than a thread abort leaves as an ApplicationException that keeps the original
' exception as its inner exception.
Imports System.Data.SqlClient
Imports Valtatia.PCSGraderInterface.mdlDeclaration

Partial Friend NotInheritable Class clsDbPRODUCT
    ''' <summary>
    ''' Executes an insert sql command to insert a record into table PRODUCT.
    ''' Throws an <c>ApplicationException</c> on any problems during record insertion.
    ''' </summary>
    ''' <exception cref="ApplicationException">throws an <c>ApplicationException</c></exception>
    Friend Shared Sub Insert(ByVal strfldProductCode As String, _
                    ByVal lngfldProductEANBarcode As Long, _
                    ByVal strfldProductGeneralStatement As String, _
                    ByVal strfldProductDescription As String, _
                    ByVal decfldProductFixWeight As System.Nullable(Of Decimal), _
                    ByVal decfldProductMinWeight As System.Nullable(Of Decimal), _
                    ByVal decfldProductMaxWeight As System.Nullable(Of Decimal), _
                    ByVal shtfldProductMSAGrade As System.Nullable(Of Short), _
                    ByVal strfldProductHungStyle As String, _
                    ByVal lngfldMSAGrillGradeID As Long, _
                    ByVal lngfldMSACornGradeID As Long, _
                    ByVal lngfldMSARoastGradeID As Long, _
                    ByVal lngfldMSAStirFryGradeID As Long, _
                    ByVal lngfldMSASlowCookGradeID As Long, _
                    ByVal lngfldMSAThinSliceGradeID As Long, _
                    ByVal blnfldProductActive As Boolean, _
                    ByVal blnfldProductEnterPieces As Boolean, _
                    ByVal decfldProductPrice As System.Nullable(Of Decimal), _
                    ByVal blnfldProductUseExpiry As Boolean, _
                    ByVal decfldProductTareWeight As System.Nullable(Of Decimal), _
                    ByVal intfldProductTypeID As System.Nullable(Of Integer), _
                    ByVal blnfldProductTax As System.Nullable(Of Boolean), _
                    ByVal blnfldProductWeightBase As System.Nullable(Of Boolean), _
                    ByVal shtfldSpecieCode As System.Nullable(Of Short), _
                    ByVal strfldProductPackage As String, _
                    ByVal strfldProductGrade As String, _
                    ByVal strfldProductAccountingCode As String, _
                    ByVal decfldProductMinLevel As System.Nullable(Of Decimal), _
                    ByVal decfldProductValue As System.Nullable(Of Decimal), _
                    ByVal decfldProductLevel As System.Nullable(Of Decimal), _
                    ByVal intfldProductPieces As System.Nullable(Of Integer), _
                    ByVal decfldProductLevelWeight As System.Nullable(Of Decimal), _
                    ByVal decfldProductMaxLevel2 As System.Nullable(Of Decimal), _
                    ByVal dtfldProductLastWarning As System.Nullable(Of DateTime), _
                    ByVal blnfldProductTriger As System.Nullable(Of Boolean), _
                    ByVal dtfldProductLastPrint As System.Nullable(Of DateTime), _
                    ByVal strfldProductLevelDays2 As String, _
                    ByVal strfldProductLevelDays As String, _
                    ByVal decfldProductMaxLevel As System.Nullable(Of Decimal), _
                    ByVal decfldProductMinLevel2 As System.Nullable(Of Decimal), _
                    ByVal intfldProductPicked As System.Nullable(Of Integer), _
                    ByVal intfldProductShelfSize As System.Nullable(Of Integer), _
                    ByVal blnfldProductCounter As System.Nullable(Of Boolean), _
                    ByVal lngfldProductLocationID As System.Nullable(Of Long), _
                    ByVal strfldProductCustCode As String, _
                    ByVal blnfldProductNonInventory As System.Nullable(Of Boolean), _
                    ByVal decfldProductPackets As System.Nullable(Of Decimal), _
                    ByVal decfldProductPacked As System.Nullable(Of Decimal), _
                    ByVal strfldProductNutritionAllergens As String, _
                    ByVal strfldProductNutritionIngredients As String, _
                    ByVal decfldProductNutritionPotassium As System.Nullable(Of Decimal), _
                    ByVal decfldProductNutritionSodium As System.Nullable(Of Decimal), _
                    ByVal decfldProductNutritionSugars As System.Nullable(Of Decimal), _
                    ByVal decfldProductNutritionCarbTotal As System.Nullable(Of Decimal), _
                    ByVal decfldProductNutritionFat As System.Nullable(Of Decimal), _
                    ByVal decfldProductNutritionProtein As System.Nullable(Of Decimal), _
                    ByVal decfldProductNutritionEnergy As System.Nullable(Of Decimal), _
                    ByVal decfldProductNutritionSize As System.Nullable(Of Decimal), _
                    ByVal decfldProductNutritionServes As System.Nullable(Of Decimal), _
                    ByVal lngfldProductCategoryID As System.Nullable(Of Long), _
                    ByVal decfldProductNutritionFatTotal As System.Nullable(Of Decimal), _
                    ByVal decfldProductPackedWeight As System.Nullable(Of Decimal), _
                    ByVal decfldPriceRetailCost As System.Nullable(Of Decimal), _
                    ByVal decfldPriceRetailPrice1 As System.Nullable(Of Decimal), _
                    ByVal decfldPriceRetailPrice2 As System.Nullable(Of Decimal), _
                    ByVal decfldPriceRetailPrice3 As System.Nullable(Of Decimal), _
                    ByVal decfldPriceRetailPrice4 As System.Nullable(Of Decimal), _
                    ByVal decfldPriceRetailPrice5 As System.Nullable(Of Decimal), _
                    ByVal decfldPriceRetailPrice6 As System.Nullable(Of Decimal), _
                    ByVal strfldProductRetailReadyDescription As String, _
                    ByVal strfldProductRetailReadyPackage As String, _
                    ByVal intfldProductPickedTarget As System.Nullable(Of Integer), _
                    ByVal decfldProductPickedTargetWeight As System.Nullable(Of Decimal), _
                    ByVal decfldProductRetailReadyFixWeight As System.Nullable(Of Decimal), _
                    ByVal decfldPriceRetailPrice7 As System.Nullable(Of Decimal), _
                    ByVal decfldPriceRetailPrice8 As System.Nullable(Of Decimal), _
                    ByVal decfldPriceRetailPrice9 As System.Nullable(Of Decimal), _
                    ByVal decfldPriceRetailPrice10 As System.Nullable(Of Decimal), _
                    ByVal blnfldProductPiecesDependent As System.Nullable(Of Boolean), _
                    ByVal blnfldProductHideReplenishment As System.Nullable(Of Boolean), _
                    ByVal intfldProductWarningDays As System.Nullable(Of Integer), _
                    ByVal blnfldProductFrozen As System.Nullable(Of Boolean), _
                    ByVal blnfldProductExport As System.Nullable(Of Boolean), _
                    ByVal lngfldMSAYakinikuGradeID As Long, _
                    ByVal lngfldMSAShabuShabuGradeID As Long, _
                    ByVal blnProductIsSynch As System.Nullable(Of Boolean), _
                    ByVal strProductLabel As String)
        ' Holds only the statement text. Every value reaches the server through the parameters
        ' bound below and is never spliced into this string.
        Dim strSQL As String
        ' One Try covers everything from building the text to executing it. A failure at Open,
        ' while binding or at execution is therefore handled by the same two Catch blocks at the
        ' end.
        Try
            ' INSERT pairs the nth column with the nth VALUES entry by position, not by name, so
            ' the two lists must stay aligned entry for entry. Adding a column means inserting it
            ' at the same position in both lists and binding a parameter with the matching @ name.
            ' The text holds only literals, so a description containing an apostrophe is stored as
            ' typed and cannot change the statement.
            strSQL = "INSERT INTO [PRODUCT] ([fldProductCode], " & _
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
            ' A new connection is built from the shared connection string on every call, and no
            ' SqlTransaction is attached. The insert therefore cannot be rolled back together with
            ' other work the caller does. The Using block disposes the connection even when an
            ' exception leaves early.
            Using mySqlConn As New SqlConnection(g_strConnectionString)
                ' The connection must be open before ExecuteNonQuery. If the server cannot be
                ' reached or the login is refused, the exception raised here goes to the general
                ' Catch and reaches the caller wrapped.
                mySqlConn.Open()
                ' The command's Using block ends inside the connection's, so the command is
                ' disposed before the connection closes. Each call creates a fresh command, so the
                ' Parameters collection always starts empty.
                Using mySqlComm As New SqlCommand(strSQL, mySqlConn)
                    ' SqlClient matches parameters to placeholders by name, so the order of these
                    ' Adds need not follow the column order. What must hold is that each @ name in
                    ' strSQL gets exactly one parameter. ProductCode has no Nothing check: Nothing
                    ' leaves the parameter without a value, execution then fails with a
                    ' parameter-not-supplied error, and the caller sees it as
                    ' ApplicationException. An empty string is stored as an empty string.
                    mySqlComm.Parameters.Add("@fldProductCode", SqlDbType.VarChar).Value = strfldProductCode
                    ' The barcode is a plain Long, so a number is always sent as BigInt and this
                    ' method can never store NULL here. A caller with no barcode still sends
                    ' whatever Long it passes; for example, 0 is stored as 0.
                    mySqlComm.Parameters.Add("@fldProductEANBarcode", SqlDbType.BigInt).Value = lngfldProductEANBarcode
                    ' GeneralStatement and Description, like the code, are bound directly, so the
                    ' insert needs non-Nothing strings for them. VarChar sends the text as
                    ' non-Unicode, unlike ProductLabel, which is the only parameter bound as
                    ' NVarChar.
                    mySqlComm.Parameters.Add("@fldProductGeneralStatement", SqlDbType.VarChar).Value = strfldProductGeneralStatement
                    mySqlComm.Parameters.Add("@fldProductDescription", SqlDbType.VarChar).Value = strfldProductDescription
                    ' Every Nullable argument follows this pattern. HasValue False binds
                    ' DBNull.Value because SqlClient treats a Value of Nothing as not supplied,
                    ' which would fail the command instead of storing NULL. Trace: Nothing gives
                    ' HasValue False and the column gets NULL, while 2.5D takes the Else branch
                    ' and the boxed Decimal 2.5 is sent. Each branch adds the name exactly once.
                    If Not decfldProductFixWeight.HasValue Then
                        mySqlComm.Parameters.Add("@fldProductFixWeight", SqlDbType.Money).Value = DBNull.Value
                    Else
                        ' HasValue is True here, so assigning the Nullable to Value boxes its
                        ' Decimal. The Money type keeps at most four decimal places, so a weight
                        ' such as 1.23456 loses its fifth place. A magnitude outside the money
                        ' range makes the call fail, and the failure surfaces as
                        ' ApplicationException.
                        mySqlComm.Parameters.Add("@fldProductFixWeight", SqlDbType.Money).Value = decfldProductFixWeight
                    End If
                    ' Min, max and fixed weight are bound independently. Nothing here checks that
                    ' MinWeight is not above MaxWeight, so any such rule must come from the caller
                    ' or the table.
                    If Not decfldProductMinWeight.HasValue Then
                        mySqlComm.Parameters.Add("@fldProductMinWeight", SqlDbType.Money).Value = DBNull.Value
                    Else
                        mySqlComm.Parameters.Add("@fldProductMinWeight", SqlDbType.Money).Value = decfldProductMinWeight
                    End If
                    If Not decfldProductMaxWeight.HasValue Then
                        mySqlComm.Parameters.Add("@fldProductMaxWeight", SqlDbType.Money).Value = DBNull.Value
                    Else
                        mySqlComm.Parameters.Add("@fldProductMaxWeight", SqlDbType.Money).Value = decfldProductMaxWeight
                    End If
                    ' A Short always fits SmallInt exactly, so every grade number is sent
                    ' unchanged, and Nothing gives NULL.
                    If Not shtfldProductMSAGrade.HasValue Then
                        mySqlComm.Parameters.Add("@fldProductMSAGrade", SqlDbType.SmallInt).Value = DBNull.Value
                    Else
                        mySqlComm.Parameters.Add("@fldProductMSAGrade", SqlDbType.SmallInt).Value = shtfldProductMSAGrade
                    End If
                    ' String arguments use Is Nothing where Nullable arguments use HasValue. Only
                    ' Nothing becomes SQL NULL; String.Empty is a real value and is stored as an
                    ' empty string, so a caller that wants NULL must pass Nothing.
                    If strfldProductHungStyle Is Nothing Then
                        mySqlComm.Parameters.Add("@fldProductHungStyle", SqlDbType.VarChar).Value = DBNull.Value
                    Else
                        mySqlComm.Parameters.Add("@fldProductHungStyle", SqlDbType.VarChar).Value = strfldProductHungStyle
                    End If
                    ' The six cooking-method grade IDs, and the two further grade IDs bound near
                    ' the end, are non-nullable Longs. Each is always stored as the number passed,
                    ' and this method never writes NULL to those columns.
                    mySqlComm.Parameters.Add("@fldMSAGrillGradeID", SqlDbType.BigInt).Value = lngfldMSAGrillGradeID
                    mySqlComm.Parameters.Add("@fldMSACornGradeID", SqlDbType.BigInt).Value = lngfldMSACornGradeID
                    mySqlComm.Parameters.Add("@fldMSARoastGradeID", SqlDbType.BigInt).Value = lngfldMSARoastGradeID
                    mySqlComm.Parameters.Add("@fldMSAStirFryGradeID", SqlDbType.BigInt).Value = lngfldMSAStirFryGradeID
                    mySqlComm.Parameters.Add("@fldMSASlowCookGradeID", SqlDbType.BigInt).Value = lngfldMSASlowCookGradeID
                    mySqlComm.Parameters.Add("@fldMSAThinSliceGradeID", SqlDbType.BigInt).Value = lngfldMSAThinSliceGradeID
                    ' Active, EnterPieces and UseExpiry are plain Booleans and always send a bit:
                    ' True as 1 and False as 0. The other Boolean columns are Nullable, so NULL is
                    ' a third state for them, distinct from False.
                    mySqlComm.Parameters.Add("@fldProductActive", SqlDbType.Bit).Value = blnfldProductActive
                    mySqlComm.Parameters.Add("@fldProductEnterPieces", SqlDbType.Bit).Value = blnfldProductEnterPieces
                    ' Because the argument is Nullable, no price is kept apart from a zero price:
                    ' passing 0D stores 0, while passing Nothing stores NULL.
                    If Not decfldProductPrice.HasValue Then
                        mySqlComm.Parameters.Add("@fldProductPrice", SqlDbType.Money).Value = DBNull.Value
                    Else
                        mySqlComm.Parameters.Add("@fldProductPrice", SqlDbType.Money).Value = decfldProductPrice
                    End If
                    ' UseExpiry sits between two Nullable blocks. Binding is by name, so its
                    ' position among the Adds does not affect which column it reaches.
                    mySqlComm.Parameters.Add("@fldProductUseExpiry", SqlDbType.Bit).Value = blnfldProductUseExpiry
                    ' TareWeight follows the same Money rule. A tare of 0.125 is within four
                    ' decimal places and is sent unchanged.
                    If Not decfldProductTareWeight.HasValue Then
                        mySqlComm.Parameters.Add("@fldProductTareWeight", SqlDbType.Money).Value = DBNull.Value
                    Else
                        mySqlComm.Parameters.Add("@fldProductTareWeight", SqlDbType.Money).Value = decfldProductTareWeight
                    End If
                    ' TypeID is sent as Int with no check that it names an existing type. If the
                    ' table enforces a reference, an unknown ID is rejected at ExecuteNonQuery and
                    ' reaches the caller as ApplicationException.
                    If Not intfldProductTypeID.HasValue Then
                        mySqlComm.Parameters.Add("@fldProductTypeID", SqlDbType.Int).Value = DBNull.Value
                    Else
                        mySqlComm.Parameters.Add("@fldProductTypeID", SqlDbType.Int).Value = intfldProductTypeID
                    End If
                    ' Tax and WeightBase are nullable bits: Nothing stores NULL, True stores 1 and
                    ' False stores 0.
                    If Not blnfldProductTax.HasValue Then
                        mySqlComm.Parameters.Add("@fldProductTax", SqlDbType.Bit).Value = DBNull.Value
                    Else
                        mySqlComm.Parameters.Add("@fldProductTax", SqlDbType.Bit).Value = blnfldProductTax
                    End If
                    If Not blnfldProductWeightBase.HasValue Then
                        mySqlComm.Parameters.Add("@fldProductWeightBase", SqlDbType.Bit).Value = DBNull.Value
                    Else
                        mySqlComm.Parameters.Add("@fldProductWeightBase", SqlDbType.Bit).Value = blnfldProductWeightBase
                    End If
                    ' SpecieCode is a SmallInt like MSAGrade. The number is stored as passed and
                    ' is not interpreted here.
                    If Not shtfldSpecieCode.HasValue Then
                        mySqlComm.Parameters.Add("@fldSpecieCode", SqlDbType.SmallInt).Value = DBNull.Value
                    Else
                        mySqlComm.Parameters.Add("@fldSpecieCode", SqlDbType.SmallInt).Value = shtfldSpecieCode
                    End If
                    ' Package, Grade and AccountingCode each map Nothing to NULL on their own, so
                    ' any mix of present and missing text is accepted.
                    If strfldProductPackage Is Nothing Then
                        mySqlComm.Parameters.Add("@fldProductPackage", SqlDbType.VarChar).Value = DBNull.Value
                    Else
                        mySqlComm.Parameters.Add("@fldProductPackage", SqlDbType.VarChar).Value = strfldProductPackage
                    End If
                    If strfldProductGrade Is Nothing Then
                        mySqlComm.Parameters.Add("@fldProductGrade", SqlDbType.VarChar).Value = DBNull.Value
                    Else
                        mySqlComm.Parameters.Add("@fldProductGrade", SqlDbType.VarChar).Value = strfldProductGrade
                    End If
                    If strfldProductAccountingCode Is Nothing Then
                        mySqlComm.Parameters.Add("@fldProductAccountingCode", SqlDbType.VarChar).Value = DBNull.Value
                    Else
                        mySqlComm.Parameters.Add("@fldProductAccountingCode", SqlDbType.VarChar).Value = strfldProductAccountingCode
                    End If
                    ' The whole level group is bound as Money, including MinLevel, Value, Level,
                    ' LevelWeight and both MaxLevel and MinLevel pairs. Fractional amounts are
                    ' therefore kept to four decimal places, and no ordering between the minimum
                    ' and maximum levels is checked.
                    If Not decfldProductMinLevel.HasValue Then
                        mySqlComm.Parameters.Add("@fldProductMinLevel", SqlDbType.Money).Value = DBNull.Value
                    Else
                        mySqlComm.Parameters.Add("@fldProductMinLevel", SqlDbType.Money).Value = decfldProductMinLevel
                    End If
                    If Not decfldProductValue.HasValue Then
                        mySqlComm.Parameters.Add("@fldProductValue", SqlDbType.Money).Value = DBNull.Value
                    Else
                        mySqlComm.Parameters.Add("@fldProductValue", SqlDbType.Money).Value = decfldProductValue
                    End If
                    If Not decfldProductLevel.HasValue Then
                        mySqlComm.Parameters.Add("@fldProductLevel", SqlDbType.Money).Value = DBNull.Value
                    Else
                        mySqlComm.Parameters.Add("@fldProductLevel", SqlDbType.Money).Value = decfldProductLevel
                    End If
                    ' Pieces is sent as Int. Any Nullable(Of Integer) value fits, and Nothing
                    ' gives NULL rather than 0.
                    If Not intfldProductPieces.HasValue Then
                        mySqlComm.Parameters.Add("@fldProductPieces", SqlDbType.Int).Value = DBNull.Value
                    Else
                        mySqlComm.Parameters.Add("@fldProductPieces", SqlDbType.Int).Value = intfldProductPieces
                    End If
                    If Not decfldProductLevelWeight.HasValue Then
                        mySqlComm.Parameters.Add("@fldProductLevelWeight", SqlDbType.Money).Value = DBNull.Value
                    Else
                        mySqlComm.Parameters.Add("@fldProductLevelWeight", SqlDbType.Money).Value = decfldProductLevelWeight
                    End If
                    ' MaxLevel2 is bound apart from MaxLevel. The numbered and unnumbered level
                    ' columns are separate, and this method makes no link between them.
                    If Not decfldProductMaxLevel2.HasValue Then
                        mySqlComm.Parameters.Add("@fldProductMaxLevel2", SqlDbType.Money).Value = DBNull.Value
                    Else
                        mySqlComm.Parameters.Add("@fldProductMaxLevel2", SqlDbType.Money).Value = decfldProductMaxLevel2
                    End If
                    ' DateTime parameters use SQL datetime, whose range starts later than .NET's
                    ' DateTime.MinValue. Passing DateTime.MinValue instead of Nothing therefore
                    ' makes the insert fail. Times finer than the SQL datetime step are rounded
                    ' when stored.
                    If Not dtfldProductLastWarning.HasValue Then
                        mySqlComm.Parameters.Add("@fldProductLastWarning", SqlDbType.DateTime).Value = DBNull.Value
                    Else
                        mySqlComm.Parameters.Add("@fldProductLastWarning", SqlDbType.DateTime).Value = dtfldProductLastWarning
                    End If
                    ' The column name, the placeholder and this parameter name all share the
                    ' spelling Triger. Renaming one without the others breaks the match between
                    ' placeholder and parameter, and the insert then fails.
                    If Not blnfldProductTriger.HasValue Then
                        mySqlComm.Parameters.Add("@fldProductTriger", SqlDbType.Bit).Value = DBNull.Value
                    Else
                        mySqlComm.Parameters.Add("@fldProductTriger", SqlDbType.Bit).Value = blnfldProductTriger
                    End If
                    ' LastPrint follows the same DateTime rule as LastWarning. The two date
                    ' columns are independent, so either can be NULL while the other is set.
                    If Not dtfldProductLastPrint.HasValue Then
                        mySqlComm.Parameters.Add("@fldProductLastPrint", SqlDbType.DateTime).Value = DBNull.Value
                    Else
                        mySqlComm.Parameters.Add("@fldProductLastPrint", SqlDbType.DateTime).Value = dtfldProductLastPrint
                    End If
                    ' The two level-days texts are stored exactly as given. No format is checked
                    ' here, so whatever string the caller builds is what readers of the column
                    ' get.
                    If strfldProductLevelDays2 Is Nothing Then
                        mySqlComm.Parameters.Add("@fldProductLevelDays2", SqlDbType.VarChar).Value = DBNull.Value
                    Else
                        mySqlComm.Parameters.Add("@fldProductLevelDays2", SqlDbType.VarChar).Value = strfldProductLevelDays2
                    End If
                    If strfldProductLevelDays Is Nothing Then
                        mySqlComm.Parameters.Add("@fldProductLevelDays", SqlDbType.VarChar).Value = DBNull.Value
                    Else
                        mySqlComm.Parameters.Add("@fldProductLevelDays", SqlDbType.VarChar).Value = strfldProductLevelDays
                    End If
                    ' MaxLevel and MinLevel2 take Money values like the rest of the level group,
                    ' and Nothing in either stores NULL for that column only.
                    If Not decfldProductMaxLevel.HasValue Then
                        mySqlComm.Parameters.Add("@fldProductMaxLevel", SqlDbType.Money).Value = DBNull.Value
                    Else
                        mySqlComm.Parameters.Add("@fldProductMaxLevel", SqlDbType.Money).Value = decfldProductMaxLevel
                    End If
                    If Not decfldProductMinLevel2.HasValue Then
                        mySqlComm.Parameters.Add("@fldProductMinLevel2", SqlDbType.Money).Value = DBNull.Value
                    Else
                        mySqlComm.Parameters.Add("@fldProductMinLevel2", SqlDbType.Money).Value = decfldProductMinLevel2
                    End If
                    ' Picked and ShelfSize are Int counts. They are stored as passed, with no
                    ' range check here, so a negative number reaches the table unchanged.
                    If Not intfldProductPicked.HasValue Then
                        mySqlComm.Parameters.Add("@fldProductPicked", SqlDbType.Int).Value = DBNull.Value
                    Else
                        mySqlComm.Parameters.Add("@fldProductPicked", SqlDbType.Int).Value = intfldProductPicked
                    End If
                    ' ShelfSize is independent of Picked; setting one and leaving the other as
                    ' Nothing is accepted.
                    If Not intfldProductShelfSize.HasValue Then
                        mySqlComm.Parameters.Add("@fldProductShelfSize", SqlDbType.Int).Value = DBNull.Value
                    Else
                        mySqlComm.Parameters.Add("@fldProductShelfSize", SqlDbType.Int).Value = intfldProductShelfSize
                    End If
                    ' Counter is a nullable bit, so it has three possible stored states: NULL, 0
                    ' and 1.
                    If Not blnfldProductCounter.HasValue Then
                        mySqlComm.Parameters.Add("@fldProductCounter", SqlDbType.Bit).Value = DBNull.Value
                    Else
                        mySqlComm.Parameters.Add("@fldProductCounter", SqlDbType.Bit).Value = blnfldProductCounter
                    End If
                    ' LocationID and CategoryID are the only Nullable(Of Long) arguments, and both
                    ' are sent as BigInt. Nothing lets a product be stored with no location.
                    If Not lngfldProductLocationID.HasValue Then
                        mySqlComm.Parameters.Add("@fldProductLocationID", SqlDbType.BigInt).Value = DBNull.Value
                    Else
                        mySqlComm.Parameters.Add("@fldProductLocationID", SqlDbType.BigInt).Value = lngfldProductLocationID
                    End If
                    ' CustCode maps Nothing to NULL and stores an empty string as empty.
                    If strfldProductCustCode Is Nothing Then
                        mySqlComm.Parameters.Add("@fldProductCustCode", SqlDbType.VarChar).Value = DBNull.Value
                    Else
                        mySqlComm.Parameters.Add("@fldProductCustCode", SqlDbType.VarChar).Value = strfldProductCustCode
                    End If
                    ' NonInventory is a nullable bit; as with the other nullable flags, NULL is
                    ' kept distinct from False.
                    If Not blnfldProductNonInventory.HasValue Then
                        mySqlComm.Parameters.Add("@fldProductNonInventory", SqlDbType.Bit).Value = DBNull.Value
                    Else
                        mySqlComm.Parameters.Add("@fldProductNonInventory", SqlDbType.Bit).Value = blnfldProductNonInventory
                    End If
                    ' Packets and Packed are bound as Money rather than Int, so a fractional
                    ' quantity such as 1.5 is accepted and kept to four decimal places.
                    If Not decfldProductPackets.HasValue Then
                        mySqlComm.Parameters.Add("@fldProductPackets", SqlDbType.Money).Value = DBNull.Value
                    Else
                        mySqlComm.Parameters.Add("@fldProductPackets", SqlDbType.Money).Value = decfldProductPackets
                    End If
                    If Not decfldProductPacked.HasValue Then
                        mySqlComm.Parameters.Add("@fldProductPacked", SqlDbType.Money).Value = DBNull.Value
                    Else
                        mySqlComm.Parameters.Add("@fldProductPacked", SqlDbType.Money).Value = decfldProductPacked
                    End If
                    ' VarChar with no explicit size lets SqlClient size the parameter from the
                    ' value. The column's own length therefore decides whether long allergen or
                    ' ingredient text is accepted, and an overlong value fails at ExecuteNonQuery.
                    If strfldProductNutritionAllergens Is Nothing Then
                        mySqlComm.Parameters.Add("@fldProductNutritionAllergens", SqlDbType.VarChar).Value = DBNull.Value
                    Else
                        mySqlComm.Parameters.Add("@fldProductNutritionAllergens", SqlDbType.VarChar).Value = strfldProductNutritionAllergens
                    End If
                    If strfldProductNutritionIngredients Is Nothing Then
                        mySqlComm.Parameters.Add("@fldProductNutritionIngredients", SqlDbType.VarChar).Value = DBNull.Value
                    Else
                        mySqlComm.Parameters.Add("@fldProductNutritionIngredients", SqlDbType.VarChar).Value = strfldProductNutritionIngredients
                    End If
                    ' Each nutrition figure is a separate Money value. A panel with sodium known
                    ' and potassium unknown stores a number in one column and NULL in the other.
                    If Not decfldProductNutritionPotassium.HasValue Then
                        mySqlComm.Parameters.Add("@fldProductNutritionPotassium", SqlDbType.Money).Value = DBNull.Value
                    Else
                        mySqlComm.Parameters.Add("@fldProductNutritionPotassium", SqlDbType.Money).Value = decfldProductNutritionPotassium
                    End If
                    If Not decfldProductNutritionSodium.HasValue Then
                        mySqlComm.Parameters.Add("@fldProductNutritionSodium", SqlDbType.Money).Value = DBNull.Value
                    Else
                        mySqlComm.Parameters.Add("@fldProductNutritionSodium", SqlDbType.Money).Value = decfldProductNutritionSodium
                    End If
                    If Not decfldProductNutritionSugars.HasValue Then
                        mySqlComm.Parameters.Add("@fldProductNutritionSugars", SqlDbType.Money).Value = DBNull.Value
                    Else
                        mySqlComm.Parameters.Add("@fldProductNutritionSugars", SqlDbType.Money).Value = decfldProductNutritionSugars
                    End If
                    If Not decfldProductNutritionCarbTotal.HasValue Then
                        mySqlComm.Parameters.Add("@fldProductNutritionCarbTotal", SqlDbType.Money).Value = DBNull.Value
                    Else
                        mySqlComm.Parameters.Add("@fldProductNutritionCarbTotal", SqlDbType.Money).Value = decfldProductNutritionCarbTotal
                    End If
                    If Not decfldProductNutritionFat.HasValue Then
                        mySqlComm.Parameters.Add("@fldProductNutritionFat", SqlDbType.Money).Value = DBNull.Value
                    Else
                        mySqlComm.Parameters.Add("@fldProductNutritionFat", SqlDbType.Money).Value = decfldProductNutritionFat
                    End If
                    If Not decfldProductNutritionProtein.HasValue Then
                        mySqlComm.Parameters.Add("@fldProductNutritionProtein", SqlDbType.Money).Value = DBNull.Value
                    Else
                        mySqlComm.Parameters.Add("@fldProductNutritionProtein", SqlDbType.Money).Value = decfldProductNutritionProtein
                    End If
                    If Not decfldProductNutritionEnergy.HasValue Then
                        mySqlComm.Parameters.Add("@fldProductNutritionEnergy", SqlDbType.Money).Value = DBNull.Value
                    Else
                        mySqlComm.Parameters.Add("@fldProductNutritionEnergy", SqlDbType.Money).Value = decfldProductNutritionEnergy
                    End If
                    ' Size and Serves are Money rather than Int, so a value such as 2.5 servings
                    ' is stored as given.
                    If Not decfldProductNutritionSize.HasValue Then
                        mySqlComm.Parameters.Add("@fldProductNutritionSize", SqlDbType.Money).Value = DBNull.Value
                    Else
                        mySqlComm.Parameters.Add("@fldProductNutritionSize", SqlDbType.Money).Value = decfldProductNutritionSize
                    End If
                    If Not decfldProductNutritionServes.HasValue Then
                        mySqlComm.Parameters.Add("@fldProductNutritionServes", SqlDbType.Money).Value = DBNull.Value
                    Else
                        mySqlComm.Parameters.Add("@fldProductNutritionServes", SqlDbType.Money).Value = decfldProductNutritionServes
                    End If
                    ' CategoryID is sent as BigInt. Nothing leaves the product without a category,
                    ' and no check is made here that a given ID exists.
                    If Not lngfldProductCategoryID.HasValue Then
                        mySqlComm.Parameters.Add("@fldProductCategoryID", SqlDbType.BigInt).Value = DBNull.Value
                    Else
                        mySqlComm.Parameters.Add("@fldProductCategoryID", SqlDbType.BigInt).Value = lngfldProductCategoryID
                    End If
                    ' FatTotal is bound separately from Fat, and nothing here requires one to
                    ' equal or exceed the other.
                    If Not decfldProductNutritionFatTotal.HasValue Then
                        mySqlComm.Parameters.Add("@fldProductNutritionFatTotal", SqlDbType.Money).Value = DBNull.Value
                    Else
                        mySqlComm.Parameters.Add("@fldProductNutritionFatTotal", SqlDbType.Money).Value = decfldProductNutritionFatTotal
                    End If
                    ' PackedWeight is a Money value, independent of FixWeight and
                    ' RetailReadyFixWeight.
                    If Not decfldProductPackedWeight.HasValue Then
                        mySqlComm.Parameters.Add("@fldProductPackedWeight", SqlDbType.Money).Value = DBNull.Value
                    Else
                        mySqlComm.Parameters.Add("@fldProductPackedWeight", SqlDbType.Money).Value = decfldProductPackedWeight
                    End If
                    ' Retail cost and price levels 1 to 6 are bound here, and levels 7 to 10
                    ' further down. Each is Money and nullable on its own, so a product can have
                    ' some levels set and others NULL, and a price of 0 stays distinct from NULL.
                    If Not decfldPriceRetailCost.HasValue Then
                        mySqlComm.Parameters.Add("@fldPriceRetailCost", SqlDbType.Money).Value = DBNull.Value
                    Else
                        mySqlComm.Parameters.Add("@fldPriceRetailCost", SqlDbType.Money).Value = decfldPriceRetailCost
                    End If
                    If Not decfldPriceRetailPrice1.HasValue Then
                        mySqlComm.Parameters.Add("@fldPriceRetailPrice1", SqlDbType.Money).Value = DBNull.Value
                    Else
                        mySqlComm.Parameters.Add("@fldPriceRetailPrice1", SqlDbType.Money).Value = decfldPriceRetailPrice1
                    End If
                    If Not decfldPriceRetailPrice2.HasValue Then
                        mySqlComm.Parameters.Add("@fldPriceRetailPrice2", SqlDbType.Money).Value = DBNull.Value
                    Else
                        mySqlComm.Parameters.Add("@fldPriceRetailPrice2", SqlDbType.Money).Value = decfldPriceRetailPrice2
                    End If
                    If Not decfldPriceRetailPrice3.HasValue Then
                        mySqlComm.Parameters.Add("@fldPriceRetailPrice3", SqlDbType.Money).Value = DBNull.Value
                    Else
                        mySqlComm.Parameters.Add("@fldPriceRetailPrice3", SqlDbType.Money).Value = decfldPriceRetailPrice3
                    End If
                    If Not decfldPriceRetailPrice4.HasValue Then
                        mySqlComm.Parameters.Add("@fldPriceRetailPrice4", SqlDbType.Money).Value = DBNull.Value
                    Else
                        mySqlComm.Parameters.Add("@fldPriceRetailPrice4", SqlDbType.Money).Value = decfldPriceRetailPrice4
                    End If
                    If Not decfldPriceRetailPrice5.HasValue Then
                        mySqlComm.Parameters.Add("@fldPriceRetailPrice5", SqlDbType.Money).Value = DBNull.Value
                    Else
                        mySqlComm.Parameters.Add("@fldPriceRetailPrice5", SqlDbType.Money).Value = decfldPriceRetailPrice5
                    End If
                    If Not decfldPriceRetailPrice6.HasValue Then
                        mySqlComm.Parameters.Add("@fldPriceRetailPrice6", SqlDbType.Money).Value = DBNull.Value
                    Else
                        mySqlComm.Parameters.Add("@fldPriceRetailPrice6", SqlDbType.Money).Value = decfldPriceRetailPrice6
                    End If
                    ' The retail-ready description and package map Nothing to NULL and are
                    ' otherwise stored verbatim as non-Unicode text.
                    If strfldProductRetailReadyDescription Is Nothing Then
                        mySqlComm.Parameters.Add("@fldProductRetailReadyDescription", SqlDbType.VarChar).Value = DBNull.Value
                    Else
                        mySqlComm.Parameters.Add("@fldProductRetailReadyDescription", SqlDbType.VarChar).Value = strfldProductRetailReadyDescription
                    End If
                    If strfldProductRetailReadyPackage Is Nothing Then
                        mySqlComm.Parameters.Add("@fldProductRetailReadyPackage", SqlDbType.VarChar).Value = DBNull.Value
                    Else
                        mySqlComm.Parameters.Add("@fldProductRetailReadyPackage", SqlDbType.VarChar).Value = strfldProductRetailReadyPackage
                    End If
                    ' PickedTarget is an Int count, while PickedTargetWeight, bound next, is
                    ' Money. The two are stored independently, with no check that they agree.
                    If Not intfldProductPickedTarget.HasValue Then
                        mySqlComm.Parameters.Add("@fldProductPickedTarget", SqlDbType.Int).Value = DBNull.Value
                    Else
                        mySqlComm.Parameters.Add("@fldProductPickedTarget", SqlDbType.Int).Value = intfldProductPickedTarget
                    End If
                    ' PickedTargetWeight keeps four decimal places, as the other Money parameters
                    ' do.
                    If Not decfldProductPickedTargetWeight.HasValue Then
                        mySqlComm.Parameters.Add("@fldProductPickedTargetWeight", SqlDbType.Money).Value = DBNull.Value
                    Else
                        mySqlComm.Parameters.Add("@fldProductPickedTargetWeight", SqlDbType.Money).Value = decfldProductPickedTargetWeight
                    End If
                    ' RetailReadyFixWeight is a separate column from FixWeight. Setting one does
                    ' not set or check the other.
                    If Not decfldProductRetailReadyFixWeight.HasValue Then
                        mySqlComm.Parameters.Add("@fldProductRetailReadyFixWeight", SqlDbType.Money).Value = DBNull.Value
                    Else
                        mySqlComm.Parameters.Add("@fldProductRetailReadyFixWeight", SqlDbType.Money).Value = decfldProductRetailReadyFixWeight
                    End If
                    ' Price levels 7 to 10 come after the retail-ready fields in both SQL lists.
                    ' Their place in the column list must match their place in the VALUES list,
                    ' but their place among these Adds does not matter.
                    If Not decfldPriceRetailPrice7.HasValue Then
                        mySqlComm.Parameters.Add("@fldPriceRetailPrice7", SqlDbType.Money).Value = DBNull.Value
                    Else
                        mySqlComm.Parameters.Add("@fldPriceRetailPrice7", SqlDbType.Money).Value = decfldPriceRetailPrice7
                    End If
                    If Not decfldPriceRetailPrice8.HasValue Then
                        mySqlComm.Parameters.Add("@fldPriceRetailPrice8", SqlDbType.Money).Value = DBNull.Value
                    Else
                        mySqlComm.Parameters.Add("@fldPriceRetailPrice8", SqlDbType.Money).Value = decfldPriceRetailPrice8
                    End If
                    If Not decfldPriceRetailPrice9.HasValue Then
                        mySqlComm.Parameters.Add("@fldPriceRetailPrice9", SqlDbType.Money).Value = DBNull.Value
                    Else
                        mySqlComm.Parameters.Add("@fldPriceRetailPrice9", SqlDbType.Money).Value = decfldPriceRetailPrice9
                    End If
                    If Not decfldPriceRetailPrice10.HasValue Then
                        mySqlComm.Parameters.Add("@fldPriceRetailPrice10", SqlDbType.Money).Value = DBNull.Value
                    Else
                        mySqlComm.Parameters.Add("@fldPriceRetailPrice10", SqlDbType.Money).Value = decfldPriceRetailPrice10
                    End If
                    ' PiecesDependent is a nullable bit stored as NULL, 0 or 1. Nothing here
                    ' relates it to EnterPieces or Pieces.
                    If Not blnfldProductPiecesDependent.HasValue Then
                        mySqlComm.Parameters.Add("@fldProductPiecesDependent", SqlDbType.Bit).Value = DBNull.Value
                    Else
                        mySqlComm.Parameters.Add("@fldProductPiecesDependent", SqlDbType.Bit).Value = blnfldProductPiecesDependent
                    End If
                    ' HideReplenishment is another nullable flag, bound independently of the level
                    ' columns.
                    If Not blnfldProductHideReplenishment.HasValue Then
                        mySqlComm.Parameters.Add("@fldProductHideReplenishment", SqlDbType.Bit).Value = DBNull.Value
                    Else
                        mySqlComm.Parameters.Add("@fldProductHideReplenishment", SqlDbType.Bit).Value = blnfldProductHideReplenishment
                    End If
                    ' WarningDays is sent as Int exactly as passed. No range check happens here,
                    ' so 0 or a negative number is stored as given.
                    If Not intfldProductWarningDays.HasValue Then
                        mySqlComm.Parameters.Add("@fldProductWarningDays", SqlDbType.Int).Value = DBNull.Value
                    Else
                        mySqlComm.Parameters.Add("@fldProductWarningDays", SqlDbType.Int).Value = intfldProductWarningDays
                    End If
                    ' Frozen and Export are independent nullable bits, so both may be True, both
                    ' NULL, or any mix.
                    If Not blnfldProductFrozen.HasValue Then
                        mySqlComm.Parameters.Add("@fldProductFrozen", SqlDbType.Bit).Value = DBNull.Value
                    Else
                        mySqlComm.Parameters.Add("@fldProductFrozen", SqlDbType.Bit).Value = blnfldProductFrozen
                    End If
                    If Not blnfldProductExport.HasValue Then
                        mySqlComm.Parameters.Add("@fldProductExport", SqlDbType.Bit).Value = DBNull.Value
                    Else
                        mySqlComm.Parameters.Add("@fldProductExport", SqlDbType.Bit).Value = blnfldProductExport
                    End If
                    ' These two grade IDs are plain Longs like the earlier six, so they are always
                    ' sent as a number and never as NULL.
                    mySqlComm.Parameters.Add("@fldMSAYakinikuGradeID", SqlDbType.BigInt).Value = lngfldMSAYakinikuGradeID
                    mySqlComm.Parameters.Add("@fldMSAShabuShabuGradeID", SqlDbType.BigInt).Value = lngfldMSAShabuShabuGradeID
                    ' This column and ProductLabel have no fld prefix. The parameter name must
                    ' match the placeholder exactly, including the missing prefix, or the insert
                    ' fails.
                    If Not blnProductIsSynch.HasValue Then
                        mySqlComm.Parameters.Add("@ProductIsSynch", SqlDbType.Bit).Value = DBNull.Value
                    Else
                        mySqlComm.Parameters.Add("@ProductIsSynch", SqlDbType.Bit).Value = blnProductIsSynch
                    End If
                    ' ProductLabel is the only NVarChar parameter, so its text travels as Unicode.
                    ' Nothing still maps to NULL.
                    If strProductLabel Is Nothing Then
                        mySqlComm.Parameters.Add("@ProductLabel", SqlDbType.NVarChar).Value = DBNull.Value
                    Else
                        mySqlComm.Parameters.Add("@ProductLabel", SqlDbType.NVarChar).Value = strProductLabel
                    End If
                    ' Runs the single INSERT once. A constraint violation, overlong text, an
                    ' out-of-range value or an unsupplied parameter all raise an exception here
                    ' and go to the general Catch. Because the statement fails as a whole, no
                    ' partial row is written.
                    mySqlComm.ExecuteNonQuery()
                End Using
                ' Closes the connection on the success path. When an exception leaves early, the
                ' Using disposal closes it instead, so the connection is released either way.
                mySqlConn.Close()
            End Using
        Catch ThreadEx As Threading.ThreadAbortException
            ' VB tries Catch clauses in order, so this one must come before the general Exception
            ' handler. Rethrowing the abort unchanged keeps it from being turned into an
            ' ApplicationException, and the runtime re-raises it after the Catch in any case.
            Throw
        Catch Ex As Exception
            ' Every other failure is wrapped. The new message is a fixed prefix naming this method
            ' and table, followed by the original message, and the original exception is kept as
            ' InnerException so a caller can still inspect, for example, a SqlException. Doubled
            ' quotes in the literal put quote marks around PRODUCT, so an original message M
            ' becomes clsDbPRODUCT.Insert: Error inserting record to table "PRODUCT": M.
            Throw New ApplicationException("clsDbPRODUCT.Insert: Error inserting record to table ""PRODUCT"": " & _
                                    Ex.Message, Ex)
        End Try
    End Sub
End Class
