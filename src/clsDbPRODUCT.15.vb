' Reads rows of the PRODUCT table through SqlClient, always selecting the same fixed list of
' columns and returning either a typed dataset or a single typed row. The dataset methods fill a
' clsDsPRODUCT under the table name "PRODUCT". They look up a product by code, by code with a
' checked ORDER BY, or by a set of SqlParameters whose names double as column names. The row
' methods run inside a caller-supplied transaction, fill a clsDtPRODUCT and hand back its first
' row or Nothing. Every method is Shared and builds and disposes its own command and adapter, so
' no state is kept between calls. Failures are rethrown as ApplicationException naming the table,
' while ThreadAbortException passes through unchanged.
Imports System.Data
Imports System.Data.SqlTypes
Imports System.Data.SqlClient
Imports System.Security.Cryptography
Imports System.Text.RegularExpressions


Partial Friend NotInheritable Class clsDbPRODUCT

#Region "Fetch Methods (standard)"

  ' *************************** Standard Fetch (Individual Row) Methods *************************** '

  ' Get record by PRIMARY KEY.
  ' Returns DataSet
  Friend Shared Function GetDataSet(ByVal scConnection As SqlConnection, ByVal strfldProductCode As String) As clsDsPRODUCT
    ' The lookup is a parameterised equality test on fldProductCode, so the dataset holds only
    ' rows whose code equals the argument. A code with no match is not an error: the caller gets a
    ' dataset with no PRODUCT rows.
    Try
      ' Define the sql string.
      Dim strSQL As String = "SELECT [fldProductCode], [fldProductEANBarcode], [fldProductGeneralStatement], [fldProductDescription], [fldProductFixWeight], [fldProductMinWeight], [fldProductMaxWeight], [fldProductMSAGrade], [fldProductHungStyle], [fldMSAGrillGradeID], [fldMSACornGradeID], [fldMSARoastGradeID], [fldMSAStirFryGradeID], [fldMSASlowCookGradeID], [fldMSAThinSliceGradeID], [fldProductActive], [fldProductEnterPieces], [fldProductPrice], [fldProductUseExpiry], [fldProductTareWeight], [fldProductTypeID], [fldProductTax], [fldProductWeightBase], [fldSpecieCode], [fldProductPackage], [fldProductGrade], [fldProductAccountingCode], [fldProductMinLevel], [fldProductValue], [fldProductLevel], [fldProductPieces], [fldProductLevelWeight], [fldProductMaxLevel2], [fldProductLastWarning], [fldProductTriger], [fldProductLastPrint], [fldProductLevelDays2], [fldProductLevelDays], [fldProductMaxLevel], [fldProductMinLevel2], [fldProductPicked], [fldProductShelfSize], [fldProductCounter], [fldProductLocationID], [fldProductCustCode], [fldProductNonInventory], [fldProductPackets], [fldProductPacked], [fldProductNutritionAllergens], [fldProductNutritionIngredients], [fldProductNutritionPotassium], [fldProductNutritionSodium], [fldProductNutritionSugars], [fldProductNutritionCarbTotal], [fldProductNutritionFat], [fldProductNutritionProtein], [fldProductNutritionEnergy], [fldProductNutritionSize], [fldProductNutritionServes], [fldProductCategoryID], [fldProductNutritionFatTotal], [fldProductPackedWeight], [fldPriceRetailCost], [fldPriceRetailPrice1], [fldPriceRetailPrice2], [fldPriceRetailPrice3], [fldPriceRetailPrice4], [fldPriceRetailPrice5], [fldPriceRetailPrice6], [fldProductRetailReadyDescription], [fldProductRetailReadyPackage], [fldProductPickedTarget], [fldProductPickedTargetWeight], [fldProductRetailReadyFixWeight], [fldPriceRetailPrice7], [fldPriceRetailPrice8], [fldPriceRetailPrice9], [fldPriceRetailPrice10], [fldProductPiecesDependent], [fldProductHideReplenishment], [fldProductWarningDays], [fldProductFrozen], [fldProductExport], [fldMSAYakinikuGradeID], [fldMSAShabuShabuGradeID], [ProductIsSynch], [ProductLabel] FROM [PRODUCT] WHERE [fldProductCode] = @fldProductCode"

      ' Define SqlCommand.
      Using scmSELECT As New SqlCommand(strSQL, scConnection)

        ' The parameter name must match the @fldProductCode placeholder in strSQL exactly. Because
        ' the value is a String, AddWithValue infers an NVarChar parameter.
        With scmSELECT.Parameters
          .AddWithValue("@fldProductCode", strfldProductCode)
        End With


        ' Define SqlDataAdapter.
        Using sda As New SqlDataAdapter(scmSELECT)

          ' Fill the DataTable.
          Dim ds As New clsDsPRODUCT
          ' Fill opens the connection if it is closed and closes it again afterwards, and leaves
          ' an already open connection open. Rows land in the table named "PRODUCT", which is the
          ' name callers must read from.
          sda.Fill(ds, "PRODUCT")

          ' Returning from inside the Using blocks disposes the command and adapter, but the
          ' dataset already holds its rows in memory and stays usable.
          Return ds
        End Using
      End Using

    Catch ex As Threading.ThreadAbortException
      ' Rethrown on its own so a thread abort is not hidden inside the ApplicationException
      ' wrapper that the next Catch builds for every other failure.
      Throw
    Catch ex As Exception
      ' Inform the user which table we had the problem with.
      Throw New ApplicationException("clsDbPRODUCT.GetDataSet: Error retrieving data from table " & Chr(34) & "PRODUCT" & Chr(34) & ": " & ex.Message, ex)
    End Try

  End Function

  ' Get a record given a complete PRIMARY KEY.
  ' Returns DataSet
  Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, ByVal strfldProductCode As String) As clsDsPRODUCT
    ' Runs the same key lookup as GetDataSet but appends strOrderBy to the SQL text as written,
    ' because a column name cannot be bound as a SqlParameter. The regex check before the append
    ' is the only thing that limits what that text may contain.
    Try
      ' Only allow column names with an optional sort direction in the ORDER BY clause.
      If strOrderBy Is Nothing OrElse Not Regex.IsMatch(strOrderBy, "^\s*\[?\w+\]?(\s+(ASC|DESC))?(\s*,\s*\[?\w+\]?(\s+(ASC|DESC))?)*\s*$", RegexOptions.IgnoreCase) Then
        ' Nothing is rejected as well as any non-matching text. The regex accepts a
        ' comma-separated list of word characters, each optionally in brackets and optionally
        ' followed by ASC or DESC in any case, with surrounding whitespace allowed. For example,
        ' "fldProductDescription desc, [fldProductCode]" passes, while "LEN(fldProductCode)" fails
        ' on the parentheses. The exception is thrown inside the Try, so the general Catch
        ' re-wraps it and the caller receives an ApplicationException with this one as its
        ' InnerException.
        Throw New ApplicationException("Invalid ORDER BY clause: " & strOrderBy)
      End If

      ' Define the sql string.
      Dim strSQL As String = "SELECT [fldProductCode], [fldProductEANBarcode], [fldProductGeneralStatement], [fldProductDescription], [fldProductFixWeight], [fldProductMinWeight], [fldProductMaxWeight], [fldProductMSAGrade], [fldProductHungStyle], [fldMSAGrillGradeID], [fldMSACornGradeID], [fldMSARoastGradeID], [fldMSAStirFryGradeID], [fldMSASlowCookGradeID], [fldMSAThinSliceGradeID], [fldProductActive], [fldProductEnterPieces], [fldProductPrice], [fldProductUseExpiry], [fldProductTareWeight], [fldProductTypeID], [fldProductTax], [fldProductWeightBase], [fldSpecieCode], [fldProductPackage], [fldProductGrade], [fldProductAccountingCode], [fldProductMinLevel], [fldProductValue], [fldProductLevel], [fldProductPieces], [fldProductLevelWeight], [fldProductMaxLevel2], [fldProductLastWarning], [fldProductTriger], [fldProductLastPrint], [fldProductLevelDays2], [fldProductLevelDays], [fldProductMaxLevel], [fldProductMinLevel2], [fldProductPicked], [fldProductShelfSize], [fldProductCounter], [fldProductLocationID], [fldProductCustCode], [fldProductNonInventory], [fldProductPackets], [fldProductPacked], [fldProductNutritionAllergens], [fldProductNutritionIngredients], [fldProductNutritionPotassium], [fldProductNutritionSodium], [fldProductNutritionSugars], [fldProductNutritionCarbTotal], [fldProductNutritionFat], [fldProductNutritionProtein], [fldProductNutritionEnergy], [fldProductNutritionSize], [fldProductNutritionServes], [fldProductCategoryID], [fldProductNutritionFatTotal], [fldProductPackedWeight], [fldPriceRetailCost], [fldPriceRetailPrice1], [fldPriceRetailPrice2], [fldPriceRetailPrice3], [fldPriceRetailPrice4], [fldPriceRetailPrice5], [fldPriceRetailPrice6], [fldProductRetailReadyDescription], [fldProductRetailReadyPackage], [fldProductPickedTarget], [fldProductPickedTargetWeight], [fldProductRetailReadyFixWeight], [fldPriceRetailPrice7], [fldPriceRetailPrice8], [fldPriceRetailPrice9], [fldPriceRetailPrice10], [fldProductPiecesDependent], [fldProductHideReplenishment], [fldProductWarningDays], [fldProductFrozen], [fldProductExport], [fldMSAYakinikuGradeID], [fldMSAShabuShabuGradeID], [ProductIsSynch], [ProductLabel] FROM [PRODUCT] WHERE [fldProductCode] = @fldProductCode ORDER BY " & strOrderBy

      ' Define SqlCommand.
      Using scmSELECT As New SqlCommand(strSQL, scConnection)

        ' Only the key value is bound as a parameter; the ORDER BY text was already checked and is
        ' part of strSQL.
        With scmSELECT.Parameters
          .AddWithValue("@fldProductCode", strfldProductCode)
        End With


        ' Define SqlDataAdapter.
        Using sda As New SqlDataAdapter(scmSELECT)

          ' Fill the DataTable.
          Dim ds As New clsDsPRODUCT
          ' With a single matching code the ORDER BY makes no visible difference. It only shapes
          ' the order when several rows share the same fldProductCode.
          sda.Fill(ds, "PRODUCT")

          ' The dataset outlives the disposed command and adapter because its rows are already
          ' copied into memory.
          Return ds
        End Using
      End Using

    Catch ex As Threading.ThreadAbortException
      ' Passed through unwrapped, as in GetDataSet.
      Throw
    Catch ex As Exception
      ' Inform the user which table we had the problem with.
      Throw New ApplicationException("clsDbPRODUCT.GetDataSet: Error retrieving data from table " & Chr(34) & "PRODUCT" & Chr(34) & ": " & ex.Message, ex)
    End Try


  End Function

  ' Get a record given a complete PRIMARY KEY.
  ' Returns DataSet
  Friend Shared Function GetRecord(ByVal scConnection As SqlConnection, ByVal strfldProductCode As String) As clsDsPRODUCT
    ' Builds the same query and binding as GetDataSet, so both return the same rows for a given
    ' code. They differ only in the method name placed in the error message.
    Try
      ' Define the sql string.
      Dim strSQL As String = "SELECT [fldProductCode], [fldProductEANBarcode], [fldProductGeneralStatement], [fldProductDescription], [fldProductFixWeight], [fldProductMinWeight], [fldProductMaxWeight], [fldProductMSAGrade], [fldProductHungStyle], [fldMSAGrillGradeID], [fldMSACornGradeID], [fldMSARoastGradeID], [fldMSAStirFryGradeID], [fldMSASlowCookGradeID], [fldMSAThinSliceGradeID], [fldProductActive], [fldProductEnterPieces], [fldProductPrice], [fldProductUseExpiry], [fldProductTareWeight], [fldProductTypeID], [fldProductTax], [fldProductWeightBase], [fldSpecieCode], [fldProductPackage], [fldProductGrade], [fldProductAccountingCode], [fldProductMinLevel], [fldProductValue], [fldProductLevel], [fldProductPieces], [fldProductLevelWeight], [fldProductMaxLevel2], [fldProductLastWarning], [fldProductTriger], [fldProductLastPrint], [fldProductLevelDays2], [fldProductLevelDays], [fldProductMaxLevel], [fldProductMinLevel2], [fldProductPicked], [fldProductShelfSize], [fldProductCounter], [fldProductLocationID], [fldProductCustCode], [fldProductNonInventory], [fldProductPackets], [fldProductPacked], [fldProductNutritionAllergens], [fldProductNutritionIngredients], [fldProductNutritionPotassium], [fldProductNutritionSodium], [fldProductNutritionSugars], [fldProductNutritionCarbTotal], [fldProductNutritionFat], [fldProductNutritionProtein], [fldProductNutritionEnergy], [fldProductNutritionSize], [fldProductNutritionServes], [fldProductCategoryID], [fldProductNutritionFatTotal], [fldProductPackedWeight], [fldPriceRetailCost], [fldPriceRetailPrice1], [fldPriceRetailPrice2], [fldPriceRetailPrice3], [fldPriceRetailPrice4], [fldPriceRetailPrice5], [fldPriceRetailPrice6], [fldProductRetailReadyDescription], [fldProductRetailReadyPackage], [fldProductPickedTarget], [fldProductPickedTargetWeight], [fldProductRetailReadyFixWeight], [fldPriceRetailPrice7], [fldPriceRetailPrice8], [fldPriceRetailPrice9], [fldPriceRetailPrice10], [fldProductPiecesDependent], [fldProductHideReplenishment], [fldProductWarningDays], [fldProductFrozen], [fldProductExport], [fldMSAYakinikuGradeID], [fldMSAShabuShabuGradeID], [ProductIsSynch], [ProductLabel] FROM [PRODUCT] WHERE [fldProductCode] = @fldProductCode"

      ' Define SqlCommand.
      Using scmSELECT As New SqlCommand(strSQL, scConnection)

        ' The String value makes AddWithValue infer an NVarChar parameter matched to
        ' @fldProductCode.
        With scmSELECT.Parameters
          .AddWithValue("@fldProductCode", strfldProductCode)
        End With


        ' Define SqlDataAdapter.
        Using sda As New SqlDataAdapter(scmSELECT)

          ' Fill the DataTable.
          Dim ds As New clsDsPRODUCT
          ' Fill manages the connection state as in GetDataSet and puts any matching rows in the
          ' "PRODUCT" table.
          sda.Fill(ds, "PRODUCT")

          Return ds
        End Using
      End Using

    Catch ex As Threading.ThreadAbortException
      ' A thread abort escapes as is instead of being wrapped.
      Throw
    Catch ex As Exception
      ' Inform the user which table we had the problem with.
      Throw New ApplicationException("clsDbPRODUCT.GetRecord: Error retrieving data from table " & Chr(34) & "PRODUCT" & Chr(34) & ": " & ex.Message, ex)
    End Try

  End Function

  ' Get a record given one or more specified columns (compares with '=' operator)
  ' Returns DataSet
  Friend Shared Function GetRecord(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDsPRODUCT
    ' Derives each WHERE column from a parameter's name, so callers must name each parameter after
    ' a PRODUCT column with a leading "@". For example, @fldProductActive = True and
    ' @fldSpecieCode = "B" give WHERE [fldProductActive] = @fldProductActive AND [fldSpecieCode] =
    ' @fldSpecieCode. All parameters are combined with AND, so a row must satisfy every one.
    Try
      ' Define command SELECT.
      Dim strSQL As String
      ' Loop variable reused for each entry of aspParams.
      Dim aspParam As SqlParameter
      ' Collects one "[column] = @name" clause per parameter, in the order the parameters were
      ' passed.
      Dim asCriteria As New List(Of String)

      ' Define the sql string.
      strSQL = "SELECT [fldProductCode], [fldProductEANBarcode], [fldProductGeneralStatement], [fldProductDescription], [fldProductFixWeight], [fldProductMinWeight], [fldProductMaxWeight], [fldProductMSAGrade], [fldProductHungStyle], [fldMSAGrillGradeID], [fldMSACornGradeID], [fldMSARoastGradeID], [fldMSAStirFryGradeID], [fldMSASlowCookGradeID], [fldMSAThinSliceGradeID], [fldProductActive], [fldProductEnterPieces], [fldProductPrice], [fldProductUseExpiry], [fldProductTareWeight], [fldProductTypeID], [fldProductTax], [fldProductWeightBase], [fldSpecieCode], [fldProductPackage], [fldProductGrade], [fldProductAccountingCode], [fldProductMinLevel], [fldProductValue], [fldProductLevel], [fldProductPieces], [fldProductLevelWeight], [fldProductMaxLevel2], [fldProductLastWarning], [fldProductTriger], [fldProductLastPrint], [fldProductLevelDays2], [fldProductLevelDays], [fldProductMaxLevel], [fldProductMinLevel2], [fldProductPicked], [fldProductShelfSize], [fldProductCounter], [fldProductLocationID], [fldProductCustCode], [fldProductNonInventory], [fldProductPackets], [fldProductPacked], [fldProductNutritionAllergens], [fldProductNutritionIngredients], [fldProductNutritionPotassium], [fldProductNutritionSodium], [fldProductNutritionSugars], [fldProductNutritionCarbTotal], [fldProductNutritionFat], [fldProductNutritionProtein], [fldProductNutritionEnergy], [fldProductNutritionSize], [fldProductNutritionServes], [fldProductCategoryID], [fldProductNutritionFatTotal], [fldProductPackedWeight], [fldPriceRetailCost], [fldPriceRetailPrice1], [fldPriceRetailPrice2], [fldPriceRetailPrice3], [fldPriceRetailPrice4], [fldPriceRetailPrice5], [fldPriceRetailPrice6], [fldProductRetailReadyDescription], [fldProductRetailReadyPackage], [fldProductPickedTarget], [fldProductPickedTargetWeight], [fldProductRetailReadyFixWeight], [fldPriceRetailPrice7], [fldPriceRetailPrice8], [fldPriceRetailPrice9], [fldPriceRetailPrice10], [fldProductPiecesDependent], [fldProductHideReplenishment], [fldProductWarningDays], [fldProductFrozen], [fldProductExport], [fldMSAYakinikuGradeID], [fldMSAShabuShabuGradeID], [ProductIsSynch], [ProductLabel] FROM [PRODUCT]"

      ' Add each parameter to SQL statement.
      For Each aspParam In aspParams
        ' The name is checked before it is used as a column. A name without "@" would otherwise
        ' yield a clause whose placeholder does not match a bound parameter.
        If Not aspParam.ParameterName.StartsWith("@") Then
          ' Raised inside the Try, so it reaches the caller wrapped in the table-level
          ' ApplicationException, with this message appended after the colon.
          Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & aspParam.ParameterName)
        End If
        ' Add field name with parameter name.
        asCriteria.Add("[" & aspParam.ParameterName.Trim(New Char() {"@"c}) & "]" & " = " & aspParam.ParameterName)
      Next

      ' Check if we added any indexing columns.
      If asCriteria.Count > 0 Then
        ' With no parameters the list stays empty and no WHERE is added, so the query returns
        ' every row of PRODUCT. If aspParams is passed as Nothing, the For Each above throws
        ' instead, and that error is wrapped by the Catch.
        strSQL += " WHERE " & String.Join(" AND ", asCriteria.ToArray)
      End If


      ' Define SqlCommand.
      Using scmSELECT As New SqlCommand(strSQL, scConnection)

        ' Add the parameters.
        scmSELECT.Parameters.AddRange(aspParams)

        ' Define SqlDataAdapter.
        Using sda As New SqlDataAdapter(scmSELECT)

          ' Fill the DataTable.
          Dim ds As New clsDsPRODUCT
          ' The caller's parameters were added to the command just before this, after strSQL was
          ' complete, so each "@name" in the clauses has a bound value of the same name.
          sda.Fill(ds, "PRODUCT")

          Return ds
        End Using
      End Using

    Catch ex As Threading.ThreadAbortException
      ' Thread aborts bypass the wrapping below.
      Throw
    Catch ex As Exception
      ' Inform the user which table we had the problem with.
      Throw New ApplicationException("clsDbPRODUCT.GetRecord: Error retrieving data from table " & Chr(34) & "PRODUCT" & Chr(34) & ": " & ex.Message, ex)
    End Try

  End Function

  ' Get a record given one or more specified columns (compares with 'LIKE' operator if the value is a string and '=' for all other data types)
  ' Returns DataSet
  Friend Shared Function GetRecordLike(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDsPRODUCT
    ' Builds criteria the same way as GetRecord, except that a parameter whose Value is a String
    ' is compared with LIKE. Wildcards are not added, so the caller must put them in the value.
    ' For example, @fldProductDescription = "%Rump%" matches any description containing Rump,
    ' while "Rump" alone behaves like an equality test.
    Try
      ' Define command SELECT.
      Dim strSQL As String
      Dim aspParam As SqlParameter
      Dim asCriteria As New List(Of String)

      ' Define the sql string.
      strSQL = "SELECT [fldProductCode], [fldProductEANBarcode], [fldProductGeneralStatement], [fldProductDescription], [fldProductFixWeight], [fldProductMinWeight], [fldProductMaxWeight], [fldProductMSAGrade], [fldProductHungStyle], [fldMSAGrillGradeID], [fldMSACornGradeID], [fldMSARoastGradeID], [fldMSAStirFryGradeID], [fldMSASlowCookGradeID], [fldMSAThinSliceGradeID], [fldProductActive], [fldProductEnterPieces], [fldProductPrice], [fldProductUseExpiry], [fldProductTareWeight], [fldProductTypeID], [fldProductTax], [fldProductWeightBase], [fldSpecieCode], [fldProductPackage], [fldProductGrade], [fldProductAccountingCode], [fldProductMinLevel], [fldProductValue], [fldProductLevel], [fldProductPieces], [fldProductLevelWeight], [fldProductMaxLevel2], [fldProductLastWarning], [fldProductTriger], [fldProductLastPrint], [fldProductLevelDays2], [fldProductLevelDays], [fldProductMaxLevel], [fldProductMinLevel2], [fldProductPicked], [fldProductShelfSize], [fldProductCounter], [fldProductLocationID], [fldProductCustCode], [fldProductNonInventory], [fldProductPackets], [fldProductPacked], [fldProductNutritionAllergens], [fldProductNutritionIngredients], [fldProductNutritionPotassium], [fldProductNutritionSodium], [fldProductNutritionSugars], [fldProductNutritionCarbTotal], [fldProductNutritionFat], [fldProductNutritionProtein], [fldProductNutritionEnergy], [fldProductNutritionSize], [fldProductNutritionServes], [fldProductCategoryID], [fldProductNutritionFatTotal], [fldProductPackedWeight], [fldPriceRetailCost], [fldPriceRetailPrice1], [fldPriceRetailPrice2], [fldPriceRetailPrice3], [fldPriceRetailPrice4], [fldPriceRetailPrice5], [fldPriceRetailPrice6], [fldProductRetailReadyDescription], [fldProductRetailReadyPackage], [fldProductPickedTarget], [fldProductPickedTargetWeight], [fldProductRetailReadyFixWeight], [fldPriceRetailPrice7], [fldPriceRetailPrice8], [fldPriceRetailPrice9], [fldPriceRetailPrice10], [fldProductPiecesDependent], [fldProductHideReplenishment], [fldProductWarningDays], [fldProductFrozen], [fldProductExport], [fldMSAYakinikuGradeID], [fldMSAShabuShabuGradeID], [ProductIsSynch], [ProductLabel] FROM [PRODUCT]"

      ' Add each parameter to SQL statement.
      For Each aspParam In aspParams
        ' Same leading "@" rule as GetRecord; a failure here is wrapped by the general Catch.
        If Not aspParam.ParameterName.StartsWith("@") Then
          Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & aspParam.ParameterName)
        End If
        ' The operator is chosen by the runtime type of Value, not by the parameter's SqlDbType. A
        ' Nothing or DBNull value, or a number such as 3, is not a String and gets "=".
        If TypeOf aspParam.Value Is String Then
          ' Add field name with parameter name.
          asCriteria.Add("[" & aspParam.ParameterName.Trim(New Char() {"@"c}) & "]" & " LIKE " & aspParam.ParameterName)
        Else
          ' Add field name with parameter name.
          asCriteria.Add("[" & aspParam.ParameterName.Trim(New Char() {"@"c}) & "]" & " = " & aspParam.ParameterName)
        End If
      Next

      ' Check if we added any indexing columns.
      If asCriteria.Count > 0 Then
        ' An empty parameter list leaves the query without a WHERE, returning the whole table.
        strSQL += " WHERE " & String.Join(" AND ", asCriteria.ToArray)
      End If


      ' Define SqlCommand.
      Using scmSELECT As New SqlCommand(strSQL, scConnection)

        ' Add the parameters.
        scmSELECT.Parameters.AddRange(aspParams)

        ' Define SqlDataAdapter.
        Using sda As New SqlDataAdapter(scmSELECT)

          ' Fill the DataTable.
          Dim ds As New clsDsPRODUCT
          ' Fill puts matching rows in the dataset's "PRODUCT" table, opening and closing the
          ' connection only if it was closed.
          sda.Fill(ds, "PRODUCT")

          Return ds
        End Using
      End Using

    Catch ex As Threading.ThreadAbortException
      ' Thread aborts propagate unwrapped.
      Throw
    Catch ex As Exception
      ' Inform the user which table we had the problem with.
      Throw New ApplicationException("clsDbPRODUCT.GetRecord: Error retrieving data from table " & Chr(34) & "PRODUCT" & Chr(34) & ": " & ex.Message, ex)
    End Try

  End Function

