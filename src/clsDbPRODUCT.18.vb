' Reads rows of the PRODUCT table into the typed dataset clsDsPRODUCT and deletes single rows by
' product code, using SqlClient. The retrieval functions share one pattern: they build a SELECT
' over a fixed column list, optionally add a WHERE clause, run it through a SqlDataAdapter into
' the "PRODUCT" table of a new clsDsPRODUCT, and return that dataset. The ParamArray variants
' derive each filter column from a parameter's name minus its '@', so callers choose both the
' columns and the values. Every method wraps failures in ApplicationException with the original
' exception as InnerException, but lets ThreadAbortException pass through unchanged.
Imports System
Imports Microsoft.VisualBasic
Imports System.Collections.Generic
Imports System.Data
Imports System.Data.SqlClient

Partial Friend NotInheritable Class clsDbPRODUCT

#Region "Data Retrieval Functions"

	''' <summary>
	''' Returns a typed dataset of PRODUCT values from database.
	''' </summary>
	Friend Shared Function GetDataSetLike(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal ParamArray aspParams() As SqlParameter) As clsDsPRODUCT
		' Builds a filtered query from the supplied parameters, where string values match with
		' LIKE and other values match with equality, and returns all matching rows. The command
		' uses the caller's connection and transaction, so the query sees uncommitted work done
		' earlier in that transaction. With no parameters the query has no WHERE clause and
		' returns the whole table.
		Try

			' Declare local variables.
			Dim asColumns As List(Of String) = New List(Of String)
			' This column list is repeated in every retrieval method in this class, so each one
			' fills the same typed table shape. A column added to or removed from PRODUCT must be
			' changed in every copy, or some methods will fill a different set of columns than
			' others.
			Dim strCmd As String = "SELECT " & _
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
                "[ProductLabel] " & _
                "FROM [PRODUCT]"

			' Add parameter sql if necessary.
			For Each p As SqlParameter In aspParams
				' The column name is taken from the parameter name, so the name must be "@"
				' followed by a real PRODUCT column name. This exception is raised inside the Try,
				' so the general handler below wraps it again. The caller then sees an outer
				' ApplicationException whose InnerException holds this message.
				If Not p.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & p.ParameterName)
				' A parameter whose Value is Nothing or DBNull.Value is not a String, so it takes
				' the equality branch. In SQL an equality test against NULL matches no rows.
				If TypeOf p.Value Is String Then
					' Trim('@'c) strips '@' from both ends. For example, "@fldProductDescription"
					' with value "%beef%" yields "[fldProductDescription] LIKE
					' @fldProductDescription". The value itself is still sent as a parameter, so
					' any % or _ wildcards in it take effect.
					asColumns.Add("[" & p.ParameterName.Trim("@"c) & "] LIKE " & p.ParameterName)
				Else
					' Non-string values are compared exactly. For example, "@fldProductActive"
					' with value True yields "[fldProductActive] = @fldProductActive".
					asColumns.Add("[" & p.ParameterName.Trim("@"c) & "] = " & p.ParameterName)
				End If
			Next
			' With no parameters the list stays empty and no WHERE clause is added, so every row
			' is returned.
			If asColumns.Count > 0 Then
                ' All conditions are ANDed, so a row must satisfy every parameter. For the two
                ' examples above, the clause is "WHERE [fldProductDescription] LIKE
                ' @fldProductDescription AND [fldProductActive] = @fldProductActive".
                strCmd = strCmd + " WHERE " + Join(asColumns.ToArray, " AND ")
			End If

			' Create and fill the DataSet.
			Using cmd As New SqlCommand(strCmd, scConnection, stTransaction)
				' The same SqlParameter objects that named the columns now supply the values. A
				' SqlParameter can belong to only one parameter collection at a time, so passing a
				' parameter that is already attached to another command makes SqlClient throw. Two
				' parameters with the same name would also be declared twice, and the server
				' rejects that.
				cmd.Parameters.AddRange(aspParams)
				' SqlDataAdapter.Fill opens the connection if it is closed and closes it again
				' afterwards. If the connection is already open, it leaves it open.
				Using da As New SqlDataAdapter(cmd)
					' A fresh dataset is created on every call, so callers never share rows
					' between calls.
					Dim dsRet As New clsDsPRODUCT
					' Rows are loaded into the table named "PRODUCT" inside the typed dataset.
					' When no rows match, that table is simply empty and the dataset is still
					' returned.
					da.Fill(dsRet, "PRODUCT")
					Return dsRet
				End Using
			End Using

		Catch eEx As Threading.ThreadAbortException
			' Rethrown unchanged so that a thread abort is not turned into an ApplicationException
			' by the general handler below.
			Throw
		Catch ex As Exception
			' The message prefix reads "clsDbPRODUCT.GetDataSet", so log entries from this method
			' carry that name rather than GetDataSetLike. The original exception is kept as
			' InnerException.
			Throw New ApplicationException("clsDbPRODUCT.GetDataSet: Error retrieving data from table ""PRODUCT"": " & ex.Message, ex)
		End Try
	End Function ' GetDataSetLike

	''' <summary>
	''' Returns a typed dataset of PRODUCT values from database.
	''' </summary>
	Friend Shared Function GetDataSetLikeSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal ParamArray aspParams() As SqlParameter) As clsDsPRODUCT
		' Builds the same filter as GetDataSetLike and then appends strOrderBy verbatim after
		' ORDER BY. strOrderBy must therefore be nonempty SQL sort text naming selected columns,
		' for example "[fldProductDescription] DESC". Nothing or "" leaves a bare "ORDER BY",
		' which the server rejects, and the caller receives the wrapped ApplicationException.
		Try

			' Declare local variables.
			Dim asColumns As List(Of String) = New List(Of String)
			Dim strCmd As String = "SELECT " & _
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
                "[ProductLabel] " & _
                "FROM [PRODUCT]"

			' Add parameter sql if necessary.
			For Each p As SqlParameter In aspParams
				' A missing '@' is detected before any SQL is sent. The error is then wrapped by
				' the general handler, the same way as in GetDataSetLike.
				If Not p.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & p.ParameterName)
				' String values switch the comparison to LIKE, so a value without wildcards
				' behaves like equality, apart from how LIKE handles trailing spaces and escape
				' characters.
				If TypeOf p.Value Is String Then
					asColumns.Add("[" & p.ParameterName.Trim("@"c) & "] LIKE " & p.ParameterName)
				Else
					asColumns.Add("[" & p.ParameterName.Trim("@"c) & "] = " & p.ParameterName)
				End If
			Next
			' The WHERE clause must come before the ORDER BY that is appended next. That is why
			' the filter is assembled first.
			If asColumns.Count > 0 Then
                ' For one parameter "@fldSpecieCode" = "B%" and strOrderBy "[fldProductCode]", the
                ' text ends in "FROM [PRODUCT] WHERE [fldSpecieCode] LIKE @fldSpecieCode ORDER BY
                ' [fldProductCode]".
                strCmd = strCmd + " WHERE " + Join(asColumns.ToArray, " AND ")
			End If

			' Sort command.
            strCmd = strCmd + " ORDER BY " + strOrderBy

			' Create and fill the DataSet.
			Using cmd As New SqlCommand(strCmd, scConnection, stTransaction)
				' The parameters are attached to this command, so they cannot be reused on another
				' command until they are removed from this collection.
				cmd.Parameters.AddRange(aspParams)
				Using da As New SqlDataAdapter(cmd)
					Dim dsRet As New clsDsPRODUCT
					da.Fill(dsRet, "PRODUCT")
					Return dsRet
				End Using
			End Using

		Catch eEx As Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbPRODUCT.GetDataSet: Error retrieving data from table ""PRODUCT"": " & ex.Message, ex)
		End Try
	End Function ' GetDataSetLikeSort

	''' <summary>
	''' Returns a typed dataset of PRODUCT values from database.
	''' </summary>
	Friend Shared Function GetDataSet(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal strfldProductCode As String) As clsDsPRODUCT
		' Fetches the row whose fldProductCode equals the given code; the dataset holds at most as
		' many rows as share that code. It runs the same query as the String overload of
		' GetRecord, but keeps the SELECT on one line.
		Try

			' Declare local variables.
            Dim strCmd As String = "SELECT [fldProductCode], [fldProductEANBarcode], [fldProductGeneralStatement], [fldProductDescription], [fldProductFixWeight], [fldProductMinWeight], [fldProductMaxWeight], [fldProductMSAGrade], [fldProductHungStyle], [fldMSAGrillGradeID], [fldMSACornGradeID], [fldMSARoastGradeID], [fldMSAStirFryGradeID], [fldMSASlowCookGradeID], [fldMSAThinSliceGradeID], [fldProductActive], [fldProductEnterPieces], [fldProductPrice], [fldProductUseExpiry], [fldProductTareWeight], [fldProductTypeID], [fldProductTax], [fldProductWeightBase], [fldSpecieCode], [fldProductPackage], [fldProductGrade], [fldProductAccountingCode], [fldProductMinLevel], [fldProductValue], [fldProductLevel], [fldProductPieces], [fldProductLevelWeight], [fldProductMaxLevel2], [fldProductLastWarning], [fldProductTriger], [fldProductLastPrint], [fldProductLevelDays2], [fldProductLevelDays], [fldProductMaxLevel], [fldProductMinLevel2], [fldProductPicked], [fldProductShelfSize], [fldProductCounter], [fldProductLocationID], [fldProductCustCode], [fldProductNonInventory], [fldProductPackets], [fldProductPacked], [fldProductNutritionAllergens], [fldProductNutritionIngredients], [fldProductNutritionPotassium], [fldProductNutritionSodium], [fldProductNutritionSugars], [fldProductNutritionCarbTotal], [fldProductNutritionFat], [fldProductNutritionProtein], [fldProductNutritionEnergy], [fldProductNutritionSize], [fldProductNutritionServes], [fldProductCategoryID], [fldProductNutritionFatTotal], [fldProductPackedWeight], [fldPriceRetailCost], [fldPriceRetailPrice1], [fldPriceRetailPrice2], [fldPriceRetailPrice3], [fldPriceRetailPrice4], [fldPriceRetailPrice5], [fldPriceRetailPrice6], [fldProductRetailReadyDescription], [fldProductRetailReadyPackage], [fldProductPickedTarget], [fldProductPickedTargetWeight], [fldProductRetailReadyFixWeight], [fldPriceRetailPrice7], [fldPriceRetailPrice8], [fldPriceRetailPrice9], [fldPriceRetailPrice10], [fldProductPiecesDependent], [fldProductHideReplenishment], [fldProductWarningDays], [fldProductFrozen], [fldProductExport], [fldMSAYakinikuGradeID], [fldMSAShabuShabuGradeID], [ProductIsSynch], [ProductLabel] FROM [PRODUCT] WHERE [fldProductCode] = @fldProductCode"

			' Create and fill the DataSet.
			Using cmd As New SqlCommand(strCmd, scConnection, stTransaction)
				' AddWithValue infers an NVarChar parameter from the String. Passing Nothing
				' leaves the parameter with no value, which SqlClient reports as a parameter that
				' was not supplied, surfacing here as the wrapped ApplicationException.
				cmd.Parameters.AddWithValue("@fldProductCode", strfldProductCode)
				Using da As New SqlDataAdapter(cmd)
					Dim dsRet As New clsDsPRODUCT
					' An unknown code is not an error. It just leaves the "PRODUCT" table empty,
					' so callers must check the row count before reading the first row.
					da.Fill(dsRet, "PRODUCT")
					Return dsRet
				End Using
			End Using

		Catch eEx As Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbPRODUCT.GetDataSet: Error retrieving data from table ""PRODUCT"": " & ex.Message, ex)
		End Try
	End Function ' GetDataSet

	''' <summary>
	''' Returns a typed dataset of PRODUCT values from database.
	''' </summary>
	Friend Shared Function GetRecord(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal strfldProductCode As String) As clsDsPRODUCT
		' Fetches the rows whose fldProductCode equals the given code, using the caller's
		' connection and transaction. It returns the full column set in a new clsDsPRODUCT.
		Try

			' Declare local variables.
			Dim strCmd As String = "SELECT " & _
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
                "[ProductLabel] " & _
                "FROM [PRODUCT] WHERE [fldProductCode] = @fldProductCode"

			' Create and fill the DataSet.
			Using cmd As New SqlCommand(strCmd, scConnection, stTransaction)
				' Exact equality is used here, so wildcard characters in the code are matched
				' literally rather than as patterns.
				cmd.Parameters.AddWithValue("@fldProductCode", strfldProductCode)
				Using da As New SqlDataAdapter(cmd)
					Dim dsRet As New clsDsPRODUCT
					' Fill also opens and closes the connection itself when it is handed a closed
					' one. No explicit Open is needed here, as long as no transaction is supplied;
					' a transaction requires an open connection.
					da.Fill(dsRet, "PRODUCT")
					Return dsRet
				End Using
			End Using

		Catch eEx As Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			' The error prefix names GetRecord, which both GetRecord overloads and GetRecordLike
			' share. The InnerException is needed to tell the underlying SQL error apart.
			Throw New ApplicationException("clsDbPRODUCT.GetRecord: Error retrieving data from table ""PRODUCT"": " & ex.Message, ex)
		End Try
	End Function ' GetRecord

	''' <summary>
	''' Returns a typed dataset of PRODUCT values from database.
	''' </summary>
	Friend Shared Function GetRecord(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal ParamArray aspParams() As SqlParameter) As clsDsPRODUCT
		' Builds a WHERE clause of equality tests only, one per parameter, whatever their type.
		' For example, "@fldProductDescription" = "%beef%" matches only descriptions that
		' literally contain those percent signs. Use GetRecordLike for pattern matching. With no
		' parameters, every row is returned.
		Try

			' Declare local variables.
			Dim asColumns As List(Of String) = New List(Of String)
			Dim strCmd As String = "SELECT " & _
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
                "[ProductLabel] " & _
                "FROM [PRODUCT]"

			' Add parameter SQL.
			For Each p As SqlParameter In aspParams
				' Each parameter name must start with '@' because it is reused both as the
				' placeholder and, once trimmed, as the column name.
				If Not p.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & p.ParameterName)
				' For example, "@fldProductTypeID" = 3 becomes "[fldProductTypeID] =
				' @fldProductTypeID". A Nothing or DBNull value still produces "=", which matches
				' no NULL rows.
				asColumns.Add("[" & p.ParameterName.Trim("@"c) & "] = " & p.ParameterName)
			Next
			' The conditions are joined with AND only when at least one parameter was given.
			' Otherwise the bare SELECT over the whole table runs.
			If asColumns.Count > 0 Then
                strCmd = strCmd + " WHERE " + Join(asColumns.ToArray, " AND ")
			End If

			' Create and fill the DataSet.
			Using cmd As New SqlCommand(strCmd, scConnection, stTransaction)
				' Attaching the caller's parameters ties them to this command's collection.
				' Reusing the same SqlParameter instances on another command afterwards fails
				' unless they are removed first.
				cmd.Parameters.AddRange(aspParams)
				Using da As New SqlDataAdapter(cmd)
					Dim dsRet As New clsDsPRODUCT
					da.Fill(dsRet, "PRODUCT")
					Return dsRet
				End Using
			End Using

		Catch eEx As Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbPRODUCT.GetRecord: Error retrieving data from table ""PRODUCT"": " & ex.Message, ex)
		End Try
	End Function ' GetRecord

	''' <summary>
	''' Returns a typed dataset of given PRODUCT values from database.
	''' </summary>
	Friend Shared Function GetRecordLike(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal ParamArray aspParams() As SqlParameter) As clsDsPRODUCT
		' Identical in behaviour to GetDataSetLike: string values use LIKE and other values use
		' equality, all joined with AND. The only difference is the error prefix, which names
		' GetRecord. Callers that want pattern matching on text columns should use this method,
		' not the ParamArray GetRecord.
		Try

			' Declare local variables.
			Dim asColumns As List(Of String) = New List(Of String)
			Dim strCmd As String = "SELECT " & _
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
                "[ProductLabel] " & _
                "FROM [PRODUCT]"

			' Add parameter sql if necessary.
			For Each p As SqlParameter In aspParams
				If Not p.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & p.ParameterName)
				' The choice between LIKE and equality depends only on the runtime type of Value.
				' A numeric column passed as a String value is therefore compared with LIKE, and
				' SQL Server converts it implicitly.
				If TypeOf p.Value Is String Then
					asColumns.Add("[" & p.ParameterName.Trim("@"c) & "] LIKE " & p.ParameterName)
				Else
					asColumns.Add("[" & p.ParameterName.Trim("@"c) & "] = " & p.ParameterName)
				End If
			Next
			If asColumns.Count > 0 Then
                strCmd = strCmd + " WHERE " + Join(asColumns.ToArray, " AND ")
			End If

			' Create and fill the DataSet.
			Using cmd As New SqlCommand(strCmd, scConnection, stTransaction)
				cmd.Parameters.AddRange(aspParams)
				Using da As New SqlDataAdapter(cmd)
					Dim dsRet As New clsDsPRODUCT
					da.Fill(dsRet, "PRODUCT")
					Return dsRet
				End Using
			End Using

		Catch eEx As Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			' The message prefix is "clsDbPRODUCT.GetRecord", the same as both GetRecord
			' overloads, so the message alone does not show which of the three failed.
			Throw New ApplicationException("clsDbPRODUCT.GetRecord: Error retrieving data from table ""PRODUCT"": " & ex.Message, ex)
		End Try
	End Function ' GetRecordLike

