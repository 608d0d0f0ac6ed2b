' Reads rows from the PRODUCT table through SqlClient into either a typed table (clsDtPRODUCT) or
' a typed dataset (clsDsPRODUCT). Every method follows the same path. It builds a SELECT over one
' fixed column list, optionally adds a WHERE clause and an ORDER BY text, and runs the command on
' the caller's connection and transaction. It then loads the result with a SqlDataAdapter. The
' caller owns the connection and transaction; each method disposes only the command and adapter it
' creates. Failures come back as an ApplicationException that wraps the original, except thread
' aborts, which pass through unchanged.
Imports System.Data.SqlClient

Partial Friend NotInheritable Class clsDbPRODUCT

#Region " GetDataTable with LIKE "
	' ----------------------------------------------------------------------------------------------------
	''' <summary> Retrieves records from the "PRODUCT" table into a clsDtPRODUCT object.</summary>
	''' <param name="strOrderBy">Name of the column to order the rows by.</param>
	''' <param name="scConnection">Connection object to use.</param>
	''' <param name="stTransaction">Transaction to use.</param>
	''' <param name="aspParams">Search parameters. Compared with LIKE if the value is a string.</param>
	''' <returns>A clsDtPRODUCT object holding the results of the search.</returns>
	' ----------------------------------------------------------------------------------------------------
	Friend Shared Function GetDataTableLikeSort( _
			ByVal strOrderBy As String, _
			ByVal scConnection As SqlConnection, _
			ByVal stTransaction As SqlTransaction, _
			ByVal ParamArray aspParams As SqlParameter()) _
			As clsDtPRODUCT
		' The whole query build sits inside the Try, so a bad parameter name is also reported as a
		' wrapped ApplicationException, not only database errors.
		Try
			' Collects one condition per search parameter, in the order the parameters were
			' passed, to be joined with AND later.
			Dim astrWhere As New List(Of String)
			' This column list is repeated verbatim in every query in this file. A column added to
			' the table and to the typed classes must be added to each copy, or it stays unset in
			' the rows these methods fill.
			Dim strQuery As String = "SELECT [fldProductCode], [fldProductEANBarcode], [fldProductGeneralStatement], [fldProductDescription], [fldProductFixWeight], [fldProductMinWeight], [fldProductMaxWeight], [fldProductMSAGrade], [fldProductHungStyle], [fldMSAGrillGradeID], [fldMSACornGradeID], [fldMSARoastGradeID], [fldMSAStirFryGradeID], [fldMSASlowCookGradeID], [fldMSAThinSliceGradeID], [fldProductActive], [fldProductEnterPieces], [fldProductPrice], [fldProductUseExpiry], [fldProductTareWeight], [fldProductTypeID], [fldProductTax], [fldProductWeightBase], [fldSpecieCode], [fldProductPackage], [fldProductGrade], [fldProductAccountingCode], [fldProductMinLevel], [fldProductValue], [fldProductLevel], [fldProductPieces], [fldProductLevelWeight], [fldProductMaxLevel2], [fldProductLastWarning], [fldProductTriger], [fldProductLastPrint], [fldProductLevelDays2], [fldProductLevelDays], [fldProductMaxLevel], [fldProductMinLevel2], [fldProductPicked], [fldProductShelfSize], [fldProductCounter], [fldProductLocationID], [fldProductCustCode], [fldProductNonInventory], [fldProductPackets], [fldProductPacked], [fldProductNutritionAllergens], [fldProductNutritionIngredients], [fldProductNutritionPotassium], [fldProductNutritionSodium], [fldProductNutritionSugars], [fldProductNutritionCarbTotal], [fldProductNutritionFat], [fldProductNutritionProtein], [fldProductNutritionEnergy], [fldProductNutritionSize], [fldProductNutritionServes], [fldProductCategoryID], [fldProductNutritionFatTotal], [fldProductPackedWeight], [fldPriceRetailCost], [fldPriceRetailPrice1], [fldPriceRetailPrice2], [fldPriceRetailPrice3], [fldPriceRetailPrice4], [fldPriceRetailPrice5], [fldPriceRetailPrice6], [fldProductRetailReadyDescription], [fldProductRetailReadyPackage], [fldProductPickedTarget], [fldProductPickedTargetWeight], [fldProductRetailReadyFixWeight], [fldPriceRetailPrice7], [fldPriceRetailPrice8], [fldPriceRetailPrice9], [fldPriceRetailPrice10], [fldProductPiecesDependent], [fldProductHideReplenishment], [fldProductWarningDays], [fldProductFrozen], [fldProductExport], [fldMSAYakinikuGradeID], [fldMSAShabuShabuGradeID], [ProductIsSynch], [ProductLabel] FROM [PRODUCT]"

			' Each parameter does two jobs. Its name without the '@' becomes the column in the
			' condition, and the same object is later bound to the command as the value.
			For Each scParam As SqlParameter In aspParams
				' The '@' prefix is required because the name serves as both the placeholder in
				' the SQL text and the source of the column name. A name without it throws before
				' any SQL is sent.
				If Not scParam.ParameterName.StartsWith("@") Then
					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & scParam.ParameterName)
				End If
				' The operator is chosen from the runtime type of Value. For example,
				' @fldProductDescription = "Beef%" yields "[fldProductDescription] LIKE
				' @fldProductDescription", while @fldProductActive = True yields
				' "[fldProductActive] = @fldProductActive".
				If TypeOf scParam.Value Is String Then
					' Trim removes '@' from both ends of the name to get the bracketed column.
					' LIKE wildcards are not added here, so the caller puts '%' or '_' into the
					' string value. A string without wildcards matches only whole values.
					astrWhere.Add("[" & scParam.ParameterName.Trim("@"c) & "] LIKE " & scParam.ParameterName)
				Else
					' Numbers, booleans, dates and DBNull are compared with '='. Under the default
					' ANSI_NULLS setting, a DBNull value produces "= NULL", which matches no rows.
					astrWhere.Add("[" & scParam.ParameterName.Trim("@"c) & "] = " & scParam.ParameterName)
				End If
			Next scParam
			' With no parameters the list stays empty, no WHERE is added, and every row of the
			' table is returned.
			If astrWhere.Count > 0 Then
				' Conditions are combined with AND only. Two parameters give "WHERE [a] LIKE @a
				' AND [b] = @b", and a row must satisfy all of them.
				strQuery &= " WHERE " & Join(astrWhere.ToArray, " AND ")
			End If
			' strOrderBy is inserted as raw SQL text, not as a parameter. It must be a valid ORDER
			' BY expression such as "[fldProductDescription] DESC". An empty string leaves "ORDER
			' BY " dangling, so execution fails and surfaces through the wrapper below.
			strQuery &= " ORDER BY " & strOrderBy

			' The command runs on the caller's connection and in the given transaction. SqlClient
			' requires a command to carry the connection's pending local transaction when one
			' exists, so pass that transaction, or Nothing when none is open.
			Using scCommand As New SqlCommand(strQuery, scConnection, stTransaction)
				' The caller's parameter objects are bound directly. ADO.NET lets a SqlParameter
				' belong to only one parameter collection at a time, so pass new instances for
				' each call instead of reusing ones already added to another command.
				scCommand.Parameters.AddRange(aspParams)
				Using sdaAdapter As New SqlDataAdapter(scCommand)
					Dim dtOutput As New clsDtPRODUCT
					' Fill opens the connection if it is closed and closes it again afterward, but
					' leaves an already open connection open. No matching rows yields an empty
					' table, not Nothing.
					sdaAdapter.Fill(dtOutput)
					' Returning inside the Using blocks still disposes the adapter and command.
					' The filled table holds its own rows and remains usable.
					Return dtOutput
				End Using
			End Using

		Catch ex As System.Threading.ThreadAbortException
			' A thread abort is rethrown as is, so callers see the abort itself instead of an
			' ApplicationException.
			Throw
		Catch ex As Exception
			' Every other failure is wrapped. The original exception is kept as InnerException, so
			' its type, SQL error details and stack remain available.
			Throw New ApplicationException( _
				"clsDbPRODUCT.GetDataTable: Error retrieving data from table ""PRODUCT"": " & _
				ex.Message, ex)
		End Try
	End Function
