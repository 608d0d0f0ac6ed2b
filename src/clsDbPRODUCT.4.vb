' Writes every column of one existing PRODUCT row, chosen by its product code, through a single
' parameterized UPDATE against SQL Server. The method binds each argument to a named parameter and
' turns Nothing strings and empty nullable values into database NULL. It then opens a connection
' from the shared connection string, runs the statement, and closes the connection. Any failure
' except a thread abort is rethrown as an ApplicationException that names the method and table,
' with the original error kept as the inner exception.
Option Explicit On
Option Strict On

Imports System.Data.SqlClient

Partial Friend NotInheritable Class clsDbPRODUCT

#Region "Update"

	''' <summary>
	''' Replaces every listed column of the row whose fldProductCode equals strfldProductCode; there
	''' is no partial update, so a caller that wants to keep a value must pass the value currently
	''' stored. The product code itself is only used in the WHERE clause and is never changed.
	''' Nullable arguments without a value, and Nothing strings, become NULL. Non-nullable Long and
	''' Boolean arguments always write a concrete value, so 0 or False is stored rather than NULL.
	''' The affected-row count from ExecuteNonQuery is discarded, so a code that matches no row
	''' completes without error.
	''' </summary>
	Friend Shared Sub Update(ByVal strfldProductCode As String, ByVal lngfldProductEANBarcode As Long, ByVal strfldProductGeneralStatement As String, ByVal strfldProductDescription As String,
	 ByVal decfldProductFixWeight? As Decimal, ByVal decfldProductMinWeight? As Decimal, ByVal decfldProductMaxWeight? As Decimal, ByVal shtfldProductMSAGrade? As Short,
	 ByVal strfldProductHungStyle As String, ByVal lngfldMSAGrillGradeID As Long, ByVal lngfldMSACornGradeID As Long, ByVal lngfldMSARoastGradeID As Long,
	 ByVal lngfldMSAStirFryGradeID As Long, ByVal lngfldMSASlowCookGradeID As Long, ByVal lngfldMSAThinSliceGradeID As Long, ByVal blnfldProductActive As Boolean,
	 ByVal blnfldProductEnterPieces As Boolean, ByVal decfldProductPrice? As Decimal, ByVal blnfldProductUseExpiry As Boolean, ByVal decfldProductTareWeight? As Decimal,
	 ByVal intfldProductTypeID? As Integer, ByVal blnfldProductTax? As Boolean, ByVal blnfldProductWeightBase? As Boolean, ByVal shtfldSpecieCode? As Short,
	 ByVal strfldProductPackage As String, ByVal strfldProductGrade As String, ByVal strfldProductAccountingCode As String, ByVal decfldProductMinLevel? As Decimal,
	 ByVal decfldProductValue? As Decimal, ByVal decfldProductLevel? As Decimal, ByVal intfldProductPieces? As Integer, ByVal decfldProductLevelWeight? As Decimal,
	 ByVal decfldProductMaxLevel2? As Decimal, ByVal dtfldProductLastWarning? As Date, ByVal blnfldProductTriger? As Boolean, ByVal dtfldProductLastPrint? As Date,
	 ByVal strfldProductLevelDays2 As String, ByVal strfldProductLevelDays As String, ByVal decfldProductMaxLevel? As Decimal, ByVal decfldProductMinLevel2? As Decimal,
	 ByVal intfldProductPicked? As Integer, ByVal intfldProductShelfSize? As Integer, ByVal blnfldProductCounter? As Boolean, ByVal lngfldProductLocationID? As Long,
	 ByVal strfldProductCustCode As String, ByVal blnfldProductNonInventory? As Boolean, ByVal decfldProductPackets? As Decimal, ByVal decfldProductPacked? As Decimal,
	 ByVal strfldProductNutritionAllergens As String, ByVal strfldProductNutritionIngredients As String, ByVal decfldProductNutritionPotassium? As Decimal,
	 ByVal decfldProductNutritionSodium? As Decimal, ByVal decfldProductNutritionSugars? As Decimal, ByVal decfldProductNutritionCarbTotal? As Decimal,
	 ByVal decfldProductNutritionFat? As Decimal, ByVal decfldProductNutritionProtein? As Decimal, ByVal decfldProductNutritionEnergy? As Decimal,
	 ByVal decfldProductNutritionSize? As Decimal, ByVal decfldProductNutritionServes? As Decimal, ByVal lngfldProductCategoryID? As Long,
	 ByVal decfldProductNutritionFatTotal? As Decimal, ByVal decfldProductPackedWeight? As Decimal, ByVal decfldPriceRetailCost? As Decimal,
	 ByVal decfldPriceRetailPrice1? As Decimal, ByVal decfldPriceRetailPrice2? As Decimal, ByVal decfldPriceRetailPrice3? As Decimal,
	 ByVal decfldPriceRetailPrice4? As Decimal, ByVal decfldPriceRetailPrice5? As Decimal, ByVal decfldPriceRetailPrice6? As Decimal,
	 ByVal strfldProductRetailReadyDescription As String, ByVal strfldProductRetailReadyPackage As String, ByVal intfldProductPickedTarget? As Integer,
	 ByVal decfldProductPickedTargetWeight? As Decimal, ByVal decfldProductRetailReadyFixWeight? As Decimal, ByVal decfldPriceRetailPrice7? As Decimal,
	 ByVal decfldPriceRetailPrice8? As Decimal, ByVal decfldPriceRetailPrice9? As Decimal, ByVal decfldPriceRetailPrice10? As Decimal,
	 ByVal blnfldProductPiecesDependent? As Boolean, ByVal blnfldProductHideReplenishment? As Boolean, ByVal intfldProductWarningDays? As Integer,
	 ByVal blnfldProductFrozen? As Boolean, ByVal blnfldProductExport? As Boolean, ByVal lngfldMSAYakinikuGradeID As Long, ByVal lngfldMSAShabuShabuGradeID As Long,
	 ByVal blnProductIsSynch? As Boolean, ByVal strProductLabel As String)

		' The Try also covers opening the connection, so a bad connection string or an unreachable
		' server reaches the same catch clauses as a failing statement.
		Try
			' Define the UPDATE SQL statement.
			Dim strSQL As String = "UPDATE [PRODUCT]" &
			 " SET [fldProductEANBarcode] = @fldProductEANBarcode, [fldProductGeneralStatement] = @fldProductGeneralStatement, [fldProductDescription] = @fldProductDescription, [fldProductFixWeight] = @fldProductFixWeight, [fldProductMinWeight] = @fldProductMinWeight, [fldProductMaxWeight] = @fldProductMaxWeight, [fldProductMSAGrade] = @fldProductMSAGrade, [fldProductHungStyle] = @fldProductHungStyle, [fldMSAGrillGradeID] = @fldMSAGrillGradeID, [fldMSACornGradeID] = @fldMSACornGradeID, [fldMSARoastGradeID] = @fldMSARoastGradeID, [fldMSAStirFryGradeID] = @fldMSAStirFryGradeID, [fldMSASlowCookGradeID] = @fldMSASlowCookGradeID, [fldMSAThinSliceGradeID] = @fldMSAThinSliceGradeID, [fldProductActive] = @fldProductActive, [fldProductEnterPieces] = @fldProductEnterPieces, [fldProductPrice] = @fldProductPrice, [fldProductUseExpiry] = @fldProductUseExpiry, [fldProductTareWeight] = @fldProductTareWeight, [fldProductTypeID] = @fldProductTypeID, [fldProductTax] = @fldProductTax, [fldProductWeightBase] = @fldProductWeightBase, [fldSpecieCode] = @fldSpecieCode, [fldProductPackage] = @fldProductPackage, [fldProductGrade] = @fldProductGrade, [fldProductAccountingCode] = @fldProductAccountingCode, [fldProductMinLevel] = @fldProductMinLevel, [fldProductValue] = @fldProductValue, [fldProductLevel] = @fldProductLevel, [fldProductPieces] = @fldProductPieces, [fldProductLevelWeight] = @fldProductLevelWeight, [fldProductMaxLevel2] = @fldProductMaxLevel2, [fldProductLastWarning] = @fldProductLastWarning, [fldProductTriger] = @fldProductTriger, [fldProductLastPrint] = @fldProductLastPrint, [fldProductLevelDays2] = @fldProductLevelDays2, [fldProductLevelDays] = @fldProductLevelDays, [fldProductMaxLevel] = @fldProductMaxLevel, [fldProductMinLevel2] = @fldProductMinLevel2, [fldProductPicked] = @fldProductPicked, [fldProductShelfSize] = @fldProductShelfSize, [fldProductCounter] = @fldProductCounter, [fldProductLocationID] = @fldProductLocationID, [fldProductCustCode] = @fldProductCustCode, [fldProductNonInventory] = @fldProductNonInventory, [fldProductPackets] = @fldProductPackets, [fldProductPacked] = @fldProductPacked, [fldProductNutritionAllergens] = @fldProductNutritionAllergens, [fldProductNutritionIngredients] = @fldProductNutritionIngredients, [fldProductNutritionPotassium] = @fldProductNutritionPotassium, [fldProductNutritionSodium] = @fldProductNutritionSodium, [fldProductNutritionSugars] = @fldProductNutritionSugars, [fldProductNutritionCarbTotal] = @fldProductNutritionCarbTotal, [fldProductNutritionFat] = @fldProductNutritionFat, [fldProductNutritionProtein] = @fldProductNutritionProtein, [fldProductNutritionEnergy] = @fldProductNutritionEnergy, [fldProductNutritionSize] = @fldProductNutritionSize, [fldProductNutritionServes] = @fldProductNutritionServes, [fldProductCategoryID] = @fldProductCategoryID, [fldProductNutritionFatTotal] = @fldProductNutritionFatTotal, [fldProductPackedWeight] = @fldProductPackedWeight, [fldPriceRetailCost] = @fldPriceRetailCost, [fldPriceRetailPrice1] = @fldPriceRetailPrice1, [fldPriceRetailPrice2] = @fldPriceRetailPrice2, [fldPriceRetailPrice3] = @fldPriceRetailPrice3, [fldPriceRetailPrice4] = @fldPriceRetailPrice4, [fldPriceRetailPrice5] = @fldPriceRetailPrice5, [fldPriceRetailPrice6] = @fldPriceRetailPrice6, [fldProductRetailReadyDescription] = @fldProductRetailReadyDescription, [fldProductRetailReadyPackage] = @fldProductRetailReadyPackage, [fldProductPickedTarget] = @fldProductPickedTarget, [fldProductPickedTargetWeight] = @fldProductPickedTargetWeight, [fldProductRetailReadyFixWeight] = @fldProductRetailReadyFixWeight, [fldPriceRetailPrice7] = @fldPriceRetailPrice7, [fldPriceRetailPrice8] = @fldPriceRetailPrice8, [fldPriceRetailPrice9] = @fldPriceRetailPrice9, [fldPriceRetailPrice10] = @fldPriceRetailPrice10, [fldProductPiecesDependent] = @fldProductPiecesDependent, [fldProductHideReplenishment] = @fldProductHideReplenishment, [fldProductWarningDays] = @fldProductWarningDays, [fldProductFrozen] = @fldProductFrozen, [fldProductExport] = @fldProductExport, [fldMSAYakinikuGradeID] = @fldMSAYakinikuGradeID, [fldMSAShabuShabuGradeID] = @fldMSAShabuShabuGradeID, [ProductIsSynch] = @ProductIsSynch, [ProductLabel] = @ProductLabel" &
			 " WHERE [fldProductCode] = @fldProductCode"

			' Create the database connection.
			Using connDb As SqlConnection = New SqlConnection(g_strConnectionString)

				' Open the database connection.
				connDb.Open()

				' Create the database command.
				Using cmdDb As SqlCommand = New SqlCommand(strSQL, connDb)

					' Set up the command parameters.
					cmdDb.Parameters.Add("@fldProductCode", SqlDbType.VarChar).Value = strfldProductCode
					' The barcode is a plain Long bound as BigInt, so it is always written;
					' passing 0 stores 0, not NULL.
					cmdDb.Parameters.Add("@fldProductEANBarcode", SqlDbType.BigInt).Value = lngfldProductEANBarcode
					' These two strings are bound directly, without the Nothing-to-DBNull mapping
					' used for the optional strings further down. Callers are expected to pass an
					' actual string here.
					cmdDb.Parameters.Add("@fldProductGeneralStatement", SqlDbType.VarChar).Value = strfldProductGeneralStatement
					' No Size is set on the VarChar parameters, so SqlClient infers the parameter
					' length from each value as it is sent.
					cmdDb.Parameters.Add("@fldProductDescription", SqlDbType.VarChar).Value = strfldProductDescription
					' Each optional value follows this pattern. With no value, the parameter gets
					' DBNull.Value, because SqlClient does not send a parameter whose Value is
					' Nothing as NULL. Without this branch the statement would fail instead of
					' clearing the column.
					If Not decfldProductFixWeight.HasValue Then
						' Both branches add the same parameter name, so exactly one
						' @fldProductFixWeight exists whichever branch runs; adding it in both
						' would make the name ambiguous.
						cmdDb.Parameters.Add("@fldProductFixWeight", SqlDbType.Money).Value = DBNull.Value
					Else
						' A Nullable(Of Decimal) that has a value boxes to the plain Decimal, so
						' the parameter carries the number itself. Money keeps four decimal
						' places: 2.5 is stored as 2.5000, and 1.23456 ends up as 1.2346.
						cmdDb.Parameters.Add("@fldProductFixWeight", SqlDbType.Money).Value = decfldProductFixWeight
					End If
					' The minimum and maximum weights are independent optional values. Nothing
					' here checks that the minimum is below the maximum, so the stored pair is
					' exactly what the caller passed.
					If Not decfldProductMinWeight.HasValue Then
						cmdDb.Parameters.Add("@fldProductMinWeight", SqlDbType.Money).Value = DBNull.Value
					Else
						cmdDb.Parameters.Add("@fldProductMinWeight", SqlDbType.Money).Value = decfldProductMinWeight
					End If
					If Not decfldProductMaxWeight.HasValue Then
						cmdDb.Parameters.Add("@fldProductMaxWeight", SqlDbType.Money).Value = DBNull.Value
					Else
						cmdDb.Parameters.Add("@fldProductMaxWeight", SqlDbType.Money).Value = decfldProductMaxWeight
					End If
					' A Short fits SmallInt exactly (-32768 to 32767), so no range error can come
					' from this conversion.
					If Not shtfldProductMSAGrade.HasValue Then
						cmdDb.Parameters.Add("@fldProductMSAGrade", SqlDbType.SmallInt).Value = DBNull.Value
					Else
						cmdDb.Parameters.Add("@fldProductMSAGrade", SqlDbType.SmallInt).Value = shtfldProductMSAGrade
					End If
					' The optional string columns test for Nothing only; any string instance,
					' whatever its length, is stored as given.
					If strfldProductHungStyle Is Nothing Then
						cmdDb.Parameters.Add("@fldProductHungStyle", SqlDbType.VarChar).Value = DBNull.Value
					Else
						cmdDb.Parameters.Add("@fldProductHungStyle", SqlDbType.VarChar).Value = strfldProductHungStyle
					End If
					' The grade ID parameters are plain Longs, so this method always writes a
					' number to these columns and cannot set them to NULL.
					cmdDb.Parameters.Add("@fldMSAGrillGradeID", SqlDbType.BigInt).Value = lngfldMSAGrillGradeID
					cmdDb.Parameters.Add("@fldMSACornGradeID", SqlDbType.BigInt).Value = lngfldMSACornGradeID
					cmdDb.Parameters.Add("@fldMSARoastGradeID", SqlDbType.BigInt).Value = lngfldMSARoastGradeID
					cmdDb.Parameters.Add("@fldMSAStirFryGradeID", SqlDbType.BigInt).Value = lngfldMSAStirFryGradeID
					cmdDb.Parameters.Add("@fldMSASlowCookGradeID", SqlDbType.BigInt).Value = lngfldMSASlowCookGradeID
					cmdDb.Parameters.Add("@fldMSAThinSliceGradeID", SqlDbType.BigInt).Value = lngfldMSAThinSliceGradeID
					' Active and EnterPieces are non-nullable Booleans, so the bit columns always
					' receive 1 for True or 0 for False.
					cmdDb.Parameters.Add("@fldProductActive", SqlDbType.Bit).Value = blnfldProductActive
					cmdDb.Parameters.Add("@fldProductEnterPieces", SqlDbType.Bit).Value = blnfldProductEnterPieces
					' The price uses the same Money binding as the weights, with four decimal
					' places; 12.99 is stored as 12.9900.
					If Not decfldProductPrice.HasValue Then
						cmdDb.Parameters.Add("@fldProductPrice", SqlDbType.Money).Value = DBNull.Value
					Else
						cmdDb.Parameters.Add("@fldProductPrice", SqlDbType.Money).Value = decfldProductPrice
					End If
					' UseExpiry is a plain Boolean, unlike the nullable flags that follow, so it
					' can never be cleared to NULL here.
					cmdDb.Parameters.Add("@fldProductUseExpiry", SqlDbType.Bit).Value = blnfldProductUseExpiry
					If Not decfldProductTareWeight.HasValue Then
						cmdDb.Parameters.Add("@fldProductTareWeight", SqlDbType.Money).Value = DBNull.Value
					Else
						cmdDb.Parameters.Add("@fldProductTareWeight", SqlDbType.Money).Value = decfldProductTareWeight
					End If
					' The product type ID is a nullable Integer bound as Int; an empty value
					' clears the column instead of writing 0.
					If Not intfldProductTypeID.HasValue Then
						cmdDb.Parameters.Add("@fldProductTypeID", SqlDbType.Int).Value = DBNull.Value
					Else
						cmdDb.Parameters.Add("@fldProductTypeID", SqlDbType.Int).Value = intfldProductTypeID
					End If
					' Nullable Boolean flags have three outcomes: True writes 1, False writes 0,
					' and no value writes NULL.
					If Not blnfldProductTax.HasValue Then
						cmdDb.Parameters.Add("@fldProductTax", SqlDbType.Bit).Value = DBNull.Value
					Else
						cmdDb.Parameters.Add("@fldProductTax", SqlDbType.Bit).Value = blnfldProductTax
					End If
					' WeightBase follows the same three-way nullable bit binding as Tax.
					If Not blnfldProductWeightBase.HasValue Then
						cmdDb.Parameters.Add("@fldProductWeightBase", SqlDbType.Bit).Value = DBNull.Value
					Else
						cmdDb.Parameters.Add("@fldProductWeightBase", SqlDbType.Bit).Value = blnfldProductWeightBase
					End If
					' The species code is a nullable Short bound as SmallInt, following the same
					' range as the MSA grade above.
					If Not shtfldSpecieCode.HasValue Then
						cmdDb.Parameters.Add("@fldSpecieCode", SqlDbType.SmallInt).Value = DBNull.Value
					Else
						cmdDb.Parameters.Add("@fldSpecieCode", SqlDbType.SmallInt).Value = shtfldSpecieCode
					End If
					' Package, grade and accounting code are optional VarChar columns; Nothing
					' clears them to NULL.
					If strfldProductPackage Is Nothing Then
						cmdDb.Parameters.Add("@fldProductPackage", SqlDbType.VarChar).Value = DBNull.Value
					Else
						cmdDb.Parameters.Add("@fldProductPackage", SqlDbType.VarChar).Value = strfldProductPackage
					End If
					If strfldProductGrade Is Nothing Then
						cmdDb.Parameters.Add("@fldProductGrade", SqlDbType.VarChar).Value = DBNull.Value
					Else
						cmdDb.Parameters.Add("@fldProductGrade", SqlDbType.VarChar).Value = strfldProductGrade
					End If
					If strfldProductAccountingCode Is Nothing Then
						cmdDb.Parameters.Add("@fldProductAccountingCode", SqlDbType.VarChar).Value = DBNull.Value
					Else
						cmdDb.Parameters.Add("@fldProductAccountingCode", SqlDbType.VarChar).Value = strfldProductAccountingCode
					End If
					' The stock level figures are bound as Money even though they are levels, so
					' any fraction beyond four decimal places is rounded.
					If Not decfldProductMinLevel.HasValue Then
						cmdDb.Parameters.Add("@fldProductMinLevel", SqlDbType.Money).Value = DBNull.Value
					Else
						cmdDb.Parameters.Add("@fldProductMinLevel", SqlDbType.Money).Value = decfldProductMinLevel
					End If
					If Not decfldProductValue.HasValue Then
						cmdDb.Parameters.Add("@fldProductValue", SqlDbType.Money).Value = DBNull.Value
					Else
						cmdDb.Parameters.Add("@fldProductValue", SqlDbType.Money).Value = decfldProductValue
					End If
					If Not decfldProductLevel.HasValue Then
						cmdDb.Parameters.Add("@fldProductLevel", SqlDbType.Money).Value = DBNull.Value
					Else
						cmdDb.Parameters.Add("@fldProductLevel", SqlDbType.Money).Value = decfldProductLevel
					End If
					' Pieces is an integer count bound as Int; an empty value writes NULL rather
					' than zero.
					If Not intfldProductPieces.HasValue Then
						cmdDb.Parameters.Add("@fldProductPieces", SqlDbType.Int).Value = DBNull.Value
					Else
						cmdDb.Parameters.Add("@fldProductPieces", SqlDbType.Int).Value = intfldProductPieces
					End If
					If Not decfldProductLevelWeight.HasValue Then
						cmdDb.Parameters.Add("@fldProductLevelWeight", SqlDbType.Money).Value = DBNull.Value
					Else
						cmdDb.Parameters.Add("@fldProductLevelWeight", SqlDbType.Money).Value = decfldProductLevelWeight
					End If
					' The second maximum level is a separate column from the first and is bound
					' independently; neither value is derived from the other.
					If Not decfldProductMaxLevel2.HasValue Then
						cmdDb.Parameters.Add("@fldProductMaxLevel2", SqlDbType.Money).Value = DBNull.Value
					Else
						cmdDb.Parameters.Add("@fldProductMaxLevel2", SqlDbType.Money).Value = decfldProductMaxLevel2
					End If
					' SQL datetime only covers 1753-01-01 to 9999-12-31. A date outside that
					' range, such as Date.MinValue, raises an error on execution, which the
					' general catch then wraps.
					If Not dtfldProductLastWarning.HasValue Then
						cmdDb.Parameters.Add("@fldProductLastWarning", SqlDbType.DateTime).Value = DBNull.Value
					Else
						cmdDb.Parameters.Add("@fldProductLastWarning", SqlDbType.DateTime).Value = dtfldProductLastWarning
					End If
					' The parameter name must match the spelling in the SQL text, Triger, exactly;
					' a mismatch would leave that placeholder without a value.
					If Not blnfldProductTriger.HasValue Then
						cmdDb.Parameters.Add("@fldProductTriger", SqlDbType.Bit).Value = DBNull.Value
					Else
						cmdDb.Parameters.Add("@fldProductTriger", SqlDbType.Bit).Value = blnfldProductTriger
					End If
					' The last-print date has the same datetime range limit as the last-warning
					' date above.
					If Not dtfldProductLastPrint.HasValue Then
						cmdDb.Parameters.Add("@fldProductLastPrint", SqlDbType.DateTime).Value = DBNull.Value
					Else
						cmdDb.Parameters.Add("@fldProductLastPrint", SqlDbType.DateTime).Value = dtfldProductLastPrint
					End If
					' Both level-days values are free-text VarChar columns; the method stores them
					' as given and does not parse or validate them.
					If strfldProductLevelDays2 Is Nothing Then
						cmdDb.Parameters.Add("@fldProductLevelDays2", SqlDbType.VarChar).Value = DBNull.Value
					Else
						cmdDb.Parameters.Add("@fldProductLevelDays2", SqlDbType.VarChar).Value = strfldProductLevelDays2
					End If
					If strfldProductLevelDays Is Nothing Then
						cmdDb.Parameters.Add("@fldProductLevelDays", SqlDbType.VarChar).Value = DBNull.Value
					Else
						cmdDb.Parameters.Add("@fldProductLevelDays", SqlDbType.VarChar).Value = strfldProductLevelDays
					End If
					' The maximum and second minimum levels are bound as Money, like the other
					' level columns, with four-decimal precision.
					If Not decfldProductMaxLevel.HasValue Then
						cmdDb.Parameters.Add("@fldProductMaxLevel", SqlDbType.Money).Value = DBNull.Value
					Else
						cmdDb.Parameters.Add("@fldProductMaxLevel", SqlDbType.Money).Value = decfldProductMaxLevel
					End If
					If Not decfldProductMinLevel2.HasValue Then
						cmdDb.Parameters.Add("@fldProductMinLevel2", SqlDbType.Money).Value = DBNull.Value
					Else
						cmdDb.Parameters.Add("@fldProductMinLevel2", SqlDbType.Money).Value = decfldProductMinLevel2
					End If
					' Picked and ShelfSize are nullable Integers bound as Int; each empty value
					' clears its own column independently.
					If Not intfldProductPicked.HasValue Then
						cmdDb.Parameters.Add("@fldProductPicked", SqlDbType.Int).Value = DBNull.Value
					Else
						cmdDb.Parameters.Add("@fldProductPicked", SqlDbType.Int).Value = intfldProductPicked
					End If
					If Not intfldProductShelfSize.HasValue Then
						cmdDb.Parameters.Add("@fldProductShelfSize", SqlDbType.Int).Value = DBNull.Value
					Else
						cmdDb.Parameters.Add("@fldProductShelfSize", SqlDbType.Int).Value = intfldProductShelfSize
					End If
					' Counter is another three-state bit: True gives 1, False gives 0, and no
					' value gives NULL.
					If Not blnfldProductCounter.HasValue Then
						cmdDb.Parameters.Add("@fldProductCounter", SqlDbType.Bit).Value = DBNull.Value
					Else
						cmdDb.Parameters.Add("@fldProductCounter", SqlDbType.Bit).Value = blnfldProductCounter
					End If
					' The location ID is a nullable Long. Unlike the MSA grade IDs, it can be
					' cleared to NULL by passing no value.
					If Not lngfldProductLocationID.HasValue Then
						cmdDb.Parameters.Add("@fldProductLocationID", SqlDbType.BigInt).Value = DBNull.Value
					Else
						cmdDb.Parameters.Add("@fldProductLocationID", SqlDbType.BigInt).Value = lngfldProductLocationID
					End If
					' The customer code is optional text; Nothing stores NULL.
					If strfldProductCustCode Is Nothing Then
						cmdDb.Parameters.Add("@fldProductCustCode", SqlDbType.VarChar).Value = DBNull.Value
					Else
						cmdDb.Parameters.Add("@fldProductCustCode", SqlDbType.VarChar).Value = strfldProductCustCode
					End If
					' NonInventory uses the nullable bit pattern, so the column can hold NULL as
					' well as 1 or 0.
					If Not blnfldProductNonInventory.HasValue Then
						cmdDb.Parameters.Add("@fldProductNonInventory", SqlDbType.Bit).Value = DBNull.Value
					Else
						cmdDb.Parameters.Add("@fldProductNonInventory", SqlDbType.Bit).Value = blnfldProductNonInventory
					End If
					' Packets and Packed are Decimals bound as Money, so they keep up to four
					' decimal places rather than being whole counts.
					If Not decfldProductPackets.HasValue Then
						cmdDb.Parameters.Add("@fldProductPackets", SqlDbType.Money).Value = DBNull.Value
					Else
						cmdDb.Parameters.Add("@fldProductPackets", SqlDbType.Money).Value = decfldProductPackets
					End If
					If Not decfldProductPacked.HasValue Then
						cmdDb.Parameters.Add("@fldProductPacked", SqlDbType.Money).Value = DBNull.Value
					Else
						cmdDb.Parameters.Add("@fldProductPacked", SqlDbType.Money).Value = decfldProductPacked
					End If
					' Allergens and ingredients are sent as VarChar, not NVarChar, so the text
					' travels as non-Unicode data.
					If strfldProductNutritionAllergens Is Nothing Then
						cmdDb.Parameters.Add("@fldProductNutritionAllergens", SqlDbType.VarChar).Value = DBNull.Value
					Else
						cmdDb.Parameters.Add("@fldProductNutritionAllergens", SqlDbType.VarChar).Value = strfldProductNutritionAllergens
					End If
					If strfldProductNutritionIngredients Is Nothing Then
						cmdDb.Parameters.Add("@fldProductNutritionIngredients", SqlDbType.VarChar).Value = DBNull.Value
					Else
						cmdDb.Parameters.Add("@fldProductNutritionIngredients", SqlDbType.VarChar).Value = strfldProductNutritionIngredients
					End If
					' The nutrition figures use Money, which gives a fixed four decimal places; a
					' value such as 0.12345 is stored as 0.1235.
					If Not decfldProductNutritionPotassium.HasValue Then
						cmdDb.Parameters.Add("@fldProductNutritionPotassium", SqlDbType.Money).Value = DBNull.Value
					Else
						cmdDb.Parameters.Add("@fldProductNutritionPotassium", SqlDbType.Money).Value = decfldProductNutritionPotassium
					End If
					If Not decfldProductNutritionSodium.HasValue Then
						cmdDb.Parameters.Add("@fldProductNutritionSodium", SqlDbType.Money).Value = DBNull.Value
					Else
						cmdDb.Parameters.Add("@fldProductNutritionSodium", SqlDbType.Money).Value = decfldProductNutritionSodium
					End If
					If Not decfldProductNutritionSugars.HasValue Then
						cmdDb.Parameters.Add("@fldProductNutritionSugars", SqlDbType.Money).Value = DBNull.Value
					Else
						cmdDb.Parameters.Add("@fldProductNutritionSugars", SqlDbType.Money).Value = decfldProductNutritionSugars
					End If
					If Not decfldProductNutritionCarbTotal.HasValue Then
						cmdDb.Parameters.Add("@fldProductNutritionCarbTotal", SqlDbType.Money).Value = DBNull.Value
					Else
						cmdDb.Parameters.Add("@fldProductNutritionCarbTotal", SqlDbType.Money).Value = decfldProductNutritionCarbTotal
					End If
					If Not decfldProductNutritionFat.HasValue Then
						cmdDb.Parameters.Add("@fldProductNutritionFat", SqlDbType.Money).Value = DBNull.Value
					Else
						cmdDb.Parameters.Add("@fldProductNutritionFat", SqlDbType.Money).Value = decfldProductNutritionFat
					End If
					If Not decfldProductNutritionProtein.HasValue Then
						cmdDb.Parameters.Add("@fldProductNutritionProtein", SqlDbType.Money).Value = DBNull.Value
					Else
						cmdDb.Parameters.Add("@fldProductNutritionProtein", SqlDbType.Money).Value = decfldProductNutritionProtein
					End If
					If Not decfldProductNutritionEnergy.HasValue Then
						cmdDb.Parameters.Add("@fldProductNutritionEnergy", SqlDbType.Money).Value = DBNull.Value
					Else
						cmdDb.Parameters.Add("@fldProductNutritionEnergy", SqlDbType.Money).Value = decfldProductNutritionEnergy
					End If
					' Serving size and number of serves are both Decimals bound as Money, so a
					' fractional serves value such as 2.5 is kept.
					If Not decfldProductNutritionSize.HasValue Then
						cmdDb.Parameters.Add("@fldProductNutritionSize", SqlDbType.Money).Value = DBNull.Value
					Else
						cmdDb.Parameters.Add("@fldProductNutritionSize", SqlDbType.Money).Value = decfldProductNutritionSize
					End If
					If Not decfldProductNutritionServes.HasValue Then
						cmdDb.Parameters.Add("@fldProductNutritionServes", SqlDbType.Money).Value = DBNull.Value
					Else
						cmdDb.Parameters.Add("@fldProductNutritionServes", SqlDbType.Money).Value = decfldProductNutritionServes
					End If
					' The category ID is a nullable Long bound as BigInt; no value clears the
					' category.
					If Not lngfldProductCategoryID.HasValue Then
						cmdDb.Parameters.Add("@fldProductCategoryID", SqlDbType.BigInt).Value = DBNull.Value
					Else
						cmdDb.Parameters.Add("@fldProductCategoryID", SqlDbType.BigInt).Value = lngfldProductCategoryID
					End If
					' The total fat figure is bound separately from the fat figure above; the
					' method does not relate the two.
					If Not decfldProductNutritionFatTotal.HasValue Then
						cmdDb.Parameters.Add("@fldProductNutritionFatTotal", SqlDbType.Money).Value = DBNull.Value
					Else
						cmdDb.Parameters.Add("@fldProductNutritionFatTotal", SqlDbType.Money).Value = decfldProductNutritionFatTotal
					End If
					' The packed weight is bound as Money with four decimal places, like the other
					' weights.
					If Not decfldProductPackedWeight.HasValue Then
						cmdDb.Parameters.Add("@fldProductPackedWeight", SqlDbType.Money).Value = DBNull.Value
					Else
						cmdDb.Parameters.Add("@fldProductPackedWeight", SqlDbType.Money).Value = decfldProductPackedWeight
					End If
					' The retail cost and prices 1 to 6 are bound here, and prices 7 to 10 further
					' down. Parameters bind by name, not by position, so this order does not need
					' to match the SET clause.
					If Not decfldPriceRetailCost.HasValue Then
						cmdDb.Parameters.Add("@fldPriceRetailCost", SqlDbType.Money).Value = DBNull.Value
					Else
						cmdDb.Parameters.Add("@fldPriceRetailCost", SqlDbType.Money).Value = decfldPriceRetailCost
					End If
					If Not decfldPriceRetailPrice1.HasValue Then
						cmdDb.Parameters.Add("@fldPriceRetailPrice1", SqlDbType.Money).Value = DBNull.Value
					Else
						cmdDb.Parameters.Add("@fldPriceRetailPrice1", SqlDbType.Money).Value = decfldPriceRetailPrice1
					End If
					If Not decfldPriceRetailPrice2.HasValue Then
						cmdDb.Parameters.Add("@fldPriceRetailPrice2", SqlDbType.Money).Value = DBNull.Value
					Else
						cmdDb.Parameters.Add("@fldPriceRetailPrice2", SqlDbType.Money).Value = decfldPriceRetailPrice2
					End If
					If Not decfldPriceRetailPrice3.HasValue Then
						cmdDb.Parameters.Add("@fldPriceRetailPrice3", SqlDbType.Money).Value = DBNull.Value
					Else
						cmdDb.Parameters.Add("@fldPriceRetailPrice3", SqlDbType.Money).Value = decfldPriceRetailPrice3
					End If
					If Not decfldPriceRetailPrice4.HasValue Then
						cmdDb.Parameters.Add("@fldPriceRetailPrice4", SqlDbType.Money).Value = DBNull.Value
					Else
						cmdDb.Parameters.Add("@fldPriceRetailPrice4", SqlDbType.Money).Value = decfldPriceRetailPrice4
					End If
					If Not decfldPriceRetailPrice5.HasValue Then
						cmdDb.Parameters.Add("@fldPriceRetailPrice5", SqlDbType.Money).Value = DBNull.Value
					Else
						cmdDb.Parameters.Add("@fldPriceRetailPrice5", SqlDbType.Money).Value = decfldPriceRetailPrice5
					End If
					If Not decfldPriceRetailPrice6.HasValue Then
						cmdDb.Parameters.Add("@fldPriceRetailPrice6", SqlDbType.Money).Value = DBNull.Value
					Else
						cmdDb.Parameters.Add("@fldPriceRetailPrice6", SqlDbType.Money).Value = decfldPriceRetailPrice6
					End If
					' The retail-ready description and package are optional VarChar text; Nothing
					' clears them.
					If strfldProductRetailReadyDescription Is Nothing Then
						cmdDb.Parameters.Add("@fldProductRetailReadyDescription", SqlDbType.VarChar).Value = DBNull.Value
					Else
						cmdDb.Parameters.Add("@fldProductRetailReadyDescription", SqlDbType.VarChar).Value = strfldProductRetailReadyDescription
					End If
					If strfldProductRetailReadyPackage Is Nothing Then
						cmdDb.Parameters.Add("@fldProductRetailReadyPackage", SqlDbType.VarChar).Value = DBNull.Value
					Else
						cmdDb.Parameters.Add("@fldProductRetailReadyPackage", SqlDbType.VarChar).Value = strfldProductRetailReadyPackage
					End If
					' The picked target is an Integer count, while its target weight is a Decimal
					' bound as Money; the two are stored as independent columns.
					If Not intfldProductPickedTarget.HasValue Then
						cmdDb.Parameters.Add("@fldProductPickedTarget", SqlDbType.Int).Value = DBNull.Value
					Else
						cmdDb.Parameters.Add("@fldProductPickedTarget", SqlDbType.Int).Value = intfldProductPickedTarget
					End If
					If Not decfldProductPickedTargetWeight.HasValue Then
						cmdDb.Parameters.Add("@fldProductPickedTargetWeight", SqlDbType.Money).Value = DBNull.Value
					Else
						cmdDb.Parameters.Add("@fldProductPickedTargetWeight", SqlDbType.Money).Value = decfldProductPickedTargetWeight
					End If
					' The retail-ready fixed weight is separate from fldProductFixWeight and is
					' bound on its own.
					If Not decfldProductRetailReadyFixWeight.HasValue Then
						cmdDb.Parameters.Add("@fldProductRetailReadyFixWeight", SqlDbType.Money).Value = DBNull.Value
					Else
						cmdDb.Parameters.Add("@fldProductRetailReadyFixWeight", SqlDbType.Money).Value = decfldProductRetailReadyFixWeight
					End If
					' Prices 7 to 10 follow the same Money and NULL rules as prices 1 to 6.
					If Not decfldPriceRetailPrice7.HasValue Then
						cmdDb.Parameters.Add("@fldPriceRetailPrice7", SqlDbType.Money).Value = DBNull.Value
					Else
						cmdDb.Parameters.Add("@fldPriceRetailPrice7", SqlDbType.Money).Value = decfldPriceRetailPrice7
					End If
					If Not decfldPriceRetailPrice8.HasValue Then
						cmdDb.Parameters.Add("@fldPriceRetailPrice8", SqlDbType.Money).Value = DBNull.Value
					Else
						cmdDb.Parameters.Add("@fldPriceRetailPrice8", SqlDbType.Money).Value = decfldPriceRetailPrice8
					End If
					If Not decfldPriceRetailPrice9.HasValue Then
						cmdDb.Parameters.Add("@fldPriceRetailPrice9", SqlDbType.Money).Value = DBNull.Value
					Else
						cmdDb.Parameters.Add("@fldPriceRetailPrice9", SqlDbType.Money).Value = decfldPriceRetailPrice9
					End If
					If Not decfldPriceRetailPrice10.HasValue Then
						cmdDb.Parameters.Add("@fldPriceRetailPrice10", SqlDbType.Money).Value = DBNull.Value
					Else
						cmdDb.Parameters.Add("@fldPriceRetailPrice10", SqlDbType.Money).Value = decfldPriceRetailPrice10
					End If
					' PiecesDependent and HideReplenishment are nullable bits with the same
					' three-way mapping as the other optional flags.
					If Not blnfldProductPiecesDependent.HasValue Then
						cmdDb.Parameters.Add("@fldProductPiecesDependent", SqlDbType.Bit).Value = DBNull.Value
					Else
						cmdDb.Parameters.Add("@fldProductPiecesDependent", SqlDbType.Bit).Value = blnfldProductPiecesDependent
					End If
					If Not blnfldProductHideReplenishment.HasValue Then
						cmdDb.Parameters.Add("@fldProductHideReplenishment", SqlDbType.Bit).Value = DBNull.Value
					Else
						cmdDb.Parameters.Add("@fldProductHideReplenishment", SqlDbType.Bit).Value = blnfldProductHideReplenishment
					End If
					' Warning days is a nullable Integer; no value writes NULL rather than zero.
					If Not intfldProductWarningDays.HasValue Then
						cmdDb.Parameters.Add("@fldProductWarningDays", SqlDbType.Int).Value = DBNull.Value
					Else
						cmdDb.Parameters.Add("@fldProductWarningDays", SqlDbType.Int).Value = intfldProductWarningDays
					End If
					' Frozen and Export use the nullable bit pattern.
					If Not blnfldProductFrozen.HasValue Then
						cmdDb.Parameters.Add("@fldProductFrozen", SqlDbType.Bit).Value = DBNull.Value
					Else
						cmdDb.Parameters.Add("@fldProductFrozen", SqlDbType.Bit).Value = blnfldProductFrozen
					End If
					If Not blnfldProductExport.HasValue Then
						cmdDb.Parameters.Add("@fldProductExport", SqlDbType.Bit).Value = DBNull.Value
					Else
						cmdDb.Parameters.Add("@fldProductExport", SqlDbType.Bit).Value = blnfldProductExport
					End If
					' The Yakiniku and ShabuShabu grade IDs are plain Longs like the other grade
					' IDs, so they are always written and cannot be cleared to NULL.
					cmdDb.Parameters.Add("@fldMSAYakinikuGradeID", SqlDbType.BigInt).Value = lngfldMSAYakinikuGradeID
					cmdDb.Parameters.Add("@fldMSAShabuShabuGradeID", SqlDbType.BigInt).Value = lngfldMSAShabuShabuGradeID
					' These last two columns lack the fld prefix, and their parameter names follow
					' the SQL text as written; any rename must change both places together.
					If Not blnProductIsSynch.HasValue Then
						cmdDb.Parameters.Add("@ProductIsSynch", SqlDbType.Bit).Value = DBNull.Value
					Else
						cmdDb.Parameters.Add("@ProductIsSynch", SqlDbType.Bit).Value = blnProductIsSynch
					End If
					' The label is the only string bound as NVarChar, so it is sent as Unicode,
					' while the other text parameters are sent as VarChar.
					If strProductLabel Is Nothing Then
						cmdDb.Parameters.Add("@ProductLabel", SqlDbType.NVarChar).Value = DBNull.Value
					Else
						cmdDb.Parameters.Add("@ProductLabel", SqlDbType.NVarChar).Value = strProductLabel
					End If

					' Execute the UPDATE command.
					cmdDb.ExecuteNonQuery()
				End Using

				' Close the database connection.
				connDb.Close()
			End Using

		Catch exThreadAbort As System.Threading.ThreadAbortException
			' This clause must come before the general Exception clause. It rethrows a thread
			' abort unchanged instead of letting it be wrapped as an ApplicationException.
			Throw

		Catch exDb As Exception
			' The wrapper prefixes the original message with the method and table name and keeps
			' the original exception as InnerException, so the SQL error number and stack trace
			' remain available. The Using blocks have already disposed the command and connection
			' by the time this runs.
			Throw New ApplicationException("clsDbPRODUCT.Update: Error updating record in table ""PRODUCT"": " & exDb.Message, exDb)
		End Try
	End Sub

#End Region

End Class
