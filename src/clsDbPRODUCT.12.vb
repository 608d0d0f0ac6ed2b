' Reads rows of the SQL Server table PRODUCT into the typed classes clsDsPRODUCT, clsDtPRODUCT and
' clsDrPRODUCT, and every method selects the same fixed column list. GetRecord and GetRecordLike
' open their own connection from g_strConnectionString and return a DataSet holding every matching
' row. The GetDataRow family runs on a connection the caller supplies and returns only the first
' matching row, or Nothing. Overloads filter by product code, by SqlParameter objects whose names
' double as column names, or not at all, and the Like variants compare string values with LIKE.
' Failures other than thread aborts reach callers as ApplicationException with the original kept
' as InnerException.
Imports System.Data.SqlClient
Imports System.Threading

Partial Friend NotInheritable Class clsDbPRODUCT

#Region "Friend Shared Function GetRecord..."

    ''' <summary>Fills a DataSet with records from the database table "PRODUCT".</summary>
    ''' <param name="strfldProductCode">See database table column "fldProductCode" for documentation.</param>
    ''' <returns>A strongly-typed DataSet object filled with one or more records.</returns>
    Friend Shared Function GetRecord( _
      ByVal strfldProductCode As String) _
      As clsDsPRODUCT ' throws ApplicationException

      ' define the return value
      Dim dsDataSet As clsDsPRODUCT

      ' Building the command, opening the connection and reading rows all happen inside this Try,
      ' so a caller only ever sees an ApplicationException or a rethrown ThreadAbortException. The
      ' product code travels as the @fldProductCode parameter and is never spliced into the SQL
      ' text, so codes containing quotes need no escaping. A Nothing code leaves that parameter
      ' without a value, which SqlClient rejects when the command runs. dsDataSet is created
      ' before Fill, so a code with no match returns an empty DataSet rather than Nothing.
      Try

        ' define the sql statement
        Dim sbSql As String = _
          "SELECT [fldProductCode], " & _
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
          "FROM [PRODUCT] " & _
          "WHERE [fldProductCode] = @fldProductCode"

        ' define the SqlConnection object
        Using scConnection As New SqlConnection(g_strConnectionString)

          ' open the database connection
          scConnection.Open()

          ' define the sql command
          Using scmCommand As New SqlCommand(sbSql, scConnection)

            ' assign parameter values
            scmCommand.Parameters.AddWithValue("@fldProductCode", strfldProductCode)

            ' define the SqlDataAdapater object
            Using sdaDataAdapter As New SqlDataAdapter(scmCommand)

              ' initialize the DataSet object
              dsDataSet = New clsDsPRODUCT()

              ' fill the DataSet object
              sdaDataAdapter.Fill(dsDataSet, "PRODUCT")

            End Using

          End Using

          ' close the connection
          scConnection.Close()

        End Using

      Catch expException As ThreadAbortException
        ' ThreadAbortException also derives from Exception, so this handler has to come before the
        ' general one. It rethrows the abort with its own type and stack trace instead of letting
        ' it be wrapped. If the two Catch blocks were swapped, this one could never run.
        Throw

      Catch expException As Exception
        ' Any other failure is wrapped with the table name put in front of the original message: a
        ' bad connection string, an unreachable server, an unknown column or a timeout. The
        ' original exception stays available as InnerException for callers that need the
        ' SqlException details. dsDataSet is only returned after the Try, so a partly filled
        ' DataSet never escapes when an error occurs.
        Throw New System.ApplicationException("clsDbPRODUCT.GetRecord: Error retrieving data from table ""PRODUCT"": " + expException.Message, expException)

      End Try

      ' return the dataset
      Return dsDataSet

    End Function

    ''' <summary>Fills a DataSet with records from the database table "PRODUCT".</summary>
    ''' <param name="aspParams">A variable list of SqlParameter objects containing search criteria.</param>
    ''' <returns>A strongly-typed DataSet object filled with one or more records.</returns>
    Friend Shared Function GetRecord( _
      ParamArray ByVal aspParams() As SqlParameter) _
      As clsDsPRODUCT ' throws ApplicationException

      ' define the return value
      Dim dsDataSet As clsDsPRODUCT

      ' Unlike the product-code overload, this one lets callers filter on any combination of
      ' columns. Calling it with no parameters selects every row of PRODUCT and loads the whole
      ' table into memory. An aspParams array that is Nothing makes the For Each below throw
      ' NullReferenceException, which the general Catch then wraps like any other error.
      Try

        ' build list of parameter names for inclusion in WHERE clause 
        ' and validate each parameter.
        Dim lstParameterNames As New List(Of String)()
        ' The statement ends at FROM [PRODUCT] with no trailing space. The WHERE text appended
        ' below brings its own leading space, so the two join as FROM [PRODUCT] WHERE .... The
        ' column list matches the one in the other methods, so every method fills the same columns
        ' of the typed classes.
        Dim sbSql As String = _
          "SELECT [fldProductCode], " & _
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

        ' Each parameter supplies both the column to filter on and the value to compare with. Its
        ' name, minus the '@', becomes the bracketed column name, so callers must name parameters
        ' exactly after PRODUCT columns; for example, @fldSpecieCode filters on [fldSpecieCode].
        Dim spParameter As SqlParameter
        ' One condition is built per parameter, in array order, so the WHERE clause lists
        ' conditions in the order the caller passed them. An element that is Nothing fails on
        ' ParameterName with a NullReferenceException, which is wrapped by the general Catch.
        For Each spParameter In aspParams
          ' The SQL text refers to each parameter by its name, and the column name is derived by
          ' stripping the '@', so both depend on that prefix being present. A name such as
          ' fldProductCode without '@' is rejected here, before any connection is opened.
          If Not spParameter.ParameterName.StartsWith("@") Then
            ' This exception is thrown inside the Try, so the general Catch wraps it once more.
            ' The caller receives an ApplicationException that carries the "Error retrieving data"
            ' prefix, with this exception as its InnerException. The database has not been touched
            ' at this point.
            Throw New System.ApplicationException( _
              "Parameter name missing leading '@'. Parameter: " + spParameter.ParameterName)
          Else
            ' Trim removes '@' from both ends of the name, so @fldProductCode becomes
            ' [fldProductCode] = @fldProductCode. The name is written into the SQL text as given.
            ' A name that is not a PRODUCT column therefore makes the server reject the statement
            ' when Fill runs, and that is reported as ApplicationException.
            lstParameterNames.Add("[" + spParameter.ParameterName.Trim(New Char() {"@"c}) + "] = " + spParameter.ParameterName)
          End If

        Next

        ' add where clause to sql statement
        If lstParameterNames.Count > 0 Then
          ' Conditions are always combined with AND, and no OR can be expressed through this
          ' method. For example, @fldProductActive and @fldSpecieCode give WHERE
          ' [fldProductActive] = @fldProductActive AND [fldSpecieCode] = @fldSpecieCode. With an
          ' empty list the statement keeps no WHERE and returns the whole table.
          sbSql += " WHERE " + Join(lstParameterNames.ToArray(), " AND ")

        End If

        ' define the SqlConnection object
        Using scConnection As New SqlConnection(g_strConnectionString)

          ' open the database connection
          scConnection.Open()

          ' define the sql command
          Using scmCommand As New SqlCommand(sbSql, scConnection)

            ' add the params to the Parameters collection of the command
            scmCommand.Parameters.AddRange(aspParams)

            ' define the SqlDataAdapater object
            Using sdaDataAdapter As New SqlDataAdapter(scmCommand)

              ' initialize the DataSet object
              dsDataSet = New clsDsPRODUCT()

              ' fill the DataSet object
              sdaDataAdapter.Fill(dsDataSet, "PRODUCT")

            End Using

          End Using

          ' close the connection
          scConnection.Close()

        End Using

      Catch expException As ThreadAbortException
        ' As in the product-code overload, a thread abort passes through unwrapped, and this
        ' handler must stay ahead of the general Catch.
        Throw

      Catch expException As Exception
        ' This covers both database errors and the missing-'@' error raised in the loop, so all of
        ' them share one message prefix and keep their cause as InnerException. It also catches
        ' the ArgumentException ADO.NET raises from AddRange when a passed SqlParameter still
        ' belongs to another command's Parameters collection. Callers should therefore build fresh
        ' parameter objects for each call.
        Throw New System.ApplicationException("clsDbPRODUCT.GetRecord: Error retrieving data from table ""PRODUCT"": " + expException.Message, expException)

      End Try

      ' return the dataset
      Return dsDataSet

    End Function

    ''' <summary>Fills a DataSet with records from the database table "PRODUCT" 
    ''' using LIKE SQL operator instead of '=' operator.</summary>
    ''' <param name="aspParams">A variable list of SqlParameter objects containing search criteria.</param>
    ''' <returns>A strongly-typed DataSet object filled with one or more records.</returns>
    Friend Shared Function GetRecordLike( _
      ParamArray ByVal aspParams() As SqlParameter) _
      As clsDsPRODUCT ' throws ApplicationException

      ' define the return value
      Dim dsDataSet As clsDsPRODUCT

      ' This method matches the ParamArray GetRecord except for the operator chosen per parameter
      ' below. No wildcards are added here; the caller puts % or _ into the string value. A value
      ' of BEEF% matches every row whose column starts with BEEF, while a value without wildcards
      ' matches much like equality. A literal % or _ in the searched text is read as a wildcard
      ' unless the caller escapes it in the value.
      Try

        ' build list of parameter names for inclusion in WHERE clause 
        ' and validate each parameter.
        Dim lstParameterNames As New List(Of String)()
        ' The column list is the same as in the other methods. The WHERE clause, if any, is
        ' appended after the loop below.
        Dim sbSql As String = _
          "SELECT [fldProductCode], " & _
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

        ' As in GetRecord, each parameter's name picks the column. Here the runtime type of its
        ' value also picks the comparison operator.
        Dim spParameter As SqlParameter
        ' Conditions are built in the order the parameters were passed. An element that is Nothing
        ' fails on ParameterName and is wrapped by the general Catch.
        For Each spParameter In aspParams
          ' The SQL text uses the parameter name as written, and the column name is derived by
          ' stripping the '@', so the prefix is required.
          If Not spParameter.ParameterName.StartsWith("@") Then
            ' This is raised inside the Try and wrapped again by the general Catch, so the caller
            ' sees this message only in the InnerException. No connection has been opened yet.
            Throw New System.ApplicationException( _
              "Parameter name missing leading '@'. Parameter: " + spParameter.ParameterName)
          Else
            ' Only values whose runtime type is String get LIKE; Integer, Decimal, Boolean,
            ' DateTime and DBNull.Value all use '='. The test reads Value, not SqlDbType. A
            ' parameter declared as NVarChar but holding a non-String object therefore still uses
            ' '='.
            If TypeOf spParameter.Value Is String Then
              ' For example, @fldProductDescription with the value %steak% yields
              ' [fldProductDescription] LIKE @fldProductDescription, which matches any description
              ' containing steak.
              lstParameterNames.Add("[" + spParameter.ParameterName.Trim(New Char() {"@"c}) + "] LIKE " + spParameter.ParameterName)
            Else
              ' Numeric, boolean and date filters therefore stay exact. With DBNull.Value the
              ' condition compares against NULL using '=', which under SQL Server's default null
              ' handling matches no rows, not the rows holding NULL.
              lstParameterNames.Add("[" + spParameter.ParameterName.Trim(New Char() {"@"c}) + "] = " + spParameter.ParameterName)

            End If
          End If

        Next

        ' add where clause to sql statement
        If lstParameterNames.Count > 0 Then
          ' Operators can be mixed in one statement. A String @fldProductDescription plus a
          ' Boolean @fldProductActive gives WHERE [fldProductDescription] LIKE
          ' @fldProductDescription AND [fldProductActive] = @fldProductActive.
          sbSql += " WHERE " + Join(lstParameterNames.ToArray(), " AND ")

        End If

        ' define the SqlConnection object
        Using scConnection As New SqlConnection(g_strConnectionString)

          ' open the database connection
          scConnection.Open()

          ' define the sql command
          Using scmCommand As New SqlCommand(sbSql, scConnection)

            ' add the params to the Parameters collection of the command
            scmCommand.Parameters.AddRange(aspParams)

            ' define the SqlDataAdapater object
            Using sdaDataAdapter As New SqlDataAdapter(scmCommand)

              ' initialize the DataSet object
              dsDataSet = New clsDsPRODUCT()

              ' fill the DataSet object
              sdaDataAdapter.Fill(dsDataSet, "PRODUCT")

            End Using

          End Using

          ' close the connection
          scConnection.Close()

        End Using

      Catch expException As ThreadAbortException
        ' A thread abort is rethrown with its own type, ahead of the general handler that would
        ' otherwise wrap it.
        Throw

      Catch expException As Exception
        ' Database errors and the missing-'@' validation error both end up here. They are wrapped
        ' with the table name in the message and the cause kept as InnerException.
        Throw New System.ApplicationException("clsDbPRODUCT.GetRecord: Error retrieving data from table ""PRODUCT"": " + expException.Message, expException)

      End Try

      ' return the dataset
      Return dsDataSet

    End Function