#End Region

#Region "Data Deletion Functions"

#Region "Non-Transacted"

	''' <summary>
	''' Deletes a record from the PRODUCT table by its primary key.
	''' </summary>
	Friend Shared Sub Delete(ByVal strfldProductCode As String)
		' Deletes the rows whose fldProductCode equals the given code, on a private connection
		' opened from g_strConnectionString. The statement runs outside any caller transaction, so
		' it is committed as soon as it executes and cannot be rolled back together with other
		' work.
		Try
			' The code is bound as a parameter, so its text is matched exactly against
			' fldProductCode.
			Dim strCmd As String = "DELETE FROM [PRODUCT] WHERE [fldProductCode] = @fldProductCode"
			' A new connection is opened for each call and disposed at the end of the Using block,
			' so nothing is left open if the delete fails.
			Using conExist As New SqlConnection(g_strConnectionString)
				conExist.Open()
				Using cmdExist As New SqlCommand(strCmd, conExist)
					cmdExist.Parameters.AddWithValue("@fldProductCode", strfldProductCode)
					' The affected-row count is discarded. Deleting a code that does not exist
					' finishes silently, with no error.
					cmdExist.ExecuteNonQuery()
				End Using
				' Close is called before the Using block disposes the connection. Dispose would
				' close it anyway, so an exception here would still release the connection.
				conExist.Close()
			End Using
		Catch eEx As Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			' Any SQL failure, such as a foreign-key conflict from rows that refer to this
			' product, arrives wrapped with this prefix and the original exception as
			' InnerException.
			Throw New ApplicationException("clsDbPRODUCT.Delete: Error deleting data from table ""PRODUCT"": " & ex.Message, ex)
		End Try
	End Sub ' Delete

#End Region

#Region "Connection Transacted"

	''' <summary>
	''' Deletes a record from the PRODUCT table by its primary key.
	''' </summary>
	Friend Shared Sub Delete(ByVal scConnection As SqlConnection, ByVal strfldProductCode As String)
		' Deletes by product code on a connection the caller supplies and keeps owning; this
		' method neither opens nor closes it. The connection must already be open. If a local
		' transaction is pending on it, SqlClient refuses a command whose Transaction is not set,
		' so use the transacted overload in that case.
		Try
			Dim strCmd As String = "DELETE FROM [PRODUCT] WHERE [fldProductCode] = @fldProductCode"
			' No transaction is passed to the command, so the delete commits on its own as soon as
			' it executes.
			Using cmd As New SqlCommand(strCmd, scConnection)
				cmd.Parameters.AddWithValue("@fldProductCode", strfldProductCode)
				' As with the other overloads, zero affected rows is not treated as an error.
				cmd.ExecuteNonQuery()
			End Using
		Catch eEx As Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbPRODUCT.Delete: Error deleting data from table ""PRODUCT"": " & ex.Message, ex)
		End Try
	End Sub ' Delete

#End Region

#Region "Transacted"

	''' <summary>
	''' Deletes a record from the PRODUCT table by its primary key.
	''' </summary>
	Friend Shared Sub Delete(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal strfldProductCode As String)
		' Deletes by product code inside the caller's transaction on the caller's open connection.
		' The change becomes permanent only when the caller commits, and a rollback undoes it
		' along with the transaction's other work.
		Try
			Dim strCmd As String = "DELETE FROM [PRODUCT] WHERE [fldProductCode] = @fldProductCode"
			' The transaction must belong to scConnection. SqlClient rejects a command whose
			' transaction comes from a different connection, and that error is wrapped below.
			Using cmd As New SqlCommand(strCmd, scConnection, stTransaction)
				cmd.Parameters.AddWithValue("@fldProductCode", strfldProductCode)
				' A delete of a missing code completes without error and leaves the transaction
				' usable.
				cmd.ExecuteNonQuery()
			End Using
		Catch eEx As Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException("clsDbPRODUCT.Delete: Error deleting data from table ""PRODUCT"": " & ex.Message, ex)
		End Try
	End Sub ' Delete

#End Region

#End Region

End Class
