' Loads product data from SQL Server into DataTables for grader printers and product lookups, and
' declares a typed table class for PRODUCT rows. Each of the three query methods builds a fixed
' SQL string, binds its inputs as parameters, opens its own connection from g_strConnectionString,
' fills a new DataTable named "PRODUCT", and closes everything before returning. Any failure along
' that path is rethrown as an ApplicationException that keeps the original exception as its inner
' exception. The methods share no state with each other beyond the global connection string, so
' they can be called in any order. The nested clsDtPRODUCT keeps one DataColumn field per product
' column and exposes each through a read-only property. Its default constructor calls InitClass
' inside BeginInit/EndInit, and its serialization constructor calls InitVars.
Imports System.Data.SqlClient
Imports System.Windows.Forms

Partial Friend NotInheritable Class clsDbPRODUCT

#Region "Public Methods"

    ''' <summary>
    ''' Returns at most one row that joins a grader printer record to the product details for both
    ''' its left and right bays. If the printer id does not exist or the printer is not active, the
    ''' result is an empty table that still has the full column schema. If a bay code matches no
    ''' product, the printer row is still returned and that bay's product columns are DBNull,
    ''' because both product joins are LEFT JOINs.
    ''' </summary>
    Friend Shared Function GetProductForSendingData(ByVal intGraderPrinterID As Integer) As DataTable

        ' Any exception from building, opening, executing or filling is caught below and wrapped,
        ' so callers only need to handle ApplicationException.
        Try

            '----------------------------------------
            ' Build SQL including all necessary parameters.
            '----------------------------------------
            Dim strSQL As String

            ' The left and right halves select the same product fields. Only some of them get
            ' Left/Right aliases, so fldProductEANBarcode, fldProductMSAGrade and
            ' fldGradeDescription appear twice, and Fill names the second copy with a numeric
            ' suffix (for example fldProductEANBarcode1). The Description2, TodayDate and
            ' TodayTime columns always come back as empty strings from the query. Their only
            ' purpose is to reserve those column names in the result.
            strSQL = "Select TOP 1 l.[fldProductCode] as [LeftProductCode], l.[fldProductEANBarcode], l.[fldProductDescription] as [LeftProductDescription], '' as [LeftProductDescription2], l.[fldProductPieces] as [LeftProductSize], l.[fldProductMSAGrade], l.[fldProductGrade] as [LeftProductGrade], l.[fldGradeDescription], l.[fldProductBestBeforeOffset] as [LeftProductOffSet], g.[LeftBayFieldID], g.[LeftBayGrowerID], g.[LeftBayVendorID], g.[LeftBayLotNo], g.[LeftBayLabelName]"
            ' The right-bay block has the same shape as the left-bay block, and the printer number
            ' and IP address columns are appended at the end. Because TOP 1 has no ORDER BY, if
            ' several products share a bay's cust code, the row that is kept is whichever one the
            ' server returns first.
            strSQL += " ,r.[fldProductCode] as [RightProductCode], r.[fldProductEANBarcode], r.[fldProductDescription] as [RightProductDescription], '' as [RightProductDescription2], r.[fldProductPieces] as [RightProductSize], r.[fldProductMSAGrade], r.[fldProductGrade] as [RightProductGrade], r.[fldGradeDescription], r.[fldProductBestBeforeOffset] as [RightProductOffSet], g.[RightBayFieldID], g.[RightBayGrowerID], g.[RightBayVendorID], g.[RightBayLotNo], g.[RightBayLabelName], '' as [TodayDate], '' as [TodayTime], g.[GraderPrinterNo], g.[GraderPrinterIPAddress]"
            ' xGraderPrinters is the driving table, so the row count depends on the printer filter
            ' and not on the products.
            strSQL += " FROM xGraderPrinters as g"

            ' The derived table only contains products that have both a Grade row (fldProductGrade
            ' = fldGradeCode) and a ProductExpiry row. A product missing either one never matches,
            ' which leaves the left bay columns null. The bay is matched on fldProductCustCode,
            ' not fldProductCode, and unlike the other two queries there is no fldProductActive
            ' filter.
            strSQL += " LEFT JOIN (Select p.[fldProductCode], p.[fldProductEANBarcode], p.[fldProductDescription], p.[fldProductCustCode], p.[fldProductPieces],  p.[fldProductMSAGrade], p.[fldProductGrade], gr.[fldGradeDescription], pexp.[fldProductBestBeforeOffset]  FROM [PRODUCT] as p INNER JOIN [Grade] as gr ON p.fldProductGrade= gr.[fldGradeCode] INNER JOIN [ProductExpiry] as pexp ON p.[fldProductCode]= pexp.[fldProductCode] ) as l ON g.LeftBayProductCode = l.[fldProductCustCode]"
            ' This is the same derived table as the left bay, joined again on RightBayProductCode.
            ' Any change to one subquery must be copied to the other, or the left and right
            ' columns will drift apart.
            strSQL += " LEFT JOIN (Select p.[fldProductCode], p.[fldProductEANBarcode], p.[fldProductDescription], p.[fldProductCustCode], p.[fldProductPieces],  p.[fldProductMSAGrade], p.[fldProductGrade], gr.[fldGradeDescription], pexp.[fldProductBestBeforeOffset]  FROM [PRODUCT] as p INNER JOIN [Grade] as gr ON p.fldProductGrade= gr.[fldGradeCode] INNER JOIN [ProductExpiry] as pexp ON p.[fldProductCode]= pexp.[fldProductCode] ) as r ON g.RightBayProductCode = r.[fldProductCustCode]"

            ' IsActive=1 means a deactivated printer gives zero rows instead of stale bay data.
            strSQL += " WHERE g.[GraderPrinterID] = @GraderPrinterID And g.[IsActive]=1"

            ' A fresh connection is opened for each call. The Using block disposes it even when an
            ' exception escapes, so pooled connections are not leaked.
            Using cnSQL As SqlConnection = New SqlConnection(g_strConnectionString)
                cnSQL.Open()

                Using cmSQL As SqlCommand = New SqlCommand(strSQL, cnSQL)
                    ' The value is bound as a parameter, not concatenated into the SQL, so the
                    ' integer id is sent as a typed value.
                    cmSQL.Parameters.Add(New SqlParameter("@GraderPrinterID", intGraderPrinterID))

                    ' The adapter runs the command itself. Fill can also open the connection on
                    ' its own, but here the connection is already open.
                    Using adp As SqlDataAdapter = New SqlDataAdapter(cmSQL)
                        ' Assigning to the function name sets the return value. The table is named
                        ' "PRODUCT" no matter which columns the query returns.
                        GetProductForSendingData = New DataTable("PRODUCT")

                        ' Fill builds the columns from the result schema and then adds the rows.
                        ' With no matching rows, the table still has all the columns and a row
                        ' count of zero.
                        adp.Fill(GetProductForSendingData)

                    End Using
                End Using
                ' Disposing the connection at End Using would also close it. This explicit Close
                ' only runs when no exception was thrown.
                cnSQL.Close()
            End Using

        Catch exp As Exception
            ' The method name is prefixed to the message so the source shows up in logs. Passing
            ' exp keeps the original SqlException and its stack as InnerException.
            Throw New ApplicationException("clsDbPRODUCT.GetProductForSendingData: Error retrieving data from table ""PRODUCT"": " & exp.Message, exp)

        End Try

    End Function

    ''' <summary>
    ''' Finds active products whose fldProductCustCode equals the given grader code, with the grade
    ''' description from GRADE. This can return several rows if more than one active product shares
    ''' the code. It returns an empty table when none match or when the product's grade has no GRADE
    ''' row, because of the inner join.
    ''' </summary>
    Friend Shared Function GetProductByGraderCode(ByVal strGraderProductCode As String) As DataTable

        ' Errors are wrapped below in the same way as in GetProductForSendingData.
        Try

            '----------------------------------------
            ' Build SQL including all necessary parameters.
            '----------------------------------------
            Dim strSQL As String

            ' Only code, description, pieces and grade description are returned. Callers that need
            ' other product fields have to query elsewhere.
            strSQL = "SELECT p.[fldProductCode], p.[fldProductDescription], p.[fldProductPieces], g.[fldGradeDescription] FROM [PRODUCT] as p"
            strSQL += " INNER JOIN  [GRADE] as g ON p.[fldProductGrade] = g.[fldGradeCode]"
            ' Matching is exact equality on the cust code, so whether case or trailing spaces
            ' matter depends on the column's collation.
            strSQL += " WHERE p.[fldProductCustCode] =@ProductCustCode AND p.[fldProductActive] =1"

            ' The connection lifetime is the same as in the other query methods: opened per call
            ' and disposed by Using.
            Using cnSQL As SqlConnection = New SqlConnection(g_strConnectionString)
                cnSQL.Open()

                Using cmSQL As SqlCommand = New SqlCommand(strSQL, cnSQL)
                    ' The grader code is passed through unchanged, with no trimming or validation.
                    cmSQL.Parameters.Add(New SqlParameter("@ProductCustCode", strGraderProductCode))

                    Using adp As SqlDataAdapter = New SqlDataAdapter(cmSQL)
                        GetProductByGraderCode = New DataTable("PRODUCT")

                        ' The result is a plain DataTable named "PRODUCT", not the typed
                        ' clsDtPRODUCT, so rows are read by column name.
                        adp.Fill(GetProductByGraderCode)

                    End Using
                End Using
                ' This Close only runs on success. The Using block still closes the connection if
                ' Fill throws.
                cnSQL.Close()
            End Using

        Catch exp As Exception
            ' The wrapped exception keeps the SQL error as its inner exception, so callers can
            ' inspect it.
            Throw New ApplicationException("clsDbPRODUCT.GetDataTable: Error retrieving data from table ""PRODUCT"": " & exp.Message, exp)

        End Try

    End Function

    ''' <summary>
    ''' Does a substring search over active products, matching the filter against either the code or
    ''' the description. For example, strFilter "RUMP" becomes "%RUMP%" and matches a description
    ''' such as "Beef Rump 2kg". An empty or Nothing filter becomes "%%" in VB concatenation, which
    ''' returns every active product whose code or description is not null.
    ''' </summary>
    Friend Shared Function GetProductByFilter(ByVal strFilter As String) As DataTable

        ' Failures are wrapped below, as in the other two query methods.
        Try

            '----------------------------------------
            ' Build SQL including all necessary parameters.
            '----------------------------------------
            Dim strSQL As String

            ' Only three columns are returned, which keeps search results small.
            strSQL = "SELECT [fldProductCode], [fldProductDescription], [fldProductPieces] FROM [PRODUCT]"
            ' The OR means a row matching on either field is returned once, not twice. The
            ' fldProductActive filter applies to both branches because of the brackets.
            strSQL += " WHERE ([fldProductCode] LIKE @ProductCode OR [fldProductDescription] LIKE @ProductDescription) AND [fldProductActive] =1"

            Using cnSQL As SqlConnection = New SqlConnection(g_strConnectionString)
                ' The connection is opened here before the adapter is created, the same as in the
                ' other two methods.
                cnSQL.Open()

                Using cmSQL As SqlCommand = New SqlCommand(strSQL, cnSQL)
                    ' Any % or _ characters inside strFilter are not escaped, so they act as LIKE
                    ' wildcards. For example, "A_1" also matches "AB1".
                    cmSQL.Parameters.Add(New SqlParameter("@ProductCode", "%" & strFilter & "%"))
                    ' This gets the same pattern as @ProductCode, because each named placeholder
                    ' in the SQL needs its own parameter.
                    cmSQL.Parameters.Add(New SqlParameter("@ProductDescription", "%" & strFilter & "%"))

                    Using adp As SqlDataAdapter = New SqlDataAdapter(cmSQL)
                        ' A new table is created on each call, so results from earlier searches
                        ' are never mixed in.
                        GetProductByFilter = New DataTable("PRODUCT")

                        ' When the filter matches nothing, the result is an empty table with the
                        ' three columns.
                        adp.Fill(GetProductByFilter)

                    End Using
                End Using
                ' This is the same explicit Close on the success path. Disposal covers the error
                ' path.
                cnSQL.Close()
            End Using

        Catch exp As Exception
            ' The original exception is kept as InnerException.
            Throw New ApplicationException("clsDbPRODUCT.GetDataTable: Error retrieving data from table ""PRODUCT"": " & exp.Message, exp)

        End Try

    End Function

#End Region

#Region "Nested Class clsDtPRODUCT : DataTable"

    Partial Friend Class clsDtPRODUCT
        Inherits TypedTableBase(Of clsDbPRODUCT.clsDrPRODUCT)

#Region " Class Member Declarations "
        ''' <summary>
        ''' There is one DataColumn field per PRODUCT column. The properties below return these
        ''' fields directly, so a field holds Nothing until something assigns it.
        ''' </summary>
        Private m_dcfldProductCode, m_dcfldProductEANBarcode, m_dcfldProductGeneralStatement, m_dcfldProductDescription, m_dcfldProductFixWeight, m_dcfldProductMinWeight As DataColumn
        Private m_dcfldProductMaxWeight, m_dcfldProductMSAGrade, m_dcfldProductHungStyle, m_dcfldMSAGrillGradeID, m_dcfldMSACornGradeID, m_dcfldMSARoastGradeID As DataColumn
        Private m_dcfldMSAStirFryGradeID, m_dcfldMSASlowCookGradeID, m_dcfldMSAThinSliceGradeID, m_dcfldProductActive, m_dcfldProductEnterPieces, m_dcfldProductPrice As DataColumn
        Private m_dcfldProductUseExpiry, m_dcfldProductTareWeight, m_dcfldProductTypeID, m_dcfldProductTax, m_dcfldProductWeightBase, m_dcfldSpecieCode As DataColumn
        Private m_dcfldProductPackage, m_dcfldProductGrade, m_dcfldProductAccountingCode, m_dcfldProductMinLevel, m_dcfldProductValue, m_dcfldProductLevel As DataColumn
        Private m_dcfldProductPieces, m_dcfldProductLevelWeight, m_dcfldProductMaxLevel2, m_dcfldProductLastWarning, m_dcfldProductTriger, m_dcfldProductLastPrint As DataColumn
        Private m_dcfldProductLevelDays2, m_dcfldProductLevelDays, m_dcfldProductMaxLevel, m_dcfldProductMinLevel2, m_dcfldProductPicked, m_dcfldProductShelfSize As DataColumn
        Private m_dcfldProductCounter, m_dcfldProductLocationID, m_dcfldProductCustCode, m_dcfldProductNonInventory, m_dcfldProductPackets, m_dcfldProductPacked As DataColumn
        Private m_dcfldProductNutritionAllergens, m_dcfldProductNutritionIngredients, m_dcfldProductNutritionPotassium, m_dcfldProductNutritionSodium As DataColumn
        Private m_dcfldProductNutritionSugars, m_dcfldProductNutritionCarbTotal, m_dcfldProductNutritionFat, m_dcfldProductNutritionProtein, m_dcfldProductNutritionEnergy As DataColumn
        Private m_dcfldProductNutritionSize, m_dcfldProductNutritionServes, m_dcfldProductCategoryID, m_dcfldProductNutritionFatTotal, m_dcfldProductPackedWeight, m_dcfldPriceRetailCost As DataColumn
        Private m_dcfldPriceRetailPrice1, m_dcfldPriceRetailPrice2, m_dcfldPriceRetailPrice3, m_dcfldPriceRetailPrice4, m_dcfldPriceRetailPrice5, m_dcfldPriceRetailPrice6 As DataColumn
        Private m_dcfldProductRetailReadyDescription, m_dcfldProductRetailReadyPackage, m_dcfldProductPickedTarget, m_dcfldProductPickedTargetWeight, m_dcfldProductRetailReadyFixWeight As DataColumn
        Private m_dcfldPriceRetailPrice7, m_dcfldPriceRetailPrice8, m_dcfldPriceRetailPrice9, m_dcfldPriceRetailPrice10, m_dcfldProductPiecesDependent, m_dcfldProductHideReplenishment As DataColumn
        Private m_dcfldProductWarningDays, m_dcfldProductFrozen, m_dcfldProductExport As DataColumn
        Private m_dcfldMSAYakinikuGradeID, m_dcfldMSAShabuShabuGradeID As DataColumn
        ''' <summary>
        ''' ProductIsSynch and ProductLabel have no fld prefix, unlike the rest of the column
        ''' fields.
        ''' </summary>
        Private m_dcProductIsSynch As DataColumn
        Private m_dcProductLabel As DataColumn

#End Region ' Class Member Declarations

        ''' <summary>
        ''' TableName is set before BeginInit so that the name is in place before InitClass runs.
        ''' Calling InitClass between BeginInit and EndInit makes its setup a single initialization
        ''' batch.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            Me.TableName = "PRODUCT"
            Me.BeginInit()
            Call InitClass()
            Me.EndInit()
        End Sub

        ''' <summary>
        ''' Copies table-level settings from another table, but no columns or rows, and it does not
        ''' call InitClass or InitVars. The source table must belong to a DataSet, because
        ''' table.DataSet is dereferenced in each comparison and a Nothing DataSet throws.
        ''' </summary>
        Friend Sub New(ByVal table As DataTable)
            Me.TableName = table.TableName
            ' CaseSensitive, Locale and Namespace are copied only when the source overrides its
            ' DataSet's value. Otherwise this table keeps the default and can take the setting
            ' from the DataSet it later joins.
            If (table.CaseSensitive <> table.DataSet.CaseSensitive) Then Me.CaseSensitive = table.CaseSensitive
            ' Locales are compared by culture name, so two CultureInfo objects for the same
            ' culture count as equal.
            If (table.Locale.ToString <> table.DataSet.Locale.ToString) Then Me.Locale = table.Locale
            If (table.Namespace <> table.DataSet.Namespace) Then Me.Namespace = table.Namespace
            Me.Prefix = table.Prefix
            ' Prefix and MinimumCapacity are copied unconditionally because they have no
            ' DataSet-level default.
            Me.MinimumCapacity = table.MinimumCapacity
        End Sub

        ''' <summary>
        ''' The base constructor restores the table from the serialized data first, and only then is
        ''' InitVars called. The order matters because InitVars runs against a table that has
        ''' already been deserialized.
        ''' </summary>
        Protected Sub New(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As Global.System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
            Call InitVars()
        End Sub

#Region " Public Properties - Column Objects "

        ''' <summary>
        ''' Each ...Column property returns its field with no check. Typed code reads row values
        ''' through these columns instead of looking them up by name string.
        ''' </summary>
        Public ReadOnly Property fldProductCodeColumn() As DataColumn
            Get
                Return Me.m_dcfldProductCode
            End Get
        End Property

        ''' <summary>
        ''' The EAN barcode column is one of the fields sent per bay in GetProductForSendingData.
        ''' </summary>
        Public ReadOnly Property fldProductEANBarcodeColumn() As DataColumn
            Get
                Return Me.m_dcfldProductEANBarcode
            End Get
        End Property

        Public ReadOnly Property fldProductGeneralStatementColumn() As DataColumn
            Get
                Return Me.m_dcfldProductGeneralStatement
            End Get
        End Property

        ''' <summary>
        ''' The description column is one of the two columns searched with LIKE in
        ''' GetProductByFilter.
        ''' </summary>
        Public ReadOnly Property fldProductDescriptionColumn() As DataColumn
            Get
                Return Me.m_dcfldProductDescription
            End Get
        End Property

        Public ReadOnly Property fldProductFixWeightColumn() As DataColumn
            Get
                Return Me.m_dcfldProductFixWeight
            End Get
        End Property

        Public ReadOnly Property fldProductMinWeightColumn() As DataColumn
            Get
                Return Me.m_dcfldProductMinWeight
            End Get
        End Property

        Public ReadOnly Property fldProductMaxWeightColumn() As DataColumn
            Get
                Return Me.m_dcfldProductMaxWeight
            End Get
        End Property

        ''' <summary>
        ''' The MSA grade column is also selected once for each bay in GetProductForSendingData.
        ''' </summary>
        Public ReadOnly Property fldProductMSAGradeColumn() As DataColumn
            Get
                Return Me.m_dcfldProductMSAGrade
            End Get
        End Property

        Public ReadOnly Property fldProductHungStyleColumn() As DataColumn
            Get
                Return Me.m_dcfldProductHungStyle
            End Get
        End Property

        Public ReadOnly Property fldMSAGrillGradeIDColumn() As DataColumn
            Get
                Return Me.m_dcfldMSAGrillGradeID
            End Get
        End Property

        Public ReadOnly Property fldMSACornGradeIDColumn() As DataColumn
            Get
                Return Me.m_dcfldMSACornGradeID
            End Get
        End Property

        Public ReadOnly Property fldMSARoastGradeIDColumn() As DataColumn
            Get
                Return Me.m_dcfldMSARoastGradeID
            End Get
        End Property

        Public ReadOnly Property fldMSAStirFryGradeIDColumn() As DataColumn
            Get
                Return Me.m_dcfldMSAStirFryGradeID
            End Get
        End Property

        Public ReadOnly Property fldMSASlowCookGradeIDColumn() As DataColumn
            Get
                Return Me.m_dcfldMSASlowCookGradeID
            End Get
        End Property

        Public ReadOnly Property fldMSAThinSliceGradeIDColumn() As DataColumn
            Get
                Return Me.m_dcfldMSAThinSliceGradeID
            End Get
        End Property

        ''' <summary>
        ''' fldProductActive is the column that GetProductByGraderCode and GetProductByFilter test
        ''' for = 1.
        ''' </summary>
        Public ReadOnly Property fldProductActiveColumn() As DataColumn
            Get
                Return Me.m_dcfldProductActive
            End Get
        End Property

        Public ReadOnly Property fldProductEnterPiecesColumn() As DataColumn
            Get
                Return Me.m_dcfldProductEnterPieces
            End Get
        End Property

        Public ReadOnly Property fldProductPriceColumn() As DataColumn
            Get
                Return Me.m_dcfldProductPrice
            End Get
        End Property

        Public ReadOnly Property fldProductUseExpiryColumn() As DataColumn
            Get
                Return Me.m_dcfldProductUseExpiry
            End Get
        End Property

        ''' <summary>
        ''' The tare weight column sits alongside the fixed, minimum and maximum weight columns
        ''' declared above.
        ''' </summary>
        Public ReadOnly Property fldProductTareWeightColumn() As DataColumn
            Get
                Return Me.m_dcfldProductTareWeight
            End Get
        End Property

        Public ReadOnly Property fldProductTypeIDColumn() As DataColumn
            Get
                Return Me.m_dcfldProductTypeID
            End Get
        End Property

        Public ReadOnly Property fldProductTaxColumn() As DataColumn
            Get
                Return Me.m_dcfldProductTax
            End Get
        End Property

        Public ReadOnly Property fldProductWeightBaseColumn() As DataColumn
            Get
                Return Me.m_dcfldProductWeightBase
            End Get
        End Property

        Public ReadOnly Property fldSpecieCodeColumn() As DataColumn
            Get
                Return Me.m_dcfldSpecieCode
            End Get
        End Property

        Public ReadOnly Property fldProductPackageColumn() As DataColumn
            Get
                Return Me.m_dcfldProductPackage
            End Get
        End Property

        ''' <summary>
        ''' fldProductGrade holds the code that the queries above join to the grade table's
        ''' fldGradeCode to get fldGradeDescription.
        ''' </summary>
        Public ReadOnly Property fldProductGradeColumn() As DataColumn
            Get
                Return Me.m_dcfldProductGrade
            End Get
        End Property

        Public ReadOnly Property fldProductAccountingCodeColumn() As DataColumn
            Get
                Return Me.m_dcfldProductAccountingCode
            End Get
        End Property

        Public ReadOnly Property fldProductMinLevelColumn() As DataColumn
            Get
                Return Me.m_dcfldProductMinLevel
            End Get
        End Property

        Public ReadOnly Property fldProductValueColumn() As DataColumn
            Get
                Return Me.m_dcfldProductValue
            End Get
        End Property

        Public ReadOnly Property fldProductLevelColumn() As DataColumn
            Get
                Return Me.m_dcfldProductLevel
            End Get
        End Property

        ''' <summary>
        ''' fldProductPieces is what GetProductForSendingData returns under the LeftProductSize and
        ''' RightProductSize aliases.
        ''' </summary>
        Public ReadOnly Property fldProductPiecesColumn() As DataColumn
            Get
                Return Me.m_dcfldProductPieces
            End Get
        End Property

        Public ReadOnly Property fldProductLevelWeightColumn() As DataColumn
            Get
                Return Me.m_dcfldProductLevelWeight
            End Get
        End Property

        Public ReadOnly Property fldProductMaxLevel2Column() As DataColumn
            Get
                Return Me.m_dcfldProductMaxLevel2
            End Get
        End Property

        Public ReadOnly Property fldProductLastWarningColumn() As DataColumn
            Get
                Return Me.m_dcfldProductLastWarning
            End Get
        End Property

        Public ReadOnly Property fldProductTrigerColumn() As DataColumn
            Get
                Return Me.m_dcfldProductTriger
            End Get
        End Property

        Public ReadOnly Property fldProductLastPrintColumn() As DataColumn
            Get
                Return Me.m_dcfldProductLastPrint
            End Get
        End Property

        Public ReadOnly Property fldProductLevelDays2Column() As DataColumn
            Get
                Return Me.m_dcfldProductLevelDays2
            End Get
        End Property

        Public ReadOnly Property fldProductLevelDaysColumn() As DataColumn
            Get
                Return Me.m_dcfldProductLevelDays
            End Get
        End Property

        Public ReadOnly Property fldProductMaxLevelColumn() As DataColumn
            Get
                Return Me.m_dcfldProductMaxLevel
            End Get
        End Property

        Public ReadOnly Property fldProductMinLevel2Column() As DataColumn
            Get
                Return Me.m_dcfldProductMinLevel2
            End Get
        End Property

        Public ReadOnly Property fldProductPickedColumn() As DataColumn
            Get
                Return Me.m_dcfldProductPicked
            End Get
        End Property

        Public ReadOnly Property fldProductShelfSizeColumn() As DataColumn
            Get
                Return Me.m_dcfldProductShelfSize
            End Get
        End Property

        Public ReadOnly Property fldProductCounterColumn() As DataColumn
            Get
                Return Me.m_dcfldProductCounter
            End Get
        End Property

        Public ReadOnly Property fldProductLocationIDColumn() As DataColumn
            Get
                Return Me.m_dcfldProductLocationID
            End Get
        End Property

        ''' <summary>
        ''' fldProductCustCode is the key that links products to the grader. GetProductByGraderCode
        ''' matches on it, and both bay joins compare the bay product codes against it.
        ''' </summary>
        Public ReadOnly Property fldProductCustCodeColumn() As DataColumn
            Get
                Return Me.m_dcfldProductCustCode
            End Get
        End Property

        Public ReadOnly Property fldProductNonInventoryColumn() As DataColumn
            Get
                Return Me.m_dcfldProductNonInventory
            End Get
        End Property

        Public ReadOnly Property fldProductPacketsColumn() As DataColumn
            Get
                Return Me.m_dcfldProductPackets
            End Get
        End Property

        Public ReadOnly Property fldProductPackedColumn() As DataColumn
            Get
                Return Me.m_dcfldProductPacked
            End Get
        End Property

        ''' <summary>
        ''' The nutrition columns run from here through fldProductNutritionFatTotal, but they are
        ''' not declared in consecutive order.
        ''' </summary>
        Public ReadOnly Property fldProductNutritionAllergensColumn() As DataColumn
            Get
                Return Me.m_dcfldProductNutritionAllergens
            End Get
        End Property

        Public ReadOnly Property fldProductNutritionIngredientsColumn() As DataColumn
            Get
                Return Me.m_dcfldProductNutritionIngredients
            End Get
        End Property

        Public ReadOnly Property fldProductNutritionPotassiumColumn() As DataColumn
            Get
                Return Me.m_dcfldProductNutritionPotassium
            End Get
        End Property

        Public ReadOnly Property fldProductNutritionSodiumColumn() As DataColumn
            Get
                Return Me.m_dcfldProductNutritionSodium
            End Get
        End Property

        Public ReadOnly Property fldProductNutritionSugarsColumn() As DataColumn
            Get
                Return Me.m_dcfldProductNutritionSugars
            End Get
        End Property

        Public ReadOnly Property fldProductNutritionCarbTotalColumn() As DataColumn
            Get
                Return Me.m_dcfldProductNutritionCarbTotal
            End Get
        End Property

        Public ReadOnly Property fldProductNutritionFatColumn() As DataColumn
            Get
                Return Me.m_dcfldProductNutritionFat
            End Get
        End Property

        Public ReadOnly Property fldProductNutritionProteinColumn() As DataColumn
            Get
                Return Me.m_dcfldProductNutritionProtein
            End Get
        End Property

        Public ReadOnly Property fldProductNutritionEnergyColumn() As DataColumn
            Get
                Return Me.m_dcfldProductNutritionEnergy
            End Get
        End Property

        Public ReadOnly Property fldProductNutritionSizeColumn() As DataColumn
            Get
                Return Me.m_dcfldProductNutritionSize
            End Get
        End Property

        Public ReadOnly Property fldProductNutritionServesColumn() As DataColumn
            Get
                Return Me.m_dcfldProductNutritionServes
            End Get
        End Property

        Public ReadOnly Property fldProductCategoryIDColumn() As DataColumn
            Get
                Return Me.m_dcfldProductCategoryID
            End Get
        End Property

        Public ReadOnly Property fldProductNutritionFatTotalColumn() As DataColumn
            Get
                Return Me.m_dcfldProductNutritionFatTotal
            End Get
        End Property

        Public ReadOnly Property fldProductPackedWeightColumn() As DataColumn
            Get
                Return Me.m_dcfldProductPackedWeight
            End Get
        End Property

        Public ReadOnly Property fldPriceRetailCostColumn() As DataColumn
            Get
                Return Me.m_dcfldPriceRetailCost
            End Get
        End Property

        ''' <summary>
        ''' Retail prices 1 to 6 are declared here, and 7 to 10 come further down after the
        ''' retail-ready columns.
        ''' </summary>
        Public ReadOnly Property fldPriceRetailPrice1Column() As DataColumn
            Get
                Return Me.m_dcfldPriceRetailPrice1
            End Get
        End Property

        Public ReadOnly Property fldPriceRetailPrice2Column() As DataColumn
            Get
                Return Me.m_dcfldPriceRetailPrice2
            End Get
        End Property

        Public ReadOnly Property fldPriceRetailPrice3Column() As DataColumn
            Get
                Return Me.m_dcfldPriceRetailPrice3
            End Get
        End Property

        Public ReadOnly Property fldPriceRetailPrice4Column() As DataColumn
            Get
                Return Me.m_dcfldPriceRetailPrice4
            End Get
        End Property

        Public ReadOnly Property fldPriceRetailPrice5Column() As DataColumn
            Get
                Return Me.m_dcfldPriceRetailPrice5
            End Get
        End Property

        Public ReadOnly Property fldPriceRetailPrice6Column() As DataColumn
            Get
                Return Me.m_dcfldPriceRetailPrice6
            End Get
        End Property

        Public ReadOnly Property fldProductRetailReadyDescriptionColumn() As DataColumn
            Get
                Return Me.m_dcfldProductRetailReadyDescription
            End Get
        End Property

        Public ReadOnly Property fldProductRetailReadyPackageColumn() As DataColumn
            Get
                Return Me.m_dcfldProductRetailReadyPackage
            End Get
        End Property

        Public ReadOnly Property fldProductPickedTargetColumn() As DataColumn
            Get
                Return Me.m_dcfldProductPickedTarget
            End Get
        End Property

        Public ReadOnly Property fldProductPickedTargetWeightColumn() As DataColumn
            Get
                Return Me.m_dcfldProductPickedTargetWeight
            End Get
        End Property

        Public ReadOnly Property fldProductRetailReadyFixWeightColumn() As DataColumn
            Get
                Return Me.m_dcfldProductRetailReadyFixWeight
            End Get
        End Property

        ''' <summary>
        ''' This is the second run of retail price columns, continuing the numbering from 6.
        ''' </summary>
        Public ReadOnly Property fldPriceRetailPrice7Column() As DataColumn
            Get
                Return Me.m_dcfldPriceRetailPrice7
            End Get
        End Property

        Public ReadOnly Property fldPriceRetailPrice8Column() As DataColumn
            Get
                Return Me.m_dcfldPriceRetailPrice8
            End Get
        End Property

        Public ReadOnly Property fldPriceRetailPrice9Column() As DataColumn
            Get
                Return Me.m_dcfldPriceRetailPrice9
            End Get
        End Property

        Public ReadOnly Property fldPriceRetailPrice10Column() As DataColumn
            Get
                Return Me.m_dcfldPriceRetailPrice10
            End Get
        End Property

        Public ReadOnly Property fldProductPiecesDependentColumn() As DataColumn
            Get
                Return Me.m_dcfldProductPiecesDependent
            End Get
        End Property

        Public ReadOnly Property fldProductHideReplenishmentColumn() As DataColumn
            Get
                Return Me.m_dcfldProductHideReplenishment
            End Get
        End Property

        Public ReadOnly Property fldProductWarningDaysColumn() As DataColumn
            Get
                Return Me.m_dcfldProductWarningDays
            End Get
        End Property

        Public ReadOnly Property fldProductFrozenColumn() As DataColumn
            Get
                Return Me.m_dcfldProductFrozen
            End Get
        End Property

        Public ReadOnly Property fldProductExportColumn() As DataColumn
            Get
                Return Me.m_dcfldProductExport
            End Get
        End Property

        ''' <summary>
        ''' The Yakiniku and ShabuShabu grade ID columns are declared apart from the other MSA grade
        ''' ID columns, but they are exposed in the same way.
        ''' </summary>
        Public ReadOnly Property fldMSAYakinikuGradeIDColumn() As DataColumn
            Get
                Return Me.m_dcfldMSAYakinikuGradeID
            End Get
        End Property

        Public ReadOnly Property fldMSAShabuShabuGradeIDColumn() As DataColumn
            Get
                Return Me.m_dcfldMSAShabuShabuGradeID
            End Get
        End Property

        ''' <summary>
        ''' There is no fld prefix here, so code that builds column names as "fld" + name will not
        ''' find this column.
        ''' </summary>
        Public ReadOnly Property ProductIsSynchColumn() As DataColumn
            Get
                Return Me.m_dcProductIsSynch
            End Get
        End Property

        ''' <summary>
        ''' There is also no fld prefix here, the same as ProductIsSynchColumn.
        ''' </summary>
        Public ReadOnly Property ProductLabelColumn() As DataColumn
            Get
                Return Me.m_dcProductLabel
            End Get
        End Property

#End Region ' Public Properties - Column Objects

#Region " Public Properties - Indexer "
        ''' <summary>
        ''' Returns Rows.Count. This includes rows marked Deleted until AcceptChanges removes them,
        ''' so the count can be higher than the number of live rows.
        ''' </summary>
        Public ReadOnly Property Count() As Integer     ' Also make the Count a "READ ONLY" property
            Get
                Return Me.Rows.Count
            End Get
        End Property

        ''' <summary>
        ''' The default indexer lets callers write table(i) to get a typed row. An index outside 0
        ''' to Count-1 throws IndexOutOfRangeException from Rows. Any row that is not a clsDrPRODUCT
        ''' makes the CType throw InvalidCastException.
        ''' </summary>
        Public Default ReadOnly Property Item(ByVal index As Integer) As clsDbPRODUCT.clsDrPRODUCT
            Get
                Return CType(Me.Rows(index), clsDbPRODUCT.clsDrPRODUCT)
            End Get
        End Property

        ' Prove a "Table Changing" Event Handler
        Public Event PRODUCTRowChanging As clsDbPRODUCT.clsDtPRODUCT.PRODUCTRowChangeEventHandler

        ''' <summary>
        ''' This event uses the same handler type as PRODUCTRowChanging. Neither event is raised by
        ''' the members in this class.
        ''' </summary>
        Public Event PRODUCTRowChanged As clsDbPRODUCT.clsDtPRODUCT.PRODUCTRowChangeEventHandler

#End Region ' Public Properties - Indexer

    End Class ' clsDtPRODUCT : DataTable

#End Region 'Class Extension of : DataTable

End Class