#End Region

#Region "Friend Shared Function GetDataRow..."

    ''' <summary>Retrieves one data row from the database table "PRODUCT".</summary>
    ''' <param name="scConnection">The database connection to use.</param>
    ''' <returns>The first data row found, or Nothing.</returns>
    Friend Shared Function GetDataRow( _
      ByVal scConnection As SqlConnection) _
      As clsDrPRODUCT ' throws ApplicationException

      ' define the return value
      Dim drPRODUCT As clsDrPRODUCT = Nothing

      ' This method runs on the caller's connection and neither opens nor disposes it.
      ' SqlDataAdapter.Fill opens a closed connection itself and closes it again afterwards, while
      ' an open connection is left open, so either state works. There is no WHERE clause: every
      ' row of PRODUCT is read and only the first is kept. Without ORDER BY, which row comes first
      ' is up to the server.
      Try

        ' define the sql statement
        Dim sbSql As String = _
          "SELECT [fldProductCode], " & _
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

        ' define the sql command
        Using scmCommand As New SqlCommand(sbSql, scConnection)

          ' define the SqlDataAdapater object
          Using sdaAdapter As New SqlDataAdapter(scmCommand)

            ' fill the data table
            Using dtPRODUCT As New clsDtPRODUCT()

              ' Fill loads every returned row into this typed table. In this overload that is the
              ' whole PRODUCT table, even though only one row is returned.
              sdaAdapter.Fill(dtPRODUCT)

              ' if one record was returned then assign to the
              ' return value
              If dtPRODUCT.Rows.Count > 0 Then
                ' The cast relies on clsDtPRODUCT creating its rows as clsDrPRODUCT; otherwise the
                ' InvalidCastException would be wrapped by the general Catch. When the table is
                ' empty, drPRODUCT keeps its initial Nothing, which is how callers tell that
                ' nothing was found.
                drPRODUCT = CType(dtPRODUCT.Rows(0), clsDrPRODUCT)
              End If

            End Using

          End Using

        End Using

      Catch expException As ThreadAbortException
        ' A thread abort passes through unwrapped. This handler must precede the general Catch,
        ' because ThreadAbortException is also an Exception.
        Throw

      Catch expException As Exception
        ' Connection, command and conversion errors are all reported as ApplicationException with
        ' the table name prefixed and the original as InnerException. No partially read row is
        ' returned.
        Throw New System.ApplicationException("clsDbPRODUCT.GetDataRow: Error retrieving data from table ""PRODUCT"": " + expException.Message, expException)

      End Try

      ' return the data row
      Return drPRODUCT

    End Function

    ''' <summary>Retrieves one data row from the database table "PRODUCT".</summary>
    ''' <param name="scConnection">The database connection to use.</param>
    ''' <param name="aspParams">A variable list of SqlParameter objects containing search criteria.</param>
    ''' <returns>The first data row found, or Nothing.</returns>
    Friend Shared Function GetDataRow( _
      ByVal scConnection As SqlConnection, _
      ParamArray ByVal aspParams() As SqlParameter) _
      As clsDrPRODUCT ' throws ApplicationException

      ' define the return value
      Dim drPRODUCT As clsDrPRODUCT = Nothing

      ' This overload combines the parameter-driven WHERE of GetRecord with the single-row result
      ' of GetDataRow. Every matching row is fetched, and only the first is returned. An empty
      ' parameter array produces the same statement as the connection-only overload. As there, the
      ' caller's connection may be open or closed, and its state is left as it was.
      Try

        ' build list of parameter names for inclusion in WHERE clause 
        ' and validate each parameter.
        Dim lstParameterNames As New List(Of String)()
        ' The column list is the same as in the other methods. The WHERE clause is added after the
        ' loop below, and the SELECT has no ORDER BY.
        Dim sbSql As String = _
          "SELECT [fldProductCode], " & _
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

        ' Each parameter's name, minus '@', names the column to filter, so parameters must be
        ' named exactly after PRODUCT columns.
        Dim spParameter As SqlParameter
        ' Conditions follow the caller's array order. A Nothing element fails on ParameterName and
        ' is wrapped by the general Catch.
        For Each spParameter In aspParams
          ' The '@' prefix is required, because the column name is derived by stripping it and the
          ' SQL text uses the name as given.
          If Not spParameter.ParameterName.StartsWith("@") Then
            ' This is thrown inside the Try and wrapped again by the general Catch, before the
            ' command touches the connection.
            Throw New System.ApplicationException( _
              "Parameter name missing leading '@'. Parameter: " + spParameter.ParameterName)
          Else
            ' For example, @fldProductCode becomes [fldProductCode] = @fldProductCode. A name that
            ' is not a PRODUCT column is rejected by the server when Fill runs.
            lstParameterNames.Add("[" + spParameter.ParameterName.Trim(New Char() {"@"c}) + "] = " + spParameter.ParameterName)
          End If

        Next

        ' add where clause to sql statement
        If lstParameterNames.Count > 0 Then
          ' AND joins all conditions, so each added parameter narrows the result. With no
          ' conditions, the statement reads the whole table.
          sbSql += " WHERE " + Join(lstParameterNames.ToArray(), " AND ")

        End If

        ' define the sql command
        Using scmCommand As New SqlCommand(sbSql, scConnection)

          ' add the params to the Parameters collection of the command
          scmCommand.Parameters.AddRange(aspParams)

          ' define the SqlDataAdapater object
          Using sdaAdapter As New SqlDataAdapter(scmCommand)

            ' fill the data table
            Using dtPRODUCT As New clsDtPRODUCT()

              ' All matching rows are loaded into the typed table, even though only the first is
              ' kept.
              sdaAdapter.Fill(dtPRODUCT)

              ' if one record was returned then assign to the
              ' return value
              If dtPRODUCT.Rows.Count > 0 Then
                ' The first row wins. When several rows match, which one that is depends on server
                ' ordering, because the SELECT has no ORDER BY. An empty result leaves drPRODUCT
                ' as Nothing.
                drPRODUCT = CType(dtPRODUCT.Rows(0), clsDrPRODUCT)
              End If

            End Using

          End Using

        End Using

      Catch expException As ThreadAbortException
        ' A thread abort is rethrown with its own type, ahead of the wrapping handler.
        Throw

      Catch expException As Exception
        ' Server errors, the '@' validation error and an ArgumentException from reusing a
        ' SqlParameter that still belongs to another command all arrive here wrapped in
        ' ApplicationException.
        Throw New System.ApplicationException("clsDbPRODUCT.GetDataRow: Error retrieving data from table ""PRODUCT"": " + expException.Message, expException)

      End Try

      ' return the data row
      Return drPRODUCT

    End Function

    ''' <summary>Retrieves one data row from the database table "PRODUCT" 
    ''' using LIKE SQL operator instead of '=' operator.</summary>
    ''' <param name="scConnection">The database connection to use.</param>
    ''' <param name="aspParams">A variable list of SqlParameter objects containing search criteria.</param>
    ''' <returns>The first data row found, or Nothing.</returns>
    Friend Shared Function GetDataRowLike( _
      ByVal scConnection As SqlConnection, _
      ParamArray ByVal aspParams() As SqlParameter) _
      As clsDrPRODUCT ' throws ApplicationException

      ' define the return value
      Dim drPRODUCT As clsDrPRODUCT = Nothing

      ' This method matches the ParamArray GetDataRow except that String values are compared with
      ' LIKE. The caller supplies any % or _ wildcards in the value, and only the first matching
      ' row is returned. With a pattern such as BEEF%, several rows can match, and which one comes
      ' first depends on server ordering.
      Try

        ' build list of parameter names for inclusion in WHERE clause 
        ' and validate each parameter.
        Dim lstParameterNames As New List(Of String)()
        ' The column list is the same as in the other methods. The WHERE clause with its
        ' per-parameter operator is appended below.
        Dim sbSql As String = _
          "SELECT [fldProductCode], " & _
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

        ' The parameter name picks the column, and the runtime type of the value picks the
        ' operator.
        Dim spParameter As SqlParameter
        ' Conditions are built in array order. A Nothing element fails on ParameterName and is
        ' wrapped by the general Catch.
        For Each spParameter In aspParams
          ' The '@' prefix is required, because the column name is derived by stripping it.
          If Not spParameter.ParameterName.StartsWith("@") Then
            ' This is raised inside the Try, so the caller receives it as the InnerException of
            ' the wrapping ApplicationException.
            Throw New System.ApplicationException( _
              "Parameter name missing leading '@'. Parameter: " + spParameter.ParameterName)
          Else
            ' The runtime type of Value decides the operator, not SqlDbType: only a String value
            ' leads to LIKE.
            If TypeOf spParameter.Value Is String Then
              ' For example, @fldProductEANBarcode with the value 93% yields
              ' [fldProductEANBarcode] LIKE @fldProductEANBarcode, which matches barcodes starting
              ' with 93.
              lstParameterNames.Add("[" + spParameter.ParameterName.Trim(New Char() {"@"c}) + "] LIKE " + spParameter.ParameterName)
            Else
              ' Numbers, booleans and dates are compared exactly. A DBNull.Value compared with '='
              ' matches no rows under SQL Server's default null handling.
              lstParameterNames.Add("[" + spParameter.ParameterName.Trim(New Char() {"@"c}) + "] = " + spParameter.ParameterName)

            End If
          End If

        Next

        ' add where clause to sql statement
        If lstParameterNames.Count > 0 Then
          ' LIKE and '=' conditions are combined with AND in the caller's order. An empty list
          ' leaves the statement without a WHERE clause.
          sbSql += " WHERE " + Join(lstParameterNames.ToArray(), " AND ")

        End If

        ' define the sql command
        Using scmCommand As New SqlCommand(sbSql, scConnection)

          ' add the params to the Parameters collection of the command
          scmCommand.Parameters.AddRange(aspParams)

          ' define the SqlDataAdapater object
          Using sdaAdapter As New SqlDataAdapter(scmCommand)

            ' fill the data table
            Using dtPRODUCT As New clsDtPRODUCT()

              ' Every row matching the patterns is loaded, even though only one is returned, so a
              ' broad pattern such as % reads the whole table.
              sdaAdapter.Fill(dtPRODUCT)

              ' if one record was returned then assign to the
              ' return value
              If dtPRODUCT.Rows.Count > 0 Then
                ' Without ORDER BY, the row returned for a pattern that matches several rows is
                ' not fixed. No match leaves drPRODUCT as Nothing.
                drPRODUCT = CType(dtPRODUCT.Rows(0), clsDrPRODUCT)
              End If

            End Using

          End Using

        End Using

      Catch expException As ThreadAbortException
        ' A thread abort passes through unchanged, ahead of the general handler.
        Throw

      Catch expException As Exception
        ' All other errors are wrapped with the table name in the message and the original
        ' exception as InnerException.
        Throw New System.ApplicationException("clsDbPRODUCT.GetDataRow: Error retrieving data from table ""PRODUCT"": " + expException.Message, expException)

      End Try

      ' return the data row
      Return drPRODUCT

    End Function

    ''' <summary>Retrieves one data row from the database table "PRODUCT".</summary>
    ''' <param name="scConnection">The database connection to use.</param>
    ''' <param name="strfldProductCode">See database table column "fldProductCode" for documentation.</param>
    ''' <returns>The first data row found, or Nothing.</returns>
    Friend Shared Function GetDataRow( _
      ByVal scConnection As SqlConnection, _
      ByVal strfldProductCode As String) _
      As clsDrPRODUCT ' throws ApplicationException

      ' define the return value
      Dim drPRODUCT As clsDrPRODUCT = Nothing

      ' This looks up one product by code on the caller's connection, passing the code as a
      ' parameter rather than as SQL text. Fill handles both open and closed connections, leaving
      ' the connection state as it found it. A connection of Nothing fails when Fill runs and is
      ' reported as ApplicationException, as is a Nothing code, which leaves the parameter without
      ' a value.
      Try

        ' define the sql statement
        Dim sbSql As String = _
          "SELECT [fldProductCode], " & _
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
          "FROM [PRODUCT] " & _
          "WHERE [fldProductCode] = @fldProductCode"

        ' define the sql command
        Using scmCommand As New SqlCommand(sbSql, scConnection)

          ' assign parameter values
          scmCommand.Parameters.AddWithValue("@fldProductCode", strfldProductCode)

          ' define the SqlDataAdapater object
          Using sdaAdapter As New SqlDataAdapter(scmCommand)

            ' fill the data table
            Using dtPRODUCT As New clsDtPRODUCT()

              ' The WHERE clause compares fldProductCode with '=', so the table holds every row
              ' with that code. Only the first is returned below.
              sdaAdapter.Fill(dtPRODUCT)

              ' if one record was returned then assign to the
              ' return value
              If dtPRODUCT.Rows.Count > 0 Then
                ' An unknown code leaves the table empty, so the method returns Nothing instead of
                ' throwing. Callers must check for Nothing before reading columns.
                drPRODUCT = CType(dtPRODUCT.Rows(0), clsDrPRODUCT)
              End If

            End Using

          End Using

        End Using

      Catch expException As ThreadAbortException
        ' A thread abort is rethrown with its own type and must stay before the general Catch.
        Throw

      Catch expException As Exception
        ' Connection, query and cast errors are wrapped with the table name prefixed, keeping the
        ' original exception as InnerException.
        Throw New System.ApplicationException("clsDbPRODUCT.GetDataRow: Error retrieving data from table ""PRODUCT"": " + expException.Message, expException)

      End Try

      ' return the data row
      Return drPRODUCT

    End Function

#End Region

End Class
