' Defines the typed DataTable that holds product rows inside the clsDbPRODUCT dataset class, built
' on TypedTableBase so its rows come back as clsDrPRODUCT. Rows enter either as prebuilt
' clsDrPRODUCT instances or from a long list of field values that is placed into a fresh row by
' column position. Each table keeps cached DataColumn references in m_dc fields, which InitVars
' fills by looking the columns up by name. Those fields are usable only after InitVars has run
' against a table whose columns already exist. Clone and CreateInstance work together so that
' copies keep this type and get their own cached columns.
Partial Friend NotInheritable Class clsDbPRODUCT

    Partial Friend Class clsDtPRODUCT
        Inherits TypedTableBase(Of clsDrPRODUCT)

        Public Event PRODUCTRowDeleting As PRODUCTRowChangeEventHandler

        Public Event PRODUCTRowDeleted As PRODUCTRowChangeEventHandler

        ''' <summary>
        ''' Adds a row the caller has already built, usually with NewRow on this table.
        ''' DataRowCollection.Add throws if the row already belongs to a table, this one included.
        ''' The table's constraints are checked at this point, so a duplicate key or a disallowed
        ''' null fails here.
        ''' </summary>
        Public Overloads Sub AddPRODUCTRow(ByVal row As clsDrPRODUCT)

            Rows.Add(row)

        End Sub

        ''' <summary>
        ''' Builds, fills and attaches a row in one call, then returns it so the caller can keep
        ''' working with the typed row. Every parameter except the String ones is a value type.
        ''' Date, numeric and Boolean columns therefore always get a concrete value through this
        ''' overload and can't be left as DBNull. Callers who need nulls can fill a NewRow
        ''' themselves and pass it to the other overload.
        ''' </summary>
        Public Overloads Function AddPRODUCTRow(ByVal fldProductCode As String, ByVal fldProductEANBarcode As Int64, ByVal fldProductGeneralStatement As String, ByVal fldProductDescription As String, ByVal fldProductFixWeight As Decimal, ByVal fldProductMinWeight As Decimal, ByVal fldProductMaxWeight As Decimal, ByVal fldProductMSAGrade As Int16, ByVal fldProductHungStyle As String, ByVal fldMSAGrillGradeID As Int64, ByVal fldMSACornGradeID As Int64, ByVal fldMSARoastGradeID As Int64, ByVal fldMSAStirFryGradeID As Int64, ByVal fldMSASlowCookGradeID As Int64, ByVal fldMSAThinSliceGradeID As Int64, ByVal fldProductActive As Boolean, ByVal fldProductEnterPieces As Boolean, ByVal fldProductPrice As Decimal, ByVal fldProductUseExpiry As Boolean, ByVal fldProductTareWeight As Decimal, ByVal fldProductTypeID As Int32, ByVal fldProductTax As Boolean, ByVal fldProductWeightBase As Boolean, ByVal fldSpecieCode As Int16, ByVal fldProductPackage As String, ByVal fldProductGrade As String, ByVal fldProductAccountingCode As String, ByVal fldProductMinLevel As Decimal, ByVal fldProductValue As Decimal, ByVal fldProductLevel As Decimal, ByVal fldProductPieces As Int32, ByVal fldProductLevelWeight As Decimal, ByVal fldProductMaxLevel2 As Decimal, ByVal fldProductLastWarning As Date, ByVal fldProductTriger As Boolean, ByVal fldProductLastPrint As Date, ByVal fldProductLevelDays2 As String, ByVal fldProductLevelDays As String, ByVal fldProductMaxLevel As Decimal, ByVal fldProductMinLevel2 As Decimal, ByVal fldProductPicked As Int32, ByVal fldProductShelfSize As Int32, ByVal fldProductCounter As Boolean, ByVal fldProductLocationID As Int64, ByVal fldProductCustCode As String, ByVal fldProductNonInventory As Boolean, ByVal fldProductPackets As Decimal, ByVal fldProductPacked As Decimal, ByVal fldProductNutritionAllergens As String, ByVal fldProductNutritionIngredients As String, ByVal fldProductNutritionPotassium As Decimal, ByVal fldProductNutritionSodium As Decimal, ByVal fldProductNutritionSugars As Decimal, ByVal fldProductNutritionCarbTotal As Decimal, ByVal fldProductNutritionFat As Decimal, ByVal fldProductNutritionProtein As Decimal, ByVal fldProductNutritionEnergy As Decimal, ByVal fldProductNutritionSize As Decimal, ByVal fldProductNutritionServes As Decimal, ByVal fldProductCategoryID As Int64, ByVal fldProductNutritionFatTotal As Decimal, ByVal fldProductPackedWeight As Decimal, ByVal fldPriceRetailCost As Decimal, ByVal fldPriceRetailPrice1 As Decimal, ByVal fldPriceRetailPrice2 As Decimal, ByVal fldPriceRetailPrice3 As Decimal, ByVal fldPriceRetailPrice4 As Decimal, ByVal fldPriceRetailPrice5 As Decimal, ByVal fldPriceRetailPrice6 As Decimal, ByVal fldProductRetailReadyDescription As String, ByVal fldProductRetailReadyPackage As String, ByVal fldProductPickedTarget As Int32, ByVal fldProductPickedTargetWeight As Decimal, ByVal fldProductRetailReadyFixWeight As Decimal, ByVal fldPriceRetailPrice7 As Decimal, ByVal fldPriceRetailPrice8 As Decimal, ByVal fldPriceRetailPrice9 As Decimal, ByVal fldPriceRetailPrice10 As Decimal, ByVal fldProductPiecesDependent As Boolean, ByVal fldProductHideReplenishment As Boolean, ByVal fldProductWarningDays As Int32, ByVal fldProductFrozen As Boolean, ByVal fldProductExport As Boolean, ByVal fldMSAYakinikuGradeID As Int64, ByVal fldMSAShabuShabuGradeID As Int64, ByVal ProductIsSynch As Boolean, ByVal ProductLabel As String) As clsDrPRODUCT

            Dim rowclsDrPRODUCT As clsDrPRODUCT

            ' The DirectCast requires NewRow to yield a clsDrPRODUCT, and any other row type would
            ' throw InvalidCastException here. The row stays detached until Rows.Add below.
            rowclsDrPRODUCT = DirectCast(NewRow, clsDrPRODUCT)

            ' Values are packed in exactly the order of the 87 parameters, which must match the
            ' table's column ordinals because ItemArray assigns by position. Swapping two
            ' arguments of the same type, such as fldProductMinWeight and fldProductMaxWeight,
            ' silently stores each in the other's column. A value that can't be converted to its
            ' column's type throws. An array longer than the column count throws
            ' ArgumentException.
            Dim _arrayColumnValues() As Object = New Object() {fldProductCode, fldProductEANBarcode, fldProductGeneralStatement, fldProductDescription, fldProductFixWeight, fldProductMinWeight, fldProductMaxWeight, fldProductMSAGrade, fldProductHungStyle, fldMSAGrillGradeID, fldMSACornGradeID, fldMSARoastGradeID, fldMSAStirFryGradeID, fldMSASlowCookGradeID, fldMSAThinSliceGradeID, fldProductActive, fldProductEnterPieces, fldProductPrice, fldProductUseExpiry, fldProductTareWeight, fldProductTypeID, fldProductTax, fldProductWeightBase, fldSpecieCode, fldProductPackage, fldProductGrade, fldProductAccountingCode, fldProductMinLevel, fldProductValue, fldProductLevel, fldProductPieces, fldProductLevelWeight, fldProductMaxLevel2, fldProductLastWarning, fldProductTriger, fldProductLastPrint, fldProductLevelDays2, fldProductLevelDays, fldProductMaxLevel, fldProductMinLevel2, fldProductPicked, fldProductShelfSize, fldProductCounter, fldProductLocationID, fldProductCustCode, fldProductNonInventory, fldProductPackets, fldProductPacked, fldProductNutritionAllergens, fldProductNutritionIngredients, fldProductNutritionPotassium, fldProductNutritionSodium, fldProductNutritionSugars, fldProductNutritionCarbTotal, fldProductNutritionFat, fldProductNutritionProtein, fldProductNutritionEnergy, fldProductNutritionSize, fldProductNutritionServes, fldProductCategoryID, fldProductNutritionFatTotal, fldProductPackedWeight, fldPriceRetailCost, fldPriceRetailPrice1, fldPriceRetailPrice2, fldPriceRetailPrice3, fldPriceRetailPrice4, fldPriceRetailPrice5, fldPriceRetailPrice6, fldProductRetailReadyDescription, fldProductRetailReadyPackage, fldProductPickedTarget, fldProductPickedTargetWeight, fldProductRetailReadyFixWeight, fldPriceRetailPrice7, fldPriceRetailPrice8, fldPriceRetailPrice9, fldPriceRetailPrice10, fldProductPiecesDependent, fldProductHideReplenishment, fldProductWarningDays, fldProductFrozen, fldProductExport, fldMSAYakinikuGradeID, fldMSAShabuShabuGradeID, ProductIsSynch, ProductLabel}

            ' A Nothing entry, which can only come from one of the String parameters, counts as no
            ' value supplied. That column keeps the default value NewRow gave it.
            rowclsDrPRODUCT.ItemArray = _arrayColumnValues

            ' Attaching the row is the step that enforces the table's constraints, so a key or
            ' non-null violation throws here, before the row is returned.
            Rows.Add(rowclsDrPRODUCT)

            Return rowclsDrPRODUCT

        End Function

        ''' <summary>
        ''' MyBase.Clone copies the schema and constraints but no data, and it gets the new table
        ''' from CreateInstance. That is why the DirectCast to clsDtPRODUCT succeeds.
        ''' </summary>
        Public Overrides Function Clone() As DataTable

            Dim cln As clsDtPRODUCT

            cln = DirectCast(MyBase.Clone, clsDtPRODUCT)

            ' The clone is a separate instance whose m_dc fields start out unset. Without this
            ' call its typed column references would be Nothing, even though the copied columns
            ' exist in its Columns collection. Running InitVars here binds the fields to the
            ' clone's own DataColumn objects rather than to the source table's columns.
            cln.InitVars()

            Return cln

        End Function

        ''' <summary>
        ''' DataTable calls this factory whenever it needs a fresh table of the same kind, for
        ''' example inside Clone. Returning a plain DataTable instead would make the cast in Clone
        ''' fail.
        ''' </summary>
        Protected Overrides Function CreateInstance() As DataTable

            Return New clsDtPRODUCT

        End Function

        ''' <summary>
        ''' Caches each column by name so that typed access can skip a string lookup on every use.
        ''' Columns.Item(String) returns Nothing instead of throwing when no column matches. A
        ''' renamed or absent column therefore leaves its field Nothing, and the failure only shows
        ''' up at first use. This method must run after the columns exist, and again for every new
        ''' table instance, as Clone does.
        ''' </summary>
        Friend Sub InitVars()

            ' The lookups follow the same column order as the values array in AddPRODUCTRow, both
            ' 87 entries long. Keeping the two lists aligned makes it easy to check that a newly
            ' added column appears in both places.
            m_dcfldProductCode = Columns.Item("fldProductCode")

            m_dcfldProductEANBarcode = Columns.Item("fldProductEANBarcode")

            m_dcfldProductGeneralStatement = Columns.Item("fldProductGeneralStatement")

            m_dcfldProductDescription = Columns.Item("fldProductDescription")

            m_dcfldProductFixWeight = Columns.Item("fldProductFixWeight")

            m_dcfldProductMinWeight = Columns.Item("fldProductMinWeight")

            m_dcfldProductMaxWeight = Columns.Item("fldProductMaxWeight")

            m_dcfldProductMSAGrade = Columns.Item("fldProductMSAGrade")

            m_dcfldProductHungStyle = Columns.Item("fldProductHungStyle")

            m_dcfldMSAGrillGradeID = Columns.Item("fldMSAGrillGradeID")

            m_dcfldMSACornGradeID = Columns.Item("fldMSACornGradeID")

            m_dcfldMSARoastGradeID = Columns.Item("fldMSARoastGradeID")

            m_dcfldMSAStirFryGradeID = Columns.Item("fldMSAStirFryGradeID")

            m_dcfldMSASlowCookGradeID = Columns.Item("fldMSASlowCookGradeID")

            m_dcfldMSAThinSliceGradeID = Columns.Item("fldMSAThinSliceGradeID")

            m_dcfldProductActive = Columns.Item("fldProductActive")

            m_dcfldProductEnterPieces = Columns.Item("fldProductEnterPieces")

            m_dcfldProductPrice = Columns.Item("fldProductPrice")

            m_dcfldProductUseExpiry = Columns.Item("fldProductUseExpiry")

            m_dcfldProductTareWeight = Columns.Item("fldProductTareWeight")

            m_dcfldProductTypeID = Columns.Item("fldProductTypeID")

            m_dcfldProductTax = Columns.Item("fldProductTax")

            m_dcfldProductWeightBase = Columns.Item("fldProductWeightBase")

            m_dcfldSpecieCode = Columns.Item("fldSpecieCode")

            m_dcfldProductPackage = Columns.Item("fldProductPackage")

            m_dcfldProductGrade = Columns.Item("fldProductGrade")

            m_dcfldProductAccountingCode = Columns.Item("fldProductAccountingCode")

            m_dcfldProductMinLevel = Columns.Item("fldProductMinLevel")

            m_dcfldProductValue = Columns.Item("fldProductValue")

            m_dcfldProductLevel = Columns.Item("fldProductLevel")

            m_dcfldProductPieces = Columns.Item("fldProductPieces")

            m_dcfldProductLevelWeight = Columns.Item("fldProductLevelWeight")

            m_dcfldProductMaxLevel2 = Columns.Item("fldProductMaxLevel2")

            m_dcfldProductLastWarning = Columns.Item("fldProductLastWarning")

            m_dcfldProductTriger = Columns.Item("fldProductTriger")

            m_dcfldProductLastPrint = Columns.Item("fldProductLastPrint")

            m_dcfldProductLevelDays2 = Columns.Item("fldProductLevelDays2")

            m_dcfldProductLevelDays = Columns.Item("fldProductLevelDays")

            m_dcfldProductMaxLevel = Columns.Item("fldProductMaxLevel")

            m_dcfldProductMinLevel2 = Columns.Item("fldProductMinLevel2")

            m_dcfldProductPicked = Columns.Item("fldProductPicked")

            m_dcfldProductShelfSize = Columns.Item("fldProductShelfSize")

            m_dcfldProductCounter = Columns.Item("fldProductCounter")

            m_dcfldProductLocationID = Columns.Item("fldProductLocationID")

            m_dcfldProductCustCode = Columns.Item("fldProductCustCode")

            m_dcfldProductNonInventory = Columns.Item("fldProductNonInventory")

            m_dcfldProductPackets = Columns.Item("fldProductPackets")

            m_dcfldProductPacked = Columns.Item("fldProductPacked")

            m_dcfldProductNutritionAllergens = Columns.Item("fldProductNutritionAllergens")

            m_dcfldProductNutritionIngredients = Columns.Item("fldProductNutritionIngredients")

            m_dcfldProductNutritionPotassium = Columns.Item("fldProductNutritionPotassium")

            m_dcfldProductNutritionSodium = Columns.Item("fldProductNutritionSodium")

            m_dcfldProductNutritionSugars = Columns.Item("fldProductNutritionSugars")

            m_dcfldProductNutritionCarbTotal = Columns.Item("fldProductNutritionCarbTotal")

            m_dcfldProductNutritionFat = Columns.Item("fldProductNutritionFat")

            m_dcfldProductNutritionProtein = Columns.Item("fldProductNutritionProtein")

            m_dcfldProductNutritionEnergy = Columns.Item("fldProductNutritionEnergy")

            m_dcfldProductNutritionSize = Columns.Item("fldProductNutritionSize")

            m_dcfldProductNutritionServes = Columns.Item("fldProductNutritionServes")

            m_dcfldProductCategoryID = Columns.Item("fldProductCategoryID")

            m_dcfldProductNutritionFatTotal = Columns.Item("fldProductNutritionFatTotal")

            m_dcfldProductPackedWeight = Columns.Item("fldProductPackedWeight")

            m_dcfldPriceRetailCost = Columns.Item("fldPriceRetailCost")

            m_dcfldPriceRetailPrice1 = Columns.Item("fldPriceRetailPrice1")

            m_dcfldPriceRetailPrice2 = Columns.Item("fldPriceRetailPrice2")

            m_dcfldPriceRetailPrice3 = Columns.Item("fldPriceRetailPrice3")

            m_dcfldPriceRetailPrice4 = Columns.Item("fldPriceRetailPrice4")

            m_dcfldPriceRetailPrice5 = Columns.Item("fldPriceRetailPrice5")

            m_dcfldPriceRetailPrice6 = Columns.Item("fldPriceRetailPrice6")

            m_dcfldProductRetailReadyDescription = Columns.Item("fldProductRetailReadyDescription")

            m_dcfldProductRetailReadyPackage = Columns.Item("fldProductRetailReadyPackage")

            m_dcfldProductPickedTarget = Columns.Item("fldProductPickedTarget")

            m_dcfldProductPickedTargetWeight = Columns.Item("fldProductPickedTargetWeight")

            m_dcfldProductRetailReadyFixWeight = Columns.Item("fldProductRetailReadyFixWeight")

            m_dcfldPriceRetailPrice7 = Columns.Item("fldPriceRetailPrice7")

            m_dcfldPriceRetailPrice8 = Columns.Item("fldPriceRetailPrice8")

            m_dcfldPriceRetailPrice9 = Columns.Item("fldPriceRetailPrice9")

            m_dcfldPriceRetailPrice10 = Columns.Item("fldPriceRetailPrice10")

            m_dcfldProductPiecesDependent = Columns.Item("fldProductPiecesDependent")

            m_dcfldProductHideReplenishment = Columns.Item("fldProductHideReplenishment")

            m_dcfldProductWarningDays = Columns.Item("fldProductWarningDays")

            m_dcfldProductFrozen = Columns.Item("fldProductFrozen")

            m_dcfldProductExport = Columns.Item("fldProductExport")

            m_dcfldMSAYakinikuGradeID = Columns.Item("fldMSAYakinikuGradeID")

            m_dcfldMSAShabuShabuGradeID = Columns.Item("fldMSAShabuShabuGradeID")

            ' The last two columns drop the fld prefix used by all the others. The lookup string
            ' has to match each column name as declared, prefix or not, so renaming only one side
            ' leaves the field Nothing.
            m_dcProductIsSynch = Columns.Item("ProductIsSynch")

            m_dcProductLabel = Columns.Item("ProductLabel")

        End Sub

    End Class

End Class
