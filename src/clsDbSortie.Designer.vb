Partial Friend NotInheritable Class clsDbSortie
    
    Partial Friend Class clsDtSortie
        Inherits Global.System.Data.TypedTableBase(Of clsDrSortie)
        
        Private m_dcNumero As Global.System.Data.DataColumn
        
        Private m_dcNom_article1 As Global.System.Data.DataColumn
        
        Private m_dcNom_article2 As Global.System.Data.DataColumn
        
        Private m_dcNom_article3 As Global.System.Data.DataColumn
        
        Private m_dcNom_article4 As Global.System.Data.DataColumn
        
        Private m_dcNom_article5 As Global.System.Data.DataColumn
        
        Private m_dcNom_article6 As Global.System.Data.DataColumn
        
        Private m_dcNom_article7 As Global.System.Data.DataColumn
        
        Private m_dcNom_article8 As Global.System.Data.DataColumn
        
        Private m_dcNom_article9 As Global.System.Data.DataColumn
        
        Private m_dcNom_article10 As Global.System.Data.DataColumn
        
        Private m_dcNom_article11 As Global.System.Data.DataColumn
        
        Private m_dcNom_article12 As Global.System.Data.DataColumn
        
        Private m_dcNom_article13 As Global.System.Data.DataColumn
        
        Private m_dcNom_article14 As Global.System.Data.DataColumn
        
        Private m_dcNom_article15 As Global.System.Data.DataColumn
        
        Private m_dcNom_article16 As Global.System.Data.DataColumn
        
        Private m_dcNom_article17 As Global.System.Data.DataColumn
        
        Private m_dcNom_article18 As Global.System.Data.DataColumn
        
        Private m_dcNom_article19 As Global.System.Data.DataColumn
        
        Private m_dcNom_article20 As Global.System.Data.DataColumn
        
        Public ReadOnly Property Nom_article12Column() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcNom_article12
            End Get
        End Property
        
        Public ReadOnly Property Nom_article13Column() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcNom_article13
            End Get
        End Property
        
        Public ReadOnly Property Nom_article14Column() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcNom_article14
            End Get
        End Property
        
        Public ReadOnly Property Nom_article15Column() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcNom_article15
            End Get
        End Property
        
        Public ReadOnly Property Nom_article16Column() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcNom_article16
            End Get
        End Property
        
        Public ReadOnly Property Nom_article17Column() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcNom_article17
            End Get
        End Property
        
        Public ReadOnly Property Nom_article18Column() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcNom_article18
            End Get
        End Property
        
        Public ReadOnly Property Nom_article19Column() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcNom_article19
            End Get
        End Property
        
        Public ReadOnly Property Nom_article20Column() As Global.System.Data.DataColumn
            Get
                Return Me.m_dcNom_article20
            End Get
        End Property
        
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property
        
        Default Public ReadOnly Property Item(ByVal index As Integer) As clsDrSortie
            Get
                Return CType(Me.Rows(index),clsDrSortie)
            End Get
        End Property
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Event SortieRowChanging As SortieRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Event SortieRowChanged As SortieRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Event SortieRowDeleting As SortieRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Event SortieRowDeleted As SortieRowChangeEventHandler
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Overloads Sub AddSortieRow(ByVal row As clsDrSortie)
            Me.Rows.Add(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Overloads Function AddSortieRow( _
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
                    ByVal Nom_article20 As String) As clsDrSortie
            Dim rowclsDrSortie As clsDrSortie = CType(Me.NewRow,clsDrSortie)
            Dim columnValuesArray() As Object = New Object() {Numero, Nom_article1, Nom_article2, Nom_article3, Nom_article4, Nom_article5, Nom_article6, Nom_article7, Nom_article8, Nom_article9, Nom_article10, Nom_article11, Nom_article12, Nom_article13, Nom_article14, Nom_article15, Nom_article16, Nom_article17, Nom_article18, Nom_article19, Nom_article20}
            rowclsDrSortie.ItemArray = columnValuesArray
            Me.Rows.Add(rowclsDrSortie)
            Return rowclsDrSortie
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As clsDtSortie = CType(MyBase.Clone,clsDtSortie)
            cln.InitVars
            Return cln
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New clsDtSortie()
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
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
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Private Sub InitClass()
            Me.m_dcNumero = New Global.System.Data.DataColumn("Numero", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            Me.m_dcNumero.AllowDBNull = false
            MyBase.Columns.Add(Me.m_dcNumero)
            Me.m_dcNom_article1 = New Global.System.Data.DataColumn("Nom_article1", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.m_dcNom_article1.AllowDBNull = true
            MyBase.Columns.Add(Me.m_dcNom_article1)
            Me.m_dcNom_article2 = New Global.System.Data.DataColumn("Nom_article2", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.m_dcNom_article2.AllowDBNull = true
            MyBase.Columns.Add(Me.m_dcNom_article2)
            Me.m_dcNom_article3 = New Global.System.Data.DataColumn("Nom_article3", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.m_dcNom_article3.AllowDBNull = true
            MyBase.Columns.Add(Me.m_dcNom_article3)
            Me.m_dcNom_article4 = New Global.System.Data.DataColumn("Nom_article4", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.m_dcNom_article4.AllowDBNull = true
            MyBase.Columns.Add(Me.m_dcNom_article4)
            Me.m_dcNom_article5 = New Global.System.Data.DataColumn("Nom_article5", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.m_dcNom_article5.AllowDBNull = true
            MyBase.Columns.Add(Me.m_dcNom_article5)
            Me.m_dcNom_article6 = New Global.System.Data.DataColumn("Nom_article6", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.m_dcNom_article6.AllowDBNull = true
            MyBase.Columns.Add(Me.m_dcNom_article6)
            Me.m_dcNom_article7 = New Global.System.Data.DataColumn("Nom_article7", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.m_dcNom_article7.AllowDBNull = true
            MyBase.Columns.Add(Me.m_dcNom_article7)
            Me.m_dcNom_article8 = New Global.System.Data.DataColumn("Nom_article8", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.m_dcNom_article8.AllowDBNull = true
            MyBase.Columns.Add(Me.m_dcNom_article8)
            Me.m_dcNom_article9 = New Global.System.Data.DataColumn("Nom_article9", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.m_dcNom_article9.AllowDBNull = true
            MyBase.Columns.Add(Me.m_dcNom_article9)
            Me.m_dcNom_article10 = New Global.System.Data.DataColumn("Nom_article10", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.m_dcNom_article10.AllowDBNull = true
            MyBase.Columns.Add(Me.m_dcNom_article10)
            Me.m_dcNom_article11 = New Global.System.Data.DataColumn("Nom_article11", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.m_dcNom_article11.AllowDBNull = true
            MyBase.Columns.Add(Me.m_dcNom_article11)
            Me.m_dcNom_article12 = New Global.System.Data.DataColumn("Nom_article12", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.m_dcNom_article12.AllowDBNull = true
            MyBase.Columns.Add(Me.m_dcNom_article12)
            Me.m_dcNom_article13 = New Global.System.Data.DataColumn("Nom_article13", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.m_dcNom_article13.AllowDBNull = true
            MyBase.Columns.Add(Me.m_dcNom_article13)
            Me.m_dcNom_article14 = New Global.System.Data.DataColumn("Nom_article14", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.m_dcNom_article14.AllowDBNull = true
            MyBase.Columns.Add(Me.m_dcNom_article14)
            Me.m_dcNom_article15 = New Global.System.Data.DataColumn("Nom_article15", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.m_dcNom_article15.AllowDBNull = true
            MyBase.Columns.Add(Me.m_dcNom_article15)
            Me.m_dcNom_article16 = New Global.System.Data.DataColumn("Nom_article16", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.m_dcNom_article16.AllowDBNull = true
            MyBase.Columns.Add(Me.m_dcNom_article16)
            Me.m_dcNom_article17 = New Global.System.Data.DataColumn("Nom_article17", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.m_dcNom_article17.AllowDBNull = true
            MyBase.Columns.Add(Me.m_dcNom_article17)
            Me.m_dcNom_article18 = New Global.System.Data.DataColumn("Nom_article18", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.m_dcNom_article18.AllowDBNull = true
            MyBase.Columns.Add(Me.m_dcNom_article18)
            Me.m_dcNom_article19 = New Global.System.Data.DataColumn("Nom_article19", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.m_dcNom_article19.AllowDBNull = true
            MyBase.Columns.Add(Me.m_dcNom_article19)
            Me.m_dcNom_article20 = New Global.System.Data.DataColumn("Nom_article20", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.m_dcNom_article20.AllowDBNull = true
            MyBase.Columns.Add(Me.m_dcNom_article20)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function NewSortieRow() As clsDrSortie
            Return CType(Me.NewRow,clsDrSortie)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New clsDrSortie(builder)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(clsDrSortie)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            If (Not (Me.SortieRowChangedEvent) Is Nothing) Then
                RaiseEvent SortieRowChanged(Me, New clsDtSortieRowChangeEventArgs(CType(e.Row,clsDrSortie), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            If (Not (Me.SortieRowChangingEvent) Is Nothing) Then
                RaiseEvent SortieRowChanging(Me, New clsDtSortieRowChangeEventArgs(CType(e.Row,clsDrSortie), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            If (Not (Me.SortieRowDeletedEvent) Is Nothing) Then
                RaiseEvent SortieRowDeleted(Me, New clsDtSortieRowChangeEventArgs(CType(e.Row,clsDrSortie), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            If (Not (Me.SortieRowDeletingEvent) Is Nothing) Then
                RaiseEvent SortieRowDeleting(Me, New clsDtSortieRowChangeEventArgs(CType(e.Row,clsDrSortie), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub RemoveSortieRow(ByVal row As clsDrSortie)
            Me.Rows.Remove(row)
        End Sub
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Delegate Sub SortieRowChangeEventHandler(ByVal sender As Object, ByVal e As clsDtSortieRowChangeEventArgs)
        
    End Class
    
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Partial Friend Class clsDrSortie
        Inherits Global.System.Data.DataRow
        
        Private m_dtSortie As clsDtSortie
        
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.m_dtSortie = CType(Me.Table,clsDtSortie)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property Numero() As Integer
            Get
                Return CType(Me(Me.m_dtSortie.NumeroColumn),Integer)
            End Get
            Set
                Me(Me.m_dtSortie.NumeroColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property Nom_article1() As String
            Get
                Try 
                    Return CType(Me(Me.m_dtSortie.Nom_article1Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Nom_article1' in table 'dtDataTable' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.m_dtSortie.Nom_article1Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsNom_article1Null() As Boolean
            Return Me.IsNull(Me.m_dtSortie.Nom_article1Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetNom_article1Null()
            Me(Me.m_dtSortie.Nom_article1Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property Nom_article2() As String
            Get
                Try 
                    Return CType(Me(Me.m_dtSortie.Nom_article2Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Nom_article2' in table 'dtDataTable' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.m_dtSortie.Nom_article2Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsNom_article2Null() As Boolean
            Return Me.IsNull(Me.m_dtSortie.Nom_article2Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetNom_article2Null()
            Me(Me.m_dtSortie.Nom_article2Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property Nom_article3() As String
            Get
                Try 
                    Return CType(Me(Me.m_dtSortie.Nom_article3Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Nom_article3' in table 'dtDataTable' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.m_dtSortie.Nom_article3Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsNom_article3Null() As Boolean
            Return Me.IsNull(Me.m_dtSortie.Nom_article3Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetNom_article3Null()
            Me(Me.m_dtSortie.Nom_article3Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property Nom_article4() As String
            Get
                Try 
                    Return CType(Me(Me.m_dtSortie.Nom_article4Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Nom_article4' in table 'dtDataTable' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.m_dtSortie.Nom_article4Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsNom_article4Null() As Boolean
            Return Me.IsNull(Me.m_dtSortie.Nom_article4Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetNom_article4Null()
            Me(Me.m_dtSortie.Nom_article4Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property Nom_article5() As String
            Get
                Try 
                    Return CType(Me(Me.m_dtSortie.Nom_article5Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Nom_article5' in table 'dtDataTable' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.m_dtSortie.Nom_article5Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsNom_article5Null() As Boolean
            Return Me.IsNull(Me.m_dtSortie.Nom_article5Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetNom_article5Null()
            Me(Me.m_dtSortie.Nom_article5Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property Nom_article6() As String
            Get
                Try 
                    Return CType(Me(Me.m_dtSortie.Nom_article6Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Nom_article6' in table 'dtDataTable' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.m_dtSortie.Nom_article6Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsNom_article6Null() As Boolean
            Return Me.IsNull(Me.m_dtSortie.Nom_article6Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetNom_article6Null()
            Me(Me.m_dtSortie.Nom_article6Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property Nom_article7() As String
            Get
                Try 
                    Return CType(Me(Me.m_dtSortie.Nom_article7Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Nom_article7' in table 'dtDataTable' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.m_dtSortie.Nom_article7Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsNom_article7Null() As Boolean
            Return Me.IsNull(Me.m_dtSortie.Nom_article7Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetNom_article7Null()
            Me(Me.m_dtSortie.Nom_article7Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property Nom_article8() As String
            Get
                Try 
                    Return CType(Me(Me.m_dtSortie.Nom_article8Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Nom_article8' in table 'dtDataTable' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.m_dtSortie.Nom_article8Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsNom_article8Null() As Boolean
            Return Me.IsNull(Me.m_dtSortie.Nom_article8Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetNom_article8Null()
            Me(Me.m_dtSortie.Nom_article8Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property Nom_article9() As String
            Get
                Try 
                    Return CType(Me(Me.m_dtSortie.Nom_article9Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Nom_article9' in table 'dtDataTable' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.m_dtSortie.Nom_article9Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsNom_article9Null() As Boolean
            Return Me.IsNull(Me.m_dtSortie.Nom_article9Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetNom_article9Null()
            Me(Me.m_dtSortie.Nom_article9Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property Nom_article10() As String
            Get
                Try 
                    Return CType(Me(Me.m_dtSortie.Nom_article10Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Nom_article10' in table 'dtDataTable' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.m_dtSortie.Nom_article10Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsNom_article10Null() As Boolean
            Return Me.IsNull(Me.m_dtSortie.Nom_article10Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetNom_article10Null()
            Me(Me.m_dtSortie.Nom_article10Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property Nom_article11() As String
            Get
                Try 
                    Return CType(Me(Me.m_dtSortie.Nom_article11Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Nom_article11' in table 'dtDataTable' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.m_dtSortie.Nom_article11Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsNom_article11Null() As Boolean
            Return Me.IsNull(Me.m_dtSortie.Nom_article11Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetNom_article11Null()
            Me(Me.m_dtSortie.Nom_article11Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property Nom_article12() As String
            Get
                Try 
                    Return CType(Me(Me.m_dtSortie.Nom_article12Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Nom_article12' in table 'dtDataTable' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.m_dtSortie.Nom_article12Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsNom_article12Null() As Boolean
            Return Me.IsNull(Me.m_dtSortie.Nom_article12Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetNom_article12Null()
            Me(Me.m_dtSortie.Nom_article12Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property Nom_article13() As String
            Get
                Try 
                    Return CType(Me(Me.m_dtSortie.Nom_article13Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Nom_article13' in table 'dtDataTable' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.m_dtSortie.Nom_article13Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsNom_article13Null() As Boolean
            Return Me.IsNull(Me.m_dtSortie.Nom_article13Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetNom_article13Null()
            Me(Me.m_dtSortie.Nom_article13Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property Nom_article14() As String
            Get
                Try 
                    Return CType(Me(Me.m_dtSortie.Nom_article14Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Nom_article14' in table 'dtDataTable' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.m_dtSortie.Nom_article14Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsNom_article14Null() As Boolean
            Return Me.IsNull(Me.m_dtSortie.Nom_article14Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetNom_article14Null()
            Me(Me.m_dtSortie.Nom_article14Column) = Global.System.Convert.DBNull
        End Sub
        
    End Class
    
End Class
