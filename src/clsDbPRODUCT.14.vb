' Reads rows of the PRODUCT table into typed containers. Each method builds one SELECT over the
' same fixed column list and runs it through a SqlDataAdapter on the caller's connection.
' GetDataTableSort loads rows matching one product code into a clsDtPRODUCT. The GetDataSet family
' fills the "PRODUCT" table of a new clsDsPRODUCT, either unfiltered or filtered by a WHERE clause
' built from the names of the SqlParameters passed in; the Like variants turn String-valued
' criteria into LIKE tests, and the Sort variants append a caller-supplied ORDER BY after any
' WHERE. The methods share no state, and every failure except a thread abort is rethrown as an
' ApplicationException wrapping the original.
Partial Friend NotInheritable Class clsDbPRODUCT

#Region "Public"

#Region "Data Retrieval Procedures"

#Region "Typed DataTable"

#Region "GetDataTableSort"
	''' <summary>
	''' Retrieve data from table "PRODUCT" and return results in a clsDtPRODUCT object. 
	''' </summary>
	''' <param name="strOrderBy">SQL ORDER BY clause, or String.Empty for no sort</param>
	''' <param name="scConnection">SqlConnection to be used for data retrieval</param>
	''' <param name="strfldProductCode">See <see cref="clsDtPRODUCT.fldProductCodeColumn"/>.</param>
	''' <returns>clsDtPRODUCT containing retrieved data.</returns>
	Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlClient.SqlConnection, _
																ByVal strfldProductCode As String) As clsDtPRODUCT

		' The statement is kept as a string because the ORDER BY text is only known at call time
		' and has to be appended before the command is created.
		Dim sqlCommandText As String
		Dim dtData As clsDtPRODUCT

		' Building the SQL, creating the command and filling the table all sit in one Try, so a
		' failure at any of these steps goes through the same pair of catch blocks below.
		Try
			'  Build SQL SELECT command
			sqlCommandText = "SELECT [fldProductCode], [fldProductEANBarcode], [fldProductGeneralStatement], [fldProductDescription], " & _
																"[fldProductFixWeight], [fldProductMinWeight], [fldProductMaxWeight], [fldProductMSAGrade], " & _
																"[fldProductHungStyle], [fldMSAGrillGradeID], [fldMSACornGradeID], [fldMSARoastGradeID], " & _
																"[fldMSAStirFryGradeID], [fldMSASlowCookGradeID], [fldMSAThinSliceGradeID], [fldProductActive], " & _
																"[fldProductEnterPieces], [fldProductPrice], [fldProductUseExpiry], [fldProductTareWeight], " & _
																"[fldProductTypeID], [fldProductTax], [fldProductWeightBase], [fldSpecieCode], [fldProductPackage], " & _
																"[fldProductGrade], [fldProductAccountingCode], [fldProductMinLevel], [fldProductValue], " & _
																"[fldProductLevel], [fldProductPieces], [fldProductLevelWeight], [fldProductMaxLevel2], " & _
																"[fldProductLastWarning], [fldProductTriger], [fldProductLastPrint], [fldProductLevelDays2], " & _
																"[fldProductLevelDays], [fldProductMaxLevel], [fldProductMinLevel2], [fldProductPicked], " & _
																"[fldProductShelfSize], [fldProductCounter], [fldProductLocationID], [fldProductCustCode], " & _
																"[fldProductNonInventory], [fldProductPackets], [fldProductPacked], [fldProductNutritionAllergens], " & _
																"[fldProductNutritionIngredients], [fldProductNutritionPotassium], " & _
																"[fldProductNutritionSodium], [fldProductNutritionSugars], [fldProductNutritionCarbTotal], " & _
																"[fldProductNutritionFat], [fldProductNutritionProtein], " & _
																"[fldProductNutritionEnergy], [fldProductNutritionSize], [fldProductNutritionServes], [fldProductCategoryID], " & _
																"[fldProductNutritionFatTotal], " & _
																"[fldProductPackedWeight], [fldPriceRetailCost], [fldPriceRetailPrice1], [fldPriceRetailPrice2], [fldPriceRetailPrice3], " & _
																"[fldPriceRetailPrice4], [fldPriceRetailPrice5], [fldPriceRetailPrice6], [fldProductRetailReadyDescription], " & _
																"[fldProductRetailReadyPackage], [fldProductPickedTarget], [fldProductPickedTargetWeight], " & _
																"[fldProductRetailReadyFixWeight], " & _
																"[fldPriceRetailPrice7], [fldPriceRetailPrice8], [fldPriceRetailPrice9], [fldPriceRetailPrice10], " & _
																"[fldProductPiecesDependent], [fldProductHideReplenishment], [fldProductWarningDays], [fldProductFrozen], " & _
																"[fldProductExport], [fldMSAYakinikuGradeID], [fldMSAShabuShabuGradeID], [ProductIsSynch], " & _
																"[ProductLabel] " & _
																"FROM [PRODUCT] " & _
																"WHERE [fldProductCode] = @fldProductCode"

			' ORDER BY must come after the WHERE clause already in the text, as SQL requires.
			' Nothing or an empty string skips it, and the rows then come back in whatever order
			' the server chooses. The text is inserted as given, so it has to be valid SQL for
			' this table, e.g. "[fldProductDescription] DESC".
			If Not String.IsNullOrEmpty(strOrderBy) Then
				sqlCommandText &= " ORDER BY " & strOrderBy
			End If

			'  Define ADO.NET objects
			Using cmdToExecute As SqlClient.SqlCommand = New SqlClient.SqlCommand(sqlCommandText, scConnection)
				' The product code is sent as a parameter value rather than joined into the text,
				' so the statement itself never changes between calls. AddWithValue infers the SQL
				' type of the parameter from the .NET String it receives.
				cmdToExecute.Parameters.AddWithValue("@fldProductCode", strfldProductCode)

				'  Fill table
                Using sdaAdapter =
                  New SqlClient.SqlDataAdapter(cmdToExecute)
                    ' A new typed table is created on each call, so every caller gets its own
                    ' instance.
                    dtData = New clsDtPRODUCT()
                    ' Fill opens the connection if it is closed and closes it again afterwards; a
                    ' connection that is already open is left open for the caller. When no row has
                    ' the given code, the table comes back with zero rows rather than Nothing.
                    sdaAdapter.Fill(dtData)
                End Using
            End Using

        Catch ex As Threading.ThreadAbortException
            ' This catch comes before the general one so that a thread abort is rethrown unchanged
            ' instead of being wrapped. The order of the catch clauses matters, because the first
            ' matching clause wins.
            Throw

		Catch ex As Exception
			' Any other failure, such as a connection error, bad ORDER BY text or a missing
			' column, becomes an ApplicationException. Its message carries a label and the
			' original message, and its InnerException keeps the original error and stack trace.
			Throw New ApplicationException("clsDbPRODUCT.GetDataTable: " & _
																		 "Error retrieving data from table ""PRODUCT"": " & ex.Message, ex)
		End Try

        ' This line is reached only when the Try completed, because both catch blocks throw. The
        ' returned table is therefore always the filled one, even if it is empty.
        Return dtData
    End Function
#End Region


#End Region

#Region "Data Retrieval based on Table Indexes"
#Region "GetDataSet"

	''' <summary>
	''' Retrieve data from table "PRODUCT" and return results in a clsDsPRODUCT object.
	''' </summary>
	''' <param name="scConnection">SqlConnection to be used for data retrieval</param>
	''' <returns>clsDsPRODUCT containing retrieved data</returns>
	Friend Shared Function GetDataSet(ByVal scConnection As SqlClient.SqlConnection) As clsDsPRODUCT

    Dim sqlCommandText As String
    ' The typed dataset is returned to the caller, who owns it from then on; nothing in this class
    ' keeps a reference to it.
    Dim dsData As clsDsPRODUCT

    ' There is no WHERE and no ORDER BY, so every row of PRODUCT is loaded into memory, and the
    ' cost grows with the size of the table.
    Try
      '  Build SQL SELECT command
      sqlCommandText = "SELECT [fldProductCode], [fldProductEANBarcode], [fldProductGeneralStatement], [fldProductDescription], " & _
																"[fldProductFixWeight], [fldProductMinWeight], [fldProductMaxWeight], [fldProductMSAGrade], " & _
																"[fldProductHungStyle], [fldMSAGrillGradeID], [fldMSACornGradeID], [fldMSARoastGradeID], " & _
																"[fldMSAStirFryGradeID], [fldMSASlowCookGradeID], [fldMSAThinSliceGradeID], [fldProductActive], " & _
																"[fldProductEnterPieces], [fldProductPrice], [fldProductUseExpiry], [fldProductTareWeight], " & _
																"[fldProductTypeID], [fldProductTax], [fldProductWeightBase], [fldSpecieCode], [fldProductPackage], " & _
																"[fldProductGrade], [fldProductAccountingCode], [fldProductMinLevel], [fldProductValue], " & _
																"[fldProductLevel], [fldProductPieces], [fldProductLevelWeight], [fldProductMaxLevel2], " & _
																"[fldProductLastWarning], [fldProductTriger], [fldProductLastPrint], [fldProductLevelDays2], " & _
																"[fldProductLevelDays], [fldProductMaxLevel], [fldProductMinLevel2], [fldProductPicked], " & _
																"[fldProductShelfSize], [fldProductCounter], [fldProductLocationID], [fldProductCustCode], " & _
																"[fldProductNonInventory], [fldProductPackets], [fldProductPacked], [fldProductNutritionAllergens], " & _
																"[fldProductNutritionIngredients], [fldProductNutritionPotassium], " & _
																"[fldProductNutritionSodium], [fldProductNutritionSugars], [fldProductNutritionCarbTotal], " & _
																"[fldProductNutritionFat], [fldProductNutritionProtein], " & _
																"[fldProductNutritionEnergy], [fldProductNutritionSize], [fldProductNutritionServes], [fldProductCategoryID], " & _
																"[fldProductNutritionFatTotal], " & _
																"[fldProductPackedWeight], [fldPriceRetailCost], [fldPriceRetailPrice1], [fldPriceRetailPrice2], [fldPriceRetailPrice3], " & _
																"[fldPriceRetailPrice4], [fldPriceRetailPrice5], [fldPriceRetailPrice6], [fldProductRetailReadyDescription], " & _
																"[fldProductRetailReadyPackage], [fldProductPickedTarget], [fldProductPickedTargetWeight], " & _
																"[fldProductRetailReadyFixWeight], " & _
																"[fldPriceRetailPrice7], [fldPriceRetailPrice8], [fldPriceRetailPrice9], [fldPriceRetailPrice10], " & _
																"[fldProductPiecesDependent], [fldProductHideReplenishment], [fldProductWarningDays], [fldProductFrozen], " & _
																"[fldProductExport], [fldMSAYakinikuGradeID], [fldMSAShabuShabuGradeID], [ProductIsSynch], " & _
																"[ProductLabel] " & _
																"FROM [PRODUCT]"

      '  Define ADO.NET objects
      Using cmdToExecute As SqlClient.SqlCommand = New SqlClient.SqlCommand(sqlCommandText, scConnection)

        '  Fill dataset
        Using sdaAdapter =
          New SqlClient.SqlDataAdapter(cmdToExecute)
          ' A fresh dataset is created on each call, so results from separate calls never share
          ' tables or rows.
          dsData = New clsDsPRODUCT()
          ' Passing "PRODUCT" makes Fill put the rows into the dataset table of that name instead
          ' of a default table named "Table". The columns the SELECT returns are matched to that
          ' table's columns by name.
          sdaAdapter.Fill(dsData, "PRODUCT")
        End Using
      End Using

    Catch ex As Threading.ThreadAbortException
      ' A thread abort passes straight through, as in the other methods.
      Throw

    Catch ex As Exception
      ' Other errors are wrapped with the original kept as InnerException, so callers only need to
      ' catch ApplicationException.
      Throw New ApplicationException("clsDbPRODUCT.GetDataSet: " & _
                                     "Error retrieving data from table ""PRODUCT"": " & ex.Message, ex)
    End Try

    ' This line is reached only after a successful fill; zero matching rows give an empty
    ' "PRODUCT" table, not Nothing.
    Return dsData

  End Function


	''' <summary>
	''' Retrieve data from table "PRODUCT" and return results in a clsDsPRODUCT object.
	''' </summary>
	''' <param name="strOrderBy">SQL ORDER BY clause, or String.Empty for no sort</param>
	''' <param name="scConnection">SqlConnection to be used for data retrieval</param>
	''' <returns>clsDsPRODUCT containing retrieved data</returns>
	Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal scConnection As SqlClient.SqlConnection) As clsDsPRODUCT

		Dim sqlCommandText As String
		' This variant builds the same full-table SELECT as the single-argument GetDataSet, with
		' optional sorting added.
		Dim dsData As clsDsPRODUCT

		' The sort text is appended inside the Try, so a bad ORDER BY only fails when Fill runs,
		' and it then surfaces as a wrapped ApplicationException.
		Try
			'  Build SQL SELECT command
			sqlCommandText = "SELECT [fldProductCode], [fldProductEANBarcode], [fldProductGeneralStatement], [fldProductDescription], " & _
																"[fldProductFixWeight], [fldProductMinWeight], [fldProductMaxWeight], [fldProductMSAGrade], " & _
																"[fldProductHungStyle], [fldMSAGrillGradeID], [fldMSACornGradeID], [fldMSARoastGradeID], " & _
																"[fldMSAStirFryGradeID], [fldMSASlowCookGradeID], [fldMSAThinSliceGradeID], [fldProductActive], " & _
																"[fldProductEnterPieces], [fldProductPrice], [fldProductUseExpiry], [fldProductTareWeight], " & _
																"[fldProductTypeID], [fldProductTax], [fldProductWeightBase], [fldSpecieCode], [fldProductPackage], " & _
																"[fldProductGrade], [fldProductAccountingCode], [fldProductMinLevel], [fldProductValue], " & _
																"[fldProductLevel], [fldProductPieces], [fldProductLevelWeight], [fldProductMaxLevel2], " & _
																"[fldProductLastWarning], [fldProductTriger], [fldProductLastPrint], [fldProductLevelDays2], " & _
																"[fldProductLevelDays], [fldProductMaxLevel], [fldProductMinLevel2], [fldProductPicked], " & _
																"[fldProductShelfSize], [fldProductCounter], [fldProductLocationID], [fldProductCustCode], " & _
																"[fldProductNonInventory], [fldProductPackets], [fldProductPacked], [fldProductNutritionAllergens], " & _
																"[fldProductNutritionIngredients], [fldProductNutritionPotassium], " & _
																"[fldProductNutritionSodium], [fldProductNutritionSugars], [fldProductNutritionCarbTotal], " & _
																"[fldProductNutritionFat], [fldProductNutritionProtein], " & _
																"[fldProductNutritionEnergy], [fldProductNutritionSize], [fldProductNutritionServes], [fldProductCategoryID], " & _
																"[fldProductNutritionFatTotal], " & _
																"[fldProductPackedWeight], [fldPriceRetailCost], [fldPriceRetailPrice1], [fldPriceRetailPrice2], [fldPriceRetailPrice3], " & _
																"[fldPriceRetailPrice4], [fldPriceRetailPrice5], [fldPriceRetailPrice6], [fldProductRetailReadyDescription], " & _
																"[fldProductRetailReadyPackage], [fldProductPickedTarget], [fldProductPickedTargetWeight], " & _
																"[fldProductRetailReadyFixWeight], " & _
																"[fldPriceRetailPrice7], [fldPriceRetailPrice8], [fldPriceRetailPrice9], [fldPriceRetailPrice10], " & _
																"[fldProductPiecesDependent], [fldProductHideReplenishment], [fldProductWarningDays], [fldProductFrozen], " & _
																"[fldProductExport], [fldMSAYakinikuGradeID], [fldMSAShabuShabuGradeID], [ProductIsSynch], " & _
																"[ProductLabel] " & _
																"FROM [PRODUCT]"

			' No WHERE clause exists here, so ORDER BY follows FROM directly, e.g. "... FROM
			' [PRODUCT] ORDER BY [fldProductCode]". Nothing or an empty string leaves the rows
			' unsorted.
			If Not String.IsNullOrEmpty(strOrderBy) Then
				sqlCommandText &= " ORDER BY " & strOrderBy
			End If

			'  Define ADO.NET objects
			Using cmdToExecute As SqlClient.SqlCommand = New SqlClient.SqlCommand(sqlCommandText, scConnection)

				'  Fill dataset
				Using sdaAdapter = New SqlClient.SqlDataAdapter(cmdToExecute)

					' A new dataset per call, as in GetDataSet.
					dsData = New clsDsPRODUCT()
					' The rows land in the dataset table named "PRODUCT", in the order the server
					' returned them, which follows strOrderBy when one was given.
					sdaAdapter.Fill(dsData, "PRODUCT")

				End Using
			End Using

        Catch ex As Threading.ThreadAbortException
            ' A thread abort is rethrown unchanged.
            Throw

        Catch ex As Exception
            ' Every other error is wrapped, with the original kept as InnerException.
            Throw New ApplicationException("clsDbPRODUCT.GetDataSet: " & _
                                           "Error retrieving data from table ""PRODUCT"": " & ex.Message, ex)
        End Try

        ' This line is reached only when the fill succeeded.
        Return dsData
    End Function

    ''' <summary>
    ''' Retrieve data from table "PRODUCT" using the specified search criteria,
    '''   returning results in a clsDsPRODUCT object.
    ''' </summary>
    ''' <param name="scConnection">SqlConnection to be used for data retrieval</param>
    ''' <param name="aspParams">SqlParameters representing SQL command parameters required 
    '''   to search criteria</param>
    ''' <returns>clsDsPRODUCT containing retrieved data</returns>
    Friend Shared Function GetDataSet(ByVal scConnection As SqlClient.SqlConnection,
                                               ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDsPRODUCT

        Dim sqlCommandText As String
        Dim dsData As clsDsPRODUCT
        ' Holds one "[column] = @name" condition per parameter. The conditions are later joined
        ' with AND, so a row must satisfy every criterion to be returned.
        Dim astrClauses As List(Of String)
        Dim spParam As SqlClient.SqlParameter

        Try
            ' The list is built fresh on each call, so no conditions carry over between calls.
            astrClauses = New List(Of String)
            '  Build SQL SELECT command
            sqlCommandText = "SELECT [fldProductCode], [fldProductEANBarcode], [fldProductGeneralStatement], [fldProductDescription], " & _
																"[fldProductFixWeight], [fldProductMinWeight], [fldProductMaxWeight], [fldProductMSAGrade], " & _
																"[fldProductHungStyle], [fldMSAGrillGradeID], [fldMSACornGradeID], [fldMSARoastGradeID], " & _
																"[fldMSAStirFryGradeID], [fldMSASlowCookGradeID], [fldMSAThinSliceGradeID], [fldProductActive], " & _
																"[fldProductEnterPieces], [fldProductPrice], [fldProductUseExpiry], [fldProductTareWeight], " & _
																"[fldProductTypeID], [fldProductTax], [fldProductWeightBase], [fldSpecieCode], [fldProductPackage], " & _
																"[fldProductGrade], [fldProductAccountingCode], [fldProductMinLevel], [fldProductValue], " & _
																"[fldProductLevel], [fldProductPieces], [fldProductLevelWeight], [fldProductMaxLevel2], " & _
																"[fldProductLastWarning], [fldProductTriger], [fldProductLastPrint], [fldProductLevelDays2], " & _
																"[fldProductLevelDays], [fldProductMaxLevel], [fldProductMinLevel2], [fldProductPicked], " & _
																"[fldProductShelfSize], [fldProductCounter], [fldProductLocationID], [fldProductCustCode], " & _
																"[fldProductNonInventory], [fldProductPackets], [fldProductPacked], [fldProductNutritionAllergens], " & _
																"[fldProductNutritionIngredients], [fldProductNutritionPotassium], " & _
																"[fldProductNutritionSodium], [fldProductNutritionSugars], [fldProductNutritionCarbTotal], " & _
																"[fldProductNutritionFat], [fldProductNutritionProtein], " & _
																"[fldProductNutritionEnergy], [fldProductNutritionSize], [fldProductNutritionServes], [fldProductCategoryID], " & _
																"[fldProductNutritionFatTotal], " & _
																"[fldProductPackedWeight], [fldPriceRetailCost], [fldPriceRetailPrice1], [fldPriceRetailPrice2], [fldPriceRetailPrice3], " & _
																"[fldPriceRetailPrice4], [fldPriceRetailPrice5], [fldPriceRetailPrice6], [fldProductRetailReadyDescription], " & _
																"[fldProductRetailReadyPackage], [fldProductPickedTarget], [fldProductPickedTargetWeight], " & _
																"[fldProductRetailReadyFixWeight], " & _
																"[fldPriceRetailPrice7], [fldPriceRetailPrice8], [fldPriceRetailPrice9], [fldPriceRetailPrice10], " & _
																"[fldProductPiecesDependent], [fldProductHideReplenishment], [fldProductWarningDays], [fldProductFrozen], " & _
																"[fldProductExport], [fldMSAYakinikuGradeID], [fldMSAShabuShabuGradeID], [ProductIsSynch], " & _
																"[ProductLabel] " & _
																"FROM [PRODUCT]"

            '  append WHERE clause
            For Each spParam In aspParams
                ' The column name is taken from the parameter name, so each ParameterName must be
                ' "@" followed by an exact PRODUCT column name. A name without "@" is rejected
                ' here before any SQL runs. Because this throw is inside the Try, the general
                ' catch wraps it again, and callers see an ApplicationException whose
                ' InnerException holds this message.
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                ' Trim("@"c) removes "@" from both ends of the name. For example, "@fldSpecieCode"
                ' gives "[fldSpecieCode] = @fldSpecieCode", and the parameter then supplies the
                ' value for its own placeholder.
                astrClauses.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next spParam

            ' An empty ParamArray leaves the list empty and adds no WHERE. The call then returns
            ' every row, just like the single-argument GetDataSet.
            If astrClauses.Count > 0 Then
                ' Example: parameters @fldProductActive and @fldSpecieCode produce " WHERE
                ' [fldProductActive] = @fldProductActive AND [fldSpecieCode] = @fldSpecieCode".
                sqlCommandText &= " WHERE " & Join(astrClauses.ToArray, " AND ")
            End If

            '  Define ADO.NET objects
            Using cmdToExecute As SqlClient.SqlCommand = New SqlClient.SqlCommand(sqlCommandText, scConnection)

                ' The same parameter objects that named the conditions are attached to the
                ' command, so each placeholder gets its value. ADO.NET rejects a parameter that is
                ' still held in another command's collection, so callers should pass new parameter
                ' objects on each call.
                cmdToExecute.Parameters.AddRange(aspParams)

                '  Fill dataset
                Using sdaAdapter = New SqlClient.SqlDataAdapter(cmdToExecute)

                    ' A new dataset per call.
                    dsData = New clsDsPRODUCT()
                    ' Fill runs the filtered SELECT and puts the matching rows into the dataset
                    ' table named "PRODUCT". When nothing matches, that table comes back empty.
                    sdaAdapter.Fill(dsData, "PRODUCT")

                End Using
            End Using

        Catch ex As Threading.ThreadAbortException
            ' A thread abort is rethrown unchanged.
            Throw

		Catch ex As Exception
			' The wrapping also covers the missing-"@" error thrown above, which then ends up as
			' the InnerException.
			Throw New ApplicationException("clsDbPRODUCT.GetDataSet: " & _
																		 "Error retrieving data from table ""PRODUCT"": " & ex.Message, ex)
		End Try

		' This line is reached only when the fill succeeded.
		Return dsData
	End Function

    ''' <summary>
    ''' Retrieve data from table "PRODUCT" using the specified search criteria,
    '''   returning results in a clsDsPRODUCT object.
    ''' </summary>
    ''' <param name="strOrderBy">SQL ORDER BY clause, or String.Empty for no sort</param>
    ''' <param name="scConnection">SqlConnection to be used for data retrieval</param>
    ''' <param name="aspParams">SqlParameters representing SQL command parameters required 
    '''   to search criteria</param>
    ''' <returns>clsDsPRODUCT containing retrieved data</returns>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal scConnection As SqlClient.SqlConnection,
                                               ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDsPRODUCT

        Dim sqlCommandText As String
        Dim dsData As clsDsPRODUCT
        Dim astrClauses As List(Of String)
        ' Loop variable for the parameters, read only to build the text of the WHERE clause.
        Dim spParam As SqlClient.SqlParameter

        Try
            ' A fresh clause list per call, as in the unsorted overload.
            astrClauses = New List(Of String)
            '  Build SQL SELECT command
            sqlCommandText = "SELECT [fldProductCode], [fldProductEANBarcode], [fldProductGeneralStatement], [fldProductDescription], " & _
																"[fldProductFixWeight], [fldProductMinWeight], [fldProductMaxWeight], [fldProductMSAGrade], " & _
																"[fldProductHungStyle], [fldMSAGrillGradeID], [fldMSACornGradeID], [fldMSARoastGradeID], " & _
																"[fldMSAStirFryGradeID], [fldMSASlowCookGradeID], [fldMSAThinSliceGradeID], [fldProductActive], " & _
																"[fldProductEnterPieces], [fldProductPrice], [fldProductUseExpiry], [fldProductTareWeight], " & _
																"[fldProductTypeID], [fldProductTax], [fldProductWeightBase], [fldSpecieCode], [fldProductPackage], " & _
																"[fldProductGrade], [fldProductAccountingCode], [fldProductMinLevel], [fldProductValue], " & _
																"[fldProductLevel], [fldProductPieces], [fldProductLevelWeight], [fldProductMaxLevel2], " & _
																"[fldProductLastWarning], [fldProductTriger], [fldProductLastPrint], [fldProductLevelDays2], " & _
																"[fldProductLevelDays], [fldProductMaxLevel], [fldProductMinLevel2], [fldProductPicked], " & _
																"[fldProductShelfSize], [fldProductCounter], [fldProductLocationID], [fldProductCustCode], " & _
																"[fldProductNonInventory], [fldProductPackets], [fldProductPacked], [fldProductNutritionAllergens], " & _
																"[fldProductNutritionIngredients], [fldProductNutritionPotassium], " & _
																"[fldProductNutritionSodium], [fldProductNutritionSugars], [fldProductNutritionCarbTotal], " & _
																"[fldProductNutritionFat], [fldProductNutritionProtein], " & _
																"[fldProductNutritionEnergy], [fldProductNutritionSize], [fldProductNutritionServes], [fldProductCategoryID], " & _
																"[fldProductNutritionFatTotal], " & _
																"[fldProductPackedWeight], [fldPriceRetailCost], [fldPriceRetailPrice1], [fldPriceRetailPrice2], [fldPriceRetailPrice3], " & _
																"[fldPriceRetailPrice4], [fldPriceRetailPrice5], [fldPriceRetailPrice6], [fldProductRetailReadyDescription], " & _
																"[fldProductRetailReadyPackage], [fldProductPickedTarget], [fldProductPickedTargetWeight], " & _
																"[fldProductRetailReadyFixWeight], " & _
																"[fldPriceRetailPrice7], [fldPriceRetailPrice8], [fldPriceRetailPrice9], [fldPriceRetailPrice10], " & _
																"[fldProductPiecesDependent], [fldProductHideReplenishment], [fldProductWarningDays], [fldProductFrozen], " & _
																"[fldProductExport], [fldMSAYakinikuGradeID], [fldMSAShabuShabuGradeID], [ProductIsSynch], " & _
																"[ProductLabel] " & _
																"FROM [PRODUCT]"

            '  append WHERE clause
            For Each spParam In aspParams
                ' Each parameter name must start with "@" because it doubles as both the column
                ' name and the SQL placeholder. Failing that, the call stops before the command is
                ' created.
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                ' The condition has the form "[name without @] = @name", so the column name and
                ' the placeholder always stay paired.
                astrClauses.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next spParam

            ' The WHERE clause is added only when at least one parameter was passed; otherwise the
            ' statement reads the whole table, and only the sorting applies.
            If astrClauses.Count > 0 Then
                sqlCommandText &= " WHERE " & Join(astrClauses.ToArray, " AND ")
            End If

            If Not String.IsNullOrEmpty(strOrderBy) Then
                ' ORDER BY is appended after WHERE, as SQL requires. Example: strOrderBy
                ' "[fldProductDescription]" with one parameter @fldProductActive ends the text
                ' with " WHERE [fldProductActive] = @fldProductActive ORDER BY
                ' [fldProductDescription]".
                sqlCommandText &= " ORDER BY " & strOrderBy
            End If

            '  Define ADO.NET objects
            Using cmdToExecute As SqlClient.SqlCommand = New SqlClient.SqlCommand(sqlCommandText, scConnection)

                ' Attaches the caller's parameters so each placeholder in the WHERE clause has a
                ' value; the ORDER BY text takes no parameters.
                cmdToExecute.Parameters.AddRange(aspParams)

                '  Fill dataset
                Using sdaAdapter = New SqlClient.SqlDataAdapter(cmdToExecute)

                    ' A new dataset per call.
                    dsData = New clsDsPRODUCT()
                    ' The sorted and filtered rows go into the dataset table named "PRODUCT".
                    sdaAdapter.Fill(dsData, "PRODUCT")

                End Using
            End Using

        Catch ex As Threading.ThreadAbortException
            ' A thread abort is rethrown unchanged.
            Throw

		Catch ex As Exception
			' Any other failure is wrapped, with the original kept as InnerException.
			Throw New ApplicationException("clsDbPRODUCT.GetDataSet: " & _
																		 "Error retrieving data from table ""PRODUCT"": " & ex.Message, ex)
		End Try

		' This line is reached only after a successful fill.
		Return dsData
	End Function

    ''' <summary>
    ''' Retrieve data from table "PRODUCT" using the specified search criteria 
    '''   (SQL wildcards permitted),
    '''   returning results in a clsDsPRODUCT object.
    ''' </summary>
    ''' <param name="scConnection">SqlConnection to be used for data retrieval</param>
    ''' <param name="aspParams">SqlParameters representing SQL command parameters required 
    '''   to search criteria</param>
    ''' <returns>clsDsPRODUCT containing retrieved data</returns>
    Friend Shared Function GetDataSetLike(ByVal scConnection As SqlClient.SqlConnection,
                                               ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDsPRODUCT

        Dim sqlCommandText As String
        Dim dsData As clsDsPRODUCT
        Dim astrClauses As List(Of String)
        ' Each parameter's Value decides whether its condition uses LIKE or "=".
        Dim spParam As SqlClient.SqlParameter

        Try
            ' A fresh clause list per call.
            astrClauses = New List(Of String)
            '  Build SQL SELECT command
            sqlCommandText = "SELECT [fldProductCode], [fldProductEANBarcode], [fldProductGeneralStatement], [fldProductDescription], " & _
																"[fldProductFixWeight], [fldProductMinWeight], [fldProductMaxWeight], [fldProductMSAGrade], " & _
																"[fldProductHungStyle], [fldMSAGrillGradeID], [fldMSACornGradeID], [fldMSARoastGradeID], " & _
																"[fldMSAStirFryGradeID], [fldMSASlowCookGradeID], [fldMSAThinSliceGradeID], [fldProductActive], " & _
																"[fldProductEnterPieces], [fldProductPrice], [fldProductUseExpiry], [fldProductTareWeight], " & _
																"[fldProductTypeID], [fldProductTax], [fldProductWeightBase], [fldSpecieCode], [fldProductPackage], " & _
																"[fldProductGrade], [fldProductAccountingCode], [fldProductMinLevel], [fldProductValue], " & _
																"[fldProductLevel], [fldProductPieces], [fldProductLevelWeight], [fldProductMaxLevel2], " & _
																"[fldProductLastWarning], [fldProductTriger], [fldProductLastPrint], [fldProductLevelDays2], " & _
																"[fldProductLevelDays], [fldProductMaxLevel], [fldProductMinLevel2], [fldProductPicked], " & _
																"[fldProductShelfSize], [fldProductCounter], [fldProductLocationID], [fldProductCustCode], " & _
																"[fldProductNonInventory], [fldProductPackets], [fldProductPacked], [fldProductNutritionAllergens], " & _
																"[fldProductNutritionIngredients], [fldProductNutritionPotassium], " & _
																"[fldProductNutritionSodium], [fldProductNutritionSugars], [fldProductNutritionCarbTotal], " & _
																"[fldProductNutritionFat], [fldProductNutritionProtein], " & _
																"[fldProductNutritionEnergy], [fldProductNutritionSize], [fldProductNutritionServes], [fldProductCategoryID], " & _
																"[fldProductNutritionFatTotal], " & _
																"[fldProductPackedWeight], [fldPriceRetailCost], [fldPriceRetailPrice1], [fldPriceRetailPrice2], [fldPriceRetailPrice3], " & _
																"[fldPriceRetailPrice4], [fldPriceRetailPrice5], [fldPriceRetailPrice6], [fldProductRetailReadyDescription], " & _
																"[fldProductRetailReadyPackage], [fldProductPickedTarget], [fldProductPickedTargetWeight], " & _
																"[fldProductRetailReadyFixWeight], " & _
																"[fldPriceRetailPrice7], [fldPriceRetailPrice8], [fldPriceRetailPrice9], [fldPriceRetailPrice10], " & _
																"[fldProductPiecesDependent], [fldProductHideReplenishment], [fldProductWarningDays], [fldProductFrozen], " & _
																"[fldProductExport], [fldMSAYakinikuGradeID], [fldMSAShabuShabuGradeID], [ProductIsSynch], " & _
																"[ProductLabel] " & _
																"FROM [PRODUCT]"

            '  append WHERE clause
            For Each spParam In aspParams
                ' The same naming rule applies as in GetDataSet: "@" followed by a PRODUCT column
                ' name, checked before any SQL runs.
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                ' The runtime type of each parameter's Value picks the operator, and a String uses
                ' LIKE so it can carry SQL wildcards. For example, @fldProductDescription =
                ' "Beef%" gives "[fldProductDescription] LIKE @fldProductDescription" and matches
                ' every description that starts with "Beef". A String without wildcards matches
                ' only equal text.
                If TypeOf spParam.Value Is String Then
                    astrClauses.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    ' Numbers, Booleans and dates, as well as a Value of Nothing or DBNull, are
                    ' not String, so they use "=". Under SQL's default null handling, a comparison
                    ' with NULL matches no row.
                    astrClauses.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next spParam

            If astrClauses.Count > 0 Then
                ' Mixed criteria are joined with AND. For example, a String @fldSpecieCode and an
                ' Integer @fldProductTypeID give " WHERE [fldSpecieCode] LIKE @fldSpecieCode AND
                ' [fldProductTypeID] = @fldProductTypeID".
                sqlCommandText &= " WHERE " & Join(astrClauses.ToArray, " AND ")
            End If

            '  Define ADO.NET objects
            Using cmdToExecute As SqlClient.SqlCommand = New SqlClient.SqlCommand(sqlCommandText, scConnection)

                ' The parameters carry the values, including any wildcard characters, so the
                ' pattern text never becomes part of the SQL statement.
                cmdToExecute.Parameters.AddRange(aspParams)

                '  Fill dataset
                Using sdaAdapter = New SqlClient.SqlDataAdapter(cmdToExecute)

                    ' A new dataset per call.
                    dsData = New clsDsPRODUCT()
                    ' The matching rows go into the dataset table named "PRODUCT". With no
                    ' parameters, that table holds every row.
                    sdaAdapter.Fill(dsData, "PRODUCT")

                End Using
            End Using

        Catch ex As Threading.ThreadAbortException
            ' A thread abort is rethrown unchanged.
            Throw

		Catch ex As Exception
			' Any other failure is wrapped, with the original kept as InnerException.
			Throw New ApplicationException("clsDbPRODUCT.GetDataSet: " & _
																		 "Error retrieving data from table ""PRODUCT"": " & ex.Message, ex)
		End Try

		' This line is reached only after a successful fill.
		Return dsData
	End Function

  ''' <summary>
  ''' Retrieve data from table "PRODUCT" using the specified search criteria 
  '''   (SQL wildcards permitted),
  '''   returning results in a clsDsPRODUCT object.
  ''' </summary>
  ''' <param name="strOrderBy">SQL ORDER BY clause, or String.Empty for no sort</param>
  ''' <param name="scConnection">SqlConnection to be used for data retrieval</param>
  ''' <param name="aspParams">SqlParameters representing SQL command parameters required 
  '''   to search criteria</param>
  ''' <returns>clsDsPRODUCT containing retrieved data</returns>
  Friend Shared Function GetDataSetLikeSort(ByVal strOrderBy As String, ByVal scConnection As SqlClient.SqlConnection,
                                             ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDsPRODUCT

		Dim sqlCommandText As String
		Dim dsData As clsDsPRODUCT
		Dim astrClauses As List(Of String)
		' Loop variable used only to build the text of the WHERE clause.
		Dim spParam As SqlClient.SqlParameter

		Try
			' A fresh clause list per call.
			astrClauses = New List(Of String)
			'  Build SQL SELECT command
			sqlCommandText = "SELECT [fldProductCode], [fldProductEANBarcode], [fldProductGeneralStatement], [fldProductDescription], " & _
						"[fldProductFixWeight], [fldProductMinWeight], [fldProductMaxWeight], [fldProductMSAGrade], " & _
						"[fldProductHungStyle], [fldMSAGrillGradeID], [fldMSACornGradeID], [fldMSARoastGradeID], " & _
						"[fldMSAStirFryGradeID], [fldMSASlowCookGradeID], [fldMSAThinSliceGradeID], [fldProductActive], " & _
						"[fldProductEnterPieces], [fldProductPrice], [fldProductUseExpiry], [fldProductTareWeight], " & _
						"[fldProductTypeID], [fldProductTax], [fldProductWeightBase], [fldSpecieCode], [fldProductPackage], " & _
						"[fldProductGrade], [fldProductAccountingCode], [fldProductMinLevel], [fldProductValue], " & _
						"[fldProductLevel], [fldProductPieces], [fldProductLevelWeight], [fldProductMaxLevel2], " & _
						"[fldProductLastWarning], [fldProductTriger], [fldProductLastPrint], [fldProductLevelDays2], " & _
						"[fldProductLevelDays], [fldProductMaxLevel], [fldProductMinLevel2], [fldProductPicked], " & _
						"[fldProductShelfSize], [fldProductCounter], [fldProductLocationID], [fldProductCustCode], " & _
						"[fldProductNonInventory], [fldProductPackets], [fldProductPacked], [fldProductNutritionAllergens], " & _
						"[fldProductNutritionIngredients], [fldProductNutritionPotassium], " & _
						"[fldProductNutritionSodium], [fldProductNutritionSugars], [fldProductNutritionCarbTotal], " & _
						"[fldProductNutritionFat], [fldProductNutritionProtein], " & _
						"[fldProductNutritionEnergy], [fldProductNutritionSize], [fldProductNutritionServes], [fldProductCategoryID], " & _
						"[fldProductNutritionFatTotal], " & _
						"[fldProductPackedWeight], [fldPriceRetailCost], [fldPriceRetailPrice1], [fldPriceRetailPrice2], [fldPriceRetailPrice3], " & _
						"[fldPriceRetailPrice4], [fldPriceRetailPrice5], [fldPriceRetailPrice6], [fldProductRetailReadyDescription], " & _
						"[fldProductRetailReadyPackage], [fldProductPickedTarget], [fldProductPickedTargetWeight], " & _
						"[fldProductRetailReadyFixWeight], " & _
						"[fldPriceRetailPrice7], [fldPriceRetailPrice8], [fldPriceRetailPrice9], [fldPriceRetailPrice10], " & _
						"[fldProductPiecesDependent], [fldProductHideReplenishment], [fldProductWarningDays], [fldProductFrozen], " & _
						"[fldProductExport], [fldMSAYakinikuGradeID], [fldMSAShabuShabuGradeID], [ProductIsSynch], " & _
						"[ProductLabel] " & _
						"FROM [PRODUCT]"

			'  append WHERE clause
			For Each spParam In aspParams
				' A name without "@" stops the call here, and the general catch below then wraps
				' this exception.
				If Not spParam.ParameterName.StartsWith("@") Then
					Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
				End If
				' Same operator rule as GetDataSetLike: a String Value gets LIKE with wildcards
				' allowed, and anything else, including Nothing, gets "=".
				If TypeOf spParam.Value Is String Then
					astrClauses.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
				Else
					astrClauses.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
				End If
			Next spParam

			If astrClauses.Count > 0 Then
				' The conditions are joined with AND, so every criterion must match.
				sqlCommandText &= " WHERE " & Join(astrClauses.ToArray, " AND ")
			End If

			If Not String.IsNullOrEmpty(strOrderBy) Then
				' The sort text comes after the WHERE clause. For example, one String parameter
				' @fldProductDescription with strOrderBy "[fldProductCode]" ends the text with "
				' WHERE [fldProductDescription] LIKE @fldProductDescription ORDER BY
				' [fldProductCode]".
				sqlCommandText &= " ORDER BY " & strOrderBy
			End If

			'  Define ADO.NET objects
			Using cmdToExecute As SqlClient.SqlCommand = New SqlClient.SqlCommand(sqlCommandText, scConnection)

				' Supplies a value for each placeholder; the same rule about parameters already
				' held by another command applies.
				cmdToExecute.Parameters.AddRange(aspParams)

				'  Fill dataset
				Using sdaAdapter = New SqlClient.SqlDataAdapter(cmdToExecute)

					' A new dataset per call.
					dsData = New clsDsPRODUCT()
					' The sorted, pattern-filtered rows go into the dataset table named "PRODUCT".
					sdaAdapter.Fill(dsData, "PRODUCT")

				End Using
			End Using

		Catch ex As Threading.ThreadAbortException
			' A thread abort is rethrown unchanged.
			Throw

		Catch ex As Exception
			' Any other failure is wrapped, with the original kept as InnerException.
			Throw New ApplicationException("clsDbPRODUCT.GetDataSet: " & _
								 "Error retrieving data from table ""PRODUCT"": " & ex.Message, ex)
		End Try

		' This line is reached only after a successful fill; when nothing matches, the "PRODUCT"
		' table is empty.
		Return dsData
	End Function
#End Region


#End Region

#End Region

#End Region

End Class
