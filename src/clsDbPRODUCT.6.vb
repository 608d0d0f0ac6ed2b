' Writes one PRODUCT row back to SQL Server with a single parameterized UPDATE that sets every
' non-key column and matches the row on its product code. The shared Update method does the whole
' job. It builds fixed SQL text and binds each argument as a typed SqlParameter. Optional values
' that are absent become DBNull, which makes the column NULL. It then runs the statement on a
' connection the caller supplies and keeps. Nothing is read back and no state is kept between
' calls; any error except a thread abort leaves as an ApplicationException that names the method
' and table and wraps the original exception.
Imports System.Data.SqlClient

Partial Friend NotInheritable Class clsDbPRODUCT

#Region " Update method "

    ''' <summary>
    ''' Every argument is written on every call, so there is no partial update. A caller who wants
    ''' to change one field must pass the current values of all the others, or those columns are
    ''' overwritten. In the optional positions, an empty Nullable or a Nothing string becomes NULL.
    ''' The non-nullable Long and Boolean arguments can never produce NULL: a grade ID of 0 is
    ''' stored as 0. scConnection must already be open, because the method neither opens nor closes
    ''' it.
    ''' </summary>
    Friend Shared Sub Update( _
        ByVal scConnection As SqlConnection, _
        ByVal strfldProductCode As String, _
        ByVal lngfldProductEANBarcode As Long, _
        ByVal strfldProductGeneralStatement As String, _
        ByVal strfldProductDescription As String, _
        ByVal decfldProductFixWeight As Nullable(Of Decimal), _
        ByVal decfldProductMinWeight As Nullable(Of Decimal), _
        ByVal decfldProductMaxWeight As Nullable(Of Decimal), _
        ByVal shtfldProductMSAGrade As Nullable(Of Int16), _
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
        ByVal intfldProductTypeID As Nullable(Of Int32), _
        ByVal blnfldProductTax As Nullable(Of Boolean), _
        ByVal blnfldProductWeightBase As Nullable(Of Boolean), _
        ByVal shtfldSpecieCode As Nullable(Of Int16), _
        ByVal strfldProductPackage As String, _
        ByVal strfldProductGrade As String, _
        ByVal strfldProductAccountingCode As String, _
        ByVal decfldProductMinLevel As Nullable(Of Decimal), _
        ByVal decfldProductValue As Nullable(Of Decimal), _
        ByVal decfldProductLevel As Nullable(Of Decimal), _
        ByVal intfldProductPieces As Nullable(Of Int32), _
        ByVal decfldProductLevelWeight As Nullable(Of Decimal), _
        ByVal decfldProductMaxLevel2 As Nullable(Of Decimal), _
        ByVal dtfldProductLastWarning As Nullable(Of DateTime), _
        ByVal blnfldProductTriger As Nullable(Of Boolean), _
        ByVal dtfldProductLastPrint As Nullable(Of DateTime), _
        ByVal strfldProductLevelDays2 As String, _
        ByVal strfldProductLevelDays As String, _
        ByVal decfldProductMaxLevel As Nullable(Of Decimal), _
        ByVal decfldProductMinLevel2 As Nullable(Of Decimal), _
        ByVal intfldProductPicked As Nullable(Of Int32), _
        ByVal intfldProductShelfSize As Nullable(Of Int32), _
        ByVal blnfldProductCounter As Nullable(Of Boolean), _
        ByVal lngfldProductLocationID As Nullable(Of Int64), _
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
        ByVal lngfldProductCategoryID As Nullable(Of Int64), _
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
        ByVal intfldProductPickedTarget As Nullable(Of Int32), _
        ByVal decfldProductPickedTargetWeight As Nullable(Of Decimal), _
        ByVal decfldProductRetailReadyFixWeight As Nullable(Of Decimal), _
        ByVal decfldPriceRetailPrice7 As Nullable(Of Decimal), _
        ByVal decfldPriceRetailPrice8 As Nullable(Of Decimal), _
        ByVal decfldPriceRetailPrice9 As Nullable(Of Decimal), _
        ByVal decfldPriceRetailPrice10 As Nullable(Of Decimal), _
        ByVal blnfldProductPiecesDependent As Nullable(Of Boolean), _
        ByVal blnfldProductHideReplenishment As Nullable(Of Boolean), _
        ByVal intfldProductWarningDays As Nullable(Of Int32), _
        ByVal blnfldProductFrozen As Nullable(Of Boolean), _
        ByVal blnfldProductExport As Nullable(Of Boolean), _
        ByVal lngfldMSAYakinikuGradeID As Long, _
        ByVal lngfldMSAShabuShabuGradeID As Long, _
        ByVal blnProductIsSynch As Nullable(Of Boolean), _
        ByVal strProductLabel As String _
    )

        ' The Try spans both building and executing the command. Any exception raised inside,
        ' including one from ExecuteNonQuery, therefore reaches one of the two handlers at the
        ' end.
        Try

            ' Each column in the SET list is paired with a parameter of the same name. These names
            ' must match the Add calls below exactly, because SqlClient binds parameters by name.
            ' A placeholder in the text with no matching Add makes the statement fail when it
            ' runs. fldProductCode appears only in the WHERE clause, so this method cannot change
            ' a product's code. If no row has the given code, nothing is updated and no error is
            ' raised. If several rows share the code, all of them receive the same values.
            Dim strSQL As String = "" & _
                "UPDATE [PRODUCT] SET" & _
                " [fldProductEANBarcode] = @fldProductEANBarcode," & _
                " [fldProductGeneralStatement] = @fldProductGeneralStatement," & _
                " [fldProductDescription] = @fldProductDescription," & _
                " [fldProductFixWeight] = @fldProductFixWeight," & _
                " [fldProductMinWeight] = @fldProductMinWeight," & _
                " [fldProductMaxWeight] = @fldProductMaxWeight," & _
                " [fldProductMSAGrade] = @fldProductMSAGrade," & _
                " [fldProductHungStyle] = @fldProductHungStyle," & _
                " [fldMSAGrillGradeID] = @fldMSAGrillGradeID," & _
                " [fldMSACornGradeID] = @fldMSACornGradeID," & _
                " [fldMSARoastGradeID] = @fldMSARoastGradeID," & _
                " [fldMSAStirFryGradeID] = @fldMSAStirFryGradeID," & _
                " [fldMSASlowCookGradeID] = @fldMSASlowCookGradeID," & _
                " [fldMSAThinSliceGradeID] = @fldMSAThinSliceGradeID," & _
                " [fldProductActive] = @fldProductActive," & _
                " [fldProductEnterPieces] = @fldProductEnterPieces," & _
                " [fldProductPrice] = @fldProductPrice," & _
                " [fldProductUseExpiry] = @fldProductUseExpiry," & _
                " [fldProductTareWeight] = @fldProductTareWeight," & _
                " [fldProductTypeID] = @fldProductTypeID," & _
                " [fldProductTax] = @fldProductTax," & _
                " [fldProductWeightBase] = @fldProductWeightBase," & _
                " [fldSpecieCode] = @fldSpecieCode," & _
                " [fldProductPackage] = @fldProductPackage," & _
                " [fldProductGrade] = @fldProductGrade," & _
                " [fldProductAccountingCode] = @fldProductAccountingCode," & _
                " [fldProductMinLevel] = @fldProductMinLevel," & _
                " [fldProductValue] = @fldProductValue," & _
                " [fldProductLevel] = @fldProductLevel," & _
                " [fldProductPieces] = @fldProductPieces," & _
                " [fldProductLevelWeight] = @fldProductLevelWeight," & _
                " [fldProductMaxLevel2] = @fldProductMaxLevel2," & _
                " [fldProductLastWarning] = @fldProductLastWarning," & _
                " [fldProductTriger] = @fldProductTriger," & _
                " [fldProductLastPrint] = @fldProductLastPrint," & _
                " [fldProductLevelDays2] = @fldProductLevelDays2," & _
                " [fldProductLevelDays] = @fldProductLevelDays," & _
                " [fldProductMaxLevel] = @fldProductMaxLevel," & _
                " [fldProductMinLevel2] = @fldProductMinLevel2," & _
                " [fldProductPicked] = @fldProductPicked," & _
                " [fldProductShelfSize] = @fldProductShelfSize," & _
                " [fldProductCounter] = @fldProductCounter," & _
                " [fldProductLocationID] = @fldProductLocationID," & _
                " [fldProductCustCode] = @fldProductCustCode," & _
                " [fldProductNonInventory] = @fldProductNonInventory," & _
                " [fldProductPackets] = @fldProductPackets," & _
                " [fldProductPacked] = @fldProductPacked," & _
                " [fldProductNutritionAllergens] = @fldProductNutritionAllergens," & _
                " [fldProductNutritionIngredients] = @fldProductNutritionIngredients," & _
                " [fldProductNutritionPotassium] = @fldProductNutritionPotassium," & _
                " [fldProductNutritionSodium] = @fldProductNutritionSodium," & _
                " [fldProductNutritionSugars] = @fldProductNutritionSugars," & _
                " [fldProductNutritionCarbTotal] = @fldProductNutritionCarbTotal," & _
                " [fldProductNutritionFat] = @fldProductNutritionFat," & _
                " [fldProductNutritionProtein] = @fldProductNutritionProtein," & _
                " [fldProductNutritionEnergy] = @fldProductNutritionEnergy," & _
                " [fldProductNutritionSize] = @fldProductNutritionSize," & _
                " [fldProductNutritionServes] = @fldProductNutritionServes," & _
                " [fldProductCategoryID] = @fldProductCategoryID," & _
                " [fldProductNutritionFatTotal] = @fldProductNutritionFatTotal," & _
                " [fldProductPackedWeight] = @fldProductPackedWeight," & _
                " [fldPriceRetailCost] = @fldPriceRetailCost," & _
                " [fldPriceRetailPrice1] = @fldPriceRetailPrice1," & _
                " [fldPriceRetailPrice2] = @fldPriceRetailPrice2," & _
                " [fldPriceRetailPrice3] = @fldPriceRetailPrice3," & _
                " [fldPriceRetailPrice4] = @fldPriceRetailPrice4," & _
                " [fldPriceRetailPrice5] = @fldPriceRetailPrice5," & _
                " [fldPriceRetailPrice6] = @fldPriceRetailPrice6," & _
                " [fldProductRetailReadyDescription] = @fldProductRetailReadyDescription," & _
                " [fldProductRetailReadyPackage] = @fldProductRetailReadyPackage," & _
                " [fldProductPickedTarget] = @fldProductPickedTarget," & _
                " [fldProductPickedTargetWeight] = @fldProductPickedTargetWeight," & _
                " [fldProductRetailReadyFixWeight] = @fldProductRetailReadyFixWeight," & _
                " [fldPriceRetailPrice7] = @fldPriceRetailPrice7," & _
                " [fldPriceRetailPrice8] = @fldPriceRetailPrice8," & _
                " [fldPriceRetailPrice9] = @fldPriceRetailPrice9," & _
                " [fldPriceRetailPrice10] = @fldPriceRetailPrice10," & _
                " [fldProductPiecesDependent] = @fldProductPiecesDependent," & _
                " [fldProductHideReplenishment] = @fldProductHideReplenishment," & _
                " [fldProductWarningDays] = @fldProductWarningDays," & _
                " [fldProductFrozen] = @fldProductFrozen," & _
                " [fldProductExport] = @fldProductExport," & _
                " [fldMSAYakinikuGradeID] = @fldMSAYakinikuGradeID," & _
                " [fldMSAShabuShabuGradeID] = @fldMSAShabuShabuGradeID," & _
                " [ProductIsSynch] = @ProductIsSynch," & _
                " [ProductLabel] = @ProductLabel" & _
                " WHERE [fldProductCode] = @fldProductCode"

            ' The Using block disposes only the command. The connection belongs to the caller and
            ' stays open afterwards, so the same connection can be passed to further calls.
            Using scCommand As SqlCommand = New SqlCommand(strSQL, scConnection)

                ' Parameters are matched by name, not position, so the key can be added first even
                ' though it is the last placeholder in the SQL text. The code is assigned as
                ' given, with no Nothing-to-DBNull step.
                scCommand.Parameters.Add("@fldProductCode", SqlDbType.VarChar).Value = strfldProductCode
                ' The barcode is a non-nullable Long sent as BigInt. Both have the same 64-bit
                ' range, so any value passes through, and every update stores a number in this
                ' column.
                scCommand.Parameters.Add("@fldProductEANBarcode", SqlDbType.BigInt).Value = lngfldProductEANBarcode
                ' The general statement and the description skip the Nothing check that the
                ' optional text fields get further down. Callers are expected to pass real strings
                ' here, and an empty string is written as an empty string, not as NULL.
                scCommand.Parameters.Add("@fldProductGeneralStatement", SqlDbType.VarChar).Value = strfldProductGeneralStatement
                scCommand.Parameters.Add("@fldProductDescription", SqlDbType.VarChar).Value = strfldProductDescription
                ' This is the pattern used for every Nullable argument. A Nullable with no value
                ' compares as Nothing, so the parameter gets DBNull.Value and the column becomes
                ' NULL. Otherwise the underlying Decimal is boxed and sent. For example, a fix
                ' weight of Nothing clears the column, while 2.5 stores 2.5. Weights are sent as
                ' Money, a fixed four-decimal type, so a value such as 1.23456 cannot keep all its
                ' digits.
                If decfldProductFixWeight Is Nothing Then
                    scCommand.Parameters.Add("@fldProductFixWeight", SqlDbType.Money).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@fldProductFixWeight", SqlDbType.Money).Value = decfldProductFixWeight
                End If
                ' Min and max weight are written independently of each other and of the fix
                ' weight. No ordering between them is checked, so a minimum larger than the
                ' maximum is stored exactly as passed.
                If decfldProductMinWeight Is Nothing Then
                    scCommand.Parameters.Add("@fldProductMinWeight", SqlDbType.Money).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@fldProductMinWeight", SqlDbType.Money).Value = decfldProductMinWeight
                End If
                If decfldProductMaxWeight Is Nothing Then
                    scCommand.Parameters.Add("@fldProductMaxWeight", SqlDbType.Money).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@fldProductMaxWeight", SqlDbType.Money).Value = decfldProductMaxWeight
                End If
                ' The MSA grade is an Int16 sent as SmallInt. Their ranges match exactly (-32768
                ' to 32767), so no value a caller can pass overflows here. Nothing writes NULL.
                If shtfldProductMSAGrade Is Nothing Then
                    scCommand.Parameters.Add("@fldProductMSAGrade", SqlDbType.SmallInt).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@fldProductMSAGrade", SqlDbType.SmallInt).Value = shtfldProductMSAGrade
                End If
                ' Strings are reference types, so the Is Nothing test separates a missing value,
                ' written as NULL, from an empty string, which is stored as an empty string.
                If strfldProductHungStyle Is Nothing Then
                    scCommand.Parameters.Add("@fldProductHungStyle", SqlDbType.VarChar).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@fldProductHungStyle", SqlDbType.VarChar).Value = strfldProductHungStyle
                End If
                ' The six MSA grade IDs here are plain Long values. Unlike the nullable location
                ' and category IDs further down, they cannot be cleared to NULL through this
                ' method; callers always supply a number.
                scCommand.Parameters.Add("@fldMSAGrillGradeID", SqlDbType.BigInt).Value = lngfldMSAGrillGradeID
                scCommand.Parameters.Add("@fldMSACornGradeID", SqlDbType.BigInt).Value = lngfldMSACornGradeID
                scCommand.Parameters.Add("@fldMSARoastGradeID", SqlDbType.BigInt).Value = lngfldMSARoastGradeID
                scCommand.Parameters.Add("@fldMSAStirFryGradeID", SqlDbType.BigInt).Value = lngfldMSAStirFryGradeID
                scCommand.Parameters.Add("@fldMSASlowCookGradeID", SqlDbType.BigInt).Value = lngfldMSASlowCookGradeID
                scCommand.Parameters.Add("@fldMSAThinSliceGradeID", SqlDbType.BigInt).Value = lngfldMSAThinSliceGradeID
                ' Active and EnterPieces are non-nullable Booleans bound as Bit. True stores 1 and
                ' False stores 0, so these columns always get a definite value from this method.
                scCommand.Parameters.Add("@fldProductActive", SqlDbType.Bit).Value = blnfldProductActive
                scCommand.Parameters.Add("@fldProductEnterPieces", SqlDbType.Bit).Value = blnfldProductEnterPieces
                ' Price is nullable, so Nothing writes NULL rather than 0, and the table can still
                ' tell "no price" apart from a price of zero.
                If decfldProductPrice Is Nothing Then
                    scCommand.Parameters.Add("@fldProductPrice", SqlDbType.Money).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@fldProductPrice", SqlDbType.Money).Value = decfldProductPrice
                End If
                ' UseExpiry, like Active, is non-nullable and is always stored as 0 or 1.
                scCommand.Parameters.Add("@fldProductUseExpiry", SqlDbType.Bit).Value = blnfldProductUseExpiry
                ' Tare weight follows the Money pattern. It is stored on its own; the method does
                ' no arithmetic with the other weights.
                If decfldProductTareWeight Is Nothing Then
                    scCommand.Parameters.Add("@fldProductTareWeight", SqlDbType.Money).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@fldProductTareWeight", SqlDbType.Money).Value = decfldProductTareWeight
                End If
                ' Int32 maps to the SQL Int type, and the two share the same range, so the type ID
                ' passes through unchanged whenever it has a value.
                If intfldProductTypeID Is Nothing Then
                    scCommand.Parameters.Add("@fldProductTypeID", SqlDbType.Int).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@fldProductTypeID", SqlDbType.Int).Value = intfldProductTypeID
                End If
                ' Tax and WeightBase are Nullable(Of Boolean), which gives the Bit column three
                ' possible states: 1, 0, or NULL when the caller passes Nothing.
                If blnfldProductTax Is Nothing Then
                    scCommand.Parameters.Add("@fldProductTax", SqlDbType.Bit).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@fldProductTax", SqlDbType.Bit).Value = blnfldProductTax
                End If
                If blnfldProductWeightBase Is Nothing Then
                    scCommand.Parameters.Add("@fldProductWeightBase", SqlDbType.Bit).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@fldProductWeightBase", SqlDbType.Bit).Value = blnfldProductWeightBase
                End If
                ' The species code travels as SmallInt, like the MSA grade, and becomes NULL when
                ' it has no value.
                If shtfldSpecieCode Is Nothing Then
                    scCommand.Parameters.Add("@fldSpecieCode", SqlDbType.SmallInt).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@fldSpecieCode", SqlDbType.SmallInt).Value = shtfldSpecieCode
                End If
                ' Package, grade and accounting code are VarChar with no size set. SqlClient
                ' therefore sizes each parameter from the string it holds on this call.
                If strfldProductPackage Is Nothing Then
                    scCommand.Parameters.Add("@fldProductPackage", SqlDbType.VarChar).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@fldProductPackage", SqlDbType.VarChar).Value = strfldProductPackage
                End If
                If strfldProductGrade Is Nothing Then
                    scCommand.Parameters.Add("@fldProductGrade", SqlDbType.VarChar).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@fldProductGrade", SqlDbType.VarChar).Value = strfldProductGrade
                End If
                If strfldProductAccountingCode Is Nothing Then
                    scCommand.Parameters.Add("@fldProductAccountingCode", SqlDbType.VarChar).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@fldProductAccountingCode", SqlDbType.VarChar).Value = strfldProductAccountingCode
                End If
                ' MinLevel, Level, LevelWeight, MaxLevel, MaxLevel2 and MinLevel2 all travel as
                ' Money. The method never compares them, so any combination, such as a minimum
                ' above a maximum, is written as supplied.
                If decfldProductMinLevel Is Nothing Then
                    scCommand.Parameters.Add("@fldProductMinLevel", SqlDbType.Money).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@fldProductMinLevel", SqlDbType.Money).Value = decfldProductMinLevel
                End If
                ' Value is a nullable Money field like the price. NULL and 0 stay distinct in the
                ' column.
                If decfldProductValue Is Nothing Then
                    scCommand.Parameters.Add("@fldProductValue", SqlDbType.Money).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@fldProductValue", SqlDbType.Money).Value = decfldProductValue
                End If
                If decfldProductLevel Is Nothing Then
                    scCommand.Parameters.Add("@fldProductLevel", SqlDbType.Money).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@fldProductLevel", SqlDbType.Money).Value = decfldProductLevel
                End If
                ' Pieces is a nullable Int32 bound as Int. Any Int32 value, including zero or a
                ' negative number, is accepted without checking.
                If intfldProductPieces Is Nothing Then
                    scCommand.Parameters.Add("@fldProductPieces", SqlDbType.Int).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@fldProductPieces", SqlDbType.Int).Value = intfldProductPieces
                End If
                If decfldProductLevelWeight Is Nothing Then
                    scCommand.Parameters.Add("@fldProductLevelWeight", SqlDbType.Money).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@fldProductLevelWeight", SqlDbType.Money).Value = decfldProductLevelWeight
                End If
                If decfldProductMaxLevel2 Is Nothing Then
                    scCommand.Parameters.Add("@fldProductMaxLevel2", SqlDbType.Money).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@fldProductMaxLevel2", SqlDbType.Money).Value = decfldProductMaxLevel2
                End If
                ' DateTime parameters use the SQL datetime type, which stores time only to about
                ' 1/300 of a second. A .NET DateTime with finer ticks is rounded when stored and
                ' may not compare equal after a round trip. A Nothing value writes NULL.
                If dtfldProductLastWarning Is Nothing Then
                    scCommand.Parameters.Add("@fldProductLastWarning", SqlDbType.DateTime).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@fldProductLastWarning", SqlDbType.DateTime).Value = dtfldProductLastWarning
                End If
                ' Triger is a three-state Bit like Tax: 1, 0 or NULL.
                If blnfldProductTriger Is Nothing Then
                    scCommand.Parameters.Add("@fldProductTriger", SqlDbType.Bit).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@fldProductTriger", SqlDbType.Bit).Value = blnfldProductTriger
                End If
                ' LastPrint is rounded the same way as LastWarning when stored.
                If dtfldProductLastPrint Is Nothing Then
                    scCommand.Parameters.Add("@fldProductLastPrint", SqlDbType.DateTime).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@fldProductLastPrint", SqlDbType.DateTime).Value = dtfldProductLastPrint
                End If
                ' LevelDays2 and LevelDays are passed as plain text. Their content is not parsed
                ' or validated here, so whatever format the caller uses is stored unchanged.
                If strfldProductLevelDays2 Is Nothing Then
                    scCommand.Parameters.Add("@fldProductLevelDays2", SqlDbType.VarChar).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@fldProductLevelDays2", SqlDbType.VarChar).Value = strfldProductLevelDays2
                End If
                If strfldProductLevelDays Is Nothing Then
                    scCommand.Parameters.Add("@fldProductLevelDays", SqlDbType.VarChar).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@fldProductLevelDays", SqlDbType.VarChar).Value = strfldProductLevelDays
                End If
                If decfldProductMaxLevel Is Nothing Then
                    scCommand.Parameters.Add("@fldProductMaxLevel", SqlDbType.Money).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@fldProductMaxLevel", SqlDbType.Money).Value = decfldProductMaxLevel
                End If
                If decfldProductMinLevel2 Is Nothing Then
                    scCommand.Parameters.Add("@fldProductMinLevel2", SqlDbType.Money).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@fldProductMinLevel2", SqlDbType.Money).Value = decfldProductMinLevel2
                End If
                ' Picked and ShelfSize are nullable Int32 values bound as Int, with no range check
                ' applied.
                If intfldProductPicked Is Nothing Then
                    scCommand.Parameters.Add("@fldProductPicked", SqlDbType.Int).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@fldProductPicked", SqlDbType.Int).Value = intfldProductPicked
                End If
                If intfldProductShelfSize Is Nothing Then
                    scCommand.Parameters.Add("@fldProductShelfSize", SqlDbType.Int).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@fldProductShelfSize", SqlDbType.Int).Value = intfldProductShelfSize
                End If
                ' Counter is another three-state Bit column, where Nothing stores NULL.
                If blnfldProductCounter Is Nothing Then
                    scCommand.Parameters.Add("@fldProductCounter", SqlDbType.Bit).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@fldProductCounter", SqlDbType.Bit).Value = blnfldProductCounter
                End If
                ' LocationID, and CategoryID further down, are Nullable(Of Int64). That lets these
                ' BigInt columns be cleared to NULL, unlike the barcode and the MSA grade IDs.
                If lngfldProductLocationID Is Nothing Then
                    scCommand.Parameters.Add("@fldProductLocationID", SqlDbType.BigInt).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@fldProductLocationID", SqlDbType.BigInt).Value = lngfldProductLocationID
                End If
                ' The customer code is optional text. Nothing writes NULL and any string, empty
                ' included, is stored as given.
                If strfldProductCustCode Is Nothing Then
                    scCommand.Parameters.Add("@fldProductCustCode", SqlDbType.VarChar).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@fldProductCustCode", SqlDbType.VarChar).Value = strfldProductCustCode
                End If
                If blnfldProductNonInventory Is Nothing Then
                    scCommand.Parameters.Add("@fldProductNonInventory", SqlDbType.Bit).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@fldProductNonInventory", SqlDbType.Bit).Value = blnfldProductNonInventory
                End If
                ' Packets and Packed are Decimal values sent as Money, so fractional amounts up to
                ' four decimal places are accepted, not only whole numbers.
                If decfldProductPackets Is Nothing Then
                    scCommand.Parameters.Add("@fldProductPackets", SqlDbType.Money).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@fldProductPackets", SqlDbType.Money).Value = decfldProductPackets
                End If
                If decfldProductPacked Is Nothing Then
                    scCommand.Parameters.Add("@fldProductPacked", SqlDbType.Money).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@fldProductPacked", SqlDbType.Money).Value = decfldProductPacked
                End If
                ' Allergens and ingredients are bound as VarChar, which is non-Unicode, unlike
                ' ProductLabel at the end. Characters outside the column's code page can be
                ' altered when stored.
                If strfldProductNutritionAllergens Is Nothing Then
                    scCommand.Parameters.Add("@fldProductNutritionAllergens", SqlDbType.VarChar).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@fldProductNutritionAllergens", SqlDbType.VarChar).Value = strfldProductNutritionAllergens
                End If
                If strfldProductNutritionIngredients Is Nothing Then
                    scCommand.Parameters.Add("@fldProductNutritionIngredients", SqlDbType.VarChar).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@fldProductNutritionIngredients", SqlDbType.VarChar).Value = strfldProductNutritionIngredients
                End If
                ' Each nutrition amount is an independent nullable Money value. None is derived
                ' from another here, so FatTotal and Fat, for instance, are both written exactly
                ' as passed, even if they disagree.
                If decfldProductNutritionPotassium Is Nothing Then
                    scCommand.Parameters.Add("@fldProductNutritionPotassium", SqlDbType.Money).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@fldProductNutritionPotassium", SqlDbType.Money).Value = decfldProductNutritionPotassium
                End If
                If decfldProductNutritionSodium Is Nothing Then
                    scCommand.Parameters.Add("@fldProductNutritionSodium", SqlDbType.Money).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@fldProductNutritionSodium", SqlDbType.Money).Value = decfldProductNutritionSodium
                End If
                If decfldProductNutritionSugars Is Nothing Then
                    scCommand.Parameters.Add("@fldProductNutritionSugars", SqlDbType.Money).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@fldProductNutritionSugars", SqlDbType.Money).Value = decfldProductNutritionSugars
                End If
                If decfldProductNutritionCarbTotal Is Nothing Then
                    scCommand.Parameters.Add("@fldProductNutritionCarbTotal", SqlDbType.Money).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@fldProductNutritionCarbTotal", SqlDbType.Money).Value = decfldProductNutritionCarbTotal
                End If
                If decfldProductNutritionFat Is Nothing Then
                    scCommand.Parameters.Add("@fldProductNutritionFat", SqlDbType.Money).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@fldProductNutritionFat", SqlDbType.Money).Value = decfldProductNutritionFat
                End If
                If decfldProductNutritionProtein Is Nothing Then
                    scCommand.Parameters.Add("@fldProductNutritionProtein", SqlDbType.Money).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@fldProductNutritionProtein", SqlDbType.Money).Value = decfldProductNutritionProtein
                End If
                If decfldProductNutritionEnergy Is Nothing Then
                    scCommand.Parameters.Add("@fldProductNutritionEnergy", SqlDbType.Money).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@fldProductNutritionEnergy", SqlDbType.Money).Value = decfldProductNutritionEnergy
                End If
                ' Size and Serves are also Money, so a serving count such as 2.5 is accepted and
                ' stored with up to four decimal places.
                If decfldProductNutritionSize Is Nothing Then
                    scCommand.Parameters.Add("@fldProductNutritionSize", SqlDbType.Money).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@fldProductNutritionSize", SqlDbType.Money).Value = decfldProductNutritionSize
                End If
                If decfldProductNutritionServes Is Nothing Then
                    scCommand.Parameters.Add("@fldProductNutritionServes", SqlDbType.Money).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@fldProductNutritionServes", SqlDbType.Money).Value = decfldProductNutritionServes
                End If
                ' A category ID with no value writes NULL; any Int64 value is sent unchanged as
                ' BigInt.
                If lngfldProductCategoryID Is Nothing Then
                    scCommand.Parameters.Add("@fldProductCategoryID", SqlDbType.BigInt).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@fldProductCategoryID", SqlDbType.BigInt).Value = lngfldProductCategoryID
                End If
                If decfldProductNutritionFatTotal Is Nothing Then
                    scCommand.Parameters.Add("@fldProductNutritionFatTotal", SqlDbType.Money).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@fldProductNutritionFatTotal", SqlDbType.Money).Value = decfldProductNutritionFatTotal
                End If
                ' Packed weight is written separately from Packed and from the other weights; no
                ' relation between them is enforced here.
                If decfldProductPackedWeight Is Nothing Then
                    scCommand.Parameters.Add("@fldProductPackedWeight", SqlDbType.Money).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@fldProductPackedWeight", SqlDbType.Money).Value = decfldProductPackedWeight
                End If
                ' RetailCost and RetailPrice1 to RetailPrice6 are bound here, while RetailPrice7
                ' to RetailPrice10 come later in the argument list. Because binding is by name,
                ' that split does not change which column each value reaches.
                If decfldPriceRetailCost Is Nothing Then
                    scCommand.Parameters.Add("@fldPriceRetailCost", SqlDbType.Money).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@fldPriceRetailCost", SqlDbType.Money).Value = decfldPriceRetailCost
                End If
                If decfldPriceRetailPrice1 Is Nothing Then
                    scCommand.Parameters.Add("@fldPriceRetailPrice1", SqlDbType.Money).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@fldPriceRetailPrice1", SqlDbType.Money).Value = decfldPriceRetailPrice1
                End If
                If decfldPriceRetailPrice2 Is Nothing Then
                    scCommand.Parameters.Add("@fldPriceRetailPrice2", SqlDbType.Money).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@fldPriceRetailPrice2", SqlDbType.Money).Value = decfldPriceRetailPrice2
                End If
                If decfldPriceRetailPrice3 Is Nothing Then
                    scCommand.Parameters.Add("@fldPriceRetailPrice3", SqlDbType.Money).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@fldPriceRetailPrice3", SqlDbType.Money).Value = decfldPriceRetailPrice3
                End If
                If decfldPriceRetailPrice4 Is Nothing Then
                    scCommand.Parameters.Add("@fldPriceRetailPrice4", SqlDbType.Money).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@fldPriceRetailPrice4", SqlDbType.Money).Value = decfldPriceRetailPrice4
                End If
                If decfldPriceRetailPrice5 Is Nothing Then
                    scCommand.Parameters.Add("@fldPriceRetailPrice5", SqlDbType.Money).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@fldPriceRetailPrice5", SqlDbType.Money).Value = decfldPriceRetailPrice5
                End If
                If decfldPriceRetailPrice6 Is Nothing Then
                    scCommand.Parameters.Add("@fldPriceRetailPrice6", SqlDbType.Money).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@fldPriceRetailPrice6", SqlDbType.Money).Value = decfldPriceRetailPrice6
                End If
                ' The retail-ready description and package are optional VarChar text. Nothing
                ' becomes NULL.
                If strfldProductRetailReadyDescription Is Nothing Then
                    scCommand.Parameters.Add("@fldProductRetailReadyDescription", SqlDbType.VarChar).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@fldProductRetailReadyDescription", SqlDbType.VarChar).Value = strfldProductRetailReadyDescription
                End If
                If strfldProductRetailReadyPackage Is Nothing Then
                    scCommand.Parameters.Add("@fldProductRetailReadyPackage", SqlDbType.VarChar).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@fldProductRetailReadyPackage", SqlDbType.VarChar).Value = strfldProductRetailReadyPackage
                End If
                ' PickedTarget is a nullable Int, while PickedTargetWeight just below is Money.
                ' The count and the weight are written independently.
                If intfldProductPickedTarget Is Nothing Then
                    scCommand.Parameters.Add("@fldProductPickedTarget", SqlDbType.Int).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@fldProductPickedTarget", SqlDbType.Int).Value = intfldProductPickedTarget
                End If
                If decfldProductPickedTargetWeight Is Nothing Then
                    scCommand.Parameters.Add("@fldProductPickedTargetWeight", SqlDbType.Money).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@fldProductPickedTargetWeight", SqlDbType.Money).Value = decfldProductPickedTargetWeight
                End If
                ' The retail-ready fix weight is separate from the fix weight bound near the top.
                ' Each column receives only its own argument.
                If decfldProductRetailReadyFixWeight Is Nothing Then
                    scCommand.Parameters.Add("@fldProductRetailReadyFixWeight", SqlDbType.Money).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@fldProductRetailReadyFixWeight", SqlDbType.Money).Value = decfldProductRetailReadyFixWeight
                End If
                ' RetailPrice7 to RetailPrice10 complete the retail price set and follow the same
                ' NULL-or-Money rule as prices 1 to 6.
                If decfldPriceRetailPrice7 Is Nothing Then
                    scCommand.Parameters.Add("@fldPriceRetailPrice7", SqlDbType.Money).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@fldPriceRetailPrice7", SqlDbType.Money).Value = decfldPriceRetailPrice7
                End If
                If decfldPriceRetailPrice8 Is Nothing Then
                    scCommand.Parameters.Add("@fldPriceRetailPrice8", SqlDbType.Money).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@fldPriceRetailPrice8", SqlDbType.Money).Value = decfldPriceRetailPrice8
                End If
                If decfldPriceRetailPrice9 Is Nothing Then
                    scCommand.Parameters.Add("@fldPriceRetailPrice9", SqlDbType.Money).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@fldPriceRetailPrice9", SqlDbType.Money).Value = decfldPriceRetailPrice9
                End If
                If decfldPriceRetailPrice10 Is Nothing Then
                    scCommand.Parameters.Add("@fldPriceRetailPrice10", SqlDbType.Money).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@fldPriceRetailPrice10", SqlDbType.Money).Value = decfldPriceRetailPrice10
                End If
                ' PiecesDependent and HideReplenishment are three-state Bit values: 1, 0 or NULL.
                If blnfldProductPiecesDependent Is Nothing Then
                    scCommand.Parameters.Add("@fldProductPiecesDependent", SqlDbType.Bit).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@fldProductPiecesDependent", SqlDbType.Bit).Value = blnfldProductPiecesDependent
                End If
                If blnfldProductHideReplenishment Is Nothing Then
                    scCommand.Parameters.Add("@fldProductHideReplenishment", SqlDbType.Bit).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@fldProductHideReplenishment", SqlDbType.Bit).Value = blnfldProductHideReplenishment
                End If
                ' WarningDays accepts any Int32 value, including zero or a negative number.
                ' Nothing here restricts it, and Nothing writes NULL.
                If intfldProductWarningDays Is Nothing Then
                    scCommand.Parameters.Add("@fldProductWarningDays", SqlDbType.Int).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@fldProductWarningDays", SqlDbType.Int).Value = intfldProductWarningDays
                End If
                ' Frozen and Export follow the same three-state Bit rule.
                If blnfldProductFrozen Is Nothing Then
                    scCommand.Parameters.Add("@fldProductFrozen", SqlDbType.Bit).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@fldProductFrozen", SqlDbType.Bit).Value = blnfldProductFrozen
                End If
                If blnfldProductExport Is Nothing Then
                    scCommand.Parameters.Add("@fldProductExport", SqlDbType.Bit).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@fldProductExport", SqlDbType.Bit).Value = blnfldProductExport
                End If
                ' The Yakiniku and ShabuShabu grade IDs are non-nullable like the other MSA grade
                ' IDs, so they are always written as a number and never as NULL.
                scCommand.Parameters.Add("@fldMSAYakinikuGradeID", SqlDbType.BigInt).Value = lngfldMSAYakinikuGradeID
                scCommand.Parameters.Add("@fldMSAShabuShabuGradeID", SqlDbType.BigInt).Value = lngfldMSAShabuShabuGradeID
                ' ProductIsSynch and ProductLabel have no fld prefix in the table, and their
                ' parameter names follow the column names exactly so binding by name still works.
                ' A Nothing sync flag stores NULL.
                If blnProductIsSynch Is Nothing Then
                    scCommand.Parameters.Add("@ProductIsSynch", SqlDbType.Bit).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@ProductIsSynch", SqlDbType.Bit).Value = blnProductIsSynch
                End If
                ' ProductLabel is the only NVarChar parameter, so its text is sent as Unicode and
                ' keeps characters the VarChar fields might not. A Nothing label clears the
                ' column.
                If strProductLabel Is Nothing Then
                    scCommand.Parameters.Add("@ProductLabel", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@ProductLabel", SqlDbType.NVarChar).Value = strProductLabel
                End If
                ' ExecuteNonQuery returns the number of rows changed, but the value is discarded.
                ' Callers cannot tell from this method whether a row with the given code existed,
                ' because zero matched rows and one matched row both return normally.
                scCommand.ExecuteNonQuery()

            End Using

        Catch oEx As System.Threading.ThreadAbortException

            ' Rethrowing the ThreadAbortException unchanged keeps it out of the general handler
            ' below. Otherwise it would be wrapped in an ApplicationException and its type hidden
            ' from callers.
            Throw

        Catch oEx As Exception

            ' Every other failure becomes an ApplicationException. Its message starts with the
            ' method and table names and ends with the original message, and the original is kept
            ' as InnerException. For a server error reading Timeout expired., the message becomes
            ' clsDbPRODUCT.Update: Error updating record in table "PRODUCT": Timeout expired. The
            ' doubled quotes in the literal produce the quotation marks around PRODUCT.
            Throw New ApplicationException("clsDbPRODUCT.Update: " & _
                "Error updating record" & _
                " in table ""PRODUCT""" & _
                ": " & oEx.Message, oEx)

        End Try

    End Sub

#End Region

End Class
