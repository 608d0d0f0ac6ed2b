' Gives typed read and write access to the columns of one product row by sending every property
' through the DataRow indexer with a column object taken from m_dtPRODUCT, so the table holds the
' schema and this class only converts values. Most columns follow one nullable pattern: a getter
' that turns a failed cast into a StrongTypingException, an Is...Null test, and a Set...Null
' writer. Callers must test for null before reading one of these getters. The six grade-ID Long
' properties and the Active, EnterPieces and UseExpiry flags have no Try wrapper and no null
' helpers, and all setters write straight into the row.
Imports Infragistics.Win.UltraWinGrid
Imports System.Net.Mail
Imports System.Data.SqlClient
Imports system.io.Ports

Partial Friend NotInheritable Class clsDbPRODUCT
    Partial Friend Class clsDrPRODUCT
        Inherits Global.System.Data.DataRow

        ''' <summary>
        ''' Decimal view of the max-weight column; VB's CType converts other stored numeric types,
        ''' so a stored Double 12.5 reads back as 12.5D, while a DBNull cell makes the cast fail.
        ''' </summary>
        Public Property fldProductMaxWeight() As Decimal
            Get
                ' The Try only rewraps a failed cast; code that may meet an empty cell should call
                ' IsfldProductMaxWeightNull first rather than relying on the exception.
                Try
                    ' The indexer reads the row's current values; on a deleted row ADO.NET throws
                    ' DeletedRowInaccessibleException from the indexer itself, before the cast,
                    ' and that exception is not caught here.
                    Return CType(Me(Me.m_dtPRODUCT.fldProductMaxWeightColumn), Decimal)
                Catch e As Global.System.InvalidCastException
                    ' Any InvalidCastException is rewrapped with this DBNull text and kept as the
                    ' inner exception, so a non-null value that cannot convert is reported the
                    ' same way; InnerException tells the two apart.
                    Throw New Global.System.Data.StrongTypingException("The value for column 'fldProductMaxWeight' in table 'dtDataTable' is DBNull.", e)
                End Try
            End Get
            Set(value As Decimal)
                ' Writing through the indexer outside BeginEdit takes effect at once, raises the
                ' table's column-changing and column-changed events, and moves an Unchanged row to
                ' Modified.
                Me(Me.m_dtPRODUCT.fldProductMaxWeightColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' True only when the cell holds DBNull, the one case in which the getter above cannot
        ''' return a value.
        ''' </summary>
        Public Function IsfldProductMaxWeightNull() As Boolean
            Return Me.IsNull(Me.m_dtPRODUCT.fldProductMaxWeightColumn)
        End Function

        Public Sub SetfldProductMaxWeightNull()
            ' Convert.DBNull is DBNull.Value; this is the only way to clear the column, because
            ' the setter takes a non-nullable Decimal, and ADO.NET raises NoNullAllowedException
            ' if the column disallows nulls.
            Me(Me.m_dtPRODUCT.fldProductMaxWeightColumn) = Global.System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' CType to Short checks the range: a stored Integer 7 reads as 7, but a stored Integer
        ''' 40000 raises OverflowException, which this Try does not catch.
        ''' </summary>
        Public Property fldProductMSAGrade() As Short
            Get
                Try
                    Return CType(Me(Me.m_dtPRODUCT.fldProductMSAGradeColumn), Short)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'fldProductMSAGrade' in table 'dtDataTable' is DBNull.", e)
                End Try
            End Get
            Set(value As Short)
                Me(Me.m_dtPRODUCT.fldProductMSAGradeColumn) = value
            End Set
        End Property

        Public Function IsfldProductMSAGradeNull() As Boolean
            Return Me.IsNull(Me.m_dtPRODUCT.fldProductMSAGradeColumn)
        End Function

        Public Sub SetfldProductMSAGradeNull()
            Me(Me.m_dtPRODUCT.fldProductMSAGradeColumn) = Global.System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' On a String column a DBNull cell is not returned as Nothing or an empty string; the cast
        ''' fails and this getter throws, so a missing value can only be detected through
        ''' IsfldProductHungStyleNull.
        ''' </summary>
        Public Property fldProductHungStyle() As String
            Get
                Try
                    Return CType(Me(Me.m_dtPRODUCT.fldProductHungStyleColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'fldProductHungStyle' in table 'dtDataTable' is DBNull.", e)
                End Try
            End Get
            Set(value As String)
                Me(Me.m_dtPRODUCT.fldProductHungStyleColumn) = value
            End Set
        End Property

        Public Function IsfldProductHungStyleNull() As Boolean
            Return Me.IsNull(Me.m_dtPRODUCT.fldProductHungStyleColumn)
        End Function

        Public Sub SetfldProductHungStyleNull()
            Me(Me.m_dtPRODUCT.fldProductHungStyleColumn) = Global.System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' The grade-ID properties have no Try and no Is...Null or Set...Null helpers, so a DBNull
        ''' cell reaches the caller as a plain InvalidCastException with no method to test for it
        ''' first.
        ''' </summary>
        Public Property fldMSAGrillGradeID() As Long
            Get
                ' CType to Long widens smaller stored integers, so a stored Integer 3 reads as 3L.
                Return CType(Me(Me.m_dtPRODUCT.fldMSAGrillGradeIDColumn), Long)
            End Get
            Set(value As Long)
                ' A boxed Long is handed to the indexer; ADO.NET converts it to the column's own
                ' DataType before storing.
                Me(Me.m_dtPRODUCT.fldMSAGrillGradeIDColumn) = value
            End Set
        End Property

        Public Property fldMSACornGradeID() As Long
            Get
                Return CType(Me(Me.m_dtPRODUCT.fldMSACornGradeIDColumn), Long)
            End Get
            Set(value As Long)
                Me(Me.m_dtPRODUCT.fldMSACornGradeIDColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' Same unguarded Long read and write as fldMSAGrillGradeID, applied to the roast grade
        ''' column.
        ''' </summary>
        Public Property fldMSARoastGradeID() As Long
            Get
                Return CType(Me(Me.m_dtPRODUCT.fldMSARoastGradeIDColumn), Long)
            End Get
            Set(value As Long)
                Me(Me.m_dtPRODUCT.fldMSARoastGradeIDColumn) = value
            End Set
        End Property

        Public Property fldMSAStirFryGradeID() As Long
            Get
                Return CType(Me(Me.m_dtPRODUCT.fldMSAStirFryGradeIDColumn), Long)
            End Get
            Set(value As Long)
                Me(Me.m_dtPRODUCT.fldMSAStirFryGradeIDColumn) = value
            End Set
        End Property

        Public Property fldMSASlowCookGradeID() As Long
            Get
                Return CType(Me(Me.m_dtPRODUCT.fldMSASlowCookGradeIDColumn), Long)
            End Get
            Set(value As Long)
                Me(Me.m_dtPRODUCT.fldMSASlowCookGradeIDColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' Last of the six grade-ID columns; like the others it has no way here to be set back to
        ''' DBNull.
        ''' </summary>
        Public Property fldMSAThinSliceGradeID() As Long
            Get
                Return CType(Me(Me.m_dtPRODUCT.fldMSAThinSliceGradeIDColumn), Long)
            End Get
            Set(value As Long)
                Me(Me.m_dtPRODUCT.fldMSAThinSliceGradeIDColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' No null guard: a DBNull cell throws InvalidCastException directly. VB's CType maps a
        ''' stored number to Boolean, so 0 gives False and any nonzero value gives True.
        ''' </summary>
        Public Property fldProductActive() As Boolean
            Get
                Return CType(Me(Me.m_dtPRODUCT.fldProductActiveColumn), Boolean)
            End Get
            Set(value As Boolean)
                Me(Me.m_dtPRODUCT.fldProductActiveColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' Same unguarded Boolean conversion as fldProductActive; the row always has to hold a
        ''' value for this read to succeed.
        ''' </summary>
        Public Property fldProductEnterPieces() As Boolean
            Get
                Return CType(Me(Me.m_dtPRODUCT.fldProductEnterPiecesColumn), Boolean)
            End Get
            Set(value As Boolean)
                Me(Me.m_dtPRODUCT.fldProductEnterPiecesColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' Same nullable pattern as fldProductMaxWeight; calling SetfldProductPriceNull and then
        ''' reading this property throws StrongTypingException rather than returning 0.
        ''' </summary>
        Public Property fldProductPrice() As Decimal
            Get
                Try
                    Return CType(Me(Me.m_dtPRODUCT.fldProductPriceColumn), Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'fldProductPrice' in table 'dtDataTable' is DBNull.", e)
                End Try
            End Get
            Set(value As Decimal)
                Me(Me.m_dtPRODUCT.fldProductPriceColumn) = value
            End Set
        End Property

        Public Function IsfldProductPriceNull() As Boolean
            Return Me.IsNull(Me.m_dtPRODUCT.fldProductPriceColumn)
        End Function

        Public Sub SetfldProductPriceNull()
            Me(Me.m_dtPRODUCT.fldProductPriceColumn) = Global.System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' Read without a null guard, like fldProductActive, and there is no helper to clear it.
        ''' </summary>
        Public Property fldProductUseExpiry() As Boolean
            Get
                Return CType(Me(Me.m_dtPRODUCT.fldProductUseExpiryColumn), Boolean)
            End Get
            Set(value As Boolean)
                Me(Me.m_dtPRODUCT.fldProductUseExpiryColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' Only stores and returns the tare figure; nothing in this class relates it to
        ''' fldProductMaxWeight or computes a net weight.
        ''' </summary>
        Public Property fldProductTareWeight() As Decimal
            Get
                Try
                    Return CType(Me(Me.m_dtPRODUCT.fldProductTareWeightColumn), Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'fldProductTareWeight' in table 'dtDataTable' is DBNull.", e)
                End Try
            End Get
            Set(value As Decimal)
                Me(Me.m_dtPRODUCT.fldProductTareWeightColumn) = value
            End Set
        End Property

        Public Function IsfldProductTareWeightNull() As Boolean
            Return Me.IsNull(Me.m_dtPRODUCT.fldProductTareWeightColumn)
        End Function

        Public Sub SetfldProductTareWeightNull()
            Me(Me.m_dtPRODUCT.fldProductTareWeightColumn) = Global.System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' CType to Integer rounds a fractional stored number to the nearest even value, so 2.5
        ''' reads as 2 and 3.5 as 4; a DBNull cell ends in the StrongTypingException below.
        ''' </summary>
        Public Property fldProductTypeID() As Integer
            Get
                Try
                    Return CType(Me(Me.m_dtPRODUCT.fldProductTypeIDColumn), Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'fldProductTypeID' in table 'dtDataTable' is DBNull.", e)
                End Try
            End Get
            Set(value As Integer)
                Me(Me.m_dtPRODUCT.fldProductTypeIDColumn) = value
            End Set
        End Property

        Public Function IsfldProductTypeIDNull() As Boolean
            Return Me.IsNull(Me.m_dtPRODUCT.fldProductTypeIDColumn)
        End Function

        Public Sub SetfldProductTypeIDNull()
            Me(Me.m_dtPRODUCT.fldProductTypeIDColumn) = Global.System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' Unlike fldProductActive, this Boolean column can be null, so the row has three states:
        ''' True, False, or DBNull, and only IsfldProductTaxNull can report the third.
        ''' </summary>
        Public Property fldProductTax() As Boolean
            Get
                Try
                    Return CType(Me(Me.m_dtPRODUCT.fldProductTaxColumn), Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'fldProductTax' in table 'dtDataTable' is DBNull.", e)
                End Try
            End Get
            Set(value As Boolean)
                Me(Me.m_dtPRODUCT.fldProductTaxColumn) = value
            End Set
        End Property

        Public Function IsfldProductTaxNull() As Boolean
            Return Me.IsNull(Me.m_dtPRODUCT.fldProductTaxColumn)
        End Function

        Public Sub SetfldProductTaxNull()
            Me(Me.m_dtPRODUCT.fldProductTaxColumn) = Global.System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' Another three-state Boolean; the setter can only write True or False, and DBNull comes
        ''' back only through SetfldProductWeightBaseNull.
        ''' </summary>
        Public Property fldProductWeightBase() As Boolean
            Get
                Try
                    Return CType(Me(Me.m_dtPRODUCT.fldProductWeightBaseColumn), Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'fldProductWeightBase' in table 'dtDataTable' is DBNull.", e)
                End Try
            End Get
            Set(value As Boolean)
                Me(Me.m_dtPRODUCT.fldProductWeightBaseColumn) = value
            End Set
        End Property

        Public Function IsfldProductWeightBaseNull() As Boolean
            Return Me.IsNull(Me.m_dtPRODUCT.fldProductWeightBaseColumn)
        End Function

        Public Sub SetfldProductWeightBaseNull()
            Me(Me.m_dtPRODUCT.fldProductWeightBaseColumn) = Global.System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' Same Short conversion as fldProductMSAGrade, so a stored value outside −32768 to 32767
        ''' raises an uncaught OverflowException instead of a StrongTypingException.
        ''' </summary>
        Public Property fldSpecieCode() As Short
            Get
                Try
                    Return CType(Me(Me.m_dtPRODUCT.fldSpecieCodeColumn), Short)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'fldSpecieCode' in table 'dtDataTable' is DBNull.", e)
                End Try
            End Get
            Set(value As Short)
                Me(Me.m_dtPRODUCT.fldSpecieCodeColumn) = value
            End Set
        End Property

        Public Function IsfldSpecieCodeNull() As Boolean
            Return Me.IsNull(Me.m_dtPRODUCT.fldSpecieCodeColumn)
        End Function

        Public Sub SetfldSpecieCodeNull()
            Me(Me.m_dtPRODUCT.fldSpecieCodeColumn) = Global.System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' Text column; an empty string and DBNull are distinct states, the first returned normally
        ''' and the second only visible through IsfldProductPackageNull.
        ''' </summary>
        Public Property fldProductPackage() As String
            Get
                Try
                    Return CType(Me(Me.m_dtPRODUCT.fldProductPackageColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'fldProductPackage' in table 'dtDataTable' is DBNull.", e)
                End Try
            End Get
            Set(value As String)
                Me(Me.m_dtPRODUCT.fldProductPackageColumn) = value
            End Set
        End Property

        Public Function IsfldProductPackageNull() As Boolean
            Return Me.IsNull(Me.m_dtPRODUCT.fldProductPackageColumn)
        End Function

        Public Sub SetfldProductPackageNull()
            Me(Me.m_dtPRODUCT.fldProductPackageColumn) = Global.System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' Grade is stored here as free text; this class applies no check on what the string
        ''' contains.
        ''' </summary>
        Public Property fldProductGrade() As String
            Get
                Try
                    Return CType(Me(Me.m_dtPRODUCT.fldProductGradeColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'fldProductGrade' in table 'dtDataTable' is DBNull.", e)
                End Try
            End Get
            Set(value As String)
                Me(Me.m_dtPRODUCT.fldProductGradeColumn) = value
            End Set
        End Property

        Public Function IsfldProductGradeNull() As Boolean
            Return Me.IsNull(Me.m_dtPRODUCT.fldProductGradeColumn)
        End Function

        Public Sub SetfldProductGradeNull()
            Me(Me.m_dtPRODUCT.fldProductGradeColumn) = Global.System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' Same nullable String pattern; the setter stores whatever text it is given without
        ''' trimming or length checks.
        ''' </summary>
        Public Property fldProductAccountingCode() As String
            Get
                Try
                    Return CType(Me(Me.m_dtPRODUCT.fldProductAccountingCodeColumn), String)
                Catch e As Global.System.InvalidCastException
                    ' The message is two literals joined with &, which produces the same text form
                    ' the other getters use.
                    Throw New Global.System.Data.StrongTypingException("The value for column 'fldProductAccountingCode' in table 'dtDataTable' is DBN" & _
                            "ull.", e)
                End Try
            End Get
            Set(value As String)
                Me(Me.m_dtPRODUCT.fldProductAccountingCodeColumn) = value
            End Set
        End Property

        Public Function IsfldProductAccountingCodeNull() As Boolean
            Return Me.IsNull(Me.m_dtPRODUCT.fldProductAccountingCodeColumn)
        End Function

        Public Sub SetfldProductAccountingCodeNull()
            Me(Me.m_dtPRODUCT.fldProductAccountingCodeColumn) = Global.System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' Like the other level columns, this is set independently of fldProductMaxLevel; any
        ''' ordering between minimum and maximum is not checked in this class.
        ''' </summary>
        Public Property fldProductMinLevel() As Decimal
            Get
                Try
                    Return CType(Me(Me.m_dtPRODUCT.fldProductMinLevelColumn), Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'fldProductMinLevel' in table 'dtDataTable' is DBNull.", e)
                End Try
            End Get
            Set(value As Decimal)
                Me(Me.m_dtPRODUCT.fldProductMinLevelColumn) = value
            End Set
        End Property

        Public Function IsfldProductMinLevelNull() As Boolean
            Return Me.IsNull(Me.m_dtPRODUCT.fldProductMinLevelColumn)
        End Function

        Public Sub SetfldProductMinLevelNull()
            Me(Me.m_dtPRODUCT.fldProductMinLevelColumn) = Global.System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' Nullable Decimal; because Decimal is exact, a stored 0.1 reads back as exactly 0.1D with
        ''' no floating-point drift.
        ''' </summary>
        Public Property fldProductValue() As Decimal
            Get
                Try
                    Return CType(Me(Me.m_dtPRODUCT.fldProductValueColumn), Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'fldProductValue' in table 'dtDataTable' is DBNull.", e)
                End Try
            End Get
            Set(value As Decimal)
                Me(Me.m_dtPRODUCT.fldProductValueColumn) = value
            End Set
        End Property

        Public Function IsfldProductValueNull() As Boolean
            Return Me.IsNull(Me.m_dtPRODUCT.fldProductValueColumn)
        End Function

        Public Sub SetfldProductValueNull()
            Me(Me.m_dtPRODUCT.fldProductValueColumn) = Global.System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' Same nullable Decimal pattern; reading an empty cell throws, so callers should check
        ''' IsfldProductLevelNull before comparing this value with a min or max level.
        ''' </summary>
        Public Property fldProductLevel() As Decimal
            Get
                Try
                    Return CType(Me(Me.m_dtPRODUCT.fldProductLevelColumn), Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'fldProductLevel' in table 'dtDataTable' is DBNull.", e)
                End Try
            End Get
            Set(value As Decimal)
                Me(Me.m_dtPRODUCT.fldProductLevelColumn) = value
            End Set
        End Property

        Public Function IsfldProductLevelNull() As Boolean
            Return Me.IsNull(Me.m_dtPRODUCT.fldProductLevelColumn)
        End Function

        Public Sub SetfldProductLevelNull()
            Me(Me.m_dtPRODUCT.fldProductLevelColumn) = Global.System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' CType to Integer from a stored Long beyond 2147483647 raises OverflowException, which
        ''' the Try does not catch.
        ''' </summary>
        Public Property fldProductPieces() As Integer
            Get
                Try
                    Return CType(Me(Me.m_dtPRODUCT.fldProductPiecesColumn), Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'fldProductPieces' in table 'dtDataTable' is DBNull.", e)
                End Try
            End Get
            Set(value As Integer)
                Me(Me.m_dtPRODUCT.fldProductPiecesColumn) = value
            End Set
        End Property

        Public Function IsfldProductPiecesNull() As Boolean
            Return Me.IsNull(Me.m_dtPRODUCT.fldProductPiecesColumn)
        End Function

        Public Sub SetfldProductPiecesNull()
            Me(Me.m_dtPRODUCT.fldProductPiecesColumn) = Global.System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' Nullable Decimal kept apart from fldProductLevel; nothing here derives one from the
        ''' other.
        ''' </summary>
        Public Property fldProductLevelWeight() As Decimal
            Get
                Try
                    Return CType(Me(Me.m_dtPRODUCT.fldProductLevelWeightColumn), Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'fldProductLevelWeight' in table 'dtDataTable' is DBNull.", e)
                End Try
            End Get
            Set(value As Decimal)
                Me(Me.m_dtPRODUCT.fldProductLevelWeightColumn) = value
            End Set
        End Property

        Public Function IsfldProductLevelWeightNull() As Boolean
            Return Me.IsNull(Me.m_dtPRODUCT.fldProductLevelWeightColumn)
        End Function

        Public Sub SetfldProductLevelWeightNull()
            Me(Me.m_dtPRODUCT.fldProductLevelWeightColumn) = Global.System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' Second maximum-level column, stored and cleared independently of fldProductMaxLevel.
        ''' </summary>
        Public Property fldProductMaxLevel2() As Decimal
            Get
                Try
                    Return CType(Me(Me.m_dtPRODUCT.fldProductMaxLevel2Column), Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'fldProductMaxLevel2' in table 'dtDataTable' is DBNull.", e)
                End Try
            End Get
            Set(value As Decimal)
                Me(Me.m_dtPRODUCT.fldProductMaxLevel2Column) = value
            End Set
        End Property

        Public Function IsfldProductMaxLevel2Null() As Boolean
            Return Me.IsNull(Me.m_dtPRODUCT.fldProductMaxLevel2Column)
        End Function

        Public Sub SetfldProductMaxLevel2Null()
            Me(Me.m_dtPRODUCT.fldProductMaxLevel2Column) = Global.System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' CType to Date keeps a stored DateTime as it is; a stored string would be parsed with the
        ''' current culture, so the same text could give different dates on different machines.
        ''' </summary>
        Public Property fldProductLastWarning() As Date
            Get
                Try
                    Return CType(Me(Me.m_dtPRODUCT.fldProductLastWarningColumn), Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'fldProductLastWarning' in table 'dtDataTable' is DBNull.", e)
                End Try
            End Get
            Set(value As Date)
                ' Stores the full Date including the time of day; nothing here truncates it.
                Me(Me.m_dtPRODUCT.fldProductLastWarningColumn) = value
            End Set
        End Property

        Public Function IsfldProductLastWarningNull() As Boolean
            Return Me.IsNull(Me.m_dtPRODUCT.fldProductLastWarningColumn)
        End Function

        Public Sub SetfldProductLastWarningNull()
            Me(Me.m_dtPRODUCT.fldProductLastWarningColumn) = Global.System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' Three-state Boolean like fldProductTax; the name is used exactly as the column is named.
        ''' </summary>
        Public Property fldProductTriger() As Boolean
            Get
                Try
                    Return CType(Me(Me.m_dtPRODUCT.fldProductTrigerColumn), Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'fldProductTriger' in table 'dtDataTable' is DBNull.", e)
                End Try
            End Get
            Set(value As Boolean)
                Me(Me.m_dtPRODUCT.fldProductTrigerColumn) = value
            End Set
        End Property

        Public Function IsfldProductTrigerNull() As Boolean
            Return Me.IsNull(Me.m_dtPRODUCT.fldProductTrigerColumn)
        End Function

        Public Sub SetfldProductTrigerNull()
            Me(Me.m_dtPRODUCT.fldProductTrigerColumn) = Global.System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' Same Date conversion and nullable pattern as fldProductLastWarning, with its own column.
        ''' </summary>
        Public Property fldProductLastPrint() As Date
            Get
                Try
                    Return CType(Me(Me.m_dtPRODUCT.fldProductLastPrintColumn), Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'fldProductLastPrint' in table 'dtDataTable' is DBNull.", e)
                End Try
            End Get
            Set(value As Date)
                Me(Me.m_dtPRODUCT.fldProductLastPrintColumn) = value
            End Set
        End Property

        Public Function IsfldProductLastPrintNull() As Boolean
            Return Me.IsNull(Me.m_dtPRODUCT.fldProductLastPrintColumn)
        End Function

        Public Sub SetfldProductLastPrintNull()
            Me(Me.m_dtPRODUCT.fldProductLastPrintColumn) = Global.System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' Held as text, not as a number of days; this class never parses its content.
        ''' </summary>
        Public Property fldProductLevelDays2() As String
            Get
                Try
                    Return CType(Me(Me.m_dtPRODUCT.fldProductLevelDays2Column), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'fldProductLevelDays2' in table 'dtDataTable' is DBNull.", e)
                End Try
            End Get
            Set(value As String)
                Me(Me.m_dtPRODUCT.fldProductLevelDays2Column) = value
            End Set
        End Property

        Public Function IsfldProductLevelDays2Null() As Boolean
            Return Me.IsNull(Me.m_dtPRODUCT.fldProductLevelDays2Column)
        End Function

        Public Sub SetfldProductLevelDays2Null()
            Me(Me.m_dtPRODUCT.fldProductLevelDays2Column) = Global.System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' Text twin of fldProductLevelDays2; the two columns are read and cleared separately.
        ''' </summary>
        Public Property fldProductLevelDays() As String
            Get
                Try
                    Return CType(Me(Me.m_dtPRODUCT.fldProductLevelDaysColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'fldProductLevelDays' in table 'dtDataTable' is DBNull.", e)
                End Try
            End Get
            Set(value As String)
                Me(Me.m_dtPRODUCT.fldProductLevelDaysColumn) = value
            End Set
        End Property

        Public Function IsfldProductLevelDaysNull() As Boolean
            Return Me.IsNull(Me.m_dtPRODUCT.fldProductLevelDaysColumn)
        End Function

        Public Sub SetfldProductLevelDaysNull()
            Me(Me.m_dtPRODUCT.fldProductLevelDaysColumn) = Global.System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' Nullable Decimal; clearing it with SetfldProductMaxLevelNull leaves fldProductMinLevel
        ''' untouched.
        ''' </summary>
        Public Property fldProductMaxLevel() As Decimal
            Get
                Try
                    Return CType(Me(Me.m_dtPRODUCT.fldProductMaxLevelColumn), Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'fldProductMaxLevel' in table 'dtDataTable' is DBNull.", e)
                End Try
            End Get
            Set(value As Decimal)
                Me(Me.m_dtPRODUCT.fldProductMaxLevelColumn) = value
            End Set
        End Property

        Public Function IsfldProductMaxLevelNull() As Boolean
            Return Me.IsNull(Me.m_dtPRODUCT.fldProductMaxLevelColumn)
        End Function

        Public Sub SetfldProductMaxLevelNull()
            Me(Me.m_dtPRODUCT.fldProductMaxLevelColumn) = Global.System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' Second minimum-level column, independent of fldProductMinLevel and fldProductMaxLevel2.
        ''' </summary>
        Public Property fldProductMinLevel2() As Decimal
            Get
                Try
                    Return CType(Me(Me.m_dtPRODUCT.fldProductMinLevel2Column), Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'fldProductMinLevel2' in table 'dtDataTable' is DBNull.", e)
                End Try
            End Get
            Set(value As Decimal)
                Me(Me.m_dtPRODUCT.fldProductMinLevel2Column) = value
            End Set
        End Property

        Public Function IsfldProductMinLevel2Null() As Boolean
            Return Me.IsNull(Me.m_dtPRODUCT.fldProductMinLevel2Column)
        End Function

        Public Sub SetfldProductMinLevel2Null()
            Me(Me.m_dtPRODUCT.fldProductMinLevel2Column) = Global.System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' Nullable Integer; a stored fractional value is rounded to even by CType, so 1.5 reads as
        ''' 2.
        ''' </summary>
        Public Property fldProductPicked() As Integer
            Get
                Try
                    Return CType(Me(Me.m_dtPRODUCT.fldProductPickedColumn), Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'fldProductPicked' in table 'dtDataTable' is DBNull.", e)
                End Try
            End Get
            Set(value As Integer)
                Me(Me.m_dtPRODUCT.fldProductPickedColumn) = value
            End Set
        End Property

        Public Function IsfldProductPickedNull() As Boolean
            Return Me.IsNull(Me.m_dtPRODUCT.fldProductPickedColumn)
        End Function

        Public Sub SetfldProductPickedNull()
            Me(Me.m_dtPRODUCT.fldProductPickedColumn) = Global.System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' Same Integer pattern; nothing here rejects negative sizes.
        ''' </summary>
        Public Property fldProductShelfSize() As Integer
            Get
                Try
                    Return CType(Me(Me.m_dtPRODUCT.fldProductShelfSizeColumn), Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'fldProductShelfSize' in table 'dtDataTable' is DBNull.", e)
                End Try
            End Get
            Set(value As Integer)
                Me(Me.m_dtPRODUCT.fldProductShelfSizeColumn) = value
            End Set
        End Property

        Public Function IsfldProductShelfSizeNull() As Boolean
            Return Me.IsNull(Me.m_dtPRODUCT.fldProductShelfSizeColumn)
        End Function

        Public Sub SetfldProductShelfSizeNull()
            Me(Me.m_dtPRODUCT.fldProductShelfSizeColumn) = Global.System.Convert.DBNull
        End Sub
        ''' <summary>
        ''' Three-state Boolean; as with the other nullable flags, reading DBNull throws instead of
        ''' defaulting to False.
        ''' </summary>
        Public Property fldProductCounter() As Boolean
            Get
                Try
                    Return CType(Me(Me.m_dtPRODUCT.fldProductCounterColumn), Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'fldProductCounter' in table 'dtDataTable' is DBNull.", e)
                End Try
            End Get
            Set(value As Boolean)
                Me(Me.m_dtPRODUCT.fldProductCounterColumn) = value
            End Set
        End Property

        Public Function IsfldProductCounterNull() As Boolean
            Return Me.IsNull(Me.m_dtPRODUCT.fldProductCounterColumn)
        End Function

        Public Sub SetfldProductCounterNull()
            ' Clears the counter flag to DBNull; after this IsfldProductCounterNull returns True
            ' and the getter throws.
            Me(Me.m_dtPRODUCT.fldProductCounterColumn) = Global.System.Convert.DBNull
        End Sub

    End Class

End Class