#End Region

#Region " GetDataTable "
	' ----------------------------------------------------------------------------------------------------
	''' <summary> Retrieves matching records from the "PRODUCT" table and stores them into
	''' a new clsDtPRODUCT object. This will only return one record because the primary key is used in the WHERE condition.</summary>
	''' <param name="scConnection">The SqlConnection object to use.</param>
	''' <param name="stTransaction">The SqlTransaction object to use.</param>
	''' <param name="strfldProductCode">The value to use for searching for a matching record.</param>
	''' <returns>New clsDtPRODUCT downloaded from the "PRODUCT" table.</returns>
	' ----------------------------------------------------------------------------------------------------
	Friend Shared Function GetDataTable( _
			ByVal scConnection As SqlConnection, _
			ByVal stTransaction As SqlTransaction, _
            ByVal strfldProductCode As String) _
			As clsDtPRODUCT
		Try
			' The product code is the only filter and is compared with '='. An unknown code
			' returns an empty table, and no wildcard matching takes place.
			Dim strQuery As String = "SELECT [fldProductCode], [fldProductEANBarcode], [fldProductGeneralStatement], [fldProductDescription], [fldProductFixWeight], [fldProductMinWeight], [fldProductMaxWeight], [fldProductMSAGrade], [fldProductHungStyle], [fldMSAGrillGradeID], [fldMSACornGradeID], [fldMSARoastGradeID], [fldMSAStirFryGradeID], [fldMSASlowCookGradeID], [fldMSAThinSliceGradeID], [fldProductActive], [fldProductEnterPieces], [fldProductPrice], [fldProductUseExpiry], [fldProductTareWeight], [fldProductTypeID], [fldProductTax], [fldProductWeightBase], [fldSpecieCode], [fldProductPackage], [fldProductGrade], [fldProductAccountingCode], [fldProductMinLevel], [fldProductValue], [fldProductLevel], [fldProductPieces], [fldProductLevelWeight], [fldProductMaxLevel2], [fldProductLastWarning], [fldProductTriger], [fldProductLastPrint], [fldProductLevelDays2], [fldProductLevelDays], [fldProductMaxLevel], [fldProductMinLevel2], [fldProductPicked], [fldProductShelfSize], [fldProductCounter], [fldProductLocationID], [fldProductCustCode], [fldProductNonInventory], [fldProductPackets], [fldProductPacked], [fldProductNutritionAllergens], [fldProductNutritionIngredients], [fldProductNutritionPotassium], [fldProductNutritionSodium], [fldProductNutritionSugars], [fldProductNutritionCarbTotal], [fldProductNutritionFat], [fldProductNutritionProtein], [fldProductNutritionEnergy], [fldProductNutritionSize], [fldProductNutritionServes], [fldProductCategoryID], [fldProductNutritionFatTotal], [fldProductPackedWeight], [fldPriceRetailCost], [fldPriceRetailPrice1], [fldPriceRetailPrice2], [fldPriceRetailPrice3], [fldPriceRetailPrice4], [fldPriceRetailPrice5], [fldPriceRetailPrice6], [fldProductRetailReadyDescription], [fldProductRetailReadyPackage], [fldProductPickedTarget], [fldProductPickedTargetWeight], [fldProductRetailReadyFixWeight], [fldPriceRetailPrice7], [fldPriceRetailPrice8], [fldPriceRetailPrice9], [fldPriceRetailPrice10], [fldProductPiecesDependent], [fldProductHideReplenishment], [fldProductWarningDays], [fldProductFrozen], [fldProductExport], [fldMSAYakinikuGradeID], [fldMSAShabuShabuGradeID], [ProductIsSynch], [ProductLabel] FROM [PRODUCT] WHERE [fldProductCode] = @fldProductCode"
			Using scCommand As New SqlCommand(strQuery, scConnection, stTransaction)
				' AddWithValue infers the SQL type from the .NET String, so the code is sent as an
				' nvarchar parameter, not spliced into the SQL text.
				scCommand.Parameters.AddWithValue("@fldProductCode", strfldProductCode)
				Using sdaAdapter As New SqlDataAdapter(scCommand)
					Dim dtTable As New clsDtPRODUCT
					' Rows are loaded into the typed table's own columns. The column names in the
					' SELECT must match the names defined on clsDtPRODUCT for the values to land
					' in them.
					sdaAdapter.Fill(dtTable)
					Return dtTable
				End Using
			End Using
		Catch ex As System.Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException( _
				"clsDbPRODUCT.GetDataTable: Error retrieving data from table ""PRODUCT"": " & _
				ex.Message, ex)
		End Try
	End Function
	''' <summary>
	''' Same lookup by product code as GetDataTable, with the caller's ORDER BY text appended.
	''' Ordering only affects the result when more than one row shares the code.
	''' </summary>
	Friend Shared Function GetDataTableSort( _
			ByVal strOrderBy As String, _
			ByVal scConnection As SqlConnection, _
			ByVal stTransaction As SqlTransaction, _
            ByVal strfldProductCode As String) _
			As clsDtPRODUCT
		Try
            ' The sort text is concatenated after the parameterised WHERE. The code value stays
            ' bound, but strOrderBy must already be a valid column expression.
            Dim strQuery As String = "SELECT [fldProductCode], [fldProductEANBarcode], [fldProductGeneralStatement], [fldProductDescription], [fldProductFixWeight], [fldProductMinWeight], [fldProductMaxWeight], [fldProductMSAGrade], [fldProductHungStyle], [fldMSAGrillGradeID], [fldMSACornGradeID], [fldMSARoastGradeID], [fldMSAStirFryGradeID], [fldMSASlowCookGradeID], [fldMSAThinSliceGradeID], [fldProductActive], [fldProductEnterPieces], [fldProductPrice], [fldProductUseExpiry], [fldProductTareWeight], [fldProductTypeID], [fldProductTax], [fldProductWeightBase], [fldSpecieCode], [fldProductPackage], [fldProductGrade], [fldProductAccountingCode], [fldProductMinLevel], [fldProductValue], [fldProductLevel], [fldProductPieces], [fldProductLevelWeight], [fldProductMaxLevel2], [fldProductLastWarning], [fldProductTriger], [fldProductLastPrint], [fldProductLevelDays2], [fldProductLevelDays], [fldProductMaxLevel], [fldProductMinLevel2], [fldProductPicked], [fldProductShelfSize], [fldProductCounter], [fldProductLocationID], [fldProductCustCode], [fldProductNonInventory], [fldProductPackets], [fldProductPacked], [fldProductNutritionAllergens], [fldProductNutritionIngredients], [fldProductNutritionPotassium], [fldProductNutritionSodium], [fldProductNutritionSugars], [fldProductNutritionCarbTotal], [fldProductNutritionFat], [fldProductNutritionProtein], [fldProductNutritionEnergy], [fldProductNutritionSize], [fldProductNutritionServes], [fldProductCategoryID], [fldProductNutritionFatTotal], [fldProductPackedWeight], [fldPriceRetailCost], [fldPriceRetailPrice1], [fldPriceRetailPrice2], [fldPriceRetailPrice3], [fldPriceRetailPrice4], [fldPriceRetailPrice5], [fldPriceRetailPrice6], [fldProductRetailReadyDescription], [fldProductRetailReadyPackage], [fldProductPickedTarget], [fldProductPickedTargetWeight], [fldProductRetailReadyFixWeight], [fldPriceRetailPrice7], [fldPriceRetailPrice8], [fldPriceRetailPrice9], [fldPriceRetailPrice10], [fldProductPiecesDependent], [fldProductHideReplenishment], [fldProductWarningDays], [fldProductFrozen], [fldProductExport], [fldMSAYakinikuGradeID], [fldMSAShabuShabuGradeID], [ProductIsSynch], [ProductLabel] FROM [PRODUCT] WHERE [fldProductCode] = @fldProductCode ORDER BY " & strOrderBy
			Using scCommand As New SqlCommand(strQuery, scConnection, stTransaction)
                ' Bound exactly as in GetDataTable, so both methods filter identically and differ
                ' only in row order.
                scCommand.Parameters.AddWithValue("@fldProductCode", strfldProductCode)
				Using sdaAdapter As New SqlDataAdapter(scCommand)
					Dim dtTable As New clsDtPRODUCT
					sdaAdapter.Fill(dtTable)
					Return dtTable
				End Using
			End Using
		Catch ex As System.Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException( _
				"clsDbPRODUCT.GetDataTable: Error retrieving data from table ""PRODUCT"": " & _
				ex.Message, ex)
		End Try
	End Function
