' Holds a typed row class and a row-change event class for a single table, plus a DataSet subclass
' that owns that table and keeps it in sync across construction, cloning and serialization. Each
' string column Nom_article9 through Nom_article20 is reached through a property, a null test and
' a null setter, all routed through the row's owning typed table. The DataSet builds its schema in
' InitClass and caches its typed table in a field. InitVars re-reads that field from the Tables
' collection whenever tables are rebuilt, deserialized, cloned or removed. The row-change event
' arguments carry a row and its DataRowAction to handlers of the delegate declared at the end.
Partial Friend NotInheritable Class clsDbSortieProgEdite

    Partial Friend Class clsDrSortieProgEdite
        Inherits System.Data.DataRow

        ''' <summary>
        ''' The getter casts the cell to String; a DBNull cell cannot be cast, so CType raises
        ''' InvalidCastException, which is rethrown as StrongTypingException with the original as
        ''' inner exception. Callers that may meet empty cells should test IsNom_article9Null first.
        ''' </summary>
        Public Property Nom_article9() As String
            Get
                Try
                    Return CType(Me(Me.m_dtSortieProgEdite.Nom_article9Column), String)
                Catch e As System.InvalidCastException
                    Throw New System.Data.StrongTypingException("The value for column 'Nom_article9' in table 'dtDataTable' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                Me(Me.m_dtSortieProgEdite.Nom_article9Column) = value
            End Set
        End Property

        ''' <summary>
        ''' DataRow.IsNull is true when the cell holds DBNull, which is exactly the case where the
        ''' Nom_article9 getter throws.
        ''' </summary>
        Public Function IsNom_article9Null() As Boolean
            Return Me.IsNull(Me.m_dtSortieProgEdite.Nom_article9Column)
        End Function

        ''' <summary>
        ''' Writes DBNull rather than an empty string, so after this call IsNom_article9Null returns
        ''' True and the getter throws until a new string is assigned.
        ''' </summary>
        Public Sub SetNom_article9Null()
            Me(Me.m_dtSortieProgEdite.Nom_article9Column) = System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' Same pattern as Nom_article9: a DBNull cell makes the getter throw
        ''' StrongTypingException, and the setter writes the value straight into the Nom_article10
        ''' column.
        ''' </summary>
        Public Property Nom_article10() As String
            Get
                Try
                    Return CType(Me(Me.m_dtSortieProgEdite.Nom_article10Column), String)
                Catch e As System.InvalidCastException
                    Throw New System.Data.StrongTypingException("The value for column 'Nom_article10' in table 'dtDataTable' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                Me(Me.m_dtSortieProgEdite.Nom_article10Column) = value
            End Set
        End Property

        Public Function IsNom_article10Null() As Boolean
            Return Me.IsNull(Me.m_dtSortieProgEdite.Nom_article10Column)
        End Function

        Public Sub SetNom_article10Null()
            Me(Me.m_dtSortieProgEdite.Nom_article10Column) = System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' Same read/write pattern for Nom_article11; test IsNom_article11Null before reading a
        ''' possibly empty cell.
        ''' </summary>
        Public Property Nom_article11() As String
            Get
                Try
                    Return CType(Me(Me.m_dtSortieProgEdite.Nom_article11Column), String)
                Catch e As System.InvalidCastException
                    Throw New System.Data.StrongTypingException("The value for column 'Nom_article11' in table 'dtDataTable' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                Me(Me.m_dtSortieProgEdite.Nom_article11Column) = value
            End Set
        End Property

        Public Function IsNom_article11Null() As Boolean
            Return Me.IsNull(Me.m_dtSortieProgEdite.Nom_article11Column)
        End Function

        Public Sub SetNom_article11Null()
            Me(Me.m_dtSortieProgEdite.Nom_article11Column) = System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' Same read/write pattern for Nom_article12; reading a DBNull cell throws
        ''' StrongTypingException.
        ''' </summary>
        Public Property Nom_article12() As String
            Get
                Try
                    Return CType(Me(Me.m_dtSortieProgEdite.Nom_article12Column), String)
                Catch e As System.InvalidCastException
                    Throw New System.Data.StrongTypingException("The value for column 'Nom_article12' in table 'dtDataTable' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                Me(Me.m_dtSortieProgEdite.Nom_article12Column) = value
            End Set
        End Property

        Public Function IsNom_article12Null() As Boolean
            Return Me.IsNull(Me.m_dtSortieProgEdite.Nom_article12Column)
        End Function

        Public Sub SetNom_article12Null()
            Me(Me.m_dtSortieProgEdite.Nom_article12Column) = System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' Same read/write pattern for Nom_article13; pair with IsNom_article13Null to avoid the
        ''' exception.
        ''' </summary>
        Public Property Nom_article13() As String
            Get
                Try
                    Return CType(Me(Me.m_dtSortieProgEdite.Nom_article13Column), String)
                Catch e As System.InvalidCastException
                    Throw New System.Data.StrongTypingException("The value for column 'Nom_article13' in table 'dtDataTable' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                Me(Me.m_dtSortieProgEdite.Nom_article13Column) = value
            End Set
        End Property

        Public Function IsNom_article13Null() As Boolean
            Return Me.IsNull(Me.m_dtSortieProgEdite.Nom_article13Column)
        End Function

        Public Sub SetNom_article13Null()
            Me(Me.m_dtSortieProgEdite.Nom_article13Column) = System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' Same read/write pattern for Nom_article14; SetNom_article14Null is the way to clear the
        ''' cell.
        ''' </summary>
        Public Property Nom_article14() As String
            Get
                Try
                    Return CType(Me(Me.m_dtSortieProgEdite.Nom_article14Column), String)
                Catch e As System.InvalidCastException
                    Throw New System.Data.StrongTypingException("The value for column 'Nom_article14' in table 'dtDataTable' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                Me(Me.m_dtSortieProgEdite.Nom_article14Column) = value
            End Set
        End Property

        Public Function IsNom_article14Null() As Boolean
            Return Me.IsNull(Me.m_dtSortieProgEdite.Nom_article14Column)
        End Function

        Public Sub SetNom_article14Null()
            Me(Me.m_dtSortieProgEdite.Nom_article14Column) = System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' Same read/write pattern for Nom_article15; the cast failure on DBNull is rethrown with
        ''' the original as inner exception.
        ''' </summary>
        Public Property Nom_article15() As String
            Get
                Try
                    Return CType(Me(Me.m_dtSortieProgEdite.Nom_article15Column), String)
                Catch e As System.InvalidCastException
                    Throw New System.Data.StrongTypingException("The value for column 'Nom_article15' in table 'dtDataTable' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                Me(Me.m_dtSortieProgEdite.Nom_article15Column) = value
            End Set
        End Property

        Public Function IsNom_article15Null() As Boolean
            Return Me.IsNull(Me.m_dtSortieProgEdite.Nom_article15Column)
        End Function

        Public Sub SetNom_article15Null()
            Me(Me.m_dtSortieProgEdite.Nom_article15Column) = System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' Same read/write pattern for Nom_article16; test IsNom_article16Null before reading.
        ''' </summary>
        Public Property Nom_article16() As String
            Get
                Try
                    Return CType(Me(Me.m_dtSortieProgEdite.Nom_article16Column), String)
                Catch e As System.InvalidCastException
                    Throw New System.Data.StrongTypingException("The value for column 'Nom_article16' in table 'dtDataTable' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                Me(Me.m_dtSortieProgEdite.Nom_article16Column) = value
            End Set
        End Property

        Public Function IsNom_article16Null() As Boolean
            Return Me.IsNull(Me.m_dtSortieProgEdite.Nom_article16Column)
        End Function

        Public Sub SetNom_article16Null()
            Me(Me.m_dtSortieProgEdite.Nom_article16Column) = System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' Same read/write pattern for Nom_article17; reading a DBNull cell throws
        ''' StrongTypingException.
        ''' </summary>
        Public Property Nom_article17() As String
            Get
                Try
                    Return CType(Me(Me.m_dtSortieProgEdite.Nom_article17Column), String)
                Catch e As System.InvalidCastException
                    Throw New System.Data.StrongTypingException("The value for column 'Nom_article17' in table 'dtDataTable' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                Me(Me.m_dtSortieProgEdite.Nom_article17Column) = value
            End Set
        End Property

        Public Function IsNom_article17Null() As Boolean
            Return Me.IsNull(Me.m_dtSortieProgEdite.Nom_article17Column)
        End Function

        Public Sub SetNom_article17Null()
            Me(Me.m_dtSortieProgEdite.Nom_article17Column) = System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' Same read/write pattern for Nom_article18; pair with IsNom_article18Null to avoid the
        ''' exception.
        ''' </summary>
        Public Property Nom_article18() As String
            Get
                Try
                    Return CType(Me(Me.m_dtSortieProgEdite.Nom_article18Column), String)
                Catch e As System.InvalidCastException
                    Throw New System.Data.StrongTypingException("The value for column 'Nom_article18' in table 'dtDataTable' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                Me(Me.m_dtSortieProgEdite.Nom_article18Column) = value
            End Set
        End Property

        Public Function IsNom_article18Null() As Boolean
            Return Me.IsNull(Me.m_dtSortieProgEdite.Nom_article18Column)
        End Function

        Public Sub SetNom_article18Null()
            Me(Me.m_dtSortieProgEdite.Nom_article18Column) = System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' Same read/write pattern for Nom_article19; SetNom_article19Null stores DBNull.
        ''' </summary>
        Public Property Nom_article19() As String
            Get
                Try
                    Return CType(Me(Me.m_dtSortieProgEdite.Nom_article19Column), String)
                Catch e As System.InvalidCastException
                    Throw New System.Data.StrongTypingException("The value for column 'Nom_article19' in table 'dtDataTable' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                Me(Me.m_dtSortieProgEdite.Nom_article19Column) = value
            End Set
        End Property

        Public Function IsNom_article19Null() As Boolean
            Return Me.IsNull(Me.m_dtSortieProgEdite.Nom_article19Column)
        End Function

        Public Sub SetNom_article19Null()
            Me(Me.m_dtSortieProgEdite.Nom_article19Column) = System.Convert.DBNull
        End Sub

        ''' <summary>
        ''' Same read/write pattern for Nom_article20, the last of the twelve string columns exposed
        ''' here.
        ''' </summary>
        Public Property Nom_article20() As String
            Get
                Try
                    Return CType(Me(Me.m_dtSortieProgEdite.Nom_article20Column), String)
                Catch e As System.InvalidCastException
                    Throw New System.Data.StrongTypingException("The value for column 'Nom_article20' in table 'dtDataTable' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                Me(Me.m_dtSortieProgEdite.Nom_article20Column) = value
            End Set
        End Property

        Public Function IsNom_article20Null() As Boolean
            Return Me.IsNull(Me.m_dtSortieProgEdite.Nom_article20Column)
        End Function

        Public Sub SetNom_article20Null()
            Me(Me.m_dtSortieProgEdite.Nom_article20Column) = System.Convert.DBNull
        End Sub

    End Class

    ''' <summary>
    ''' Event data for row changes in the typed table. Both values are set once in the constructor
    ''' and exposed only through read-only properties, so handlers cannot swap the row or action.
    ''' </summary>
    Friend Class clsDtSortieProgEditeRowChangeEventArgs
        Inherits System.EventArgs

        Private eventRow As clsDbSortieProgEdite.clsDrSortieProgEdite
        Private eventAction As System.Data.DataRowAction

        ''' <summary>
        ''' Stores the row and the action as given; no check is made, so Row can be Nothing if the
        ''' caller passes Nothing.
        ''' </summary>
        Public Sub New(ByVal row As clsDbSortieProgEdite.clsDrSortieProgEdite, ByVal action As System.Data.DataRowAction)
            Me.eventRow = row
            Me.eventAction = action
        End Sub

        Public ReadOnly Property Row() As clsDbSortieProgEdite.clsDrSortieProgEdite
            Get
                Return Me.eventRow
            End Get
        End Property

        Public ReadOnly Property Action() As System.Data.DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property

    End Class

End Class

''' <summary>
''' Typed DataSet owning exactly one table named SortieProgEdite. Every path that rebuilds the
''' Tables collection ends by calling InitVars, so the SortieProgEdite property returns the table
''' actually in the collection.
''' </summary>
Friend Class clsDsSortieProgEdite
    Inherits System.Data.DataSet

    ''' <summary>
    ''' Cache of the typed table; it is Nothing whenever the collection holds no table named
    ''' SortieProgEdite, and InitVars is the only code here that refreshes it from the collection.
    ''' </summary>
    Private dtSortieProgEdite As clsDbSortieProgEdite.clsDtSortieProgEdite
    ''' <summary>
    ''' Kept in a private field because SchemaSerializationMode is overridden below; Clone copies it
    ''' explicitly for the same reason.
    ''' </summary>
    Private _schemaSerializationMode As System.Data.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema

    <System.Diagnostics.DebuggerStepThrough()> _
    Public Sub New()
        MyBase.New()
        MyBase.BeginInit()
        Me.InitClass()
        Dim schemaChangedHandler As System.ComponentModel.CollectionChangeEventHandler = AddressOf Me.SchemaChanged
        AddHandler MyBase.Tables.CollectionChanged, schemaChangedHandler
        AddHandler MyBase.Relations.CollectionChanged, schemaChangedHandler
        MyBase.EndInit()
    End Sub

    <System.Diagnostics.DebuggerStepThrough()> _
    Protected Sub New(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext)
        MyBase.New(info, context, False)
        If (Me.IsBinarySerialized(info, context) = True) Then
            Me.InitVars(False)
            Dim schemaChangedHandler1 As System.ComponentModel.CollectionChangeEventHandler = AddressOf Me.SchemaChanged
            AddHandler Me.Tables.CollectionChanged, schemaChangedHandler1
            AddHandler Me.Relations.CollectionChanged, schemaChangedHandler1
            Return
        End If
        ' The schema travels as an XML string under the XmlSchema key of the serialization info.
        Dim strSchema As String = CType(info.GetValue("XmlSchema", GetType(System.String)), String)
        ' With IncludeSchema the schema is first loaded into a plain DataSet. Its table is wrapped
        ' in the typed table class, and the DataSet-level settings are copied. Merge with
        ' MissingSchemaAction.Add then brings in any other schema items, and InitVars binds the
        ' cached field to the new typed table.
        If (Me.DetermineSchemaSerializationMode(info, context) = System.Data.SchemaSerializationMode.IncludeSchema) Then
            Dim ds As System.Data.DataSet = New System.Data.DataSet()
            ds.ReadXmlSchema(New System.Xml.XmlTextReader(New System.IO.StringReader(strSchema)))
            If (Not (ds.Tables("SortieProgEdite")) Is Nothing) Then
                MyBase.Tables.Add(New clsDbSortieProgEdite.clsDtSortieProgEdite(ds.Tables("SortieProgEdite")))
            End If
            Me.DataSetName = ds.DataSetName
            Me.Prefix = ds.Prefix
            Me.Namespace = ds.Namespace
            Me.Locale = ds.Locale
            Me.CaseSensitive = ds.CaseSensitive
            Me.EnforceConstraints = ds.EnforceConstraints
            Me.Merge(ds, False, System.Data.MissingSchemaAction.Add)
            Me.InitVars()
        Else
            ' Otherwise the schema string is read directly into this instance without wrapping any
            ' table in the typed class.
            Me.ReadXmlSchema(New System.Xml.XmlTextReader(New System.IO.StringReader(strSchema)))
        End If
        ' Row data is loaded only after the schema exists, because GetSerializationData fills the
        ' tables that the steps above created.
        Me.GetSerializationData(info, context)
        ' Handlers are attached last, so the table additions made during deserialization do not
        ' call SchemaChanged.
        Dim schemaChangedHandler As System.ComponentModel.CollectionChangeEventHandler = AddressOf Me.SchemaChanged
        AddHandler MyBase.Tables.CollectionChanged, schemaChangedHandler
        AddHandler Me.Relations.CollectionChanged, schemaChangedHandler
    End Sub

    <System.ComponentModel.Browsable(False), System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Content)> _
    Public ReadOnly Property SortieProgEdite() As clsDbSortieProgEdite.clsDtSortieProgEdite
        Get
            Return Me.dtSortieProgEdite
        End Get
    End Property

    <System.ComponentModel.BrowsableAttribute(True), System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Visible)> _
    Public Overrides Property SchemaSerializationMode() As System.Data.SchemaSerializationMode
        Get
            Return Me._schemaSerializationMode
        End Get
        Set(ByVal value As System.Data.SchemaSerializationMode)
            Me._schemaSerializationMode = value
        End Set
    End Property

    ''' <summary>
    ''' Shadows the base property only to mark it Hidden for designer serialization; it returns the
    ''' same collection as MyBase.Tables.
    ''' </summary>
    <System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Shadows ReadOnly Property Tables() As System.Data.DataTableCollection
        Get
            Return MyBase.Tables
        End Get
    End Property

    ''' <summary>
    ''' Shadows Relations for the same designer-serialization reason; the collection returned is the
    ''' base one.
    ''' </summary>
    <System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Shadows ReadOnly Property Relations() As System.Data.DataRelationCollection
        Get
            Return MyBase.Relations
        End Get
    End Property

    <System.Diagnostics.DebuggerStepThrough()> _
    Protected Overrides Sub InitializeDerivedDataSet()
        Me.BeginInit()
        Me.InitClass()
        Me.EndInit()
    End Sub

    <System.Diagnostics.DebuggerStepThrough()> _
    Public Overrides Function Clone() As System.Data.DataSet
        Dim cln As clsDsSortieProgEdite = CType(MyBase.Clone, clsDsSortieProgEdite)
        cln.InitVars()
        cln.SchemaSerializationMode = Me.SchemaSerializationMode
        Return cln
    End Function

    <System.Diagnostics.DebuggerStepThrough()> _
    Protected Overrides Function ShouldSerializeTables() As Boolean
        Return False
    End Function

    <System.Diagnostics.DebuggerStepThrough()> _
    Protected Overrides Function ShouldSerializeRelations() As Boolean
        Return False
    End Function

    <System.Diagnostics.DebuggerStepThrough()> _
    Protected Overrides Sub ReadXmlSerializable(ByVal reader As System.Xml.XmlReader)
        If (Me.DetermineSchemaSerializationMode(reader) = System.Data.SchemaSerializationMode.IncludeSchema) Then
            Me.Reset()
            Dim ds As System.Data.DataSet = New System.Data.DataSet()
            ds.ReadXml(reader)
            If (Not (ds.Tables("SortieProgEdite")) Is Nothing) Then
                MyBase.Tables.Add(New clsDbSortieProgEdite.clsDtSortieProgEdite(ds.Tables("SortieProgEdite")))
            End If
            Me.DataSetName = ds.DataSetName
            Me.Prefix = ds.Prefix
            Me.Namespace = ds.Namespace
            Me.Locale = ds.Locale
            Me.CaseSensitive = ds.CaseSensitive
            Me.EnforceConstraints = ds.EnforceConstraints
            Me.Merge(ds, False, System.Data.MissingSchemaAction.Add)
            Me.InitVars()
        Else
            Me.ReadXml(reader)
            Me.InitVars()
        End If
    End Sub

    <System.Diagnostics.DebuggerStepThrough()> _
    Protected Overrides Function GetSchemaSerializable() As System.Xml.Schema.XmlSchema
        Dim stream As System.IO.MemoryStream = New System.IO.MemoryStream()
        Me.WriteXmlSchema(New System.Xml.XmlTextWriter(stream, Nothing))
        ' The writer leaves the stream at its end; rewinding to 0 lets the reader see the schema
        ' just written instead of an empty remainder.
        stream.Position = 0
        Return System.Xml.Schema.XmlSchema.Read(New System.Xml.XmlTextReader(stream), Nothing)
    End Function

    <System.Diagnostics.DebuggerStepThrough()> _
    Friend Overloads Sub InitVars()
        Me.InitVars(True)
    End Sub

    <System.Diagnostics.DebuggerStepThrough()> _
    Friend Overloads Sub InitVars(ByVal initTable As Boolean)
        ' CType of a missing table yields Nothing, which the check below guards against before
        ' calling the table's InitVars.
        Me.dtSortieProgEdite = CType(MyBase.Tables("SortieProgEdite"), clsDbSortieProgEdite.clsDtSortieProgEdite)
        If (initTable = True) Then
            If (Not (Me.dtSortieProgEdite) Is Nothing) Then
                Me.dtSortieProgEdite.InitVars()
            End If
        End If
    End Sub

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitClass()
        Me.DataSetName = "SortieProgEdite"
        Me.Prefix = ""
        Me.Namespace = "http://tempuri.org/SortieProgEdite.xsd"
        Me.EnforceConstraints = True
        Me.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        Me.dtSortieProgEdite = New clsDbSortieProgEdite.clsDtSortieProgEdite()
        MyBase.Tables.Add(Me.dtSortieProgEdite)
    End Sub

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Function ShouldSerializeSortieProgEdite() As Boolean
        Return False
    End Function

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub SchemaChanged(ByVal sender As Object, ByVal e As System.ComponentModel.CollectionChangeEventArgs)
        If (e.Action = System.ComponentModel.CollectionChangeAction.Remove) Then
            Me.InitVars()
        End If
    End Sub

    <System.Diagnostics.DebuggerStepThrough()> _
    Public Shared Function GetTypedDataSetSchema(ByVal xs As System.Xml.Schema.XmlSchemaSet) As System.Xml.Schema.XmlSchemaComplexType
        Dim ds As clsDsSortieProgEdite = New clsDsSortieProgEdite()
        Dim type As System.Xml.Schema.XmlSchemaComplexType = New System.Xml.Schema.XmlSchemaComplexType()
        Dim sequence As System.Xml.Schema.XmlSchemaSequence = New System.Xml.Schema.XmlSchemaSequence()
        Dim any As System.Xml.Schema.XmlSchemaAny = New System.Xml.Schema.XmlSchemaAny()
        any.Namespace = ds.Namespace
        sequence.Items.Add(any)
        type.Particle = sequence
        Dim dsSchema As System.Xml.Schema.XmlSchema = ds.GetSchemaSerializable
        ' Duplicate detection only runs when the set already holds some schema for this target
        ' namespace; otherwise the schema is added directly below.
        If xs.Contains(dsSchema.TargetNamespace) Then
            Dim s1 As System.IO.MemoryStream = New System.IO.MemoryStream()
            Dim s2 As System.IO.MemoryStream = New System.IO.MemoryStream()
            Try
                Dim schema As System.Xml.Schema.XmlSchema = Nothing
                ' The DataSet schema is serialized once into s1; each candidate is serialized into
                ' s2 for a byte comparison.
                dsSchema.Write(s1)
                Dim schemas As System.Collections.IEnumerator = xs.Schemas(dsSchema.TargetNamespace).GetEnumerator
                Do While schemas.MoveNext
                    schema = CType(schemas.Current, System.Xml.Schema.XmlSchema)
                    ' SetLength(0) empties s2 so each candidate is written into a fresh stream
                    ' rather than appended to the previous one.
                    s2.SetLength(0)
                    schema.Write(s2)
                    ' Lengths are compared first, so streams of different sizes are rejected
                    ' without a byte scan. For equal lengths, both streams are rewound and read
                    ' one byte at a time.
                    If (s1.Length = s2.Length) Then
                        s1.Position = 0
                        s2.Position = 0

                        Do While ((s1.Position <> s1.Length) _
                                    AndAlso (s1.ReadByte = s2.ReadByte))


                        Loop
                        ' Reaching the end of s1 ends the search: type is returned without adding
                        ' the schema to the set.
                        If (s1.Position = s1.Length) Then
                            Return type
                        End If
                    End If

                Loop
            Finally
                ' Both memory streams are closed on every exit, including the early Return inside
                ' the loop.
                If (Not (s1) Is Nothing) Then
                    s1.Close()
                End If
                If (Not (s2) Is Nothing) Then
                    s2.Close()
                End If
            End Try
        End If
        ' Reached when the namespace was absent or no candidate ended the comparison loop at the
        ' end of s1, so the schema is registered before type is returned.
        xs.Add(dsSchema)
        Return type
    End Function

    ''' <summary>
    ''' Signature for handlers of row-change events on the typed table; the second argument carries
    ''' the affected row and its DataRowAction.
    ''' </summary>
    Public Delegate Sub SortieProgEditeRowChangeEventHandler(ByVal sender As Object, ByVal e As clsDbSortieProgEdite.clsDtSortieProgEditeRowChangeEventArgs)

End Class
