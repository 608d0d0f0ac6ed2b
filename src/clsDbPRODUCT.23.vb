' Gives each PRODUCT row typed access to its columns. Every getter reads the row's cell through a
' column object taken from m_dtPRODUCT, converts it to Long, Decimal, String, Integer or Boolean
' with CType, and turns a failed cast into StrongTypingException. Every setter writes the value
' back through the DataRow indexer. The Is...Null functions and Set...Null subs let callers test
' for DBNull and store it, because the getters cannot return it. All members share the row's
' storage and the column references in m_dtPRODUCT, so a write through one member is seen at once
' by the matching getter and null test.
Partial Friend NotInheritable Class clsDbPRODUCT

	Partial Friend Class clsDrPRODUCT
		Inherits Global.System.Data.DataRow

#Region "Database Field Declarations (part 2 of 2)"
		''' <summary>
		''' Long accessor for the location column. A DBNull cell does not read as 0; it raises
		''' StrongTypingException. When the column may be empty, call IsfldProductLocationIDNull
		''' before reading. The same get, set, IsNull and SetNull shape repeats for the columns that
		''' follow.
		''' </summary>
		Public Property fldProductLocationID() As Long
			Get
				' The Global prefix anchors System at the root namespace, so a System namespace
				' declared under Valtatia.PCSGraderInterface cannot capture these type names.
				Try
					' The DataRow indexer returns the cell as Object: the proposed value while an
					' edit is open, otherwise the current value. CType then converts it to Long.
					' DBNull cannot be converted, so control goes to the Catch.
					Return CType(Me(Me.m_dtPRODUCT.fldProductLocationIDColumn), Long)
				Catch e As Global.System.InvalidCastException
					' Rethrowing as StrongTypingException keeps the cast failure as the inner
					' exception. A handler can catch one typed-data exception for every column and
					' still reach the root cause.
					Throw New Global.System.Data.StrongTypingException("The value for column 'fldProductLocationID' in table 'dtDataTable' is DBNull.", e) '17/12/09 Warning!!!, inserted keyword: Global
				End Try
			End Get
			Set(ByVal value As Long)
				' Assigning through the indexer converts the value to the column's DataType and
				' raises the table's ColumnChanging and ColumnChanged events. A value the column
				' cannot hold makes the DataRow throw ArgumentException, not this property.
				Me(Me.m_dtPRODUCT.fldProductLocationIDColumn) = value
			End Set
		End Property

		''' <summary>
		''' Returns True when the cell holds DBNull. For example, after SetfldProductLocationIDNull
		''' it returns True, and after fldProductLocationID = 7 it returns False. This is the only
		''' way to tell an empty location from a stored one without catching an exception.
		''' </summary>
		Public Function IsfldProductLocationIDNull() As Boolean
			Return Me.IsNull(Me.m_dtPRODUCT.fldProductLocationIDColumn)
		End Function

		Public Sub SetfldProductLocationIDNull()
			' Convert.DBNull is the same object as DBNull.Value, and writing it marks the cell
			' empty. If the column does not allow nulls, the DataRow rejects the change with
			' NoNullAllowedException.
			Me(Me.m_dtPRODUCT.fldProductLocationIDColumn) = Global.System.Convert.DBNull
		End Sub

		''' <summary>
		''' String accessor. The getter uses the same Try, so a cell that CType cannot turn into a
		''' String surfaces as StrongTypingException. IsfldProductCustCodeNull is the check to make
		''' before reading.
		''' </summary>
		Public Property fldProductCustCode() As String
			Get
				Try
					Return CType(Me(Me.m_dtPRODUCT.fldProductCustCodeColumn), String)
				Catch e As Global.System.InvalidCastException
					Throw New Global.System.Data.StrongTypingException("The value for column 'fldProductCustCode' in table 'dtDataTable' is DBNull.", e) '17/12/09 Warning!!!, inserted keyword: Global
				End Try
			End Get
			Set(ByVal value As String)
				Me(Me.m_dtPRODUCT.fldProductCustCodeColumn) = value
			End Set
		End Property

		''' <summary>
		''' Tests the same column object that the getter and setter use, so a value stored through
		''' the setter is reported as not null straight away.
		''' </summary>
		Public Function IsfldProductCustCodeNull() As Boolean
			Return Me.IsNull(Me.m_dtPRODUCT.fldProductCustCodeColumn)
		End Function

		Public Sub SetfldProductCustCodeNull()
			Me(Me.m_dtPRODUCT.fldProductCustCodeColumn) = Global.System.Convert.DBNull
		End Sub

		''' <summary>
		''' Boolean flag. After fldProductNonInventory = True, IsfldProductNonInventoryNull returns
		''' False and the getter returns True. After SetfldProductNonInventoryNull the getter throws
		''' instead of returning False, so a missing flag is never read as False by accident.
		''' </summary>
		Public Property fldProductNonInventory() As Boolean
			Get
				Try
					Return CType(Me(Me.m_dtPRODUCT.fldProductNonInventoryColumn), Boolean)
				Catch e As Global.System.InvalidCastException
					Throw New Global.System.Data.StrongTypingException("The value for column 'fldProductNonInventory' in table 'dtDataTable' is DBNull.", e) '17/12/09 Warning!!!, inserted keyword: Global
				End Try
			End Get
			Set(ByVal value As Boolean)
				Me(Me.m_dtPRODUCT.fldProductNonInventoryColumn) = value
			End Set
		End Property

		Public Function IsfldProductNonInventoryNull() As Boolean
			Return Me.IsNull(Me.m_dtPRODUCT.fldProductNonInventoryColumn)
		End Function

		Public Sub SetfldProductNonInventoryNull()
			Me(Me.m_dtPRODUCT.fldProductNonInventoryColumn) = Global.System.Convert.DBNull
		End Sub

		''' <summary>
		''' The setter boxes a Decimal, and the getter converts the stored object back with CType. A
		''' value such as 2.5 therefore reads back as 2.5.
		''' </summary>
		Public Property fldProductPackets() As Decimal
			Get
				Try
					Return CType(Me(Me.m_dtPRODUCT.fldProductPacketsColumn), Decimal)
				Catch e As Global.System.InvalidCastException
					Throw New Global.System.Data.StrongTypingException("The value for column 'fldProductPackets' in table 'dtDataTable' is DBNull.", e) '17/12/09 Warning!!!, inserted keyword: Global
				End Try
			End Get
			Set(ByVal value As Decimal)
				Me(Me.m_dtPRODUCT.fldProductPacketsColumn) = value
			End Set
		End Property

		''' <summary>
		''' This check and the ones for fldProductPacked and fldProductPackedWeight are separate.
		''' Any one of these quantities can be DBNull while the others hold values.
		''' </summary>
		Public Function IsfldProductPacketsNull() As Boolean
			Return Me.IsNull(Me.m_dtPRODUCT.fldProductPacketsColumn)
		End Function

		Public Sub SetfldProductPacketsNull()
			Me(Me.m_dtPRODUCT.fldProductPacketsColumn) = Global.System.Convert.DBNull
		End Sub

		''' <summary>
		''' Kept in its own column beside fldProductPackets. The row does not derive either value
		''' from the other, so each must be written and null-checked on its own.
		''' </summary>
		Public Property fldProductPacked() As Decimal
			Get
				Try
					Return CType(Me(Me.m_dtPRODUCT.fldProductPackedColumn), Decimal)
				Catch e As Global.System.InvalidCastException
					Throw New Global.System.Data.StrongTypingException("The value for column 'fldProductPacked' in table 'dtDataTable' is DBNull.", e) '17/12/09 Warning!!!, inserted keyword: Global
				End Try
			End Get
			Set(ByVal value As Decimal)
				Me(Me.m_dtPRODUCT.fldProductPackedColumn) = value
			End Set
		End Property

		Public Function IsfldProductPackedNull() As Boolean
			Return Me.IsNull(Me.m_dtPRODUCT.fldProductPackedColumn)
		End Function

		Public Sub SetfldProductPackedNull()
			Me(Me.m_dtPRODUCT.fldProductPackedColumn) = Global.System.Convert.DBNull
		End Sub

		''' <summary>
		''' To this row, long text such as allergens is a plain String. The only length limit is the
		''' column's MaxLength, which the DataRow checks on assignment.
		''' </summary>
		Public Property fldProductNutritionAllergens() As String
			Get
				Try
					Return CType(Me(Me.m_dtPRODUCT.fldProductNutritionAllergensColumn), String)
				Catch e As Global.System.InvalidCastException
					Throw New Global.System.Data.StrongTypingException("The value for column 'fldProductNutritionAllergens' in table 'dtDataTable' is DBNull.", e) '17/12/09 Warning!!!, inserted keyword: Global
				End Try
			End Get
			Set(ByVal value As String)
				Me(Me.m_dtPRODUCT.fldProductNutritionAllergensColumn) = value
			End Set
		End Property

		Public Function IsfldProductNutritionAllergensNull() As Boolean
			Return Me.IsNull(Me.m_dtPRODUCT.fldProductNutritionAllergensColumn)
		End Function

		Public Sub SetfldProductNutritionAllergensNull()
			Me(Me.m_dtPRODUCT.fldProductNutritionAllergensColumn) = Global.System.Convert.DBNull
		End Sub

		Public Property fldProductNutritionIngredients() As String
			Get
				Try
					Return CType(Me(Me.m_dtPRODUCT.fldProductNutritionIngredientsColumn), String)
				Catch e As Global.System.InvalidCastException
					' The message literal is split with & and a line continuation only to keep the
					' line short. Both pieces are constants, so they join into one string like the
					' other messages.
					Throw New Global.System.Data.StrongTypingException("The value for column 'fldProductNutritionIngredients' in table 'dtDataTable' is DBN" & _
							"ull.", e) '17/12/09 Warning!!!, inserted keyword: Global
				End Try
			End Get
			Set(ByVal value As String)
				Me(Me.m_dtPRODUCT.fldProductNutritionIngredientsColumn) = value
			End Set
		End Property

		Public Function IsfldProductNutritionIngredientsNull() As Boolean
			Return Me.IsNull(Me.m_dtPRODUCT.fldProductNutritionIngredientsColumn)
		End Function

		Public Sub SetfldProductNutritionIngredientsNull()
			Me(Me.m_dtPRODUCT.fldProductNutritionIngredientsColumn) = Global.System.Convert.DBNull
		End Sub

		''' <summary>
		''' The nutrition values from here through fldProductNutritionServes, plus
		''' fldProductNutritionFatTotal, are all Decimal with the same null handling. Code that
		''' totals them should test each Is...Null first, because one empty cell makes its getter
		''' throw and aborts the whole sum.
		''' </summary>
		Public Property fldProductNutritionPotassium() As Decimal
			Get
				Try
					Return CType(Me(Me.m_dtPRODUCT.fldProductNutritionPotassiumColumn), Decimal)
				Catch e As Global.System.InvalidCastException
					Throw New Global.System.Data.StrongTypingException("The value for column 'fldProductNutritionPotassium' in table 'dtDataTable' is DBNull" & _
							".", e) '17/12/09 Warning!!!, inserted keyword: Global
				End Try
			End Get
			Set(ByVal value As Decimal)
				Me(Me.m_dtPRODUCT.fldProductNutritionPotassiumColumn) = value
			End Set
		End Property

		Public Function IsfldProductNutritionPotassiumNull() As Boolean
			Return Me.IsNull(Me.m_dtPRODUCT.fldProductNutritionPotassiumColumn)
		End Function

		Public Sub SetfldProductNutritionPotassiumNull()
			Me(Me.m_dtPRODUCT.fldProductNutritionPotassiumColumn) = Global.System.Convert.DBNull
		End Sub

		''' <summary>
		''' Sodium and potassium are separate Decimal columns. Setting one never touches the other.
		''' </summary>
		Public Property fldProductNutritionSodium() As Decimal
			Get
				Try
					Return CType(Me(Me.m_dtPRODUCT.fldProductNutritionSodiumColumn), Decimal)
				Catch e As Global.System.InvalidCastException
					Throw New Global.System.Data.StrongTypingException("The value for column 'fldProductNutritionSodium' in table 'dtDataTable' is DBNull.", e) '17/12/09 Warning!!!, inserted keyword: Global
				End Try
			End Get
			Set(ByVal value As Decimal)
				Me(Me.m_dtPRODUCT.fldProductNutritionSodiumColumn) = value
			End Set
		End Property

		Public Function IsfldProductNutritionSodiumNull() As Boolean
			Return Me.IsNull(Me.m_dtPRODUCT.fldProductNutritionSodiumColumn)
		End Function

		Public Sub SetfldProductNutritionSodiumNull()
			Me(Me.m_dtPRODUCT.fldProductNutritionSodiumColumn) = Global.System.Convert.DBNull
		End Sub

		Public Property fldProductNutritionSugars() As Decimal
			Get
				Try
					Return CType(Me(Me.m_dtPRODUCT.fldProductNutritionSugarsColumn), Decimal)
				Catch e As Global.System.InvalidCastException
					Throw New Global.System.Data.StrongTypingException("The value for column 'fldProductNutritionSugars' in table 'dtDataTable' is DBNull.", e) '17/12/09 Warning!!!, inserted keyword: Global
				End Try
			End Get
			Set(ByVal value As Decimal)
				Me(Me.m_dtPRODUCT.fldProductNutritionSugarsColumn) = value
			End Set
		End Property

		Public Function IsfldProductNutritionSugarsNull() As Boolean
			Return Me.IsNull(Me.m_dtPRODUCT.fldProductNutritionSugarsColumn)
		End Function

		Public Sub SetfldProductNutritionSugarsNull()
			Me(Me.m_dtPRODUCT.fldProductNutritionSugarsColumn) = Global.System.Convert.DBNull
		End Sub

		''' <summary>
		''' Stored as written. The row does not compute it from fldProductNutritionSugars or any
		''' other column, so the two values can disagree unless callers keep them in step.
		''' </summary>
		Public Property fldProductNutritionCarbTotal() As Decimal
			Get
				Try
					Return CType(Me(Me.m_dtPRODUCT.fldProductNutritionCarbTotalColumn), Decimal)
				Catch e As Global.System.InvalidCastException
					Throw New Global.System.Data.StrongTypingException("The value for column 'fldProductNutritionCarbTotal' in table 'dtDataTable' is DBNull.", e) '17/12/09 Warning!!!, inserted keyword: Global
				End Try
			End Get
			Set(ByVal value As Decimal)
				Me(Me.m_dtPRODUCT.fldProductNutritionCarbTotalColumn) = value
			End Set
		End Property

		Public Function IsfldProductNutritionCarbTotalNull() As Boolean
			Return Me.IsNull(Me.m_dtPRODUCT.fldProductNutritionCarbTotalColumn)
		End Function

		Public Sub SetfldProductNutritionCarbTotalNull()
			Me(Me.m_dtPRODUCT.fldProductNutritionCarbTotalColumn) = Global.System.Convert.DBNull
		End Sub

		Public Property fldProductNutritionFat() As Decimal
			Get
				Try
					Return CType(Me(Me.m_dtPRODUCT.fldProductNutritionFatColumn), Decimal)
				Catch e As Global.System.InvalidCastException
					Throw New Global.System.Data.StrongTypingException("The value for column 'fldProductNutritionFat' in table 'dtDataTable' is DBNull.", e) '17/12/09 Warning!!!, inserted keyword: Global
				End Try
			End Get
			Set(ByVal value As Decimal)
				Me(Me.m_dtPRODUCT.fldProductNutritionFatColumn) = value
			End Set
		End Property

		Public Function IsfldProductNutritionFatNull() As Boolean
			Return Me.IsNull(Me.m_dtPRODUCT.fldProductNutritionFatColumn)
		End Function

		Public Sub SetfldProductNutritionFatNull()
			Me(Me.m_dtPRODUCT.fldProductNutritionFatColumn) = Global.System.Convert.DBNull
		End Sub

		Public Property fldProductNutritionProtein() As Decimal
			Get
				Try
					Return CType(Me(Me.m_dtPRODUCT.fldProductNutritionProteinColumn), Decimal)
				Catch e As Global.System.InvalidCastException
					Throw New Global.System.Data.StrongTypingException("The value for column 'fldProductNutritionProtein' in table 'dtDataTable' is DBNull.", e) '17/12/09 Warning!!!, inserted keyword: Global
				End Try
			End Get
			Set(ByVal value As Decimal)
				Me(Me.m_dtPRODUCT.fldProductNutritionProteinColumn) = value
			End Set
		End Property

		Public Function IsfldProductNutritionProteinNull() As Boolean
			Return Me.IsNull(Me.m_dtPRODUCT.fldProductNutritionProteinColumn)
		End Function

		Public Sub SetfldProductNutritionProteinNull()
			Me(Me.m_dtPRODUCT.fldProductNutritionProteinColumn) = Global.System.Convert.DBNull
		End Sub

		''' <summary>
		''' Energy is stored as given, with no unit conversion in this row. Any conversion between
		''' energy units is the caller's job.
		''' </summary>
		Public Property fldProductNutritionEnergy() As Decimal
			Get
				Try
					Return CType(Me(Me.m_dtPRODUCT.fldProductNutritionEnergyColumn), Decimal)
				Catch e As Global.System.InvalidCastException
					Throw New Global.System.Data.StrongTypingException("The value for column 'fldProductNutritionEnergy' in table 'dtDataTable' is DBNull.", e) '17/12/09 Warning!!!, inserted keyword: Global
				End Try
			End Get
			Set(ByVal value As Decimal)
				Me(Me.m_dtPRODUCT.fldProductNutritionEnergyColumn) = value
			End Set
		End Property

		Public Function IsfldProductNutritionEnergyNull() As Boolean
			Return Me.IsNull(Me.m_dtPRODUCT.fldProductNutritionEnergyColumn)
		End Function

		Public Sub SetfldProductNutritionEnergyNull()
			Me(Me.m_dtPRODUCT.fldProductNutritionEnergyColumn) = Global.System.Convert.DBNull
		End Sub

		''' <summary>
		''' Serving size and fldProductNutritionServes are independent columns. No per-serving value
		''' is derived from them here.
		''' </summary>
		Public Property fldProductNutritionSize() As Decimal
			Get
				Try
					Return CType(Me(Me.m_dtPRODUCT.fldProductNutritionSizeColumn), Decimal)
				Catch e As Global.System.InvalidCastException
					Throw New Global.System.Data.StrongTypingException("The value for column 'fldProductNutritionSize' in table 'dtDataTable' is DBNull.", e) '17/12/09 Warning!!!, inserted keyword: Global
				End Try
			End Get
			Set(ByVal value As Decimal)
				Me(Me.m_dtPRODUCT.fldProductNutritionSizeColumn) = value
			End Set
		End Property

		Public Function IsfldProductNutritionSizeNull() As Boolean
			Return Me.IsNull(Me.m_dtPRODUCT.fldProductNutritionSizeColumn)
		End Function

		Public Sub SetfldProductNutritionSizeNull()
			Me(Me.m_dtPRODUCT.fldProductNutritionSizeColumn) = Global.System.Convert.DBNull
		End Sub

		''' <summary>
		''' Decimal, so a fractional count such as 2.5 servings is kept as written, not truncated.
		''' </summary>
		Public Property fldProductNutritionServes() As Decimal
			Get
				Try
					Return CType(Me(Me.m_dtPRODUCT.fldProductNutritionServesColumn), Decimal)
				Catch e As Global.System.InvalidCastException
					Throw New Global.System.Data.StrongTypingException("The value for column 'fldProductNutritionServes' in table 'dtDataTable' is DBNull.", e) '17/12/09 Warning!!!, inserted keyword: Global
				End Try
			End Get
			Set(ByVal value As Decimal)
				Me(Me.m_dtPRODUCT.fldProductNutritionServesColumn) = value
			End Set
		End Property

		Public Function IsfldProductNutritionServesNull() As Boolean
			Return Me.IsNull(Me.m_dtPRODUCT.fldProductNutritionServesColumn)
		End Function

		Public Sub SetfldProductNutritionServesNull()
			Me(Me.m_dtPRODUCT.fldProductNutritionServesColumn) = Global.System.Convert.DBNull
		End Sub

		''' <summary>
		''' Long, like fldProductLocationID. CType to Long accepts any stored integer type that
		''' fits; for example, a boxed Integer 12 reads back as 12L.
		''' </summary>
		Public Property fldProductCategoryID() As Long
			Get
				Try
					Return CType(Me(Me.m_dtPRODUCT.fldProductCategoryIDColumn), Long)
				Catch e As Global.System.InvalidCastException
					Throw New Global.System.Data.StrongTypingException("The value for column 'fldProductCategoryID' in table 'dtDataTable' is DBNull.", e) '17/12/09 Warning!!!, inserted keyword: Global
				End Try
			End Get
			Set(ByVal value As Long)
				Me(Me.m_dtPRODUCT.fldProductCategoryIDColumn) = value
			End Set
		End Property

		Public Function IsfldProductCategoryIDNull() As Boolean
			Return Me.IsNull(Me.m_dtPRODUCT.fldProductCategoryIDColumn)
		End Function

		Public Sub SetfldProductCategoryIDNull()
			Me(Me.m_dtPRODUCT.fldProductCategoryIDColumn) = Global.System.Convert.DBNull
		End Sub

		''' <summary>
		''' Stored in its own column, separate from fldProductNutritionFat. This row never derives
		''' one from the other, so both must be written when both are needed.
		''' </summary>
		Public Property fldProductNutritionFatTotal() As Decimal
			Get
				Try
					Return CType(Me(Me.m_dtPRODUCT.fldProductNutritionFatTotalColumn), Decimal)
				Catch e As Global.System.InvalidCastException
					Throw New Global.System.Data.StrongTypingException("The value for column 'fldProductNutritionFatTotal' in table 'dtDataTable' is DBNull.", e) '17/12/09 Warning!!!, inserted keyword: Global
				End Try
			End Get
			Set(ByVal value As Decimal)
				Me(Me.m_dtPRODUCT.fldProductNutritionFatTotalColumn) = value
			End Set
		End Property

		Public Function IsfldProductNutritionFatTotalNull() As Boolean
			Return Me.IsNull(Me.m_dtPRODUCT.fldProductNutritionFatTotalColumn)
		End Function

		Public Sub SetfldProductNutritionFatTotalNull()
			Me(Me.m_dtPRODUCT.fldProductNutritionFatTotalColumn) = Global.System.Convert.DBNull
		End Sub

		''' <summary>
		''' Decimal weight stored apart from the packed quantity. Reading it does not depend on
		''' fldProductPacked being set, and the reverse is also true.
		''' </summary>
		Public Property fldProductPackedWeight() As Decimal
			Get
				Try
					Return CType(Me(Me.m_dtPRODUCT.fldProductPackedWeightColumn), Decimal)
				Catch e As Global.System.InvalidCastException
					Throw New Global.System.Data.StrongTypingException("The value for column 'fldProductPackedWeight' in table 'dtDataTable' is DBNull.", e) '17/12/09 Warning!!!, inserted keyword: Global
				End Try
			End Get
			Set(ByVal value As Decimal)
				Me(Me.m_dtPRODUCT.fldProductPackedWeightColumn) = value
			End Set
		End Property

		Public Function IsfldProductPackedWeightNull() As Boolean
			Return Me.IsNull(Me.m_dtPRODUCT.fldProductPackedWeightColumn)
		End Function

		Public Sub SetfldProductPackedWeightNull()
			Me(Me.m_dtPRODUCT.fldProductPackedWeightColumn) = Global.System.Convert.DBNull
		End Sub

		''' <summary>
		''' The cost and the six numbered price slots below are independent Decimal columns. Nothing
		''' here orders them or compares a price with the cost, so any slot can hold any value or
		''' DBNull.
		''' </summary>
		Public Property fldPriceRetailCost() As Decimal
			Get
				Try
					Return CType(Me(Me.m_dtPRODUCT.fldPriceRetailCostColumn), Decimal)
				Catch e As Global.System.InvalidCastException
					Throw New Global.System.Data.StrongTypingException("The value for column 'fldPriceRetailCost' in table 'dtDataTable' is DBNull.", e) '17/12/09 Warning!!!, inserted keyword: Global
				End Try
			End Get
			Set(ByVal value As Decimal)
				Me(Me.m_dtPRODUCT.fldPriceRetailCostColumn) = value
			End Set
		End Property

		Public Function IsfldPriceRetailCostNull() As Boolean
			Return Me.IsNull(Me.m_dtPRODUCT.fldPriceRetailCostColumn)
		End Function

		Public Sub SetfldPriceRetailCostNull()
			Me(Me.m_dtPRODUCT.fldPriceRetailCostColumn) = Global.System.Convert.DBNull
		End Sub

		''' <summary>
		''' Price1 to Price6 differ only in the column object they read. Code that picks a slot by
		''' number must branch over these properties or index the row by column.
		''' </summary>
		Public Property fldPriceRetailPrice1() As Decimal
			Get
				Try
					Return CType(Me(Me.m_dtPRODUCT.fldPriceRetailPrice1Column), Decimal)
				Catch e As Global.System.InvalidCastException
					Throw New Global.System.Data.StrongTypingException("The value for column 'fldPriceRetailPrice1' in table 'dtDataTable' is DBNull.", e) '17/12/09 Warning!!!, inserted keyword: Global
				End Try
			End Get
			Set(ByVal value As Decimal)
				Me(Me.m_dtPRODUCT.fldPriceRetailPrice1Column) = value
			End Set
		End Property

		Public Function IsfldPriceRetailPrice1Null() As Boolean
			Return Me.IsNull(Me.m_dtPRODUCT.fldPriceRetailPrice1Column)
		End Function

		Public Sub SetfldPriceRetailPrice1Null()
			Me(Me.m_dtPRODUCT.fldPriceRetailPrice1Column) = Global.System.Convert.DBNull
		End Sub

		Public Property fldPriceRetailPrice2() As Decimal
			Get
				Try
					Return CType(Me(Me.m_dtPRODUCT.fldPriceRetailPrice2Column), Decimal)
				Catch e As Global.System.InvalidCastException
					Throw New Global.System.Data.StrongTypingException("The value for column 'fldPriceRetailPrice2' in table 'dtDataTable' is DBNull.", e) '17/12/09 Warning!!!, inserted keyword: Global
				End Try
			End Get
			Set(ByVal value As Decimal)
				Me(Me.m_dtPRODUCT.fldPriceRetailPrice2Column) = value
			End Set
		End Property

		Public Function IsfldPriceRetailPrice2Null() As Boolean
			Return Me.IsNull(Me.m_dtPRODUCT.fldPriceRetailPrice2Column)
		End Function

		Public Sub SetfldPriceRetailPrice2Null()
			Me(Me.m_dtPRODUCT.fldPriceRetailPrice2Column) = Global.System.Convert.DBNull
		End Sub

		Public Property fldPriceRetailPrice3() As Decimal
			Get
				Try
					Return CType(Me(Me.m_dtPRODUCT.fldPriceRetailPrice3Column), Decimal)
				Catch e As Global.System.InvalidCastException
					Throw New Global.System.Data.StrongTypingException("The value for column 'fldPriceRetailPrice3' in table 'dtDataTable' is DBNull.", e) '17/12/09 Warning!!!, inserted keyword: Global
				End Try
			End Get
			Set(ByVal value As Decimal)
				Me(Me.m_dtPRODUCT.fldPriceRetailPrice3Column) = value
			End Set
		End Property

		Public Function IsfldPriceRetailPrice3Null() As Boolean
			Return Me.IsNull(Me.m_dtPRODUCT.fldPriceRetailPrice3Column)
		End Function

		Public Sub SetfldPriceRetailPrice3Null()
			Me(Me.m_dtPRODUCT.fldPriceRetailPrice3Column) = Global.System.Convert.DBNull
		End Sub

		Public Property fldPriceRetailPrice4() As Decimal
			Get
				Try
					Return CType(Me(Me.m_dtPRODUCT.fldPriceRetailPrice4Column), Decimal)
				Catch e As Global.System.InvalidCastException
					Throw New Global.System.Data.StrongTypingException("The value for column 'fldPriceRetailPrice4' in table 'dtDataTable' is DBNull.", e) '17/12/09 Warning!!!, inserted keyword: Global
				End Try
			End Get
			Set(ByVal value As Decimal)
				Me(Me.m_dtPRODUCT.fldPriceRetailPrice4Column) = value
			End Set
		End Property

		Public Function IsfldPriceRetailPrice4Null() As Boolean
			Return Me.IsNull(Me.m_dtPRODUCT.fldPriceRetailPrice4Column)
		End Function

		Public Sub SetfldPriceRetailPrice4Null()
			Me(Me.m_dtPRODUCT.fldPriceRetailPrice4Column) = Global.System.Convert.DBNull
		End Sub

		Public Property fldPriceRetailPrice5() As Decimal
			Get
				Try
					Return CType(Me(Me.m_dtPRODUCT.fldPriceRetailPrice5Column), Decimal)
				Catch e As Global.System.InvalidCastException
					Throw New Global.System.Data.StrongTypingException("The value for column 'fldPriceRetailPrice5' in table 'dtDataTable' is DBNull.", e) '17/12/09 Warning!!!, inserted keyword: Global
				End Try
			End Get
			Set(ByVal value As Decimal)
				Me(Me.m_dtPRODUCT.fldPriceRetailPrice5Column) = value
			End Set
		End Property

		Public Function IsfldPriceRetailPrice5Null() As Boolean
			Return Me.IsNull(Me.m_dtPRODUCT.fldPriceRetailPrice5Column)
		End Function

		Public Sub SetfldPriceRetailPrice5Null()
			Me(Me.m_dtPRODUCT.fldPriceRetailPrice5Column) = Global.System.Convert.DBNull
		End Sub

		Public Property fldPriceRetailPrice6() As Decimal
			Get
				Try
					Return CType(Me(Me.m_dtPRODUCT.fldPriceRetailPrice6Column), Decimal)
				Catch e As Global.System.InvalidCastException
					Throw New Global.System.Data.StrongTypingException("The value for column 'fldPriceRetailPrice6' in table 'dtDataTable' is DBNull.", e) '17/12/09 Warning!!!, inserted keyword: Global
				End Try
			End Get
			Set(ByVal value As Decimal)
				Me(Me.m_dtPRODUCT.fldPriceRetailPrice6Column) = value
			End Set
		End Property

		Public Function IsfldPriceRetailPrice6Null() As Boolean
			Return Me.IsNull(Me.m_dtPRODUCT.fldPriceRetailPrice6Column)
		End Function

		Public Sub SetfldPriceRetailPrice6Null()
			Me(Me.m_dtPRODUCT.fldPriceRetailPrice6Column) = Global.System.Convert.DBNull
		End Sub

		''' <summary>
		''' String accessor with the usual null pair. Reading it before testing
		''' IsfldProductRetailReadyDescriptionNull can throw StrongTypingException.
		''' </summary>
		Public Property fldProductRetailReadyDescription() As String
			Get
				Try
					Return CType(Me(Me.m_dtPRODUCT.fldProductRetailReadyDescriptionColumn), String)
				Catch e As Global.System.InvalidCastException
					' Split literal again. It forms one message naming this column.
					Throw New Global.System.Data.StrongTypingException("The value for column 'fldProductRetailReadyDescription' in table 'dtDataTable' is DBN" & _
							"ull.", e) '17/12/09 Warning!!!, inserted keyword: Global
				End Try
			End Get
			Set(ByVal value As String)
				Me(Me.m_dtPRODUCT.fldProductRetailReadyDescriptionColumn) = value
			End Set
		End Property

		Public Function IsfldProductRetailReadyDescriptionNull() As Boolean
			Return Me.IsNull(Me.m_dtPRODUCT.fldProductRetailReadyDescriptionColumn)
		End Function

		Public Sub SetfldProductRetailReadyDescriptionNull()
			Me(Me.m_dtPRODUCT.fldProductRetailReadyDescriptionColumn) = Global.System.Convert.DBNull
		End Sub

		''' <summary>
		''' Stored independently of the description above, so one can be DBNull while the other
		''' holds text.
		''' </summary>
		Public Property fldProductRetailReadyPackage() As String
			Get
				Try
					Return CType(Me(Me.m_dtPRODUCT.fldProductRetailReadyPackageColumn), String)
				Catch e As Global.System.InvalidCastException
					Throw New Global.System.Data.StrongTypingException("The value for column 'fldProductRetailReadyPackage' in table 'dtDataTable' is DBNull" & _
							".", e) '17/12/09 Warning!!!, inserted keyword: Global
				End Try
			End Get
			Set(ByVal value As String)
				Me(Me.m_dtPRODUCT.fldProductRetailReadyPackageColumn) = value
			End Set
		End Property

		Public Function IsfldProductRetailReadyPackageNull() As Boolean
			Return Me.IsNull(Me.m_dtPRODUCT.fldProductRetailReadyPackageColumn)
		End Function

		Public Sub SetfldProductRetailReadyPackageNull()
			Me(Me.m_dtPRODUCT.fldProductRetailReadyPackageColumn) = Global.System.Convert.DBNull
		End Sub

		''' <summary>
		''' Integer, not Long. A caller holding a Long count must narrow it before assigning, and a
		''' value above 2147483647 overflows in that conversion before it reaches the row.
		''' </summary>
		Public Property fldProductPickedTarget() As Integer
			Get
				Try
					' CType to Integer fails with InvalidCastException on DBNull, which the Catch
					' wraps. A stored value outside Integer's range raises OverflowException
					' instead, and this Catch does not intercept that.
					Return CType(Me(Me.m_dtPRODUCT.fldProductPickedTargetColumn), Integer)
				Catch e As Global.System.InvalidCastException
					Throw New Global.System.Data.StrongTypingException("The value for column 'fldProductPickedTarget' in table 'dtDataTable' is DBNull.", e) '17/12/09 Warning!!!, inserted keyword: Global
				End Try
			End Get
			Set(ByVal value As Integer)
				' The boxed Integer is converted to the column's DataType by the DataRow on
				' assignment. For example, 40 stored into a wider integer column reads back as 40.
				Me(Me.m_dtPRODUCT.fldProductPickedTargetColumn) = value
			End Set
		End Property

		Public Function IsfldProductPickedTargetNull() As Boolean
			Return Me.IsNull(Me.m_dtPRODUCT.fldProductPickedTargetColumn)
		End Function

		Public Sub SetfldProductPickedTargetNull()
			Me(Me.m_dtPRODUCT.fldProductPickedTargetColumn) = Global.System.Convert.DBNull
		End Sub

		''' <summary>
		''' Decimal weight paired with the Integer count above. The two are read and written
		''' independently, and neither is checked against the other.
		''' </summary>
		Public Property fldProductPickedTargetWeight() As Decimal
			Get
				Try
					' A DBNull cell here becomes StrongTypingException, just as for the other
					' columns. Read it only when the cell is known to hold a value.
					Return CType(Me(Me.m_dtPRODUCT.fldProductPickedTargetWeightColumn), Decimal)
				Catch e As Global.System.InvalidCastException
					Throw New Global.System.Data.StrongTypingException("The value for column 'fldProductPickedTargetWeight' in table 'dtDataTable' is DBNull.", e) '17/12/09 Warning!!!, inserted keyword: Global
				End Try
			End Get
			Set(ByVal value As Decimal)
				' Writes through the same column object that the getter reads, so the new weight
				' is visible at once to the getter.
				Me(Me.m_dtPRODUCT.fldProductPickedTargetWeightColumn) = value
			End Set
		End Property

#End Region


	End Class

End Class
