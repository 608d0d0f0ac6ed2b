Option Strict Off
Option Explicit On

Partial Friend NotInheritable Class clsDbSortieProgEdite
    Inherits System.Data.DataSet
    
    Partial Friend Class clsDtSortieProgEdite
        Inherits System.Data.TypedTableBase(Of clsDrSortieProgEdite)
        
        Private m_dcNumero As System.Data.DataColumn

        Private m_dcNom_article1 As System.Data.DataColumn

        Private m_dcNom_article2 As System.Data.DataColumn

        Private m_dcNom_article3 As System.Data.DataColumn

        Private m_dcNom_article4 As System.Data.DataColumn

        Private m_dcNom_article5 As System.Data.DataColumn

        Private m_dcNom_article6 As System.Data.DataColumn

        Private m_dcNom_article7 As System.Data.DataColumn

        Private m_dcNom_article8 As System.Data.DataColumn

        Private m_dcNom_article9 As System.Data.DataColumn

        Private m_dcNom_article10 As System.Data.DataColumn

        Private m_dcNom_article11 As System.Data.DataColumn

        Private m_dcNom_article12 As System.Data.DataColumn

        Private m_dcNom_article13 As System.Data.DataColumn

        Private m_dcNom_article14 As System.Data.DataColumn

        Private m_dcNom_article15 As System.Data.DataColumn

        Private m_dcNom_article16 As System.Data.DataColumn

        Private m_dcNom_article17 As System.Data.DataColumn

        Private m_dcNom_article18 As System.Data.DataColumn

        Private m_dcNom_article19 As System.Data.DataColumn

        Private m_dcNom_article20 As System.Data.DataColumn

        Friend Sub New(ByVal table As System.Data.DataTable)
            MyBase.New
            Me.TableName = table.TableName
            If (table.CaseSensitive <> table.DataSet.CaseSensitive) Then
                Me.CaseSensitive = table.CaseSensitive
            End If
            If (table.Locale.ToString <> table.DataSet.Locale.ToString) Then
                Me.Locale = table.Locale
            End If
            If (table.Namespace <> table.DataSet.Namespace) Then
                Me.Namespace = table.Namespace
            End If
            Me.Prefix = table.Prefix
            Me.MinimumCapacity = table.MinimumCapacity
        End Sub

        Protected Sub New(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
            Me.InitVars
        End Sub

        Public ReadOnly Property NumeroColumn() As System.Data.DataColumn
            Get
                Return Me.m_dcNumero
            End Get
        End Property

        Public ReadOnly Property Nom_article1Column() As System.Data.DataColumn
            Get
                Return Me.m_dcNom_article1
            End Get
        End Property

        Public ReadOnly Property Nom_article2Column() As System.Data.DataColumn
            Get
                Return Me.m_dcNom_article2
            End Get
        End Property

        Public ReadOnly Property Nom_article3Column() As System.Data.DataColumn
            Get
                Return Me.m_dcNom_article3
            End Get
        End Property

        Public ReadOnly Property Nom_article4Column() As System.Data.DataColumn
            Get
                Return Me.m_dcNom_article4
            End Get
        End Property

        Public ReadOnly Property Nom_article5Column() As System.Data.DataColumn
            Get
                Return Me.m_dcNom_article5
            End Get
        End Property

        Public ReadOnly Property Nom_article6Column() As System.Data.DataColumn
            Get
                Return Me.m_dcNom_article6
            End Get
        End Property

        Public ReadOnly Property Nom_article7Column() As System.Data.DataColumn
            Get
                Return Me.m_dcNom_article7
            End Get
        End Property

        Public ReadOnly Property Nom_article8Column() As System.Data.DataColumn
            Get
                Return Me.m_dcNom_article8
            End Get
        End Property

        Public ReadOnly Property Nom_article9Column() As System.Data.DataColumn
            Get
                Return Me.m_dcNom_article9
            End Get
        End Property

        Public ReadOnly Property Nom_article10Column() As System.Data.DataColumn
            Get
                Return Me.m_dcNom_article10
            End Get
        End Property

        Public ReadOnly Property Nom_article11Column() As System.Data.DataColumn
            Get
                Return Me.m_dcNom_article11
            End Get
        End Property

        Public ReadOnly Property Nom_article12Column() As System.Data.DataColumn
            Get
                Return Me.m_dcNom_article12
            End Get
        End Property

        Public ReadOnly Property Nom_article13Column() As System.Data.DataColumn
            Get
                Return Me.m_dcNom_article13
            End Get
        End Property

        Public ReadOnly Property Nom_article14Column() As System.Data.DataColumn
            Get
                Return Me.m_dcNom_article14
            End Get
        End Property

        Public ReadOnly Property Nom_article15Column() As System.Data.DataColumn
            Get
                Return Me.m_dcNom_article15
            End Get
        End Property

        Public ReadOnly Property Nom_article16Column() As System.Data.DataColumn
            Get
                Return Me.m_dcNom_article16
            End Get
        End Property

        Public ReadOnly Property Nom_article17Column() As System.Data.DataColumn
            Get
                Return Me.m_dcNom_article17
            End Get
        End Property

        Public ReadOnly Property Nom_article18Column() As System.Data.DataColumn
            Get
                Return Me.m_dcNom_article18
            End Get
        End Property

        Public ReadOnly Property Nom_article19Column() As System.Data.DataColumn
            Get
                Return Me.m_dcNom_article19
            End Get
        End Property

        Public ReadOnly Property Nom_article20Column() As System.Data.DataColumn
            Get
                Return Me.m_dcNom_article20
            End Get
        End Property

        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property

        Public Default ReadOnly Property Item(ByVal index As Integer) As clsDrSortieProgEdite
            Get
                Return CType(Me.Rows(index),clsDrSortieProgEdite)
            End Get
        End Property

        Public Event SortieProgEditeRowChanging As SortieProgEditeRowChangeEventHandler

        Public Event SortieProgEditeRowChanged As SortieProgEditeRowChangeEventHandler

        Public Event SortieProgEditeRowDeleting As SortieProgEditeRowChangeEventHandler

        Public Event SortieProgEditeRowDeleted As SortieProgEditeRowChangeEventHandler

        Public Overloads Sub AddSortieProgEditeRow(ByVal row As clsDrSortieProgEdite)
            Me.Rows.Add(row)
        End Sub

        Public Overloads Function AddSortieProgEditeRow( _
                    ByVal Numero As Integer,  _
                    ByVal Nom_article1 As String,  _
                    ByVal Nom_article2 As String,  _
                    ByVal Nom_article3 As String,  _
                    ByVal Nom_article4 As String,  _
                    ByVal Nom_article5 As String,  _
                    ByVal Nom_article6 As String,  _
                    ByVal Nom_article7 As String,  _
                    ByVal Nom_article8 As String,  _
                    ByVal Nom_article9 As String,  _
                    ByVal Nom_article10 As String,  _
                    ByVal Nom_article11 As String,  _
                    ByVal Nom_article12 As String,  _
                    ByVal Nom_article13 As String,  _
                    ByVal Nom_article14 As String,  _
                    ByVal Nom_article15 As String,  _
                    ByVal Nom_article16 As String,  _
                    ByVal Nom_article17 As String,  _
                    ByVal Nom_article18 As String,  _
                    ByVal Nom_article19 As String,  _
                    ByVal Nom_article20 As String) As clsDrSortieProgEdite
            Dim rowclsDrSortieProgEdite As clsDrSortieProgEdite = CType(Me.NewRow,clsDrSortieProgEdite)
            Dim columnValuesArray() As Object = New Object() {Numero, Nom_article1, Nom_article2, Nom_article3, Nom_article4, Nom_article5, Nom_article6, Nom_article7, Nom_article8, Nom_article9, Nom_article10, Nom_article11, Nom_article12, Nom_article13, Nom_article14, Nom_article15, Nom_article16, Nom_article17, Nom_article18, Nom_article19, Nom_article20}
            rowclsDrSortieProgEdite.ItemArray = columnValuesArray
            Me.Rows.Add(rowclsDrSortieProgEdite)
            Return rowclsDrSortieProgEdite
        End Function

        Public Overrides Function Clone() As System.Data.DataTable
            Dim cln As clsDtSortieProgEdite = CType(MyBase.Clone,clsDtSortieProgEdite)
            cln.InitVars
            Return cln
        End Function

        Protected Overrides Function CreateInstance() As System.Data.DataTable
            Return New clsDtSortieProgEdite
        End Function

        Friend Sub InitVars()
            Me.m_dcNumero = MyBase.Columns("Numero")
            Me.m_dcNom_article1 = MyBase.Columns("Nom_article1")
            Me.m_dcNom_article2 = MyBase.Columns("Nom_article2")
            Me.m_dcNom_article3 = MyBase.Columns("Nom_article3")
            Me.m_dcNom_article4 = MyBase.Columns("Nom_article4")
            Me.m_dcNom_article5 = MyBase.Columns("Nom_article5")
            Me.m_dcNom_article6 = MyBase.Columns("Nom_article6")
            Me.m_dcNom_article7 = MyBase.Columns("Nom_article7")
            Me.m_dcNom_article8 = MyBase.Columns("Nom_article8")
            Me.m_dcNom_article9 = MyBase.Columns("Nom_article9")
            Me.m_dcNom_article10 = MyBase.Columns("Nom_article10")
            Me.m_dcNom_article11 = MyBase.Columns("Nom_article11")
            Me.m_dcNom_article12 = MyBase.Columns("Nom_article12")
            Me.m_dcNom_article13 = MyBase.Columns("Nom_article13")
            Me.m_dcNom_article14 = MyBase.Columns("Nom_article14")
            Me.m_dcNom_article15 = MyBase.Columns("Nom_article15")
            Me.m_dcNom_article16 = MyBase.Columns("Nom_article16")
            Me.m_dcNom_article17 = MyBase.Columns("Nom_article17")
            Me.m_dcNom_article18 = MyBase.Columns("Nom_article18")
            Me.m_dcNom_article19 = MyBase.Columns("Nom_article19")
            Me.m_dcNom_article20 = MyBase.Columns("Nom_article20")
        End Sub

        Private Sub InitClass()
            Me.m_dcNumero = New System.Data.DataColumn("Numero", GetType(System.Int32), Nothing, System.Data.MappingType.Element)
            Me.m_dcNumero.AllowDBNull = false
            MyBase.Columns.Add(Me.m_dcNumero)
            Me.m_dcNom_article1 = New System.Data.DataColumn("Nom_article1", GetType(System.String), Nothing, System.Data.MappingType.Element)
            Me.m_dcNom_article1.AllowDBNull = true
            MyBase.Columns.Add(Me.m_dcNom_article1)
            Me.m_dcNom_article2 = New System.Data.DataColumn("Nom_article2", GetType(System.String), Nothing, System.Data.MappingType.Element)
            Me.m_dcNom_article2.AllowDBNull = true
            MyBase.Columns.Add(Me.m_dcNom_article2)
            Me.m_dcNom_article3 = New System.Data.DataColumn("Nom_article3", GetType(System.String), Nothing, System.Data.MappingType.Element)
            Me.m_dcNom_article3.AllowDBNull = true
            MyBase.Columns.Add(Me.m_dcNom_article3)
            Me.m_dcNom_article4 = New System.Data.DataColumn("Nom_article4", GetType(System.String), Nothing, System.Data.MappingType.Element)
            Me.m_dcNom_article4.AllowDBNull = true
            MyBase.Columns.Add(Me.m_dcNom_article4)
            Me.m_dcNom_article5 = New System.Data.DataColumn("Nom_article5", GetType(System.String), Nothing, System.Data.MappingType.Element)
            Me.m_dcNom_article5.AllowDBNull = true
            MyBase.Columns.Add(Me.m_dcNom_article5)
            Me.m_dcNom_article6 = New System.Data.DataColumn("Nom_article6", GetType(System.String), Nothing, System.Data.MappingType.Element)
            Me.m_dcNom_article6.AllowDBNull = true
            MyBase.Columns.Add(Me.m_dcNom_article6)
            Me.m_dcNom_article7 = New System.Data.DataColumn("Nom_article7", GetType(System.String), Nothing, System.Data.MappingType.Element)
            Me.m_dcNom_article7.AllowDBNull = true
            MyBase.Columns.Add(Me.m_dcNom_article7)
            Me.m_dcNom_article8 = New System.Data.DataColumn("Nom_article8", GetType(System.String), Nothing, System.Data.MappingType.Element)
            Me.m_dcNom_article8.AllowDBNull = true
            MyBase.Columns.Add(Me.m_dcNom_article8)
            Me.m_dcNom_article9 = New System.Data.DataColumn("Nom_article9", GetType(System.String), Nothing, System.Data.MappingType.Element)
            Me.m_dcNom_article9.AllowDBNull = true
            MyBase.Columns.Add(Me.m_dcNom_article9)
            Me.m_dcNom_article10 = New System.Data.DataColumn("Nom_article10", GetType(System.String), Nothing, System.Data.MappingType.Element)
            Me.m_dcNom_article10.AllowDBNull = true
            MyBase.Columns.Add(Me.m_dcNom_article10)
            Me.m_dcNom_article11 = New System.Data.DataColumn("Nom_article11", GetType(System.String), Nothing, System.Data.MappingType.Element)
            Me.m_dcNom_article11.AllowDBNull = true
            MyBase.Columns.Add(Me.m_dcNom_article11)
            Me.m_dcNom_article12 = New System.Data.DataColumn("Nom_article12", GetType(System.String), Nothing, System.Data.MappingType.Element)
            Me.m_dcNom_article12.AllowDBNull = true
            MyBase.Columns.Add(Me.m_dcNom_article12)
            Me.m_dcNom_article13 = New System.Data.DataColumn("Nom_article13", GetType(System.String), Nothing, System.Data.MappingType.Element)
            Me.m_dcNom_article13.AllowDBNull = true
            MyBase.Columns.Add(Me.m_dcNom_article13)
            Me.m_dcNom_article14 = New System.Data.DataColumn("Nom_article14", GetType(System.String), Nothing, System.Data.MappingType.Element)
            Me.m_dcNom_article14.AllowDBNull = true
            MyBase.Columns.Add(Me.m_dcNom_article14)
            Me.m_dcNom_article15 = New System.Data.DataColumn("Nom_article15", GetType(System.String), Nothing, System.Data.MappingType.Element)
            Me.m_dcNom_article15.AllowDBNull = true
            MyBase.Columns.Add(Me.m_dcNom_article15)
            Me.m_dcNom_article16 = New System.Data.DataColumn("Nom_article16", GetType(System.String), Nothing, System.Data.MappingType.Element)
            Me.m_dcNom_article16.AllowDBNull = true
            MyBase.Columns.Add(Me.m_dcNom_article16)
            Me.m_dcNom_article17 = New System.Data.DataColumn("Nom_article17", GetType(System.String), Nothing, System.Data.MappingType.Element)
            Me.m_dcNom_article17.AllowDBNull = true
            MyBase.Columns.Add(Me.m_dcNom_article17)
            Me.m_dcNom_article18 = New System.Data.DataColumn("Nom_article18", GetType(System.String), Nothing, System.Data.MappingType.Element)
            Me.m_dcNom_article18.AllowDBNull = true
            MyBase.Columns.Add(Me.m_dcNom_article18)
            Me.m_dcNom_article19 = New System.Data.DataColumn("Nom_article19", GetType(System.String), Nothing, System.Data.MappingType.Element)
            Me.m_dcNom_article19.AllowDBNull = true
            MyBase.Columns.Add(Me.m_dcNom_article19)
            Me.m_dcNom_article20 = New System.Data.DataColumn("Nom_article20", GetType(System.String), Nothing, System.Data.MappingType.Element)
            Me.m_dcNom_article20.AllowDBNull = true
            MyBase.Columns.Add(Me.m_dcNom_article20)
        End Sub

        Public Function NewSortieProgEditeRow() As clsDrSortieProgEdite
            Return CType(Me.NewRow,clsDrSortieProgEdite)
        End Function

        Protected Overrides Function NewRowFromBuilder(ByVal builder As System.Data.DataRowBuilder) As System.Data.DataRow
            Return New clsDrSortieProgEdite(builder)
        End Function

        Protected Overrides Function GetRowType() As System.Type
            Return GetType(clsDrSortieProgEdite)
        End Function

        Protected Overrides Sub OnRowChanged(ByVal e As System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            RaiseEvent SortieProgEditeRowChanged(Me, New clsDtSortieProgEditeRowChangeEventArgs(CType(e.Row,clsDrSortieProgEdite), e.Action))
        End Sub

        Protected Overrides Sub OnRowChanging(ByVal e As System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            RaiseEvent SortieProgEditeRowChanging(Me, New clsDtSortieProgEditeRowChangeEventArgs(CType(e.Row,clsDrSortieProgEdite), e.Action))
        End Sub

        Protected Overrides Sub OnRowDeleted(ByVal e As System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            RaiseEvent SortieProgEditeRowDeleted(Me, New clsDtSortieProgEditeRowChangeEventArgs(CType(e.Row,clsDrSortieProgEdite), e.Action))
        End Sub

        Protected Overrides Sub OnRowDeleting(ByVal e As System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            RaiseEvent SortieProgEditeRowDeleting(Me, New clsDtSortieProgEditeRowChangeEventArgs(CType(e.Row,clsDrSortieProgEdite), e.Action))
        End Sub

        Public Sub RemoveSortieProgEditeRow(ByVal row As clsDrSortieProgEdite)
            Me.Rows.Remove(row)
        End Sub

        Public Delegate Sub SortieProgEditeRowChangeEventHandler(ByVal sender As Object, ByVal e As clsDtSortieProgEditeRowChangeEventArgs)
    End Class

    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Partial Friend Class clsDrSortieProgEdite
        Inherits System.Data.DataRow
        
        Private m_dtSortieProgEdite As clsDtSortieProgEdite

        Friend Sub New(ByVal rb As System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.m_dtSortieProgEdite = CType(Me.Table,clsDtSortieProgEdite)
        End Sub

        Public Property Numero() As Integer
            Get
                Return CType(Me(Me.m_dtSortieProgEdite.NumeroColumn),Integer)
            End Get
            Set
                Me(Me.m_dtSortieProgEdite.NumeroColumn) = value
            End Set
        End Property

        Public Property Nom_article1() As String
            Get
                Try 
                    Return CType(Me(Me.m_dtSortieProgEdite.Nom_article1Column),String)
                Catch e As System.InvalidCastException
                    Throw New System.Data.StrongTypingException("The value for column 'Nom_article1' in table 'dtDataTable' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.m_dtSortieProgEdite.Nom_article1Column) = value
            End Set
        End Property

        Public Function IsNom_article1Null() As Boolean
            Return Me.IsNull(Me.m_dtSortieProgEdite.Nom_article1Column)
        End Function

        Public Sub SetNom_article1Null()
            Me(Me.m_dtSortieProgEdite.Nom_article1Column) = System.Convert.DBNull
        End Sub

        Public Property Nom_article2() As String
            Get
                Try 
                    Return CType(Me(Me.m_dtSortieProgEdite.Nom_article2Column),String)
                Catch e As System.InvalidCastException
                    Throw New System.Data.StrongTypingException("The value for column 'Nom_article2' in table 'dtDataTable' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.m_dtSortieProgEdite.Nom_article2Column) = value
            End Set
        End Property

        Public Function IsNom_article2Null() As Boolean
            Return Me.IsNull(Me.m_dtSortieProgEdite.Nom_article2Column)
        End Function

        Public Sub SetNom_article2Null()
            Me(Me.m_dtSortieProgEdite.Nom_article2Column) = System.Convert.DBNull
        End Sub

        Public Property Nom_article3() As String
            Get
                Try 
                    Return CType(Me(Me.m_dtSortieProgEdite.Nom_article3Column),String)
                Catch e As System.InvalidCastException
                    Throw New System.Data.StrongTypingException("The value for column 'Nom_article3' in table 'dtDataTable' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.m_dtSortieProgEdite.Nom_article3Column) = value
            End Set
        End Property

        Public Function IsNom_article3Null() As Boolean
            Return Me.IsNull(Me.m_dtSortieProgEdite.Nom_article3Column)
        End Function

        Public Sub SetNom_article3Null()
            Me(Me.m_dtSortieProgEdite.Nom_article3Column) = System.Convert.DBNull
        End Sub

        Public Property Nom_article4() As String
            Get
                Try 
                    Return CType(Me(Me.m_dtSortieProgEdite.Nom_article4Column),String)
                Catch e As System.InvalidCastException
                    Throw New System.Data.StrongTypingException("The value for column 'Nom_article4' in table 'dtDataTable' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.m_dtSortieProgEdite.Nom_article4Column) = value
            End Set
        End Property

        Public Function IsNom_article4Null() As Boolean
            Return Me.IsNull(Me.m_dtSortieProgEdite.Nom_article4Column)
        End Function

        Public Sub SetNom_article4Null()
            Me(Me.m_dtSortieProgEdite.Nom_article4Column) = System.Convert.DBNull
        End Sub

        Public Property Nom_article5() As String
            Get
                Try 
                    Return CType(Me(Me.m_dtSortieProgEdite.Nom_article5Column),String)
                Catch e As System.InvalidCastException
                    Throw New System.Data.StrongTypingException("The value for column 'Nom_article5' in table 'dtDataTable' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.m_dtSortieProgEdite.Nom_article5Column) = value
            End Set
        End Property

        Public Function IsNom_article5Null() As Boolean
            Return Me.IsNull(Me.m_dtSortieProgEdite.Nom_article5Column)
        End Function

        Public Sub SetNom_article5Null()
            Me(Me.m_dtSortieProgEdite.Nom_article5Column) = System.Convert.DBNull
        End Sub

        Public Property Nom_article6() As String
            Get
                Try 
                    Return CType(Me(Me.m_dtSortieProgEdite.Nom_article6Column),String)
                Catch e As System.InvalidCastException
                    Throw New System.Data.StrongTypingException("The value for column 'Nom_article6' in table 'dtDataTable' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.m_dtSortieProgEdite.Nom_article6Column) = value
            End Set
        End Property

        Public Function IsNom_article6Null() As Boolean
            Return Me.IsNull(Me.m_dtSortieProgEdite.Nom_article6Column)
        End Function

        Public Sub SetNom_article6Null()
            Me(Me.m_dtSortieProgEdite.Nom_article6Column) = System.Convert.DBNull
        End Sub

        Public Property Nom_article7() As String
            Get
                Try 
                    Return CType(Me(Me.m_dtSortieProgEdite.Nom_article7Column),String)
                Catch e As System.InvalidCastException
                    Throw New System.Data.StrongTypingException("The value for column 'Nom_article7' in table 'dtDataTable' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.m_dtSortieProgEdite.Nom_article7Column) = value
            End Set
        End Property

        Public Function IsNom_article7Null() As Boolean
            Return Me.IsNull(Me.m_dtSortieProgEdite.Nom_article7Column)
        End Function

        Public Sub SetNom_article7Null()
            Me(Me.m_dtSortieProgEdite.Nom_article7Column) = System.Convert.DBNull
        End Sub

        Public Property Nom_article8() As String
            Get
                Try 
                    Return CType(Me(Me.m_dtSortieProgEdite.Nom_article8Column),String)
                Catch e As System.InvalidCastException
                    Throw New System.Data.StrongTypingException("The value for column 'Nom_article8' in table 'dtDataTable' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.m_dtSortieProgEdite.Nom_article8Column) = value
            End Set
        End Property

        Public Function IsNom_article8Null() As Boolean
            Return Me.IsNull(Me.m_dtSortieProgEdite.Nom_article8Column)
        End Function

        Public Sub SetNom_article8Null()
            Me(Me.m_dtSortieProgEdite.Nom_article8Column) = System.Convert.DBNull
        End Sub

    End Class

End Class
