' Defines a strongly typed product table and its row class on top of ADO.NET's DataTable and
' DataRow. The table's InitClass builds the column schema, while NewRowFromBuilder and GetRowType
' make sure every row the table creates or loads is a clsDrPRODUCT. The four row-event overrides
' re-raise the base events as typed events. Each row keeps a reference to its owning table and
' reads and writes every value through that table's column accessors. Nullable columns carry
' Is…Null and Set…Null helpers, which callers should check before reading the value properties.
Option Explicit On
Option Strict On

#Region "Class Database"
Partial Friend NotInheritable Class clsDbPRODUCT

#Region "Data Tables"
    Partial Friend Class clsDtPRODUCT
        Inherits TypedTableBase(Of clsDrPRODUCT)

        ''' <summary>
        ''' Columns get their ordinals in the order they are added here, so fldProductCode is
        ''' ordinal 0 and fldProductEANBarcode is ordinal 1. Inserting or reordering a column shifts
        ''' every later ordinal, which changes any code that reads columns by index. None of these
        ''' columns sets a DefaultValue, so each starts as DBNull in a new row.
        ''' </summary>
        Private Sub InitClass()
            ' A Nothing expression makes this a stored column rather than a computed one.
            ' MappingType.Element means XML serialization of the table writes the value as a child
            ' element.
            m_dcfldProductCode = New DataColumn("fldProductCode", GetType(System.String), Nothing, System.Data.MappingType.Element)
            ' With AllowDBNull False and no default, a new row must have this value assigned
            ' before it is added to Rows. Otherwise the add fails with a NoNullAllowedException.
            m_dcfldProductCode.AllowDBNull = False
            MyBase.Columns.Add(m_dcfldProductCode)

            ' Held as a 64-bit integer, which fits any 13-digit barcode. Numeric storage does not
            ' keep leading zeros, so a code such as 0012345678905 reads back as 12345678905.
            m_dcfldProductEANBarcode = New DataColumn("fldProductEANBarcode", GetType(System.Int64), Nothing, System.Data.MappingType.Element)
            m_dcfldProductEANBarcode.AllowDBNull = False
            MyBase.Columns.Add(m_dcfldProductEANBarcode)

            ' Required string column, like the code and description columns around it.
            m_dcfldProductGeneralStatement = New DataColumn("fldProductGeneralStatement", GetType(System.String), Nothing, System.Data.MappingType.Element)
            m_dcfldProductGeneralStatement.AllowDBNull = False
            MyBase.Columns.Add(m_dcfldProductGeneralStatement)

            m_dcfldProductDescription = New DataColumn("fldProductDescription", GetType(System.String), Nothing, System.Data.MappingType.Element)
            m_dcfldProductDescription.AllowDBNull = False
            MyBase.Columns.Add(m_dcfldProductDescription)

            ' Nullable Decimal. On the row, reading the fldProductFixWeight property while this is
            ' DBNull throws StrongTypingException, so callers test IsfldProductFixWeightNull
            ' first.
            m_dcfldProductFixWeight = New DataColumn("fldProductFixWeight", GetType(System.Decimal), Nothing, System.Data.MappingType.Element)
            m_dcfldProductFixWeight.AllowDBNull = True
            MyBase.Columns.Add(m_dcfldProductFixWeight)

            ' Minimum and maximum weight are separate nullable columns, so either one, both or
            ' neither may be present on a row.
            m_dcfldProductMinWeight = New DataColumn("fldProductMinWeight", GetType(System.Decimal), Nothing, System.Data.MappingType.Element)
            m_dcfldProductMinWeight.AllowDBNull = True
            MyBase.Columns.Add(m_dcfldProductMinWeight)

            m_dcfldProductMaxWeight = New DataColumn("fldProductMaxWeight", GetType(System.Decimal), Nothing, System.Data.MappingType.Element)
            m_dcfldProductMaxWeight.AllowDBNull = True
            MyBase.Columns.Add(m_dcfldProductMaxWeight)

            ' Int16 limits this nullable value to -32768 through 32767. It is separate from the
            ' required Int64 grade ID columns that follow.
            m_dcfldProductMSAGrade = New DataColumn("fldProductMSAGrade", GetType(System.Int16), Nothing, System.Data.MappingType.Element)
            m_dcfldProductMSAGrade.AllowDBNull = True
            MyBase.Columns.Add(m_dcfldProductMSAGrade)

            m_dcfldProductHungStyle = New DataColumn("fldProductHungStyle", GetType(System.String), Nothing, System.Data.MappingType.Element)
            m_dcfldProductHungStyle.AllowDBNull = True
            MyBase.Columns.Add(m_dcfldProductHungStyle)

            ' This and the other MSA…GradeID columns, including the Yakiniku and ShabuShabu ones
            ' added near the end, are all non-nullable Int64 columns. Each one must be set on a
            ' new row before it can join the table.
            m_dcfldMSAGrillGradeID = New DataColumn("fldMSAGrillGradeID", GetType(System.Int64), Nothing, System.Data.MappingType.Element)
            m_dcfldMSAGrillGradeID.AllowDBNull = False
            MyBase.Columns.Add(m_dcfldMSAGrillGradeID)

            m_dcfldMSACornGradeID = New DataColumn("fldMSACornGradeID", GetType(System.Int64), Nothing, System.Data.MappingType.Element)
            m_dcfldMSACornGradeID.AllowDBNull = False
            MyBase.Columns.Add(m_dcfldMSACornGradeID)

            m_dcfldMSARoastGradeID = New DataColumn("fldMSARoastGradeID", GetType(System.Int64), Nothing, System.Data.MappingType.Element)
            m_dcfldMSARoastGradeID.AllowDBNull = False
            MyBase.Columns.Add(m_dcfldMSARoastGradeID)

            m_dcfldMSAStirFryGradeID = New DataColumn("fldMSAStirFryGradeID", GetType(System.Int64), Nothing, System.Data.MappingType.Element)
            m_dcfldMSAStirFryGradeID.AllowDBNull = False
            MyBase.Columns.Add(m_dcfldMSAStirFryGradeID)

            m_dcfldMSASlowCookGradeID = New DataColumn("fldMSASlowCookGradeID", GetType(System.Int64), Nothing, System.Data.MappingType.Element)
            m_dcfldMSASlowCookGradeID.AllowDBNull = False
            MyBase.Columns.Add(m_dcfldMSASlowCookGradeID)

            m_dcfldMSAThinSliceGradeID = New DataColumn("fldMSAThinSliceGradeID", GetType(System.Int64), Nothing, System.Data.MappingType.Element)
            m_dcfldMSAThinSliceGradeID.AllowDBNull = False
            MyBase.Columns.Add(m_dcfldMSAThinSliceGradeID)

            ' The three Boolean flags for active, enter pieces and use expiry are required. Every
            ' later Boolean column in this schema allows DBNull, so for those a missing value is
            ' distinct from False.
            m_dcfldProductActive = New DataColumn("fldProductActive", GetType(System.Boolean), Nothing, System.Data.MappingType.Element)
            m_dcfldProductActive.AllowDBNull = False
            MyBase.Columns.Add(m_dcfldProductActive)

            m_dcfldProductEnterPieces = New DataColumn("fldProductEnterPieces", GetType(System.Boolean), Nothing, System.Data.MappingType.Element)
            m_dcfldProductEnterPieces.AllowDBNull = False
            MyBase.Columns.Add(m_dcfldProductEnterPieces)

            ' Prices and the other monetary and weight figures use Decimal, which avoids the
            ' rounding drift of binary floating point.
            m_dcfldProductPrice = New DataColumn("fldProductPrice", GetType(System.Decimal), Nothing, System.Data.MappingType.Element)
            m_dcfldProductPrice.AllowDBNull = True
            MyBase.Columns.Add(m_dcfldProductPrice)

            m_dcfldProductUseExpiry = New DataColumn("fldProductUseExpiry", GetType(System.Boolean), Nothing, System.Data.MappingType.Element)
            m_dcfldProductUseExpiry.AllowDBNull = False
            MyBase.Columns.Add(m_dcfldProductUseExpiry)

            m_dcfldProductTareWeight = New DataColumn("fldProductTareWeight", GetType(System.Decimal), Nothing, System.Data.MappingType.Element)
            m_dcfldProductTareWeight.AllowDBNull = True
            MyBase.Columns.Add(m_dcfldProductTareWeight)

            ' This ID column is Int32, whereas the category and location IDs use Int64. A value
            ' copied between them must fit in the 32-bit range.
            m_dcfldProductTypeID = New DataColumn("fldProductTypeID", GetType(System.Int32), Nothing, System.Data.MappingType.Element)
            m_dcfldProductTypeID.AllowDBNull = True
            MyBase.Columns.Add(m_dcfldProductTypeID)

            m_dcfldProductTax = New DataColumn("fldProductTax", GetType(System.Boolean), Nothing, System.Data.MappingType.Element)
            m_dcfldProductTax.AllowDBNull = True
            MyBase.Columns.Add(m_dcfldProductTax)

            m_dcfldProductWeightBase = New DataColumn("fldProductWeightBase", GetType(System.Boolean), Nothing, System.Data.MappingType.Element)
            m_dcfldProductWeightBase.AllowDBNull = True
            MyBase.Columns.Add(m_dcfldProductWeightBase)

            ' Nullable Int16 code column.
            m_dcfldSpecieCode = New DataColumn("fldSpecieCode", GetType(System.Int16), Nothing, System.Data.MappingType.Element)
            m_dcfldSpecieCode.AllowDBNull = True
            MyBase.Columns.Add(m_dcfldSpecieCode)

            m_dcfldProductPackage = New DataColumn("fldProductPackage", GetType(System.String), Nothing, System.Data.MappingType.Element)
            m_dcfldProductPackage.AllowDBNull = True
            MyBase.Columns.Add(m_dcfldProductPackage)

            m_dcfldProductGrade = New DataColumn("fldProductGrade", GetType(System.String), Nothing, System.Data.MappingType.Element)
            m_dcfldProductGrade.AllowDBNull = True
            MyBase.Columns.Add(m_dcfldProductGrade)

            m_dcfldProductAccountingCode = New DataColumn("fldProductAccountingCode", GetType(System.String), Nothing, System.Data.MappingType.Element)
            m_dcfldProductAccountingCode.AllowDBNull = True
            MyBase.Columns.Add(m_dcfldProductAccountingCode)

            ' The level columns (min, max and their "2" variants, value, level weight) are
            ' independent nullable Decimals. No relationship between them is enforced by this
            ' schema.
            m_dcfldProductMinLevel = New DataColumn("fldProductMinLevel", GetType(System.Decimal), Nothing, System.Data.MappingType.Element)
            m_dcfldProductMinLevel.AllowDBNull = True
            MyBase.Columns.Add(m_dcfldProductMinLevel)

            m_dcfldProductValue = New DataColumn("fldProductValue", GetType(System.Decimal), Nothing, System.Data.MappingType.Element)
            m_dcfldProductValue.AllowDBNull = True
            MyBase.Columns.Add(m_dcfldProductValue)

            m_dcfldProductLevel = New DataColumn("fldProductLevel", GetType(System.Decimal), Nothing, System.Data.MappingType.Element)
            m_dcfldProductLevel.AllowDBNull = True
            MyBase.Columns.Add(m_dcfldProductLevel)

            m_dcfldProductPieces = New DataColumn("fldProductPieces", GetType(System.Int32), Nothing, System.Data.MappingType.Element)
            m_dcfldProductPieces.AllowDBNull = True
            MyBase.Columns.Add(m_dcfldProductPieces)

            m_dcfldProductLevelWeight = New DataColumn("fldProductLevelWeight", GetType(System.Decimal), Nothing, System.Data.MappingType.Element)
            m_dcfldProductLevelWeight.AllowDBNull = True
            MyBase.Columns.Add(m_dcfldProductLevelWeight)

            m_dcfldProductMaxLevel2 = New DataColumn("fldProductMaxLevel2", GetType(System.Decimal), Nothing, System.Data.MappingType.Element)
            m_dcfldProductMaxLevel2.AllowDBNull = True
            MyBase.Columns.Add(m_dcfldProductMaxLevel2)

            ' Nullable DateTime. DBNull here is distinct from any actual date.
            m_dcfldProductLastWarning = New DataColumn("fldProductLastWarning", GetType(System.DateTime), Nothing, System.Data.MappingType.Element)
            m_dcfldProductLastWarning.AllowDBNull = True
            MyBase.Columns.Add(m_dcfldProductLastWarning)

            m_dcfldProductTriger = New DataColumn("fldProductTriger", GetType(System.Boolean), Nothing, System.Data.MappingType.Element)
            m_dcfldProductTriger.AllowDBNull = True
            MyBase.Columns.Add(m_dcfldProductTriger)

            m_dcfldProductLastPrint = New DataColumn("fldProductLastPrint", GetType(System.DateTime), Nothing, System.Data.MappingType.Element)
            m_dcfldProductLastPrint.AllowDBNull = True
            MyBase.Columns.Add(m_dcfldProductLastPrint)

            ' Both level-days columns are stored as strings, not numbers, so any arithmetic on
            ' them needs a parse step first.
            m_dcfldProductLevelDays2 = New DataColumn("fldProductLevelDays2", GetType(System.String), Nothing, System.Data.MappingType.Element)
            m_dcfldProductLevelDays2.AllowDBNull = True
            MyBase.Columns.Add(m_dcfldProductLevelDays2)

            m_dcfldProductLevelDays = New DataColumn("fldProductLevelDays", GetType(System.String), Nothing, System.Data.MappingType.Element)
            m_dcfldProductLevelDays.AllowDBNull = True
            MyBase.Columns.Add(m_dcfldProductLevelDays)

            m_dcfldProductMaxLevel = New DataColumn("fldProductMaxLevel", GetType(System.Decimal), Nothing, System.Data.MappingType.Element)
            m_dcfldProductMaxLevel.AllowDBNull = True
            MyBase.Columns.Add(m_dcfldProductMaxLevel)

            m_dcfldProductMinLevel2 = New DataColumn("fldProductMinLevel2", GetType(System.Decimal), Nothing, System.Data.MappingType.Element)
            m_dcfldProductMinLevel2.AllowDBNull = True
            MyBase.Columns.Add(m_dcfldProductMinLevel2)

            ' Picked and shelf size are nullable Int32 counts. Picked target, added further down,
            ' uses the same type.
            m_dcfldProductPicked = New DataColumn("fldProductPicked", GetType(System.Int32), Nothing, System.Data.MappingType.Element)
            m_dcfldProductPicked.AllowDBNull = True
            MyBase.Columns.Add(m_dcfldProductPicked)

            m_dcfldProductShelfSize = New DataColumn("fldProductShelfSize", GetType(System.Int32), Nothing, System.Data.MappingType.Element)
            m_dcfldProductShelfSize.AllowDBNull = True
            MyBase.Columns.Add(m_dcfldProductShelfSize)

            m_dcfldProductCounter = New DataColumn("fldProductCounter", GetType(System.Boolean), Nothing, System.Data.MappingType.Element)
            m_dcfldProductCounter.AllowDBNull = True
            MyBase.Columns.Add(m_dcfldProductCounter)

            ' Int64 to match the width of the other ID columns that use 64 bits.
            m_dcfldProductLocationID = New DataColumn("fldProductLocationID", GetType(System.Int64), Nothing, System.Data.MappingType.Element)
            m_dcfldProductLocationID.AllowDBNull = True
            MyBase.Columns.Add(m_dcfldProductLocationID)

            m_dcfldProductCustCode = New DataColumn("fldProductCustCode", GetType(System.String), Nothing, System.Data.MappingType.Element)
            m_dcfldProductCustCode.AllowDBNull = True
            MyBase.Columns.Add(m_dcfldProductCustCode)

            m_dcfldProductNonInventory = New DataColumn("fldProductNonInventory", GetType(System.Boolean), Nothing, System.Data.MappingType.Element)
            m_dcfldProductNonInventory.AllowDBNull = True
            MyBase.Columns.Add(m_dcfldProductNonInventory)

            m_dcfldProductPackets = New DataColumn("fldProductPackets", GetType(System.Decimal), Nothing, System.Data.MappingType.Element)
            m_dcfldProductPackets.AllowDBNull = True
            MyBase.Columns.Add(m_dcfldProductPackets)

            m_dcfldProductPacked = New DataColumn("fldProductPacked", GetType(System.Decimal), Nothing, System.Data.MappingType.Element)
            m_dcfldProductPacked.AllowDBNull = True
            MyBase.Columns.Add(m_dcfldProductPacked)

            ' The nutrition block starts here: allergens and ingredients as nullable strings, then
            ' Decimal quantities for each nutrient, serving size and serves.
            m_dcfldProductNutritionAllergens = New DataColumn("fldProductNutritionAllergens", GetType(System.String), Nothing, System.Data.MappingType.Element)
            m_dcfldProductNutritionAllergens.AllowDBNull = True
            MyBase.Columns.Add(m_dcfldProductNutritionAllergens)

            m_dcfldProductNutritionIngredients = New DataColumn("fldProductNutritionIngredients", GetType(System.String), Nothing, System.Data.MappingType.Element)
            m_dcfldProductNutritionIngredients.AllowDBNull = True
            MyBase.Columns.Add(m_dcfldProductNutritionIngredients)

            m_dcfldProductNutritionPotassium = New DataColumn("fldProductNutritionPotassium", GetType(System.Decimal), Nothing, System.Data.MappingType.Element)
            m_dcfldProductNutritionPotassium.AllowDBNull = True
            MyBase.Columns.Add(m_dcfldProductNutritionPotassium)

            m_dcfldProductNutritionSodium = New DataColumn("fldProductNutritionSodium", GetType(System.Decimal), Nothing, System.Data.MappingType.Element)
            m_dcfldProductNutritionSodium.AllowDBNull = True
            MyBase.Columns.Add(m_dcfldProductNutritionSodium)

            m_dcfldProductNutritionSugars = New DataColumn("fldProductNutritionSugars", GetType(System.Decimal), Nothing, System.Data.MappingType.Element)
            m_dcfldProductNutritionSugars.AllowDBNull = True
            MyBase.Columns.Add(m_dcfldProductNutritionSugars)

            m_dcfldProductNutritionCarbTotal = New DataColumn("fldProductNutritionCarbTotal", GetType(System.Decimal), Nothing, System.Data.MappingType.Element)
            m_dcfldProductNutritionCarbTotal.AllowDBNull = True
            MyBase.Columns.Add(m_dcfldProductNutritionCarbTotal)

            m_dcfldProductNutritionFat = New DataColumn("fldProductNutritionFat", GetType(System.Decimal), Nothing, System.Data.MappingType.Element)
            m_dcfldProductNutritionFat.AllowDBNull = True
            MyBase.Columns.Add(m_dcfldProductNutritionFat)

            m_dcfldProductNutritionProtein = New DataColumn("fldProductNutritionProtein", GetType(System.Decimal), Nothing, System.Data.MappingType.Element)
            m_dcfldProductNutritionProtein.AllowDBNull = True
            MyBase.Columns.Add(m_dcfldProductNutritionProtein)

            m_dcfldProductNutritionEnergy = New DataColumn("fldProductNutritionEnergy", GetType(System.Decimal), Nothing, System.Data.MappingType.Element)
            m_dcfldProductNutritionEnergy.AllowDBNull = True
            MyBase.Columns.Add(m_dcfldProductNutritionEnergy)

            m_dcfldProductNutritionSize = New DataColumn("fldProductNutritionSize", GetType(System.Decimal), Nothing, System.Data.MappingType.Element)
            m_dcfldProductNutritionSize.AllowDBNull = True
            MyBase.Columns.Add(m_dcfldProductNutritionSize)

            m_dcfldProductNutritionServes = New DataColumn("fldProductNutritionServes", GetType(System.Decimal), Nothing, System.Data.MappingType.Element)
            m_dcfldProductNutritionServes.AllowDBNull = True
            MyBase.Columns.Add(m_dcfldProductNutritionServes)

            m_dcfldProductCategoryID = New DataColumn("fldProductCategoryID", GetType(System.Int64), Nothing, System.Data.MappingType.Element)
            m_dcfldProductCategoryID.AllowDBNull = True
            MyBase.Columns.Add(m_dcfldProductCategoryID)

            m_dcfldProductNutritionFatTotal = New DataColumn("fldProductNutritionFatTotal", GetType(System.Decimal), Nothing, System.Data.MappingType.Element)
            m_dcfldProductNutritionFatTotal.AllowDBNull = True
            MyBase.Columns.Add(m_dcfldProductNutritionFatTotal)

            m_dcfldProductPackedWeight = New DataColumn("fldProductPackedWeight", GetType(System.Decimal), Nothing, System.Data.MappingType.Element)
            m_dcfldProductPackedWeight.AllowDBNull = True
            MyBase.Columns.Add(m_dcfldProductPackedWeight)

            ' Retail cost and the numbered retail prices 1 to 10 are all nullable Decimals. Prices
            ' 7 to 10 are added later in the sequence, so their ordinals do not follow on from
            ' price 6.
            m_dcfldPriceRetailCost = New DataColumn("fldPriceRetailCost", GetType(System.Decimal), Nothing, System.Data.MappingType.Element)
            m_dcfldPriceRetailCost.AllowDBNull = True
            MyBase.Columns.Add(m_dcfldPriceRetailCost)

            m_dcfldPriceRetailPrice1 = New DataColumn("fldPriceRetailPrice1", GetType(System.Decimal), Nothing, System.Data.MappingType.Element)
            m_dcfldPriceRetailPrice1.AllowDBNull = True
            MyBase.Columns.Add(m_dcfldPriceRetailPrice1)

            m_dcfldPriceRetailPrice2 = New DataColumn("fldPriceRetailPrice2", GetType(System.Decimal), Nothing, System.Data.MappingType.Element)
            m_dcfldPriceRetailPrice2.AllowDBNull = True
            MyBase.Columns.Add(m_dcfldPriceRetailPrice2)

            m_dcfldPriceRetailPrice3 = New DataColumn("fldPriceRetailPrice3", GetType(System.Decimal), Nothing, System.Data.MappingType.Element)
            m_dcfldPriceRetailPrice3.AllowDBNull = True
            MyBase.Columns.Add(m_dcfldPriceRetailPrice3)

            m_dcfldPriceRetailPrice4 = New DataColumn("fldPriceRetailPrice4", GetType(System.Decimal), Nothing, System.Data.MappingType.Element)
            m_dcfldPriceRetailPrice4.AllowDBNull = True
            MyBase.Columns.Add(m_dcfldPriceRetailPrice4)

            m_dcfldPriceRetailPrice5 = New DataColumn("fldPriceRetailPrice5", GetType(System.Decimal), Nothing, System.Data.MappingType.Element)
            m_dcfldPriceRetailPrice5.AllowDBNull = True
            MyBase.Columns.Add(m_dcfldPriceRetailPrice5)

            m_dcfldPriceRetailPrice6 = New DataColumn("fldPriceRetailPrice6", GetType(System.Decimal), Nothing, System.Data.MappingType.Element)
            m_dcfldPriceRetailPrice6.AllowDBNull = True
            MyBase.Columns.Add(m_dcfldPriceRetailPrice6)

            m_dcfldProductRetailReadyDescription = New DataColumn("fldProductRetailReadyDescription", GetType(System.String), Nothing, System.Data.MappingType.Element)
            m_dcfldProductRetailReadyDescription.AllowDBNull = True
            MyBase.Columns.Add(m_dcfldProductRetailReadyDescription)

            m_dcfldProductRetailReadyPackage = New DataColumn("fldProductRetailReadyPackage", GetType(System.String), Nothing, System.Data.MappingType.Element)
            m_dcfldProductRetailReadyPackage.AllowDBNull = True
            MyBase.Columns.Add(m_dcfldProductRetailReadyPackage)

            ' Nullable Int32 count paired with the Decimal target weight on the next column.
            m_dcfldProductPickedTarget = New DataColumn("fldProductPickedTarget", GetType(System.Int32), Nothing, System.Data.MappingType.Element)
            m_dcfldProductPickedTarget.AllowDBNull = True
            MyBase.Columns.Add(m_dcfldProductPickedTarget)

            m_dcfldProductPickedTargetWeight = New DataColumn("fldProductPickedTargetWeight", GetType(System.Decimal), Nothing, System.Data.MappingType.Element)
            m_dcfldProductPickedTargetWeight.AllowDBNull = True
            MyBase.Columns.Add(m_dcfldProductPickedTargetWeight)

            m_dcfldProductRetailReadyFixWeight = New DataColumn("fldProductRetailReadyFixWeight", GetType(System.Decimal), Nothing, System.Data.MappingType.Element)
            m_dcfldProductRetailReadyFixWeight.AllowDBNull = True
            MyBase.Columns.Add(m_dcfldProductRetailReadyFixWeight)

            m_dcfldPriceRetailPrice7 = New DataColumn("fldPriceRetailPrice7", GetType(System.Decimal), Nothing, System.Data.MappingType.Element)
            m_dcfldPriceRetailPrice7.AllowDBNull = True
            MyBase.Columns.Add(m_dcfldPriceRetailPrice7)

            m_dcfldPriceRetailPrice8 = New DataColumn("fldPriceRetailPrice8", GetType(System.Decimal), Nothing, System.Data.MappingType.Element)
            m_dcfldPriceRetailPrice8.AllowDBNull = True
            MyBase.Columns.Add(m_dcfldPriceRetailPrice8)

            m_dcfldPriceRetailPrice9 = New DataColumn("fldPriceRetailPrice9", GetType(System.Decimal), Nothing, System.Data.MappingType.Element)
            m_dcfldPriceRetailPrice9.AllowDBNull = True
            MyBase.Columns.Add(m_dcfldPriceRetailPrice9)

            m_dcfldPriceRetailPrice10 = New DataColumn("fldPriceRetailPrice10", GetType(System.Decimal), Nothing, System.Data.MappingType.Element)
            m_dcfldPriceRetailPrice10.AllowDBNull = True
            MyBase.Columns.Add(m_dcfldPriceRetailPrice10)

            m_dcfldProductPiecesDependent = New DataColumn("fldProductPiecesDependent", GetType(System.Boolean), Nothing, System.Data.MappingType.Element)
            m_dcfldProductPiecesDependent.AllowDBNull = True
            MyBase.Columns.Add(m_dcfldProductPiecesDependent)

            m_dcfldProductHideReplenishment = New DataColumn("fldProductHideReplenishment", GetType(System.Boolean), Nothing, System.Data.MappingType.Element)
            m_dcfldProductHideReplenishment.AllowDBNull = True
            MyBase.Columns.Add(m_dcfldProductHideReplenishment)

            m_dcfldProductWarningDays = New DataColumn("fldProductWarningDays", GetType(System.Int32), Nothing, System.Data.MappingType.Element)
            m_dcfldProductWarningDays.AllowDBNull = True
            MyBase.Columns.Add(m_dcfldProductWarningDays)

            m_dcfldProductFrozen = New DataColumn("fldProductFrozen", GetType(System.Boolean), Nothing, System.Data.MappingType.Element)
            m_dcfldProductFrozen.AllowDBNull = True
            MyBase.Columns.Add(m_dcfldProductFrozen)

            m_dcfldProductExport = New DataColumn("fldProductExport", GetType(System.Boolean), Nothing, System.Data.MappingType.Element)
            m_dcfldProductExport.AllowDBNull = True
            MyBase.Columns.Add(m_dcfldProductExport)

            ' Required like the other MSA grade IDs, but placed after the nullable columns, so its
            ' ordinal sits near the end of the schema.
            m_dcfldMSAYakinikuGradeID = New DataColumn("fldMSAYakinikuGradeID", GetType(System.Int64), Nothing, System.Data.MappingType.Element)
            m_dcfldMSAYakinikuGradeID.AllowDBNull = False
            MyBase.Columns.Add(m_dcfldMSAYakinikuGradeID)

            m_dcfldMSAShabuShabuGradeID = New DataColumn("fldMSAShabuShabuGradeID", GetType(System.Int64), Nothing, System.Data.MappingType.Element)
            m_dcfldMSAShabuShabuGradeID.AllowDBNull = False
            MyBase.Columns.Add(m_dcfldMSAShabuShabuGradeID)

            ' These last two columns lack the "fld" prefix used by every other column and take the
            ' two highest ordinals. The Boolean allows DBNull, so it has three states.
            m_dcProductIsSynch = New DataColumn("ProductIsSynch", GetType(System.Boolean), Nothing, System.Data.MappingType.Element)
            m_dcProductIsSynch.AllowDBNull = True
            MyBase.Columns.Add(m_dcProductIsSynch)

            m_dcProductLabel = New DataColumn("ProductLabel", GetType(System.String), Nothing, System.Data.MappingType.Element)
            m_dcProductLabel.AllowDBNull = True
            MyBase.Columns.Add(m_dcProductLabel)
        End Sub

        ''' <summary>
        ''' Returns a detached row (RowState Detached) built by NewRowFromBuilder. It must be
        ''' filled, including every non-null column, and then passed to Rows.Add before it belongs
        ''' to the table. The CType is needed because NewRow is typed as DataRow and Option Strict
        ''' forbids an implicit narrowing.
        ''' </summary>
        Public Function NewPRODUCTRow() As clsDrPRODUCT
            Return CType(Me.NewRow, clsDrPRODUCT)
        End Function

        ''' <summary>
        ''' The base DataTable calls this whenever it needs a row instance, both for NewRow and when
        ''' rows are loaded. Returning clsDrPRODUCT here is what makes the casts in NewPRODUCTRow
        ''' and the event overrides succeed.
        ''' </summary>
        Protected Overrides Function NewRowFromBuilder(ByVal builder As DataRowBuilder) As System.Data.DataRow
            Return New clsDrPRODUCT(builder)
        End Function

        ''' <summary>
        ''' Reports the row class to the base DataTable, which uses it when it creates typed row
        ''' arrays. It must stay in step with the class built in NewRowFromBuilder.
        ''' </summary>
        Protected Overrides Function GetRowType() As System.Type
            Return GetType(clsDrPRODUCT)
        End Function

        ''' <summary>
        ''' Base handlers run first, then the typed event fires. PRODUCTRowChangedEvent is the
        ''' hidden delegate field VB generates for the event and is Nothing when nobody has
        ''' subscribed. Checking it first skips building the event-args object when there is no
        ''' listener.
        ''' </summary>
        Protected Overrides Sub OnRowChanged(ByVal e As DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            If (Not (PRODUCTRowChangedEvent) Is Nothing) Then
                RaiseEvent PRODUCTRowChanged(Me, New clsDtPRODUCTRowChangeEventArgs(CType(e.Row, clsDrPRODUCT), e.Action))
            End If
        End Sub

        ''' <summary>
        ''' Fires before a change is committed. An exception thrown by a handler of either the base
        ''' or the typed event propagates out of the assignment or Add that caused the change.
        ''' </summary>
        Protected Overrides Sub OnRowChanging(ByVal e As DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            If (Not (PRODUCTRowChangingEvent) Is Nothing) Then
                RaiseEvent PRODUCTRowChanging(Me, New clsDtPRODUCTRowChangeEventArgs(CType(e.Row, clsDrPRODUCT), e.Action))
            End If
        End Sub

        ''' <summary>
        ''' By the time this runs the row's state is Deleted. Handlers that read its values must ask
        ''' for DataRowVersion.Original, because reading current values of a deleted row throws
        ''' DeletedRowInaccessibleException.
        ''' </summary>
        Protected Overrides Sub OnRowDeleted(ByVal e As DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            If (Not (PRODUCTRowDeletedEvent) Is Nothing) Then
                RaiseEvent PRODUCTRowDeleted(Me, New clsDtPRODUCTRowChangeEventArgs(CType(e.Row, clsDrPRODUCT), e.Action))
            End If
        End Sub

        ''' <summary>
        ''' Runs before the delete takes effect, so the row's current values can still be read
        ''' normally.
        ''' </summary>
        Protected Overrides Sub OnRowDeleting(ByVal e As DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            If (Not (PRODUCTRowDeletingEvent) Is Nothing) Then
                RaiseEvent PRODUCTRowDeleting(Me, New clsDtPRODUCTRowChangeEventArgs(CType(e.Row, clsDrPRODUCT), e.Action))
            End If
        End Sub

        ''' <summary>
        ''' Rows.Remove detaches the row at once rather than marking it Deleted. A data adapter
        ''' later sees no deleted row to send, unlike calling Delete on the row.
        ''' </summary>
        Public Sub RemovePRODUCTRow(ByVal row As clsDrPRODUCT)
            Me.Rows.Remove(row)
        End Sub

        ''' <summary>
        ''' Signature shared by the four typed row events, carrying the typed row and the
        ''' DataRowAction from the base event.
        ''' </summary>
        Public Delegate Sub PRODUCTRowChangeEventHandler(ByVal sender As Object, ByVal e As clsDtPRODUCTRowChangeEventArgs)
    End Class
#End Region

#Region "Data Rows"

    Partial Friend Class clsDrPRODUCT
        Inherits DataRow

        ''' <summary>
        ''' A DataRowBuilder is only supplied by the table, so rows are created through NewRow or
        ''' loading, never directly. The owning table is cast once and cached so that each property
        ''' can reach the typed column accessors without casting Me.Table each time.
        ''' </summary>
        Friend Sub New(ByVal rb As DataRowBuilder)
            MyBase.New(rb)
            Me.m_dtPRODUCT = CType(Me.Table, clsDtPRODUCT)
        End Sub

        ''' <summary>
        ''' Reads and writes go through the cached table's column accessor and the DataRow indexer.
        ''' On a row that is attached and not inside BeginEdit, the setter raises the RowChanging
        ''' and RowChanged events handled above.
        ''' </summary>
        Public Property fldProductCode() As System.String
            Get
                Return CType(Me(Me.m_dtPRODUCT.fldProductCodeColumn), String)
            End Get
            Set(ByVal value As System.String)
                Me(Me.m_dtPRODUCT.fldProductCodeColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' The stored value is a boxed Int64, so the CType to Long simply unboxes it.
        ''' </summary>
        Public Property fldProductEANBarcode() As System.Int64
            Get
                Return CType(Me(Me.m_dtPRODUCT.fldProductEANBarcodeColumn), Long)
            End Get
            Set(ByVal value As System.Int64)
                Me(Me.m_dtPRODUCT.fldProductEANBarcodeColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' Same accessor pattern as fldProductCode, on another required string column.
        ''' </summary>
        Public Property fldProductGeneralStatement() As System.String
            Get
                Return CType(Me(Me.m_dtPRODUCT.fldProductGeneralStatementColumn), String)
            End Get
            Set(ByVal value As System.String)
                Me(Me.m_dtPRODUCT.fldProductGeneralStatementColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' Same accessor pattern as fldProductCode, on the required description column.
        ''' </summary>
        Public Property fldProductDescription() As System.String
            Get
                Return CType(Me(Me.m_dtPRODUCT.fldProductDescriptionColumn), String)
            End Get
            Set(ByVal value As System.String)
                Me(Me.m_dtPRODUCT.fldProductDescriptionColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' For a nullable value-type column, converting DBNull to Decimal raises
        ''' InvalidCastException. The getter catches that and rethrows it as StrongTypingException
        ''' with the column name, keeping the original as the inner exception.
        ''' </summary>
        Public Property fldProductFixWeight() As System.Decimal
            Get
                ' Only InvalidCastException is translated. Any other exception from the indexer,
                ' such as reading a deleted row, passes through unchanged.
                Try
                    Return CType(Me(Me.m_dtPRODUCT.fldProductFixWeightColumn), Decimal)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("The value for column 'fldProductFixWeight' in table 'dtDataTable' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As System.Decimal)
                ' Assigning a Decimal always stores a non-null value. The only way back to DBNull
                ' is SetfldProductFixWeightNull.
                Me(Me.m_dtPRODUCT.fldProductFixWeightColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' Stores DBNull.Value, which this column accepts because it allows DBNull. Afterwards
        ''' IsfldProductFixWeightNull returns True and the getter throws.
        ''' </summary>
        Public Sub SetfldProductFixWeightNull()
            Me(Me.m_dtPRODUCT.fldProductFixWeightColumn) = System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' The safe way to test for a missing value. For example, after SetfldProductFixWeightNull
        ''' this returns True, while after assigning 2.5D it returns False and the getter returns
        ''' 2.5.
        ''' </summary>
        Public Function IsfldProductFixWeightNull() As Boolean
            Return Me.IsNull(Me.m_dtPRODUCT.fldProductFixWeightColumn)
        End Function

        ''' <summary>
        ''' Same DBNull-to-StrongTypingException pattern as fldProductFixWeight, applied to the
        ''' minimum-weight column.
        ''' </summary>
        Public Property fldProductMinWeight() As System.Decimal
            Get
                Try
                    Return CType(Me(Me.m_dtPRODUCT.fldProductMinWeightColumn), Decimal)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("The value for column 'fldProductMinWeight' in table 'dtDataTable' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As System.Decimal)
                Me(Me.m_dtPRODUCT.fldProductMinWeightColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' Clears the minimum weight to DBNull without affecting the fixed or maximum weight
        ''' columns.
        ''' </summary>
        Public Sub SetfldProductMinWeightNull()
            Me(Me.m_dtPRODUCT.fldProductMinWeightColumn) = System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' Check this before reading fldProductMinWeight on rows where the value may be absent.
        ''' </summary>
        Public Function IsfldProductMinWeightNull() As Boolean
            Return Me.IsNull(Me.m_dtPRODUCT.fldProductMinWeightColumn)
        End Function

    End Class

#End Region

End Class
#End Region