#End Region


#Region "Fetch Methods (row)"

  ' *************************** Row Fetch Methods *************************** '

  ' Returns a single DataRow.
  Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction) As clsDbPRODUCT.clsDrPRODUCT
    ' Stays Nothing unless the query returns at least one row, so Nothing is the empty-table
    ' result rather than an error.
    Dim drPRODUCT As clsDbPRODUCT.clsDrPRODUCT = Nothing

    ' The query has no WHERE and no ORDER BY, so the returned row is simply the first one the
    ' server sends back, with no particular order. The command is enlisted in stTransaction.
    ' SqlClient needs this when the connection has a pending local transaction, and Nothing is
    ' accepted when it has none.
    Try
      ' Define the sql string.
      Dim strSQL As String = "SELECT [fldProductCode], [fldProductEANBarcode], [fldProductGeneralStatement], [fldProductDescription], [fldProductFixWeight], [fldProductMinWeight], [fldProductMaxWeight], [fldProductMSAGrade], [fldProductHungStyle], [fldMSAGrillGradeID], [fldMSACornGradeID], [fldMSARoastGradeID], [fldMSAStirFryGradeID], [fldMSASlowCookGradeID], [fldMSAThinSliceGradeID], [fldProductActive], [fldProductEnterPieces], [fldProductPrice], [fldProductUseExpiry], [fldProductTareWeight], [fldProductTypeID], [fldProductTax], [fldProductWeightBase], [fldSpecieCode], [fldProductPackage], [fldProductGrade], [fldProductAccountingCode], [fldProductMinLevel], [fldProductValue], [fldProductLevel], [fldProductPieces], [fldProductLevelWeight], [fldProductMaxLevel2], [fldProductLastWarning], [fldProductTriger], [fldProductLastPrint], [fldProductLevelDays2], [fldProductLevelDays], [fldProductMaxLevel], [fldProductMinLevel2], [fldProductPicked], [fldProductShelfSize], [fldProductCounter], [fldProductLocationID], [fldProductCustCode], [fldProductNonInventory], [fldProductPackets], [fldProductPacked], [fldProductNutritionAllergens], [fldProductNutritionIngredients], [fldProductNutritionPotassium], [fldProductNutritionSodium], [fldProductNutritionSugars], [fldProductNutritionCarbTotal], [fldProductNutritionFat], [fldProductNutritionProtein], [fldProductNutritionEnergy], [fldProductNutritionSize], [fldProductNutritionServes], [fldProductCategoryID], [fldProductNutritionFatTotal], [fldProductPackedWeight], [fldPriceRetailCost], [fldPriceRetailPrice1], [fldPriceRetailPrice2], [fldPriceRetailPrice3], [fldPriceRetailPrice4], [fldPriceRetailPrice5], [fldPriceRetailPrice6], [fldProductRetailReadyDescription], [fldProductRetailReadyPackage], [fldProductPickedTarget], [fldProductPickedTargetWeight], [fldProductRetailReadyFixWeight], [fldPriceRetailPrice7], [fldPriceRetailPrice8], [fldPriceRetailPrice9], [fldPriceRetailPrice10], [fldProductPiecesDependent], [fldProductHideReplenishment], [fldProductWarningDays], [fldProductFrozen], [fldProductExport], [fldMSAYakinikuGradeID], [fldMSAShabuShabuGradeID], [ProductIsSynch], [ProductLabel] FROM [PRODUCT]"

      ' Define SqlCommand.
      Using scmSELECT As New SqlCommand(strSQL, scConnection, stTransaction)

        ' Define SqlDataAdapter.
        Using sda As New SqlDataAdapter(scmSELECT)
          ' Fills a typed clsDtPRODUCT directly rather than a dataset, because only one row is
          ' needed.
          Using dtPRODUCT As New clsDtPRODUCT

            ' Fill the DataTable.
            sda.Fill(dtPRODUCT)

            ' Check that we got a record.
            If dtPRODUCT.Rows.Count > 0 Then
              ' Only the first row is kept. The cast succeeds only if the table's rows are
              ' clsDrPRODUCT instances.
              drPRODUCT = CType(dtPRODUCT.Rows(0), clsDrPRODUCT)
            End If
          End Using
        End Using
      End Using

    Catch ex As Threading.ThreadAbortException
      ' Lets a thread abort through without the wrapper.
      Throw
    Catch ex As Exception
      ' Any other failure, including connection or transaction errors, becomes an
      ' ApplicationException that keeps the original as InnerException.
      Throw New ApplicationException("clsDbPRODUCT.GetDataRow: Error retrieving data from table " & Chr(34) & "PRODUCT" & Chr(34) & ": " & ex.Message, ex)
    End Try

    ' Returned after the Try so that both the found-row and the no-row paths leave through one
    ' exit.
    Return drPRODUCT
  End Function

  ' Returns a single DataRow.
  Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal ParamArray aspParams() As SqlParameter) As clsDbPRODUCT.clsDrPRODUCT
    ' Begins as Nothing, so a call whose criteria match no row returns Nothing.
    Dim drPRODUCT As clsDbPRODUCT.clsDrPRODUCT = Nothing

    ' Builds the same "[column] = @name" AND-joined criteria as GetRecord, but runs the query
    ' inside stTransaction and returns one row. For example, a single @fldProductCode parameter
    ' set to a code returns that product's row, or Nothing if the code is absent.
    Try
      ' Define command SELECT.
      Dim strSQL As String
      Dim aspParam As SqlParameter
      Dim asCriteria As New List(Of String)

      ' Define the sql string.
      strSQL = "SELECT [fldProductCode], [fldProductEANBarcode], [fldProductGeneralStatement], [fldProductDescription], [fldProductFixWeight], [fldProductMinWeight], [fldProductMaxWeight], [fldProductMSAGrade], [fldProductHungStyle], [fldMSAGrillGradeID], [fldMSACornGradeID], [fldMSARoastGradeID], [fldMSAStirFryGradeID], [fldMSASlowCookGradeID], [fldMSAThinSliceGradeID], [fldProductActive], [fldProductEnterPieces], [fldProductPrice], [fldProductUseExpiry], [fldProductTareWeight], [fldProductTypeID], [fldProductTax], [fldProductWeightBase], [fldSpecieCode], [fldProductPackage], [fldProductGrade], [fldProductAccountingCode], [fldProductMinLevel], [fldProductValue], [fldProductLevel], [fldProductPieces], [fldProductLevelWeight], [fldProductMaxLevel2], [fldProductLastWarning], [fldProductTriger], [fldProductLastPrint], [fldProductLevelDays2], [fldProductLevelDays], [fldProductMaxLevel], [fldProductMinLevel2], [fldProductPicked], [fldProductShelfSize], [fldProductCounter], [fldProductLocationID], [fldProductCustCode], [fldProductNonInventory], [fldProductPackets], [fldProductPacked], [fldProductNutritionAllergens], [fldProductNutritionIngredients], [fldProductNutritionPotassium], [fldProductNutritionSodium], [fldProductNutritionSugars], [fldProductNutritionCarbTotal], [fldProductNutritionFat], [fldProductNutritionProtein], [fldProductNutritionEnergy], [fldProductNutritionSize], [fldProductNutritionServes], [fldProductCategoryID], [fldProductNutritionFatTotal], [fldProductPackedWeight], [fldPriceRetailCost], [fldPriceRetailPrice1], [fldPriceRetailPrice2], [fldPriceRetailPrice3], [fldPriceRetailPrice4], [fldPriceRetailPrice5], [fldPriceRetailPrice6], [fldProductRetailReadyDescription], [fldProductRetailReadyPackage], [fldProductPickedTarget], [fldProductPickedTargetWeight], [fldProductRetailReadyFixWeight], [fldPriceRetailPrice7], [fldPriceRetailPrice8], [fldPriceRetailPrice9], [fldPriceRetailPrice10], [fldProductPiecesDependent], [fldProductHideReplenishment], [fldProductWarningDays], [fldProductFrozen], [fldProductExport], [fldMSAYakinikuGradeID], [fldMSAShabuShabuGradeID], [ProductIsSynch], [ProductLabel] FROM [PRODUCT]"

      ' Add each parameter to SQL statement.
      For Each aspParam In aspParams
        ' Each parameter name must start with "@" because the column name is taken from it;
        ' otherwise the exception is thrown and then wrapped below.
        If Not aspParam.ParameterName.StartsWith("@") Then
          Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & aspParam.ParameterName)
        End If
        ' Add field name with parameter name.
        asCriteria.Add("[" & aspParam.ParameterName.Trim(New Char() {"@"c}) & "]" & " = " & aspParam.ParameterName)
      Next

      ' Check if we added any indexing columns.
      If asCriteria.Count > 0 Then
        ' With no parameters this behaves like the parameterless GetDataRow and returns the first
        ' row of the whole table.
        strSQL += " WHERE " & String.Join(" AND ", asCriteria.ToArray)
      End If


      ' Define SqlCommand.
      Using scmSELECT As New SqlCommand(strSQL, scConnection, stTransaction)

        ' Add the parameters.
        scmSELECT.Parameters.AddRange(aspParams)

        ' Define SqlDataAdapter.
        Using sda As New SqlDataAdapter(scmSELECT)
          ' The typed table is filled directly, and its first row, if any, is the result.
          Using dtPRODUCT As New clsDtPRODUCT

            ' Fill the DataTable.
            sda.Fill(dtPRODUCT)

            ' Check that we got a record.
            If dtPRODUCT.Rows.Count > 0 Then
              ' When several rows match, only the first returned is kept, and no ORDER BY decides
              ' which one that is.
              drPRODUCT = CType(dtPRODUCT.Rows(0), clsDrPRODUCT)
            End If
          End Using
        End Using
      End Using

    Catch ex As Threading.ThreadAbortException
      ' Thread aborts are rethrown as they are.
      Throw
    Catch ex As Exception
      ' Wraps every other failure, including the missing "@" check above, with the table name and
      ' the inner message.
      Throw New ApplicationException("clsDbPRODUCT.GetDataRow: Error retrieving data from table " & Chr(34) & "PRODUCT" & Chr(34) & ": " & ex.Message, ex)
    End Try

    ' Either the first matching row or Nothing.
    Return drPRODUCT
  End Function

#End Region


End Class
