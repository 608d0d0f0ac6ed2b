' Writes an edited product back to the [PRODUCT] table. The Update routine builds one
' parameterized UPDATE statement, binds each column value as a typed SqlClient parameter, and runs
' it on the connection and transaction that the caller passes in. Before binding, nullable value
' parameters without a value and String parameters that are Nothing are turned into database NULLs
' with a HasValue or Is Nothing test; the remaining parameters are bound directly. The caller owns
' the connection and transaction: it must open the connection first and commit or roll back
' afterwards, because this routine does neither. Any failure other than a thread abort reaches the
' caller wrapped in an ApplicationException.
Option Strict On
Option Explicit On
Option Infer On

Imports System.Data.SqlClient

Partial Friend NotInheritable Class clsDbPRODUCT

	'------------------------------------------------------------------------------------------------------------------------
	' Sub: Update
	' Update a single record in the [PRODUCT] table based on the primary key value.
	' Parameters:
	' - [scConnection] - SqlConnection - An open SqlConnection.
	' - [stTransaction] - SqlTransaction - An open SqlTransaction or Nothing.
	' - [strfldProductCode] - String
	' - [lngfldProductEANBarcode] - Long
	' - [strfldProductGeneralStatement] - String
	' - [strfldProductDescription] - String
	' - [decfldProductFixWeight] - Decimal (Nullable)
	' - [decfldProductMinWeight] - Decimal (Nullable)
	' - [decfldProductMaxWeight] - Decimal (Nullable)
	' - [shtfldProductMSAGrade] - Short (Nullable)
	' - [strfldProductHungStyle] - String
	' - [lngfldMSAGrillGradeID] - Long
	' - [lngfldMSACornGradeID] - Long
	' - [lngfldMSARoastGradeID] - Long
	' - [lngfldMSAStirFryGradeID] - Long
	' - [lngfldMSASlowCookGradeID] - Long
	' - [lngfldMSAThinSliceGradeID] - Long
	' - [blnfldProductActive] - Boolean
	' - [blnfldProductEnterPieces] - Boolean
	' - [decfldProductPrice] - Decimal (Nullable)
	' - [blnfldProductUseExpiry] - Boolean
	' - [decfldProductTareWeight] - Decimal (Nullable)
	' - [intfldProductTypeID] - Integer (Nullable)
	' - [blnfldProductTax] - Boolean (Nullable)
	' - [blnfldProductWeightBase] - Boolean (Nullable)
	' - [shtfldSpecieCode] - Short (Nullable)
	' - [strfldProductPackage] - String
	' - [strfldProductGrade] - String
	' - [strfldProductAccountingCode] - String
	' - [decfldProductMinLevel] - Decimal (Nullable)
	' - [decfldProductValue] - Decimal (Nullable)
	' - [decfldProductLevel] - Decimal (Nullable)
	' - [intfldProductPieces] - Integer (Nullable)
	' - [decfldProductLevelWeight] - Decimal (Nullable)
	' - [decfldProductMaxLevel2] - Decimal (Nullable)
	' - [dtfldProductLastWarning] - Date (Nullable)
	' - [blnfldProductTriger] - Boolean (Nullable)
	' - [dtfldProductLastPrint] - Date (Nullable)
	' - [strfldProductLevelDays2] - String
	' - [strfldProductLevelDays] - String
	' - [decfldProductMaxLevel] - Decimal (Nullable)
	' - [decfldProductMinLevel2] - Decimal (Nullable)
	' - [intfldProductPicked] - Integer (Nullable)
	' - [intfldProductShelfSize] - Integer (Nullable)
	' - [blnfldProductCounter] - Boolean (Nullable)
	' - [lngfldProductLocationID] - Long (Nullable)
	' - [strfldProductCustCode] - String
	' - [blnfldProductNonInventory] - Boolean (Nullable)
	' - [decfldProductPackets] - Decimal (Nullable)
	' - [decfldProductPacked] - Decimal (Nullable)
	' - [strfldProductNutritionAllergens] - String
	' - [strfldProductNutritionIngredients] - String
	' - [decfldProductNutritionPotassium] - Decimal (Nullable)
	' - [decfldProductNutritionSodium] - Decimal (Nullable)
	' - [decfldProductNutritionSugars] - Decimal (Nullable)
	' - [decfldProductNutritionCarbTotal] - Decimal (Nullable)
	' - [decfldProductNutritionFat] - Decimal (Nullable)
	' - [decfldProductNutritionProtein] - Decimal (Nullable)
	' - [decfldProductNutritionEnergy] - Decimal (Nullable)
	' - [decfldProductNutritionSize] - Decimal (Nullable)
	' - [decfldProductNutritionServes] - Decimal (Nullable)
	' - [lngfldProductCategoryID] - Long (Nullable)
	' - [decfldProductNutritionFatTotal] - Decimal (Nullable)
	' - [decfldProductPackedWeight] - Decimal (Nullable)
	' - [decfldPriceRetailCost] - Decimal (Nullable)
	' - [decfldPriceRetailPrice1] - Decimal (Nullable)
	' - [decfldPriceRetailPrice2] - Decimal (Nullable)
	' - [decfldPriceRetailPrice3] - Decimal (Nullable)
	' - [decfldPriceRetailPrice4] - Decimal (Nullable)
	' - [decfldPriceRetailPrice5] - Decimal (Nullable)
	' - [decfldPriceRetailPrice6] - Decimal (Nullable)
	' - [strfldProductRetailReadyDescription] - String
	' - [strfldProductRetailReadyPackage] - String
	' - [intfldProductPickedTarget] - Integer (Nullable)
	' - [decfldProductPickedTargetWeight] - Decimal (Nullable)
	' - [decfldProductRetailReadyFixWeight] - Decimal (Nullable)
	' - [decfldPriceRetailPrice7] - Decimal (Nullable)
	' - [decfldPriceRetailPrice8] - Decimal (Nullable)
	' - [decfldPriceRetailPrice9] - Decimal (Nullable)
	' - [decfldPriceRetailPrice10] - Decimal (Nullable)
	' - [blnfldProductPiecesDependent] - Boolean (Nullable)
	' - [blnfldProductHideReplenishment] - Boolean (Nullable)
	' - [intfldProductWarningDays] - Integer (Nullable)
	' - [blnfldProductFrozen] - Boolean (Nullable)
	' - [blnfldProductExport] - Boolean (Nullable)
	' - [lngfldMSAYakinikuGradeID] - Long
	' - [lngfldMSAShabuShabuGradeID] - Long
	' - [blnProductIsSynch] - Boolean (Nullable)
	' - [strProductLabel] - String
	Friend Shared Sub Update( _
				ByVal scConnection As SqlConnection, _
				ByVal stTransaction As SqlTransaction, _
				ByVal strfldProductCode As String, _
				ByVal lngfldProductEANBarcode As Long, _
				ByVal strfldProductGeneralStatement As String, _
				ByVal strfldProductDescription As String, _
				ByVal decfldProductFixWeight As Decimal?, _
				ByVal decfldProductMinWeight As Decimal?, _
				ByVal decfldProductMaxWeight As Decimal?, _
				ByVal shtfldProductMSAGrade As Short?, _
				ByVal strfldProductHungStyle As String, _
				ByVal lngfldMSAGrillGradeID As Long, _
				ByVal lngfldMSACornGradeID As Long, _
				ByVal lngfldMSARoastGradeID As Long, _
				ByVal lngfldMSAStirFryGradeID As Long, _
				ByVal lngfldMSASlowCookGradeID As Long, _
				ByVal lngfldMSAThinSliceGradeID As Long, _
				ByVal blnfldProductActive As Boolean, _
				ByVal blnfldProductEnterPieces As Boolean, _
				ByVal decfldProductPrice As Decimal?, _
				ByVal blnfldProductUseExpiry As Boolean, _
				ByVal decfldProductTareWeight As Decimal?, _
				ByVal intfldProductTypeID As Integer?, _
				ByVal blnfldProductTax As Boolean?, _
				ByVal blnfldProductWeightBase As Boolean?, _
				ByVal shtfldSpecieCode As Short?, _
				ByVal strfldProductPackage As String, _
				ByVal strfldProductGrade As String, _
				ByVal strfldProductAccountingCode As String, _
				ByVal decfldProductMinLevel As Decimal?, _
				ByVal decfldProductValue As Decimal?, _
				ByVal decfldProductLevel As Decimal?, _
				ByVal intfldProductPieces As Integer?, _
				ByVal decfldProductLevelWeight As Decimal?, _
				ByVal decfldProductMaxLevel2 As Decimal?, _
				ByVal dtfldProductLastWarning As Date?, _
				ByVal blnfldProductTriger As Boolean?, _
				ByVal dtfldProductLastPrint As Date?, _
				ByVal strfldProductLevelDays2 As String, _
				ByVal strfldProductLevelDays As String, _
				ByVal decfldProductMaxLevel As Decimal?, _
				ByVal decfldProductMinLevel2 As Decimal?, _
				ByVal intfldProductPicked As Integer?, _
				ByVal intfldProductShelfSize As Integer?, _
				ByVal blnfldProductCounter As Boolean?, _
				ByVal lngfldProductLocationID? As Long, _
				ByVal strfldProductCustCode As String, _
				ByVal blnfldProductNonInventory As Boolean?, _
				ByVal decfldProductPackets As Decimal?, _
				ByVal decfldProductPacked As Decimal?, _
				ByVal strfldProductNutritionAllergens As String, _
				ByVal strfldProductNutritionIngredients As String, _
				ByVal decfldProductNutritionPotassium As Decimal?, _
				ByVal decfldProductNutritionSodium As Decimal?, _
				ByVal decfldProductNutritionSugars As Decimal?, _
				ByVal decfldProductNutritionCarbTotal As Decimal?, _
				ByVal decfldProductNutritionFat As Decimal?, _
				ByVal decfldProductNutritionProtein As Decimal?, _
				ByVal decfldProductNutritionEnergy As Decimal?, _
				ByVal decfldProductNutritionSize As Decimal?, _
				ByVal decfldProductNutritionServes As Decimal?, _
				ByVal lngfldProductCategoryID? As Long, _
				ByVal decfldProductNutritionFatTotal As Decimal?, _
				ByVal decfldProductPackedWeight As Decimal?, _
				ByVal decfldPriceRetailCost As Decimal?, _
				ByVal decfldPriceRetailPrice1 As Decimal?, _
				ByVal decfldPriceRetailPrice2 As Decimal?, _
				ByVal decfldPriceRetailPrice3 As Decimal?, _
				ByVal decfldPriceRetailPrice4 As Decimal?, _
				ByVal decfldPriceRetailPrice5 As Decimal?, _
				ByVal decfldPriceRetailPrice6 As Decimal?, _
				ByVal strfldProductRetailReadyDescription As String, _
				ByVal strfldProductRetailReadyPackage As String, _
				ByVal intfldProductPickedTarget As Integer?, _
				ByVal decfldProductPickedTargetWeight As Decimal?, _
				ByVal decfldProductRetailReadyFixWeight As Decimal?, _
				ByVal decfldPriceRetailPrice7 As Decimal?, _
				ByVal decfldPriceRetailPrice8 As Decimal?, _
				ByVal decfldPriceRetailPrice9 As Decimal?, _
				ByVal decfldPriceRetailPrice10 As Decimal?, _
				ByVal blnfldProductPiecesDependent As Boolean?, _
				ByVal blnfldProductHideReplenishment As Boolean?, _
				ByVal intfldProductWarningDays As Integer?, _
				ByVal blnfldProductFrozen As Boolean?, _
				ByVal blnfldProductExport As Boolean?, _
				ByVal lngfldMSAYakinikuGradeID As Long, _
				ByVal lngfldMSAShabuShabuGradeID As Long, _
				ByVal blnProductIsSynch As Boolean?, _
				ByVal strProductLabel As String _
		)
		' The statement text is fixed and holds no caller data. Each value travels as a named
		' parameter, so text such as a description containing quotes or brackets is sent as data
		' and is never parsed as part of the statement. Each column in the SET list is overwritten
		' on every call. A caller that wants to keep a stored value must read it first and pass it
		' back, and passing Nothing for a nullable field writes NULL instead of leaving the old
		' value in place.
		Dim _strSQL As String
		' SQL statement
		_strSQL              = "UPDATE [PRODUCT] SET " & _
		 "[fldProductEANBarcode] = @fldProductEANBarcode, " & _
		 "[fldProductGeneralStatement] = @fldProductGeneralStatement, " & _
		 "[fldProductDescription] = @fldProductDescription, " & _
		 "[fldProductFixWeight] = @fldProductFixWeight, " & _
		 "[fldProductMinWeight] = @fldProductMinWeight, " & _
		 "[fldProductMaxWeight] = @fldProductMaxWeight, " & _
		 "[fldProductMSAGrade] = @fldProductMSAGrade, " & _
		 "[fldProductHungStyle] = @fldProductHungStyle, " & _
		 "[fldMSAGrillGradeID] = @fldMSAGrillGradeID, " & _
		 "[fldMSACornGradeID] = @fldMSACornGradeID, " & _
		 "[fldMSARoastGradeID] = @fldMSARoastGradeID, " & _
		 "[fldMSAStirFryGradeID] = @fldMSAStirFryGradeID, " & _
		 "[fldMSASlowCookGradeID] = @fldMSASlowCookGradeID, " & _
		 "[fldMSAThinSliceGradeID] = @fldMSAThinSliceGradeID, " & _
		 "[fldProductActive] = @fldProductActive, " & _
		 "[fldProductEnterPieces] = @fldProductEnterPieces, " & _
		 "[fldProductPrice] = @fldProductPrice, " & _
		 "[fldProductUseExpiry] = @fldProductUseExpiry, " & _
		 "[fldProductTareWeight] = @fldProductTareWeight, " & _
		 "[fldProductTypeID] = @fldProductTypeID, " & _
		 "[fldProductTax] = @fldProductTax, " & _
		 "[fldProductWeightBase] = @fldProductWeightBase, " & _
		 "[fldSpecieCode] = @fldSpecieCode, " & _
		 "[fldProductPackage] = @fldProductPackage, " & _
		 "[fldProductGrade] = @fldProductGrade, " & _
		 "[fldProductAccountingCode] = @fldProductAccountingCode, " & _
		 "[fldProductMinLevel] = @fldProductMinLevel, " & _
		 "[fldProductValue] = @fldProductValue, " & _
		 "[fldProductLevel] = @fldProductLevel, " & _
		 "[fldProductPieces] = @fldProductPieces, " & _
		 "[fldProductLevelWeight] = @fldProductLevelWeight, " & _
		 "[fldProductMaxLevel2] = @fldProductMaxLevel2, " & _
		 "[fldProductLastWarning] = @fldProductLastWarning, " & _
		 "[fldProductTriger] = @fldProductTriger, " & _
		 "[fldProductLastPrint] = @fldProductLastPrint, " & _
		 "[fldProductLevelDays2] = @fldProductLevelDays2, " & _
		 "[fldProductLevelDays] = @fldProductLevelDays, " & _
		 "[fldProductMaxLevel] = @fldProductMaxLevel, " & _
		 "[fldProductMinLevel2] = @fldProductMinLevel2, " & _
		 "[fldProductPicked] = @fldProductPicked, " & _
		 "[fldProductShelfSize] = @fldProductShelfSize, " & _
		 "[fldProductCounter] = @fldProductCounter, " & _
		 "[fldProductLocationID] = @fldProductLocationID, " & _
		 "[fldProductCustCode] = @fldProductCustCode, " & _
		 "[fldProductNonInventory] = @fldProductNonInventory, " & _
		 "[fldProductPackets] = @fldProductPackets, " & _
		 "[fldProductPacked] = @fldProductPacked, " & _
		 "[fldProductNutritionAllergens] = @fldProductNutritionAllergens, " & _
		 "[fldProductNutritionIngredients] = @fldProductNutritionIngredients, " & _
		 "[fldProductNutritionPotassium] = @fldProductNutritionPotassium, " & _
		 "[fldProductNutritionSodium] = @fldProductNutritionSodium, " & _
		 "[fldProductNutritionSugars] = @fldProductNutritionSugars, " & _
		 "[fldProductNutritionCarbTotal] = @fldProductNutritionCarbTotal, " & _
		 "[fldProductNutritionFat] = @fldProductNutritionFat, " & _
		 "[fldProductNutritionProtein] = @fldProductNutritionProtein, " & _
		 "[fldProductNutritionEnergy] = @fldProductNutritionEnergy, " & _
		 "[fldProductNutritionSize] = @fldProductNutritionSize, " & _
		 "[fldProductNutritionServes] = @fldProductNutritionServes, " & _
		 "[fldProductCategoryID] = @fldProductCategoryID, " & _
		 "[fldProductNutritionFatTotal] = @fldProductNutritionFatTotal, " & _
		 "[fldProductPackedWeight] = @fldProductPackedWeight, " & _
		 "[fldPriceRetailCost] = @fldPriceRetailCost, " & _
		 "[fldPriceRetailPrice1] = @fldPriceRetailPrice1, " & _
		 "[fldPriceRetailPrice2] = @fldPriceRetailPrice2, " & _
		 "[fldPriceRetailPrice3] = @fldPriceRetailPrice3, " & _
		 "[fldPriceRetailPrice4] = @fldPriceRetailPrice4, " & _
		 "[fldPriceRetailPrice5] = @fldPriceRetailPrice5, " & _
		 "[fldPriceRetailPrice6] = @fldPriceRetailPrice6, " & _
		 "[fldProductRetailReadyDescription] = @fldProductRetailReadyDescription, " & _
		 "[fldProductRetailReadyPackage] = @fldProductRetailReadyPackage, " & _
		 "[fldProductPickedTarget] = @fldProductPickedTarget, " & _
		 "[fldProductPickedTargetWeight] = @fldProductPickedTargetWeight, " & _
		 "[fldProductRetailReadyFixWeight] = @fldProductRetailReadyFixWeight, " & _
		 "[fldPriceRetailPrice7] = @fldPriceRetailPrice7, " & _
		 "[fldPriceRetailPrice8] = @fldPriceRetailPrice8, " & _
		 "[fldPriceRetailPrice9] = @fldPriceRetailPrice9, " & _
		 "[fldPriceRetailPrice10] = @fldPriceRetailPrice10, " & _
		 "[fldProductPiecesDependent] = @fldProductPiecesDependent, " & _
		 "[fldProductHideReplenishment] = @fldProductHideReplenishment, " & _
		 "[fldProductWarningDays] = @fldProductWarningDays, " & _
		 "[fldProductFrozen] = @fldProductFrozen, " & _
		 "[fldProductExport] = @fldProductExport, " & _
		 "[fldMSAYakinikuGradeID] = @fldMSAYakinikuGradeID, " & _
		 "[fldMSAShabuShabuGradeID] = @fldMSAShabuShabuGradeID, " & _
		 "[ProductIsSynch] = @ProductIsSynch, " & _
		 "[ProductLabel] = @ProductLabel " & _
		 "WHERE [fldProductCode] = @fldProductCode"
		' Each @name in the text below must have a matching Parameters.Add call in this block.
		' Adding a column to the SET list without its parameter makes SQL Server reject the
		' statement, and that error arrives through the general Catch. Only the command is created
		' and disposed inside this block. The connection and transaction stay open after the
		' routine returns or throws.
		Try
			' Execute SQL
			Using sqlCmd As New SqlCommand(_strSQL, scConnection, stTransaction)
				' Parameters are matched to the statement by name, not by position, so the key can
				' be added first even though it is used last, in the WHERE clause.
				' [fldProductCode] appears only in WHERE and never in SET, so this routine cannot
				' change a product's code; it only locates rows by it. Every row whose code equals
				' this value is rewritten, and a code that matches no row changes nothing. SQL
				' Server ignores trailing spaces when comparing VarChar values, so "ABC" and "ABC
				' " find the same row.
				sqlCmd.Parameters.Add("@fldProductCode", SqlDbType.VarChar).Value                                       = strfldProductCode
				' The EAN barcode is a non-nullable Long bound as BigInt, so this column always
				' receives a number. Passing 0 writes 0, not NULL.
				sqlCmd.Parameters.Add("@fldProductEANBarcode", SqlDbType.BigInt).Value                                  = lngfldProductEANBarcode
				' No Size is given, so SqlClient sizes this VarChar parameter from the value it
				' holds. A text longer than the column is therefore rejected by SQL Server as a
				' truncation error, which surfaces through the general Catch instead of the text
				' being shortened here.
				sqlCmd.Parameters.Add("@fldProductGeneralStatement", SqlDbType.VarChar).Value                           = strfldProductGeneralStatement
				' Like the code and the general statement, the description has no
				' Nothing-to-DBNull step, so the caller must pass a String. Only DBNull.Value
				' makes SqlClient send NULL, and an empty string is stored as an empty string.
				sqlCmd.Parameters.Add("@fldProductDescription", SqlDbType.VarChar).Value                                = strfldProductDescription
				' When HasValue is False, DBNull.Value is sent and the column becomes NULL;
				' otherwise the Decimal inside the Nullable is sent. For example, Nothing stores
				' NULL while 0D stores 0.0000, so "no weight" and "zero weight" stay distinct in
				' the column.
				If (Not decfldProductFixWeight.HasValue) Then                                                               ' is  NULLable?
					sqlCmd.Parameters.Add("@fldProductFixWeight", SqlDbType.Money).Value = DBNull.Value
				Else
					' Money keeps four decimal places, so a fixed weight of 2.5 is stored as
					' 2.5000 and digits past the fourth place are not kept. A Decimal outside the
					' money range (about plus or minus 922 trillion) makes the command fail and
					' lands in the general Catch.
					sqlCmd.Parameters.Add("@fldProductFixWeight", SqlDbType.Money).Value = decfldProductFixWeight
				End If
				' The minimum and maximum weights are bound independently. This routine does not
				' compare them, so a minimum larger than the maximum is written exactly as passed.
				If (Not decfldProductMinWeight.HasValue) Then                                                               ' is  NULLable?
					sqlCmd.Parameters.Add("@fldProductMinWeight", SqlDbType.Money).Value = DBNull.Value
				Else
					sqlCmd.Parameters.Add("@fldProductMinWeight", SqlDbType.Money).Value = decfldProductMinWeight
				End If
				' The maximum weight uses the same nullable Money pattern; Nothing clears the
				' stored maximum to NULL.
				If (Not decfldProductMaxWeight.HasValue) Then                                                               ' is  NULLable?
					sqlCmd.Parameters.Add("@fldProductMaxWeight", SqlDbType.Money).Value = DBNull.Value
				Else
					sqlCmd.Parameters.Add("@fldProductMaxWeight", SqlDbType.Money).Value = decfldProductMaxWeight
				End If
				' Short? maps to SmallInt, whose range matches Short exactly (-32768 to 32767), so
				' any value the caller can hold fits the column without overflow.
				If (Not shtfldProductMSAGrade.HasValue) Then                                                                ' is  NULLable?
					sqlCmd.Parameters.Add("@fldProductMSAGrade", SqlDbType.SmallInt).Value = DBNull.Value
				Else
					sqlCmd.Parameters.Add("@fldProductMSAGrade", SqlDbType.SmallInt).Value = shtfldProductMSAGrade
				End If
				' Strings use an Is Nothing test instead of HasValue. Nothing becomes NULL, while
				' an empty string "" is kept as an empty string, so the column can tell the two
				' apart.
				If (strfldProductHungStyle Is Nothing) Then                                                                  ' is  NULLable?
					sqlCmd.Parameters.Add("@fldProductHungStyle", SqlDbType.VarChar).Value = DBNull.Value
				Else
					sqlCmd.Parameters.Add("@fldProductHungStyle", SqlDbType.VarChar).Value = strfldProductHungStyle
				End If
				' The grade IDs in this run are plain Long values with no NULL path. A caller with
				' no grade must still pass a number, and that number (for example 0) is written as
				' given.
				sqlCmd.Parameters.Add("@fldMSAGrillGradeID", SqlDbType.BigInt).Value                                    = lngfldMSAGrillGradeID
				sqlCmd.Parameters.Add("@fldMSACornGradeID", SqlDbType.BigInt).Value                                     = lngfldMSACornGradeID
				sqlCmd.Parameters.Add("@fldMSARoastGradeID", SqlDbType.BigInt).Value                                    = lngfldMSARoastGradeID
				sqlCmd.Parameters.Add("@fldMSAStirFryGradeID", SqlDbType.BigInt).Value                                  = lngfldMSAStirFryGradeID
				sqlCmd.Parameters.Add("@fldMSASlowCookGradeID", SqlDbType.BigInt).Value                                 = lngfldMSASlowCookGradeID
				sqlCmd.Parameters.Add("@fldMSAThinSliceGradeID", SqlDbType.BigInt).Value                                = lngfldMSAThinSliceGradeID
				' The active and enter-pieces flags are non-nullable Booleans bound as Bit. True
				' is stored as 1 and False as 0, and this routine never writes NULL to them.
				sqlCmd.Parameters.Add("@fldProductActive", SqlDbType.Bit).Value                                         = blnfldProductActive
				sqlCmd.Parameters.Add("@fldProductEnterPieces", SqlDbType.Bit).Value                                    = blnfldProductEnterPieces
				' The price follows the nullable Money pattern. A price of 12.34 is stored as
				' 12.3400, and Nothing clears any previously stored price to NULL.
				If (Not decfldProductPrice.HasValue) Then                                                                   ' is  NULLable?
					sqlCmd.Parameters.Add("@fldProductPrice", SqlDbType.Money).Value = DBNull.Value
				Else
					sqlCmd.Parameters.Add("@fldProductPrice", SqlDbType.Money).Value = decfldProductPrice
				End If
				' The use-expiry flag, like the other non-nullable Boolean flags, is written as 1
				' or 0 on every call, so the caller has to pass the current setting even when it
				' is unchanged.
				sqlCmd.Parameters.Add("@fldProductUseExpiry", SqlDbType.Bit).Value                                      = blnfldProductUseExpiry
				' The tare weight is nullable Money; a value of 0.125 fits exactly within the four
				' decimal places money keeps.
				If (Not decfldProductTareWeight.HasValue) Then                                                              ' is  NULLable?
					sqlCmd.Parameters.Add("@fldProductTareWeight", SqlDbType.Money).Value = DBNull.Value
				Else
					sqlCmd.Parameters.Add("@fldProductTareWeight", SqlDbType.Money).Value = decfldProductTareWeight
				End If
				' Integer? maps to Int, which has the same 32-bit range as Integer, so any value
				' fits; Nothing stores NULL.
				If (Not intfldProductTypeID.HasValue) Then                                                                  ' is  NULLable?
					sqlCmd.Parameters.Add("@fldProductTypeID", SqlDbType.Int).Value = DBNull.Value
				Else
					sqlCmd.Parameters.Add("@fldProductTypeID", SqlDbType.Int).Value = intfldProductTypeID
				End If
				' A nullable Boolean gives three outcomes in a Bit column: True gives 1, False
				' gives 0 and Nothing gives NULL. A caller that means "not taxed" must pass False,
				' because Nothing produces NULL instead of 0.
				If (Not blnfldProductTax.HasValue) Then                                                                     ' is  NULLable?
					sqlCmd.Parameters.Add("@fldProductTax", SqlDbType.Bit).Value = DBNull.Value
				Else
					sqlCmd.Parameters.Add("@fldProductTax", SqlDbType.Bit).Value = blnfldProductTax
				End If
				' The weight-base flag follows the same three-state Bit pattern as the tax flag.
				If (Not blnfldProductWeightBase.HasValue) Then                                                              ' is  NULLable?
					sqlCmd.Parameters.Add("@fldProductWeightBase", SqlDbType.Bit).Value = DBNull.Value
				Else
					sqlCmd.Parameters.Add("@fldProductWeightBase", SqlDbType.Bit).Value = blnfldProductWeightBase
				End If
				' The specie code is a nullable Short sent as SmallInt; Nothing stores NULL, and 0
				' stores the number 0.
				If (Not shtfldSpecieCode.HasValue) Then                                                                     ' is  NULLable?
					sqlCmd.Parameters.Add("@fldSpecieCode", SqlDbType.SmallInt).Value = DBNull.Value
				Else
					sqlCmd.Parameters.Add("@fldSpecieCode", SqlDbType.SmallInt).Value = shtfldSpecieCode
				End If
				' VarChar is a non-Unicode type, so characters outside the database code page may
				' not survive the round trip. Of the text parameters here, only the label near the
				' end is sent as NVarChar.
				If (strfldProductPackage Is Nothing) Then                                                                   ' is  NULLable?
					sqlCmd.Parameters.Add("@fldProductPackage", SqlDbType.VarChar).Value = DBNull.Value
				Else
					sqlCmd.Parameters.Add("@fldProductPackage", SqlDbType.VarChar).Value = strfldProductPackage
				End If
				' The grade text is independent of the numeric grade bound earlier. Both are
				' written as passed, and nothing here keeps them consistent with each other.
				If (strfldProductGrade Is Nothing) Then                                                                     ' is  NULLable?
					sqlCmd.Parameters.Add("@fldProductGrade", SqlDbType.VarChar).Value = DBNull.Value
				Else
					sqlCmd.Parameters.Add("@fldProductGrade", SqlDbType.VarChar).Value = strfldProductGrade
				End If
				' An empty accounting code is stored as "" rather than NULL. Callers that mean "no
				' code" must pass Nothing.
				If (strfldProductAccountingCode Is Nothing) Then                                                            ' is  NULLable?
					sqlCmd.Parameters.Add("@fldProductAccountingCode", SqlDbType.VarChar).Value = DBNull.Value
				Else
					sqlCmd.Parameters.Add("@fldProductAccountingCode", SqlDbType.VarChar).Value = strfldProductAccountingCode
				End If
				' Stock levels are also sent as Money, so a level of 3.125 is held exactly, while
				' 3.12345 is not kept to all five places.
				If (Not decfldProductMinLevel.HasValue) Then                                                                ' is  NULLable?
					sqlCmd.Parameters.Add("@fldProductMinLevel", SqlDbType.Money).Value = DBNull.Value
				Else
					sqlCmd.Parameters.Add("@fldProductMinLevel", SqlDbType.Money).Value = decfldProductMinLevel
				End If
				If (Not decfldProductValue.HasValue) Then                                                                   ' is  NULLable?
					sqlCmd.Parameters.Add("@fldProductValue", SqlDbType.Money).Value = DBNull.Value
				Else
					sqlCmd.Parameters.Add("@fldProductValue", SqlDbType.Money).Value = decfldProductValue
				End If
				If (Not decfldProductLevel.HasValue) Then                                                                   ' is  NULLable?
					sqlCmd.Parameters.Add("@fldProductLevel", SqlDbType.Money).Value = DBNull.Value
				Else
					sqlCmd.Parameters.Add("@fldProductLevel", SqlDbType.Money).Value = decfldProductLevel
				End If
				' The piece count is a nullable Integer bound as Int; Nothing stores NULL instead
				' of 0.
				If (Not intfldProductPieces.HasValue) Then                                                                  ' is  NULLable?
					sqlCmd.Parameters.Add("@fldProductPieces", SqlDbType.Int).Value = DBNull.Value
				Else
					sqlCmd.Parameters.Add("@fldProductPieces", SqlDbType.Int).Value = intfldProductPieces
				End If
				' The level weight is nullable Money and is written independently of the level and
				' piece count above; nothing here derives one from another.
				If (Not decfldProductLevelWeight.HasValue) Then                                                             ' is  NULLable?
					sqlCmd.Parameters.Add("@fldProductLevelWeight", SqlDbType.Money).Value = DBNull.Value
				Else
					sqlCmd.Parameters.Add("@fldProductLevelWeight", SqlDbType.Money).Value = decfldProductLevelWeight
				End If
				If (Not decfldProductMaxLevel2.HasValue) Then                                                               ' is  NULLable?
					sqlCmd.Parameters.Add("@fldProductMaxLevel2", SqlDbType.Money).Value = DBNull.Value
				Else
					sqlCmd.Parameters.Add("@fldProductMaxLevel2", SqlDbType.Money).Value = decfldProductMaxLevel2
				End If
				' Date? maps to SQL datetime, whose range starts much later than Date.MinValue and
				' which rounds the time part to steps of about 1/300 of a second. Passing
				' Date.MinValue or another out-of-range value makes the command fail instead of
				' storing NULL, so "no date" must be passed as Nothing.
				If (Not dtfldProductLastWarning.HasValue) Then                                                              ' is  NULLable?
					sqlCmd.Parameters.Add("@fldProductLastWarning", SqlDbType.DateTime).Value = DBNull.Value
				Else
					sqlCmd.Parameters.Add("@fldProductLastWarning", SqlDbType.DateTime).Value = dtfldProductLastWarning
				End If
				' The column name is spelled [fldProductTriger], and the parameter uses the same
				' spelling. Renaming it means changing the SET entry, this parameter name and the
				' caller's argument together.
				If (Not blnfldProductTriger.HasValue) Then                                                                  ' is  NULLable?
					sqlCmd.Parameters.Add("@fldProductTriger", SqlDbType.Bit).Value = DBNull.Value
				Else
					sqlCmd.Parameters.Add("@fldProductTriger", SqlDbType.Bit).Value = blnfldProductTriger
				End If
				' The last-print value keeps its time of day as well as its date, subject to the
				' same datetime range and rounding as the last-warning value.
				If (Not dtfldProductLastPrint.HasValue) Then                                                                ' is  NULLable?
					sqlCmd.Parameters.Add("@fldProductLastPrint", SqlDbType.DateTime).Value = DBNull.Value
				Else
					sqlCmd.Parameters.Add("@fldProductLastPrint", SqlDbType.DateTime).Value = dtfldProductLastPrint
				End If
				' The level-days text is stored as given; this routine does not parse or check its
				' content, so any format rule has to be kept by the caller.
				If (strfldProductLevelDays2 Is Nothing) Then                                                                ' is  NULLable?
					sqlCmd.Parameters.Add("@fldProductLevelDays2", SqlDbType.VarChar).Value = DBNull.Value
				Else
					sqlCmd.Parameters.Add("@fldProductLevelDays2", SqlDbType.VarChar).Value = strfldProductLevelDays2
				End If
				If (strfldProductLevelDays Is Nothing) Then                                                                 ' is  NULLable?
					sqlCmd.Parameters.Add("@fldProductLevelDays", SqlDbType.VarChar).Value = DBNull.Value
				Else
					sqlCmd.Parameters.Add("@fldProductLevelDays", SqlDbType.VarChar).Value = strfldProductLevelDays
				End If
				' The maximum level and the second minimum level are each bound separately as
				' nullable Money, and no ordering between them is checked here.
				If (Not decfldProductMaxLevel.HasValue) Then                                                                ' is  NULLable?
					sqlCmd.Parameters.Add("@fldProductMaxLevel", SqlDbType.Money).Value = DBNull.Value
				Else
					sqlCmd.Parameters.Add("@fldProductMaxLevel", SqlDbType.Money).Value = decfldProductMaxLevel
				End If
				If (Not decfldProductMinLevel2.HasValue) Then                                                               ' is  NULLable?
					sqlCmd.Parameters.Add("@fldProductMinLevel2", SqlDbType.Money).Value = DBNull.Value
				Else
					sqlCmd.Parameters.Add("@fldProductMinLevel2", SqlDbType.Money).Value = decfldProductMinLevel2
				End If
				' The picked count is a nullable Integer; Nothing stores NULL.
				If (Not intfldProductPicked.HasValue) Then                                                                  ' is  NULLable?
					sqlCmd.Parameters.Add("@fldProductPicked", SqlDbType.Int).Value = DBNull.Value
				Else
					sqlCmd.Parameters.Add("@fldProductPicked", SqlDbType.Int).Value = intfldProductPicked
				End If
				' The shelf size is a nullable Integer sent as Int, so values up to 2147483647
				' fit.
				If (Not intfldProductShelfSize.HasValue) Then                                                               ' is  NULLable?
					sqlCmd.Parameters.Add("@fldProductShelfSize", SqlDbType.Int).Value = DBNull.Value
				Else
					sqlCmd.Parameters.Add("@fldProductShelfSize", SqlDbType.Int).Value = intfldProductShelfSize
				End If
				' The counter flag is a three-state Bit: 1, 0 or NULL.
				If (Not blnfldProductCounter.HasValue) Then                                                                 ' is  NULLable?
					sqlCmd.Parameters.Add("@fldProductCounter", SqlDbType.Bit).Value = DBNull.Value
				Else
					sqlCmd.Parameters.Add("@fldProductCounter", SqlDbType.Bit).Value = blnfldProductCounter
				End If
				' Writing ? after the parameter name gives the same Long? type as the other
				' nullable IDs, so HasValue works the same way. The value goes out as BigInt or as
				' NULL.
				If (Not lngfldProductLocationID.HasValue) Then                                                              ' is  NULLable?
					sqlCmd.Parameters.Add("@fldProductLocationID", SqlDbType.BigInt).Value = DBNull.Value
				Else
					sqlCmd.Parameters.Add("@fldProductLocationID", SqlDbType.BigInt).Value = lngfldProductLocationID
				End If
				' The customer code is nullable VarChar; Nothing clears it and "" stores an empty
				' string.
				If (strfldProductCustCode Is Nothing) Then                                                                  ' is  NULLable?
					sqlCmd.Parameters.Add("@fldProductCustCode", SqlDbType.VarChar).Value = DBNull.Value
				Else
					sqlCmd.Parameters.Add("@fldProductCustCode", SqlDbType.VarChar).Value = strfldProductCustCode
				End If
				' The non-inventory flag is stored as 1, 0 or NULL, following the nullable Bit
				' pattern.
				If (Not blnfldProductNonInventory.HasValue) Then                                                            ' is  NULLable?
					sqlCmd.Parameters.Add("@fldProductNonInventory", SqlDbType.Bit).Value = DBNull.Value
				Else
					sqlCmd.Parameters.Add("@fldProductNonInventory", SqlDbType.Bit).Value = blnfldProductNonInventory
				End If
				' The packets and packed figures are sent as Money even though they may hold
				' counts, so 10 is stored as 10.0000.
				If (Not decfldProductPackets.HasValue) Then                                                                 ' is  NULLable?
					sqlCmd.Parameters.Add("@fldProductPackets", SqlDbType.Money).Value = DBNull.Value
				Else
					sqlCmd.Parameters.Add("@fldProductPackets", SqlDbType.Money).Value = decfldProductPackets
				End If
				If (Not decfldProductPacked.HasValue) Then                                                                  ' is  NULLable?
					sqlCmd.Parameters.Add("@fldProductPacked", SqlDbType.Money).Value = DBNull.Value
				Else
					sqlCmd.Parameters.Add("@fldProductPacked", SqlDbType.Money).Value = decfldProductPacked
				End If
				' Allergen and ingredient lists are sent as VarChar sized from the value, so a
				' list longer than the column makes the whole update fail instead of being cut.
				' Nothing stores NULL.
				If (strfldProductNutritionAllergens Is Nothing) Then                                                        ' is  NULLable?
					sqlCmd.Parameters.Add("@fldProductNutritionAllergens", SqlDbType.VarChar).Value = DBNull.Value
				Else
					sqlCmd.Parameters.Add("@fldProductNutritionAllergens", SqlDbType.VarChar).Value = strfldProductNutritionAllergens
				End If
				If (strfldProductNutritionIngredients Is Nothing) Then                                                      ' is  NULLable?
					sqlCmd.Parameters.Add("@fldProductNutritionIngredients", SqlDbType.VarChar).Value = DBNull.Value
				Else
					sqlCmd.Parameters.Add("@fldProductNutritionIngredients", SqlDbType.VarChar).Value = strfldProductNutritionIngredients
				End If
				' Each nutrition figure is nullable Money, keeping at most four decimal places. A
				' value such as 0.00005 cannot be stored as given, while 0.0005 can.
				If (Not decfldProductNutritionPotassium.HasValue) Then                                                      ' is  NULLable?
					sqlCmd.Parameters.Add("@fldProductNutritionPotassium", SqlDbType.Money).Value = DBNull.Value
				Else
					sqlCmd.Parameters.Add("@fldProductNutritionPotassium", SqlDbType.Money).Value = decfldProductNutritionPotassium
				End If
				If (Not decfldProductNutritionSodium.HasValue) Then                                                         ' is  NULLable?
					sqlCmd.Parameters.Add("@fldProductNutritionSodium", SqlDbType.Money).Value = DBNull.Value
				Else
					sqlCmd.Parameters.Add("@fldProductNutritionSodium", SqlDbType.Money).Value = decfldProductNutritionSodium
				End If
				If (Not decfldProductNutritionSugars.HasValue) Then                                                         ' is  NULLable?
					sqlCmd.Parameters.Add("@fldProductNutritionSugars", SqlDbType.Money).Value = DBNull.Value
				Else
					sqlCmd.Parameters.Add("@fldProductNutritionSugars", SqlDbType.Money).Value = decfldProductNutritionSugars
				End If
				' Total carbohydrate is bound separately from sugars; the two values are not
				' compared or summed here.
				If (Not decfldProductNutritionCarbTotal.HasValue) Then                                                      ' is  NULLable?
					sqlCmd.Parameters.Add("@fldProductNutritionCarbTotal", SqlDbType.Money).Value = DBNull.Value
				Else
					sqlCmd.Parameters.Add("@fldProductNutritionCarbTotal", SqlDbType.Money).Value = decfldProductNutritionCarbTotal
				End If
				If (Not decfldProductNutritionFat.HasValue) Then                                                            ' is  NULLable?
					sqlCmd.Parameters.Add("@fldProductNutritionFat", SqlDbType.Money).Value = DBNull.Value
				Else
					sqlCmd.Parameters.Add("@fldProductNutritionFat", SqlDbType.Money).Value = decfldProductNutritionFat
				End If
				If (Not decfldProductNutritionProtein.HasValue) Then                                                        ' is  NULLable?
					sqlCmd.Parameters.Add("@fldProductNutritionProtein", SqlDbType.Money).Value = DBNull.Value
				Else
					sqlCmd.Parameters.Add("@fldProductNutritionProtein", SqlDbType.Money).Value = decfldProductNutritionProtein
				End If
				' The energy figure follows the same nullable Money pattern as the other nutrition
				' values.
				If (Not decfldProductNutritionEnergy.HasValue) Then                                                         ' is  NULLable?
					sqlCmd.Parameters.Add("@fldProductNutritionEnergy", SqlDbType.Money).Value = DBNull.Value
				Else
					sqlCmd.Parameters.Add("@fldProductNutritionEnergy", SqlDbType.Money).Value = decfldProductNutritionEnergy
				End If
				If (Not decfldProductNutritionSize.HasValue) Then                                                           ' is  NULLable?
					sqlCmd.Parameters.Add("@fldProductNutritionSize", SqlDbType.Money).Value = DBNull.Value
				Else
					sqlCmd.Parameters.Add("@fldProductNutritionSize", SqlDbType.Money).Value = decfldProductNutritionSize
				End If
				' The size and serves figures are also Money, so a fractional serving count such
				' as 2.5 is stored as 2.5000.
				If (Not decfldProductNutritionServes.HasValue) Then                                                         ' is  NULLable?
					sqlCmd.Parameters.Add("@fldProductNutritionServes", SqlDbType.Money).Value = DBNull.Value
				Else
					sqlCmd.Parameters.Add("@fldProductNutritionServes", SqlDbType.Money).Value = decfldProductNutritionServes
				End If
				' The category ID is a nullable Long sent as BigInt, or as NULL when it has no
				' value.
				If (Not lngfldProductCategoryID.HasValue) Then                                                              ' is  NULLable?
					sqlCmd.Parameters.Add("@fldProductCategoryID", SqlDbType.BigInt).Value = DBNull.Value
				Else
					sqlCmd.Parameters.Add("@fldProductCategoryID", SqlDbType.BigInt).Value = lngfldProductCategoryID
				End If
				' Total fat is bound separately from the fat figure above, and both are written as
				' passed.
				If (Not decfldProductNutritionFatTotal.HasValue) Then                                                       ' is  NULLable?
					sqlCmd.Parameters.Add("@fldProductNutritionFatTotal", SqlDbType.Money).Value = DBNull.Value
				Else
					sqlCmd.Parameters.Add("@fldProductNutritionFatTotal", SqlDbType.Money).Value = decfldProductNutritionFatTotal
				End If
				' The packed weight is nullable Money, independent of the packed figure bound
				' earlier.
				If (Not decfldProductPackedWeight.HasValue) Then                                                            ' is  NULLable?
					sqlCmd.Parameters.Add("@fldProductPackedWeight", SqlDbType.Money).Value = DBNull.Value
				Else
					sqlCmd.Parameters.Add("@fldProductPackedWeight", SqlDbType.Money).Value = decfldProductPackedWeight
				End If
				' The retail cost is nullable Money; Nothing clears any stored cost.
				If (Not decfldPriceRetailCost.HasValue) Then                                                                ' is  NULLable?
					sqlCmd.Parameters.Add("@fldPriceRetailCost", SqlDbType.Money).Value = DBNull.Value
				Else
					sqlCmd.Parameters.Add("@fldPriceRetailCost", SqlDbType.Money).Value = decfldPriceRetailCost
				End If
				' Retail prices 1 to 6 are bound here and prices 7 to 10 after the retail-ready
				' fields. Because binding is by name, that order has no effect, and any of the ten
				' may be NULL on its own.
				If (Not decfldPriceRetailPrice1.HasValue) Then                                                              ' is  NULLable?
					sqlCmd.Parameters.Add("@fldPriceRetailPrice1", SqlDbType.Money).Value = DBNull.Value
				Else
					sqlCmd.Parameters.Add("@fldPriceRetailPrice1", SqlDbType.Money).Value = decfldPriceRetailPrice1
				End If
				If (Not decfldPriceRetailPrice2.HasValue) Then                                                              ' is  NULLable?
					sqlCmd.Parameters.Add("@fldPriceRetailPrice2", SqlDbType.Money).Value = DBNull.Value
				Else
					sqlCmd.Parameters.Add("@fldPriceRetailPrice2", SqlDbType.Money).Value = decfldPriceRetailPrice2
				End If
				If (Not decfldPriceRetailPrice3.HasValue) Then                                                              ' is  NULLable?
					sqlCmd.Parameters.Add("@fldPriceRetailPrice3", SqlDbType.Money).Value = DBNull.Value
				Else
					sqlCmd.Parameters.Add("@fldPriceRetailPrice3", SqlDbType.Money).Value = decfldPriceRetailPrice3
				End If
				If (Not decfldPriceRetailPrice4.HasValue) Then                                                              ' is  NULLable?
					sqlCmd.Parameters.Add("@fldPriceRetailPrice4", SqlDbType.Money).Value = DBNull.Value
				Else
					sqlCmd.Parameters.Add("@fldPriceRetailPrice4", SqlDbType.Money).Value = decfldPriceRetailPrice4
				End If
				If (Not decfldPriceRetailPrice5.HasValue) Then                                                              ' is  NULLable?
					sqlCmd.Parameters.Add("@fldPriceRetailPrice5", SqlDbType.Money).Value = DBNull.Value
				Else
					sqlCmd.Parameters.Add("@fldPriceRetailPrice5", SqlDbType.Money).Value = decfldPriceRetailPrice5
				End If
				If (Not decfldPriceRetailPrice6.HasValue) Then                                                              ' is  NULLable?
					sqlCmd.Parameters.Add("@fldPriceRetailPrice6", SqlDbType.Money).Value = DBNull.Value
				Else
					sqlCmd.Parameters.Add("@fldPriceRetailPrice6", SqlDbType.Money).Value = decfldPriceRetailPrice6
				End If
				' The retail-ready description is nullable VarChar and is separate from the main
				' description, which cannot be NULL through this routine.
				If (strfldProductRetailReadyDescription Is Nothing) Then                                                    ' is  NULLable?
					sqlCmd.Parameters.Add("@fldProductRetailReadyDescription", SqlDbType.VarChar).Value = DBNull.Value
				Else
					sqlCmd.Parameters.Add("@fldProductRetailReadyDescription", SqlDbType.VarChar).Value = strfldProductRetailReadyDescription
				End If
				' The retail-ready package is nullable VarChar; "" and Nothing are stored
				' differently.
				If (strfldProductRetailReadyPackage Is Nothing) Then                                                        ' is  NULLable?
					sqlCmd.Parameters.Add("@fldProductRetailReadyPackage", SqlDbType.VarChar).Value = DBNull.Value
				Else
					sqlCmd.Parameters.Add("@fldProductRetailReadyPackage", SqlDbType.VarChar).Value = strfldProductRetailReadyPackage
				End If
				' The picked target is a nullable Integer, and the target weight below is nullable
				' Money; the two are bound independently.
				If (Not intfldProductPickedTarget.HasValue) Then                                                            ' is  NULLable?
					sqlCmd.Parameters.Add("@fldProductPickedTarget", SqlDbType.Int).Value = DBNull.Value
				Else
					sqlCmd.Parameters.Add("@fldProductPickedTarget", SqlDbType.Int).Value = intfldProductPickedTarget
				End If
				If (Not decfldProductPickedTargetWeight.HasValue) Then                                                      ' is  NULLable?
					sqlCmd.Parameters.Add("@fldProductPickedTargetWeight", SqlDbType.Money).Value = DBNull.Value
				Else
					sqlCmd.Parameters.Add("@fldProductPickedTargetWeight", SqlDbType.Money).Value = decfldProductPickedTargetWeight
				End If
				' The retail-ready fixed weight is stored as Money with four decimal places,
				' separate from the main fixed weight.
				If (Not decfldProductRetailReadyFixWeight.HasValue) Then                                                    ' is  NULLable?
					sqlCmd.Parameters.Add("@fldProductRetailReadyFixWeight", SqlDbType.Money).Value = DBNull.Value
				Else
					sqlCmd.Parameters.Add("@fldProductRetailReadyFixWeight", SqlDbType.Money).Value = decfldProductRetailReadyFixWeight
				End If
				' Retail prices 7 to 10 use the same nullable Money pattern as prices 1 to 6.
				If (Not decfldPriceRetailPrice7.HasValue) Then                                                              ' is  NULLable?
					sqlCmd.Parameters.Add("@fldPriceRetailPrice7", SqlDbType.Money).Value = DBNull.Value
				Else
					sqlCmd.Parameters.Add("@fldPriceRetailPrice7", SqlDbType.Money).Value = decfldPriceRetailPrice7
				End If
				If (Not decfldPriceRetailPrice8.HasValue) Then                                                              ' is  NULLable?
					sqlCmd.Parameters.Add("@fldPriceRetailPrice8", SqlDbType.Money).Value = DBNull.Value
				Else
					sqlCmd.Parameters.Add("@fldPriceRetailPrice8", SqlDbType.Money).Value = decfldPriceRetailPrice8
				End If
				If (Not decfldPriceRetailPrice9.HasValue) Then                                                              ' is  NULLable?
					sqlCmd.Parameters.Add("@fldPriceRetailPrice9", SqlDbType.Money).Value = DBNull.Value
				Else
					sqlCmd.Parameters.Add("@fldPriceRetailPrice9", SqlDbType.Money).Value = decfldPriceRetailPrice9
				End If
				If (Not decfldPriceRetailPrice10.HasValue) Then                                                             ' is  NULLable?
					sqlCmd.Parameters.Add("@fldPriceRetailPrice10", SqlDbType.Money).Value = DBNull.Value
				Else
					sqlCmd.Parameters.Add("@fldPriceRetailPrice10", SqlDbType.Money).Value = decfldPriceRetailPrice10
				End If
				' The pieces-dependent and hide-replenishment flags are three-state Bits, where
				' Nothing stores NULL rather than 0.
				If (Not blnfldProductPiecesDependent.HasValue) Then                                                         ' is  NULLable?
					sqlCmd.Parameters.Add("@fldProductPiecesDependent", SqlDbType.Bit).Value = DBNull.Value
				Else
					sqlCmd.Parameters.Add("@fldProductPiecesDependent", SqlDbType.Bit).Value = blnfldProductPiecesDependent
				End If
				If (Not blnfldProductHideReplenishment.HasValue) Then                                                       ' is  NULLable?
					sqlCmd.Parameters.Add("@fldProductHideReplenishment", SqlDbType.Bit).Value = DBNull.Value
				Else
					sqlCmd.Parameters.Add("@fldProductHideReplenishment", SqlDbType.Bit).Value = blnfldProductHideReplenishment
				End If
				' The warning-days value is a nullable Integer sent as Int, so a negative number
				' is written as given.
				If (Not intfldProductWarningDays.HasValue) Then                                                             ' is  NULLable?
					sqlCmd.Parameters.Add("@fldProductWarningDays", SqlDbType.Int).Value = DBNull.Value
				Else
					sqlCmd.Parameters.Add("@fldProductWarningDays", SqlDbType.Int).Value = intfldProductWarningDays
				End If
				' The frozen and export flags are nullable Booleans, stored as 1, 0 or NULL.
				If (Not blnfldProductFrozen.HasValue) Then                                                                  ' is  NULLable?
					sqlCmd.Parameters.Add("@fldProductFrozen", SqlDbType.Bit).Value = DBNull.Value
				Else
					sqlCmd.Parameters.Add("@fldProductFrozen", SqlDbType.Bit).Value = blnfldProductFrozen
				End If
				If (Not blnfldProductExport.HasValue) Then                                                                  ' is  NULLable?
					sqlCmd.Parameters.Add("@fldProductExport", SqlDbType.Bit).Value = DBNull.Value
				Else
					sqlCmd.Parameters.Add("@fldProductExport", SqlDbType.Bit).Value = blnfldProductExport
				End If
				' These two grade IDs are non-nullable Long values like the other grade IDs
				' earlier, so they always receive a number.
				sqlCmd.Parameters.Add("@fldMSAYakinikuGradeID", SqlDbType.BigInt).Value                                 = lngfldMSAYakinikuGradeID
				sqlCmd.Parameters.Add("@fldMSAShabuShabuGradeID", SqlDbType.BigInt).Value                               = lngfldMSAShabuShabuGradeID
				' This column and the label have no "fld" prefix, and the parameter names match
				' that spelling exactly. The synch flag is a nullable Bit.
				If (Not blnProductIsSynch.HasValue) Then                                                                    ' is  NULLable?
					sqlCmd.Parameters.Add("@ProductIsSynch", SqlDbType.Bit).Value = DBNull.Value
				Else
					sqlCmd.Parameters.Add("@ProductIsSynch", SqlDbType.Bit).Value = blnProductIsSynch
				End If
				' The label is the only text parameter sent as NVarChar, so it carries Unicode
				' text unchanged. Nothing stores NULL.
				If (strProductLabel Is Nothing) Then                                                                        ' is  NULLable?
					sqlCmd.Parameters.Add("@ProductLabel", SqlDbType.NVarChar).Value = DBNull.Value
				Else
					sqlCmd.Parameters.Add("@ProductLabel", SqlDbType.NVarChar).Value = strProductLabel
				End If
				' The connection must already be open, and if it has an open local transaction,
				' that same transaction must have been passed in, because SqlClient refuses the
				' command otherwise. With Nothing as the transaction, the update commits as soon
				' as it runs. The affected row count returned here is discarded, so the caller
				' cannot tell from this routine whether 0, 1 or several rows changed.
				sqlCmd.ExecuteNonQuery()
			End Using
		Catch oExcept As System.Threading.ThreadAbortException
			' This clause sits before the general Exception clause because VB tests Catch clauses
			' in order. The bare Throw passes the abort on with its original stack instead of
			' wrapping it in an ApplicationException.
			Throw
		Catch oExcept As Exception
			' Every other failure, such as a closed connection, a SQL Server error or a value
			' outside a column's range, is rethrown as an ApplicationException whose message
			' starts with the method name. The original exception stays in InnerException, so a
			' caller that needs SQL error numbers must look there.
			Throw New ApplicationException("clsDbPRODUCT.Update: Error updating record in table ""PRODUCT"": " & oExcept.Message, oExcept)
		End Try
	End Sub

End Class