#End Region

#Region " GetDataSet "

	' ----------------------------------------------------------------------------------------------------
	''' <summary> Retrieves records from the "PRODUCT" table into a clsDsPRODUCT object.</summary>
	''' <param name="scConnection">The SqlConnection object to use.</param>
	''' <returns>A clsDsPRODUCT object holding the results of the search.</returns>
	''' <remarks>All rows are returned.</remarks>
	' ----------------------------------------------------------------------------------------------------
	Friend Shared Function GetDataSet( _
			ByVal scConnection As SqlConnection, _
			ByVal stTransaction As SqlTransaction) _
			As clsDsPRODUCT
        Try
            ' No WHERE clause, so every row of PRODUCT is read. Row order is whatever the server
            ' returns, because no ORDER BY is given.
            Dim strQuery As String = "SELECT [fldProductCode], [fldProductEANBarcode], [fldProductGeneralStatement], [fldProductDescription], [fldProductFixWeight], [fldProductMinWeight], [fldProductMaxWeight], [fldProductMSAGrade], [fldProductHungStyle], [fldMSAGrillGradeID], [fldMSACornGradeID], [fldMSARoastGradeID], [fldMSAStirFryGradeID], [fldMSASlowCookGradeID], [fldMSAThinSliceGradeID], [fldProductActive], [fldProductEnterPieces], [fldProductPrice], [fldProductUseExpiry], [fldProductTareWeight], [fldProductTypeID], [fldProductTax], [fldProductWeightBase], [fldSpecieCode], [fldProductPackage], [fldProductGrade], [fldProductAccountingCode], [fldProductMinLevel], [fldProductValue], [fldProductLevel], [fldProductPieces], [fldProductLevelWeight], [fldProductMaxLevel2], [fldProductLastWarning], [fldProductTriger], [fldProductLastPrint], [fldProductLevelDays2], [fldProductLevelDays], [fldProductMaxLevel], [fldProductMinLevel2], [fldProductPicked], [fldProductShelfSize], [fldProductCounter], [fldProductLocationID], [fldProductCustCode], [fldProductNonInventory], [fldProductPackets], [fldProductPacked], [fldProductNutritionAllergens], [fldProductNutritionIngredients], [fldProductNutritionPotassium], [fldProductNutritionSodium], [fldProductNutritionSugars], [fldProductNutritionCarbTotal], [fldProductNutritionFat], [fldProductNutritionProtein], [fldProductNutritionEnergy], [fldProductNutritionSize], [fldProductNutritionServes], [fldProductCategoryID], [fldProductNutritionFatTotal], [fldProductPackedWeight], [fldPriceRetailCost], [fldPriceRetailPrice1], [fldPriceRetailPrice2], [fldPriceRetailPrice3], [fldPriceRetailPrice4], [fldPriceRetailPrice5], [fldPriceRetailPrice6], [fldProductRetailReadyDescription], [fldProductRetailReadyPackage], [fldProductPickedTarget], [fldProductPickedTargetWeight], [fldProductRetailReadyFixWeight], [fldPriceRetailPrice7], [fldPriceRetailPrice8], [fldPriceRetailPrice9], [fldPriceRetailPrice10], [fldProductPiecesDependent], [fldProductHideReplenishment], [fldProductWarningDays], [fldProductFrozen], [fldProductExport], [fldMSAYakinikuGradeID], [fldMSAShabuShabuGradeID], [ProductIsSynch], [ProductLabel] FROM [PRODUCT]"

			Using scCommand As New SqlCommand(strQuery, scConnection, stTransaction)
				Using sdaAdapter As New SqlDataAdapter(scCommand)
					Dim dsDataSet As New clsDsPRODUCT
					' The source table name "PRODUCT" maps the result onto the dataset's table of
					' that name. If the typed dataset names its table differently, Fill adds a
					' separate untyped table instead.
					sdaAdapter.Fill(dsDataSet, "PRODUCT")
					Return dsDataSet
				End Using
			End Using

        Catch ex As System.Threading.ThreadAbortException
			Throw
        Catch ex As Exception
			Throw New ApplicationException( _
               "clsDbPRODUCT.GetDataSet: Error retrieving data from table ""PRODUCT"": " & _
				ex.Message, ex)
		End Try
	End Function

	''' <summary>
	''' Loads every PRODUCT row into a new typed dataset, ordered by the caller's expression. It has
	''' the same connection and transaction rules as the unsorted GetDataSet.
	''' </summary>
	Friend Shared Function GetDataSetSort( _
			ByVal strOrderBy As String, _
			ByVal scConnection As SqlConnection, _
			ByVal stTransaction As SqlTransaction) _
			As clsDsPRODUCT
        Try
            ' The same full-table SELECT as GetDataSet, with strOrderBy appended unchanged. An
            ' empty or invalid expression fails when the command executes.
            Dim strQuery As String = "SELECT [fldProductCode], [fldProductEANBarcode], [fldProductGeneralStatement], [fldProductDescription], [fldProductFixWeight], [fldProductMinWeight], [fldProductMaxWeight], [fldProductMSAGrade], [fldProductHungStyle], [fldMSAGrillGradeID], [fldMSACornGradeID], [fldMSARoastGradeID], [fldMSAStirFryGradeID], [fldMSASlowCookGradeID], [fldMSAThinSliceGradeID], [fldProductActive], [fldProductEnterPieces], [fldProductPrice], [fldProductUseExpiry], [fldProductTareWeight], [fldProductTypeID], [fldProductTax], [fldProductWeightBase], [fldSpecieCode], [fldProductPackage], [fldProductGrade], [fldProductAccountingCode], [fldProductMinLevel], [fldProductValue], [fldProductLevel], [fldProductPieces], [fldProductLevelWeight], [fldProductMaxLevel2], [fldProductLastWarning], [fldProductTriger], [fldProductLastPrint], [fldProductLevelDays2], [fldProductLevelDays], [fldProductMaxLevel], [fldProductMinLevel2], [fldProductPicked], [fldProductShelfSize], [fldProductCounter], [fldProductLocationID], [fldProductCustCode], [fldProductNonInventory], [fldProductPackets], [fldProductPacked], [fldProductNutritionAllergens], [fldProductNutritionIngredients], [fldProductNutritionPotassium], [fldProductNutritionSodium], [fldProductNutritionSugars], [fldProductNutritionCarbTotal], [fldProductNutritionFat], [fldProductNutritionProtein], [fldProductNutritionEnergy], [fldProductNutritionSize], [fldProductNutritionServes], [fldProductCategoryID], [fldProductNutritionFatTotal], [fldProductPackedWeight], [fldPriceRetailCost], [fldPriceRetailPrice1], [fldPriceRetailPrice2], [fldPriceRetailPrice3], [fldPriceRetailPrice4], [fldPriceRetailPrice5], [fldPriceRetailPrice6], [fldProductRetailReadyDescription], [fldProductRetailReadyPackage], [fldProductPickedTarget], [fldProductPickedTargetWeight], [fldProductRetailReadyFixWeight], [fldPriceRetailPrice7], [fldPriceRetailPrice8], [fldPriceRetailPrice9], [fldPriceRetailPrice10], [fldProductPiecesDependent], [fldProductHideReplenishment], [fldProductWarningDays], [fldProductFrozen], [fldProductExport], [fldMSAYakinikuGradeID], [fldMSAShabuShabuGradeID], [ProductIsSynch], [ProductLabel] FROM [PRODUCT] ORDER BY " & strOrderBy

			Using scCommand As New SqlCommand(strQuery, scConnection, stTransaction)
				Using sdaAdapter As New SqlDataAdapter(scCommand)
					Dim dsDataSet As New clsDsPRODUCT
					' The same "PRODUCT" table mapping as the unsorted version, so both fill the
					' same typed table within the dataset.
					sdaAdapter.Fill(dsDataSet, "PRODUCT")
					Return dsDataSet
				End Using
			End Using

		Catch ex As System.Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException( _
				"clsDbPRODUCT.GetDataSet: Error retrieving data from table ""PRODUCT"": " & _
				ex.Message, ex)
		End Try
	End Function

	' ----------------------------------------------------------------------------------------------------
	''' <summary> Retrieves records from the "PRODUCT" table into a clsDsPRODUCT object.</summary>
	''' <param name="scConnection">The SqlConnection object to use.</param>
	''' <param name="aspParams">Search parameters. Used to filter results.</param>
	''' <returns>A clsDsPRODUCT object holding the results of the search.</returns>
	Friend Shared Function GetDataSet( _
			ByVal scConnection As SqlConnection, _
			ByVal stTransaction As SqlTransaction, _
			ByVal ParamArray aspParams As SqlParameter()) _
			As clsDsPRODUCT
		Try
			Dim astrWhere As New List(Of String)
            Dim strQuery As String = "SELECT [fldProductCode], [fldProductEANBarcode], [fldProductGeneralStatement], [fldProductDescription], [fldProductFixWeight], [fldProductMinWeight], [fldProductMaxWeight], [fldProductMSAGrade], [fldProductHungStyle], [fldMSAGrillGradeID], [fldMSACornGradeID], [fldMSARoastGradeID], [fldMSAStirFryGradeID], [fldMSASlowCookGradeID], [fldMSAThinSliceGradeID], [fldProductActive], [fldProductEnterPieces], [fldProductPrice], [fldProductUseExpiry], [fldProductTareWeight], [fldProductTypeID], [fldProductTax], [fldProductWeightBase], [fldSpecieCode], [fldProductPackage], [fldProductGrade], [fldProductAccountingCode], [fldProductMinLevel], [fldProductValue], [fldProductLevel], [fldProductPieces], [fldProductLevelWeight], [fldProductMaxLevel2], [fldProductLastWarning], [fldProductTriger], [fldProductLastPrint], [fldProductLevelDays2], [fldProductLevelDays], [fldProductMaxLevel], [fldProductMinLevel2], [fldProductPicked], [fldProductShelfSize], [fldProductCounter], [fldProductLocationID], [fldProductCustCode], [fldProductNonInventory], [fldProductPackets], [fldProductPacked], [fldProductNutritionAllergens], [fldProductNutritionIngredients], [fldProductNutritionPotassium], [fldProductNutritionSodium], [fldProductNutritionSugars], [fldProductNutritionCarbTotal], [fldProductNutritionFat], [fldProductNutritionProtein], [fldProductNutritionEnergy], [fldProductNutritionSize], [fldProductNutritionServes], [fldProductCategoryID], [fldProductNutritionFatTotal], [fldProductPackedWeight], [fldPriceRetailCost], [fldPriceRetailPrice1], [fldPriceRetailPrice2], [fldPriceRetailPrice3], [fldPriceRetailPrice4], [fldPriceRetailPrice5], [fldPriceRetailPrice6], [fldProductRetailReadyDescription], [fldProductRetailReadyPackage], [fldProductPickedTarget], [fldProductPickedTargetWeight], [fldProductRetailReadyFixWeight], [fldPriceRetailPrice7], [fldPriceRetailPrice8], [fldPriceRetailPrice9], [fldPriceRetailPrice10], [fldProductPiecesDependent], [fldProductHideReplenishment], [fldProductWarningDays], [fldProductFrozen], [fldProductExport], [fldMSAYakinikuGradeID], [fldMSAShabuShabuGradeID], [ProductIsSynch], [ProductLabel] FROM [PRODUCT]"

			' Each parameter supplies both the column name and the bound value, exactly as in
			' GetDataTableLikeSort. The leading '@' is checked for the same reason.
			For Each scParam As SqlParameter In aspParams
				If Not scParam.ParameterName.StartsWith("@") Then
					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & scParam.ParameterName)
				End If
				' Unlike GetDataTableLikeSort, strings are also compared with '='. A value like
				' "Beef%" matches only that literal text, not values starting with "Beef".
				astrWhere.Add("[" & scParam.ParameterName.Trim("@"c) & "] = " & scParam.ParameterName)
			Next scParam
			' An empty parameter array adds no WHERE, which makes this overload return the same
			' rows as the parameterless GetDataSet.
			If astrWhere.Count > 0 Then
				strQuery &= " WHERE " & Join(astrWhere.ToArray, " AND ")
			End If

			Using scCommand As New SqlCommand(strQuery, scConnection, stTransaction)
				' The caller's SqlParameter objects become part of this command's collection, so
				' use fresh instances per call.
				scCommand.Parameters.AddRange(aspParams)
				Using sdaAdapter As New SqlDataAdapter(scCommand)
					Dim dsDataSet As New clsDsPRODUCT
					' The filtered rows go into the dataset's "PRODUCT" table. No match leaves
					' that table empty.
					sdaAdapter.Fill(dsDataSet, "PRODUCT")
					Return dsDataSet
				End Using
			End Using
		Catch ex As System.Threading.ThreadAbortException
			Throw
		Catch ex As Exception
			Throw New ApplicationException( _
				"clsDbPRODUCT.GetDataSet: Error retrieving data from table ""PRODUCT"": " & _
				ex.Message, ex)
		End Try
	End Function

	''' <summary>
	''' Combines the exact-match filter of the parameterised GetDataSet with a caller-supplied ORDER
	''' BY. The WHERE clause is built first, and the sort text is appended after it.
	''' </summary>
	Friend Shared Function GetDataSetSort( _
			ByVal strOrderBy As String, _
			ByVal scConnection As SqlConnection, _
			ByVal stTransaction As SqlTransaction, _
			ByVal ParamArray aspParams As SqlParameter()) _
			As clsDsPRODUCT
		Try
			Dim astrWhere As New List(Of String)
            Dim strQuery As String = "SELECT [fldProductCode], [fldProductEANBarcode], [fldProductGeneralStatement], [fldProductDescription], [fldProductFixWeight], [fldProductMinWeight], [fldProductMaxWeight], [fldProductMSAGrade], [fldProductHungStyle], [fldMSAGrillGradeID], [fldMSACornGradeID], [fldMSARoastGradeID], [fldMSAStirFryGradeID], [fldMSASlowCookGradeID], [fldMSAThinSliceGradeID], [fldProductActive], [fldProductEnterPieces], [fldProductPrice], [fldProductUseExpiry], [fldProductTareWeight], [fldProductTypeID], [fldProductTax], [fldProductWeightBase], [fldSpecieCode], [fldProductPackage], [fldProductGrade], [fldProductAccountingCode], [fldProductMinLevel], [fldProductValue], [fldProductLevel], [fldProductPieces], [fldProductLevelWeight], [fldProductMaxLevel2], [fldProductLastWarning], [fldProductTriger], [fldProductLastPrint], [fldProductLevelDays2], [fldProductLevelDays], [fldProductMaxLevel], [fldProductMinLevel2], [fldProductPicked], [fldProductShelfSize], [fldProductCounter], [fldProductLocationID], [fldProductCustCode], [fldProductNonInventory], [fldProductPackets], [fldProductPacked], [fldProductNutritionAllergens], [fldProductNutritionIngredients], [fldProductNutritionPotassium], [fldProductNutritionSodium], [fldProductNutritionSugars], [fldProductNutritionCarbTotal], [fldProductNutritionFat], [fldProductNutritionProtein], [fldProductNutritionEnergy], [fldProductNutritionSize], [fldProductNutritionServes], [fldProductCategoryID], [fldProductNutritionFatTotal], [fldProductPackedWeight], [fldPriceRetailCost], [fldPriceRetailPrice1], [fldPriceRetailPrice2], [fldPriceRetailPrice3], [fldPriceRetailPrice4], [fldPriceRetailPrice5], [fldPriceRetailPrice6], [fldProductRetailReadyDescription], [fldProductRetailReadyPackage], [fldProductPickedTarget], [fldProductPickedTargetWeight], [fldProductRetailReadyFixWeight], [fldPriceRetailPrice7], [fldPriceRetailPrice8], [fldPriceRetailPrice9], [fldPriceRetailPrice10], [fldProductPiecesDependent], [fldProductHideReplenishment], [fldProductWarningDays], [fldProductFrozen], [fldProductExport], [fldMSAYakinikuGradeID], [fldMSAShabuShabuGradeID], [ProductIsSynch], [ProductLabel] FROM [PRODUCT]"

			For Each scParam As SqlParameter In aspParams
				If Not scParam.ParameterName.StartsWith("@") Then
					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & scParam.ParameterName)
				End If
				' The equality-only rule applies here too. For example, @fldProductTypeID = 3 and
				' @fldProductActive = True give "WHERE [fldProductTypeID] = @fldProductTypeID AND
				' [fldProductActive] = @fldProductActive".
				astrWhere.Add("[" & scParam.ParameterName.Trim("@"c) & "] = " & scParam.ParameterName)
			Next scParam
			If astrWhere.Count > 0 Then
				strQuery &= " WHERE " & Join(astrWhere.ToArray, " AND ")
			End If
			' ORDER BY must come after the WHERE clause in the SQL text, which is why it is
			' appended only once the conditions are in place.
			strQuery &= " ORDER BY " & strOrderBy

			Using scCommand As New SqlCommand(strQuery, scConnection, stTransaction)
				' The parameters are bound after the text is final. Each placeholder in the WHERE
				' clause has a bound value because both come from the same array.
				scCommand.Parameters.AddRange(aspParams)
				Using sdaAdapter As New SqlDataAdapter(scCommand)
					Dim dsDataSet As New clsDsPRODUCT
					' Fill opens and closes the connection only if it was closed on entry.
					' Otherwise the caller's connection state is left as it was.
					sdaAdapter.Fill(dsDataSet, "PRODUCT")
					Return dsDataSet
				End Using
			End Using
		Catch ex As System.Threading.ThreadAbortException
			' Rethrowing keeps a thread abort distinct from ordinary data errors, which all become
			' ApplicationException below.
			Throw
		Catch ex As Exception
			' The wrapper keeps the SQL error as InnerException, so callers can still inspect it,
			' for example a SqlException caused by an unknown column in strOrderBy.
			Throw New ApplicationException( _
				"clsDbPRODUCT.GetDataSet: Error retrieving data from table ""PRODUCT"": " & _
				ex.Message, ex)
		End Try
	End Function

#End Region

End Class
