Option Strict Off
Option Explicit On

Partial Friend NotInheritable Class clsDbCUSTOMER
    
    Partial Friend Class clsDtCUSTOMER
        Inherits Global.System.Data.TypedTableBase(Of clsDrCUSTOMER)
        
        Public Event CUSTOMERRowDeleting As CUSTOMERRowChangeEventHandler
        
        Public Event CUSTOMERRowDeleted As CUSTOMERRowChangeEventHandler
        
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            If (Not (Me.CUSTOMERRowDeletedEvent) Is Nothing) Then
                RaiseEvent CUSTOMERRowDeleted(Me, New clsDtCUSTOMERRowChangeEventArgs(CType(e.Row,clsDrCUSTOMER), e.Action))
            End If
        End Sub
        
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            If (Not (Me.CUSTOMERRowDeletingEvent) Is Nothing) Then
                RaiseEvent CUSTOMERRowDeleting(Me, New clsDtCUSTOMERRowChangeEventArgs(CType(e.Row,clsDrCUSTOMER), e.Action))
            End If
        End Sub
        
        Public Sub RemoveCUSTOMERRow(ByVal row As clsDrCUSTOMER)
            Me.Rows.Remove(row)
        End Sub
        
        Public Delegate Sub CUSTOMERRowChangeEventHandler(ByVal sender As Object, ByVal e As clsDtCUSTOMERRowChangeEventArgs)
    End Class
    
    Friend Class clsDrCUSTOMER
        Inherits Global.System.Data.DataRow
        
        Private m_dtCUSTOMER As clsDtCUSTOMER
        
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.m_dtCUSTOMER = CType(Me.Table,clsDtCUSTOMER)
        End Sub
        
        Public Property fldCustomerID() As Long
            Get
                Return CType(Me(Me.m_dtCUSTOMER.fldCustomerIDColumn),Long)
            End Get
            Set
                Me(Me.m_dtCUSTOMER.fldCustomerIDColumn) = value
            End Set
        End Property
        
        Public Property fldCustomerCode() As String
            Get
                Return CType(Me(Me.m_dtCUSTOMER.fldCustomerCodeColumn),String)
            End Get
            Set
                Me(Me.m_dtCUSTOMER.fldCustomerCodeColumn) = value
            End Set
        End Property
        
        Public Property fldCustomerName() As String
            Get
                Return CType(Me(Me.m_dtCUSTOMER.fldCustomerNameColumn),String)
            End Get
            Set
                Me(Me.m_dtCUSTOMER.fldCustomerNameColumn) = value
            End Set
        End Property
        
        Public Property fldCustomerAddress() As String
            Get
                Try 
                    Return CType(Me(Me.m_dtCUSTOMER.fldCustomerAddressColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'fldCustomerAddress' in table 'dtDataTable' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.m_dtCUSTOMER.fldCustomerAddressColumn) = value
            End Set
        End Property
        
        Public Function IsfldCustomerAddressNull() As Boolean
            Return Me.IsNull(Me.m_dtCUSTOMER.fldCustomerAddressColumn)
        End Function
        
        Public Sub SetfldCustomerAddressNull()
            Me(Me.m_dtCUSTOMER.fldCustomerAddressColumn) = Global.System.Convert.DBNull
        End Sub
        
        Public Property fldCustomerCity() As String
            Get
                Try 
                    Return CType(Me(Me.m_dtCUSTOMER.fldCustomerCityColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'fldCustomerCity' in table 'dtDataTable' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.m_dtCUSTOMER.fldCustomerCityColumn) = value
            End Set
        End Property
        
        Public Function IsfldCustomerCityNull() As Boolean
            Return Me.IsNull(Me.m_dtCUSTOMER.fldCustomerCityColumn)
        End Function
        
        Public Sub SetfldCustomerCityNull()
            Me(Me.m_dtCUSTOMER.fldCustomerCityColumn) = Global.System.Convert.DBNull
        End Sub
        
        Public Property fldCustomerState() As String
            Get
                Try 
                    Return CType(Me(Me.m_dtCUSTOMER.fldCustomerStateColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'fldCustomerState' in table 'dtDataTable' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.m_dtCUSTOMER.fldCustomerStateColumn) = value
            End Set
        End Property
        
        Public Function IsfldCustomerStateNull() As Boolean
            Return Me.IsNull(Me.m_dtCUSTOMER.fldCustomerStateColumn)
        End Function
        
        Public Sub SetfldCustomerStateNull()
            Me(Me.m_dtCUSTOMER.fldCustomerStateColumn) = Global.System.Convert.DBNull
        End Sub
        
        Public Property fldCustomerPostcode() As String
            Get
                Try 
                    Return CType(Me(Me.m_dtCUSTOMER.fldCustomerPostcodeColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'fldCustomerPostcode' in table 'dtDataTable' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.m_dtCUSTOMER.fldCustomerPostcodeColumn) = value
            End Set
        End Property
        
        Public Function IsfldCustomerPostcodeNull() As Boolean
            Return Me.IsNull(Me.m_dtCUSTOMER.fldCustomerPostcodeColumn)
        End Function
        
        Public Sub SetfldCustomerPostcodeNull()
            Me(Me.m_dtCUSTOMER.fldCustomerPostcodeColumn) = Global.System.Convert.DBNull
        End Sub
        
        Public Property fldCustomerTel() As String
            Get
                Try 
                    Return CType(Me(Me.m_dtCUSTOMER.fldCustomerTelColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'fldCustomerTel' in table 'dtDataTable' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.m_dtCUSTOMER.fldCustomerTelColumn) = value
            End Set
        End Property
        
        Public Function IsfldCustomerTelNull() As Boolean
            Return Me.IsNull(Me.m_dtCUSTOMER.fldCustomerTelColumn)
        End Function
        
        Public Sub SetfldCustomerTelNull()
            Me(Me.m_dtCUSTOMER.fldCustomerTelColumn) = Global.System.Convert.DBNull
        End Sub
        
        Public Property fldCustomerFax() As String
            Get
                Try 
                    Return CType(Me(Me.m_dtCUSTOMER.fldCustomerFaxColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'fldCustomerFax' in table 'dtDataTable' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.m_dtCUSTOMER.fldCustomerFaxColumn) = value
            End Set
        End Property
        
        Public Function IsfldCustomerFaxNull() As Boolean
            Return Me.IsNull(Me.m_dtCUSTOMER.fldCustomerFaxColumn)
        End Function
        
        Public Sub SetfldCustomerFaxNull()
            Me(Me.m_dtCUSTOMER.fldCustomerFaxColumn) = Global.System.Convert.DBNull
        End Sub
        
        Public Property fldCustomerEmail() As String
            Get
                Try 
                    Return CType(Me(Me.m_dtCUSTOMER.fldCustomerEmailColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'fldCustomerEmail' in table 'dtDataTable' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.m_dtCUSTOMER.fldCustomerEmailColumn) = value
            End Set
        End Property
        
        Public Function IsfldCustomerEmailNull() As Boolean
            Return Me.IsNull(Me.m_dtCUSTOMER.fldCustomerEmailColumn)
        End Function
        
        Public Sub SetfldCustomerEmailNull()
            Me(Me.m_dtCUSTOMER.fldCustomerEmailColumn) = Global.System.Convert.DBNull
        End Sub
        
        Public Property fldCustomerWeb() As String
            Get
                Try 
                    Return CType(Me(Me.m_dtCUSTOMER.fldCustomerWebColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'fldCustomerWeb' in table 'dtDataTable' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.m_dtCUSTOMER.fldCustomerWebColumn) = value
            End Set
        End Property
        
        Public Function IsfldCustomerWebNull() As Boolean
            Return Me.IsNull(Me.m_dtCUSTOMER.fldCustomerWebColumn)
        End Function
        
        Public Sub SetfldCustomerWebNull()
            Me(Me.m_dtCUSTOMER.fldCustomerWebColumn) = Global.System.Convert.DBNull
        End Sub
        
        Public Property fldCustomerABN() As String
            Get
                Try 
                    Return CType(Me(Me.m_dtCUSTOMER.fldCustomerABNColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'fldCustomerABN' in table 'dtDataTable' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.m_dtCUSTOMER.fldCustomerABNColumn) = value
            End Set
        End Property
        
        Public Function IsfldCustomerABNNull() As Boolean
            Return Me.IsNull(Me.m_dtCUSTOMER.fldCustomerABNColumn)
        End Function
        
        Public Sub SetfldCustomerABNNull()
            Me(Me.m_dtCUSTOMER.fldCustomerABNColumn) = Global.System.Convert.DBNull
        End Sub
        
        Public Property fldCustomerContact1() As String
            Get
                Try 
                    Return CType(Me(Me.m_dtCUSTOMER.fldCustomerContact1Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'fldCustomerContact1' in table 'dtDataTable' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.m_dtCUSTOMER.fldCustomerContact1Column) = value
            End Set
        End Property
        
        Public Function IsfldCustomerContact1Null() As Boolean
            Return Me.IsNull(Me.m_dtCUSTOMER.fldCustomerContact1Column)
        End Function
        
        Public Sub SetfldCustomerContact1Null()
            Me(Me.m_dtCUSTOMER.fldCustomerContact1Column) = Global.System.Convert.DBNull
        End Sub
        
        Public Property fldCustomerContact2() As String
            Get
                Try 
                    Return CType(Me(Me.m_dtCUSTOMER.fldCustomerContact2Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'fldCustomerContact2' in table 'dtDataTable' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.m_dtCUSTOMER.fldCustomerContact2Column) = value
            End Set
        End Property
        
        Public Function IsfldCustomerContact2Null() As Boolean
            Return Me.IsNull(Me.m_dtCUSTOMER.fldCustomerContact2Column)
        End Function
        
        Public Sub SetfldCustomerContact2Null()
            Me(Me.m_dtCUSTOMER.fldCustomerContact2Column) = Global.System.Convert.DBNull
        End Sub
        
        Public Property fldCustomerActive() As Boolean
            Get
                Try 
                    Return CType(Me(Me.m_dtCUSTOMER.fldCustomerActiveColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'fldCustomerActive' in table 'dtDataTable' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.m_dtCUSTOMER.fldCustomerActiveColumn) = value
            End Set
        End Property
        
        Public Function IsfldCustomerActiveNull() As Boolean
            Return Me.IsNull(Me.m_dtCUSTOMER.fldCustomerActiveColumn)
        End Function
        
        Public Sub SetfldCustomerActiveNull()
            Me(Me.m_dtCUSTOMER.fldCustomerActiveColumn) = Global.System.Convert.DBNull
        End Sub
        
        Public Property fldCustomerPoints() As Long
            Get
                Try 
                    Return CType(Me(Me.m_dtCUSTOMER.fldCustomerPointsColumn),Long)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'fldCustomerPoints' in table 'dtDataTable' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.m_dtCUSTOMER.fldCustomerPointsColumn) = value
            End Set
        End Property
        
        Public Function IsfldCustomerPointsNull() As Boolean
            Return Me.IsNull(Me.m_dtCUSTOMER.fldCustomerPointsColumn)
        End Function
        
        Public Sub SetfldCustomerPointsNull()
            Me(Me.m_dtCUSTOMER.fldCustomerPointsColumn) = Global.System.Convert.DBNull
        End Sub
    End Class
    
    '''<summary>
    '''Row event argument class
    '''</summary>
    Friend Class clsDtCUSTOMERRowChangeEventArgs
        Inherits Global.System.EventArgs
        
        Private eventRow As clsDrCUSTOMER
        
        Private eventAction As Global.System.Data.DataRowAction
        
        Public Sub New(ByVal row As clsDrCUSTOMER, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub
        
        Public ReadOnly Property Row() As clsDrCUSTOMER
            Get
                Return Me.eventRow
            End Get
        End Property
        
        Public ReadOnly Property Action() As Global.System.Data.DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property
    End Class
End Class

Friend Class clsDsCUSTOMER
    Inherits Global.System.Data.DataSet
    
    Private dtCUSTOMER As clsDbCUSTOMER.clsDtCUSTOMER
    
    Private _schemaSerializationMode As Global.System.Data.SchemaSerializationMode = Global.System.Data.SchemaSerializationMode.IncludeSchema
    
    <Global.System.Diagnostics.DebuggerStepThrough()>  _
    Public Sub New()
        MyBase.New
        Me.BeginInit
        Me.InitClass
        Dim schemaChangedHandler As Global.System.ComponentModel.CollectionChangeEventHandler = AddressOf Me.SchemaChanged
        AddHandler MyBase.Tables.CollectionChanged, schemaChangedHandler
        AddHandler MyBase.Relations.CollectionChanged, schemaChangedHandler
        Me.EndInit
    End Sub
    
    <Global.System.Diagnostics.DebuggerStepThrough()>  _
    Protected Sub New(ByVal info As Global.System.Runtime.Serialization.SerializationInfo, ByVal context As Global.System.Runtime.Serialization.StreamingContext)
        MyBase.New(info, context, false)
        If (Me.IsBinarySerialized(info, context) = true) Then
            Me.InitVars(false)
            Dim schemaChangedHandler1 As Global.System.ComponentModel.CollectionChangeEventHandler = AddressOf Me.SchemaChanged
            AddHandler Me.Tables.CollectionChanged, schemaChangedHandler1
            AddHandler Me.Relations.CollectionChanged, schemaChangedHandler1
            Return
        End If
        Dim strSchema As String = CType(info.GetValue("XmlSchema", GetType(String)),String)
        If (Me.DetermineSchemaSerializationMode(info, context) = Global.System.Data.SchemaSerializationMode.IncludeSchema) Then
            Dim ds As Global.System.Data.DataSet = New Global.System.Data.DataSet
            ds.ReadXmlSchema(New Global.System.Xml.XmlTextReader(New Global.System.IO.StringReader(strSchema)))
            If (Not (ds.Tables("CUSTOMER")) Is Nothing) Then
                MyBase.Tables.Add(New clsDbCUSTOMER.clsDtCUSTOMER(ds.Tables("CUSTOMER")))
            End If
            Me.DataSetName = ds.DataSetName
            Me.Prefix = ds.Prefix
            Me.Namespace = ds.Namespace
            Me.Locale = ds.Locale
            Me.CaseSensitive = ds.CaseSensitive
            Me.EnforceConstraints = ds.EnforceConstraints
            Me.Merge(ds, false, Global.System.Data.MissingSchemaAction.Add)
            Me.InitVars
        Else
            Me.ReadXmlSchema(New Global.System.Xml.XmlTextReader(New Global.System.IO.StringReader(strSchema)))
        End If
        Me.GetSerializationData(info, context)
        Dim schemaChangedHandler As Global.System.ComponentModel.CollectionChangeEventHandler = AddressOf Me.SchemaChanged
        AddHandler MyBase.Tables.CollectionChanged, schemaChangedHandler
        AddHandler Me.Relations.CollectionChanged, schemaChangedHandler
    End Sub
    
    <Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property CUSTOMER() As clsDbCUSTOMER.clsDtCUSTOMER
        Get
            Return Me.dtCUSTOMER
        End Get
    End Property
    
    <Global.System.ComponentModel.BrowsableAttribute(true),  _
     Global.System.ComponentModel.DesignerSerializationVisibilityAttribute(Global.System.ComponentModel.DesignerSerializationVisibility.Visible)>  _
    Public Overrides Property SchemaSerializationMode() As Global.System.Data.SchemaSerializationMode
        Get
            Return Me._schemaSerializationMode
        End Get
        Set
            Me._schemaSerializationMode = value
        End Set
    End Property
    
    <Global.System.ComponentModel.DesignerSerializationVisibilityAttribute(Global.System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
    Public Shadows ReadOnly Property Tables() As Global.System.Data.DataTableCollection
        Get
            Return MyBase.Tables
        End Get
    End Property
    
    <Global.System.ComponentModel.DesignerSerializationVisibilityAttribute(Global.System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
    Public Shadows ReadOnly Property Relations() As Global.System.Data.DataRelationCollection
        Get
            Return MyBase.Relations
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerStepThrough()>  _
    Protected Overrides Sub InitializeDerivedDataSet()
        Me.BeginInit
        Me.InitClass
        Me.EndInit
    End Sub
    
    <Global.System.Diagnostics.DebuggerStepThrough()>  _
    Public Overrides Function Clone() As Global.System.Data.DataSet
        Dim cln As clsDsCUSTOMER = CType(MyBase.Clone,clsDsCUSTOMER)
        cln.InitVars
        cln.SchemaSerializationMode = Me.SchemaSerializationMode
        Return cln
    End Function
    
    <Global.System.Diagnostics.DebuggerStepThrough()>  _
    Protected Overrides Function ShouldSerializeTables() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerStepThrough()>  _
    Protected Overrides Function ShouldSerializeRelations() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerStepThrough()>  _
    Protected Overrides Sub ReadXmlSerializable(ByVal reader As Global.System.Xml.XmlReader)
        If (Me.DetermineSchemaSerializationMode(reader) = Global.System.Data.SchemaSerializationMode.IncludeSchema) Then
            Me.Reset
            Dim ds As Global.System.Data.DataSet = New Global.System.Data.DataSet
            ds.ReadXml(reader)
            If (Not (ds.Tables("CUSTOMER")) Is Nothing) Then
                MyBase.Tables.Add(New clsDbCUSTOMER.clsDtCUSTOMER(ds.Tables("CUSTOMER")))
            End If
            Me.DataSetName = ds.DataSetName
            Me.Prefix = ds.Prefix
            Me.Namespace = ds.Namespace
            Me.Locale = ds.Locale
            Me.CaseSensitive = ds.CaseSensitive
            Me.EnforceConstraints = ds.EnforceConstraints
            Me.Merge(ds, false, Global.System.Data.MissingSchemaAction.Add)
            Me.InitVars
        Else
            Me.ReadXml(reader)
            Me.InitVars
        End If
    End Sub
    
    <Global.System.Diagnostics.DebuggerStepThrough()>  _
    Protected Overrides Function GetSchemaSerializable() As Global.System.Xml.Schema.XmlSchema
        Dim stream As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream
        Me.WriteXmlSchema(New Global.System.Xml.XmlTextWriter(stream, Nothing))
        stream.Position = 0
        Return Global.System.Xml.Schema.XmlSchema.Read(New Global.System.Xml.XmlTextReader(stream), Nothing)
    End Function
    
    <Global.System.Diagnostics.DebuggerStepThrough()>  _
    Friend Overloads Sub InitVars()
        Me.InitVars(true)
    End Sub
    
    <Global.System.Diagnostics.DebuggerStepThrough()>  _
    Friend Overloads Sub InitVars(ByVal initTable As Boolean)
        Me.dtCUSTOMER = CType(MyBase.Tables("CUSTOMER"),clsDbCUSTOMER.clsDtCUSTOMER)
        If (initTable = true) Then
            If (Not (Me.dtCUSTOMER) Is Nothing) Then
                Me.dtCUSTOMER.InitVars
            End If
        End If
    End Sub
    
    <Global.System.Diagnostics.DebuggerStepThrough()>  _
    Private Sub InitClass()
        Me.DataSetName = "CUSTOMER"
        Me.Prefix = ""
        Me.Namespace = "http://tempuri.org/CUSTOMER.xsd"
        Me.EnforceConstraints = true
        Me.SchemaSerializationMode = Global.System.Data.SchemaSerializationMode.IncludeSchema
        Me.dtCUSTOMER = New clsDbCUSTOMER.clsDtCUSTOMER()
        MyBase.Tables.Add(Me.dtCUSTOMER)
    End Sub
    
    <Global.System.Diagnostics.DebuggerStepThrough()>  _
    Private Function ShouldSerializeCUSTOMER() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerStepThrough()>  _
    Private Sub SchemaChanged(ByVal sender As Object, ByVal e As Global.System.ComponentModel.CollectionChangeEventArgs)
        If (e.Action = Global.System.ComponentModel.CollectionChangeAction.Remove) Then
            Me.InitVars
        End If
    End Sub
    
    <Global.System.Diagnostics.DebuggerStepThrough()>  _
    Public Shared Function GetTypedDataSetSchema(ByVal xs As Global.System.Xml.Schema.XmlSchemaSet) As Global.System.Xml.Schema.XmlSchemaComplexType
        Dim ds As clsDsCUSTOMER = New clsDsCUSTOMER
        Dim type As Global.System.Xml.Schema.XmlSchemaComplexType = New Global.System.Xml.Schema.XmlSchemaComplexType
        Dim sequence As Global.System.Xml.Schema.XmlSchemaSequence = New Global.System.Xml.Schema.XmlSchemaSequence
        Dim any As Global.System.Xml.Schema.XmlSchemaAny = New Global.System.Xml.Schema.XmlSchemaAny
        any.Namespace = ds.Namespace
        sequence.Items.Add(any)
        type.Particle = sequence
        Dim dsSchema As Global.System.Xml.Schema.XmlSchema = ds.GetSchemaSerializable
        If xs.Contains(dsSchema.TargetNamespace) Then
            Dim s1 As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream
            Dim s2 As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream
            Try 
                Dim schema As Global.System.Xml.Schema.XmlSchema = Nothing
                dsSchema.Write(s1)
                Dim schemas As Global.System.Collections.IEnumerator = xs.Schemas(dsSchema.TargetNamespace).GetEnumerator
                Do While schemas.MoveNext
                    schema = CType(schemas.Current,Global.System.Xml.Schema.XmlSchema)
                    s2.SetLength(0)
                    schema.Write(s2)
                    If (s1.Length = s2.Length) Then
                        s1.Position = 0
                        s2.Position = 0
                        
                        Do While ((s1.Position <> s1.Length)  _
                                    AndAlso (s1.ReadByte = s2.ReadByte))
                        Loop
                        If (s1.Position = s1.Length) Then
                            Return type
                        End If
                    End If
                    
                Loop
            Finally
                If (Not (s1) Is Nothing) Then
                    s1.Close
                End If
                If (Not (s2) Is Nothing) Then
                    s2.Close
                End If
            End Try
        End If
        xs.Add(dsSchema)
        Return type
    End Function
    
    Public Delegate Sub CUSTOMERRowChangeEventHandler(ByVal sender As Object, ByVal e As clsDbCUSTOMER.clsDtCUSTOMERRowChangeEventArgs)
    
End Class
