Partial Friend NotInheritable Class clsDbPRODUCT

    Partial Friend Class clsDrPRODUCT
        Inherits Global.System.Data.DataRow

        Private m_dtPRODUCT As clsDbPRODUCT.clsDtPRODUCT

        Public Function IsfldProductPickedTargetWeightNull() As Boolean
            Return Me.IsNull(Me.m_dtPRODUCT.fldProductPickedTargetWeightColumn)
        End Function

        Public Sub SetfldProductPickedTargetWeightNull()
            Me(Me.m_dtPRODUCT.fldProductPickedTargetWeightColumn) = Global.System.Convert.DBNull
        End Sub

        Public Property fldProductRetailReadyFixWeight() As Decimal
            Get
                Try
                    Return CType(Me(Me.m_dtPRODUCT.fldProductRetailReadyFixWeightColumn), Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'fldProductRetailReadyFixWeight' in table 'dtDataTable' is DB" & _
                            "Null.", e)
                End Try
            End Get
            Set(value As Decimal)
                Me(Me.m_dtPRODUCT.fldProductRetailReadyFixWeightColumn) = value
            End Set
        End Property

        Public Function IsfldProductRetailReadyFixWeightNull() As Boolean
            Return Me.IsNull(Me.m_dtPRODUCT.fldProductRetailReadyFixWeightColumn)
        End Function

        Public Sub SetfldProductRetailReadyFixWeightNull()
            Me(Me.m_dtPRODUCT.fldProductRetailReadyFixWeightColumn) = Global.System.Convert.DBNull
        End Sub

        Public Property fldPriceRetailPrice7() As Decimal
            Get
                Try
                    Return CType(Me(Me.m_dtPRODUCT.fldPriceRetailPrice7Column), Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'fldPriceRetailPrice7' in table 'dtDataTable' is DBNull.", e)
                End Try
            End Get
            Set(value As Decimal)
                Me(Me.m_dtPRODUCT.fldPriceRetailPrice7Column) = value
            End Set
        End Property

        Public Function IsfldPriceRetailPrice7Null() As Boolean
            Return Me.IsNull(Me.m_dtPRODUCT.fldPriceRetailPrice7Column)
        End Function

        Public Sub SetfldPriceRetailPrice7Null()
            Me(Me.m_dtPRODUCT.fldPriceRetailPrice7Column) = Global.System.Convert.DBNull
        End Sub

        Public Property fldPriceRetailPrice8() As Decimal
            Get
                Try
                    Return CType(Me(Me.m_dtPRODUCT.fldPriceRetailPrice8Column), Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'fldPriceRetailPrice8' in table 'dtDataTable' is DBNull.", e)
                End Try
            End Get
            Set(value As Decimal)
                Me(Me.m_dtPRODUCT.fldPriceRetailPrice8Column) = value
            End Set
        End Property

        Public Function IsfldPriceRetailPrice8Null() As Boolean
            Return Me.IsNull(Me.m_dtPRODUCT.fldPriceRetailPrice8Column)
        End Function

        Public Sub SetfldPriceRetailPrice8Null()
            Me(Me.m_dtPRODUCT.fldPriceRetailPrice8Column) = Global.System.Convert.DBNull
        End Sub

        Public Property fldPriceRetailPrice9() As Decimal
            Get
                Try
                    Return CType(Me(Me.m_dtPRODUCT.fldPriceRetailPrice9Column), Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'fldPriceRetailPrice9' in table 'dtDataTable' is DBNull.", e)
                End Try
            End Get
            Set(value As Decimal)
                Me(Me.m_dtPRODUCT.fldPriceRetailPrice9Column) = value
            End Set
        End Property

        Public Function IsfldPriceRetailPrice9Null() As Boolean
            Return Me.IsNull(Me.m_dtPRODUCT.fldPriceRetailPrice9Column)
        End Function

        Public Sub SetfldPriceRetailPrice9Null()
            Me(Me.m_dtPRODUCT.fldPriceRetailPrice9Column) = Global.System.Convert.DBNull
        End Sub

        Public Property fldPriceRetailPrice10() As Decimal
            Get
                Try
                    Return CType(Me(Me.m_dtPRODUCT.fldPriceRetailPrice10Column), Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'fldPriceRetailPrice10' in table 'dtDataTable' is DBNull.", e)
                End Try
            End Get
            Set(value As Decimal)
                Me(Me.m_dtPRODUCT.fldPriceRetailPrice10Column) = value
            End Set
        End Property

        Public Function IsfldPriceRetailPrice10Null() As Boolean
            Return Me.IsNull(Me.m_dtPRODUCT.fldPriceRetailPrice10Column)
        End Function

        Public Sub SetfldPriceRetailPrice10Null()
            Me(Me.m_dtPRODUCT.fldPriceRetailPrice10Column) = Global.System.Convert.DBNull
        End Sub

        Public Property fldProductPiecesDependent() As Boolean
            Get
                Try
                    Return CType(Me(Me.m_dtPRODUCT.fldProductPiecesDependentColumn), Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'fldProductPiecesDependent' in table 'dtDataTable' is DBNul" & _
                            "l.", e)
                End Try
            End Get
            Set(value As Boolean)
                Me(Me.m_dtPRODUCT.fldProductPiecesDependentColumn) = value
            End Set
        End Property

        Public Function IsfldProductPiecesDependentNull() As Boolean
            Return Me.IsNull(Me.m_dtPRODUCT.fldProductPiecesDependentColumn)
        End Function

        Public Sub SetfldProductPiecesDependentNull()
            Me(Me.m_dtPRODUCT.fldProductPiecesDependentColumn) = Global.System.Convert.DBNull
        End Sub

        Public Property fldProductHideReplenishment() As Boolean
            Get
                Try
                    Return CType(Me(Me.m_dtPRODUCT.fldProductHideReplenishmentColumn), Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'fldProductHideReplenishment' in table 'dtDataTable' is DBNu" & _
                            "ll.", e)
                End Try
            End Get
            Set(value As Boolean)
                Me(Me.m_dtPRODUCT.fldProductHideReplenishmentColumn) = value
            End Set
        End Property

        Public Function IsfldProductHideReplenishmentNull() As Boolean
            Return Me.IsNull(Me.m_dtPRODUCT.fldProductHideReplenishmentColumn)
        End Function

        Public Sub SetfldProductHideReplenishmentNull()
            Me(Me.m_dtPRODUCT.fldProductHideReplenishmentColumn) = Global.System.Convert.DBNull
        End Sub

        Public Property fldProductWarningDays() As Integer
            Get
                Try
                    Return CType(Me(Me.m_dtPRODUCT.fldProductWarningDaysColumn), Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'fldProductWarningDays' in table 'dtDataTable' is DBNull." & _
                            "", e)
                End Try
            End Get
            Set(value As Integer)
                Me(Me.m_dtPRODUCT.fldProductWarningDaysColumn) = value
            End Set
        End Property

        Public Function IsfldProductWarningDaysNull() As Boolean
            Return Me.IsNull(Me.m_dtPRODUCT.fldProductWarningDaysColumn)
        End Function

        Public Sub SetfldProductWarningDaysNull()
            Me(Me.m_dtPRODUCT.fldProductWarningDaysColumn) = Global.System.Convert.DBNull
        End Sub

        Public Property fldProductFrozen() As Boolean
            Get
                Try
                    Return CType(Me(Me.m_dtPRODUCT.fldProductFrozenColumn), Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'fldProductFrozen' in table 'dtDataTable' is DBNull.", e)
                End Try
            End Get
            Set(value As Boolean)
                Me(Me.m_dtPRODUCT.fldProductFrozenColumn) = value
            End Set
        End Property

        Public Function IsfldProductFrozenNull() As Boolean
            Return Me.IsNull(Me.m_dtPRODUCT.fldProductFrozenColumn)
        End Function

        Public Sub SetfldProductFrozenNull()
            Me(Me.m_dtPRODUCT.fldProductFrozenColumn) = Global.System.Convert.DBNull
        End Sub

        Public Property fldProductExport() As Boolean
            Get
                Try
                    Return CType(Me(Me.m_dtPRODUCT.fldProductExportColumn), Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'fldProductExport' in table 'dtDataTable' is DBNull.", e)
                End Try
            End Get
            Set(value As Boolean)
                Me(Me.m_dtPRODUCT.fldProductExportColumn) = value
            End Set
        End Property

        Public Function IsfldProductExportNull() As Boolean
            Return Me.IsNull(Me.m_dtPRODUCT.fldProductExportColumn)
        End Function

        Public Sub SetfldProductExportNull()
            Me(Me.m_dtPRODUCT.fldProductExportColumn) = Global.System.Convert.DBNull
        End Sub

        Public Property fldMSAYakinikuGradeID() As Long
            Get
                Return CType(Me(Me.m_dtPRODUCT.fldMSAYakinikuGradeIDColumn), Long)
            End Get
            Set(value As Long)
                Me(Me.m_dtPRODUCT.fldMSAYakinikuGradeIDColumn) = value
            End Set
        End Property

        Public Property fldMSAShabuShabuGradeID() As Long
            Get
                Return CType(Me(Me.m_dtPRODUCT.fldMSAShabuShabuGradeIDColumn), Long)
            End Get
            Set(value As Long)
                Me(Me.m_dtPRODUCT.fldMSAShabuShabuGradeIDColumn) = value
            End Set
        End Property

        Public Property ProductIsSynch() As Boolean
            Get
                Try
                    Return CType(Me(Me.m_dtPRODUCT.ProductIsSynchColumn), Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ProductIsSynch' in table 'dtDataTable' is DBNull.", e)
                End Try
            End Get
            Set(value As Boolean)
                Me(Me.m_dtPRODUCT.ProductIsSynchColumn) = value
            End Set
        End Property

        Public Function IsProductIsSynchNull() As Boolean
            Return Me.IsNull(Me.m_dtPRODUCT.ProductIsSynchColumn)
        End Function

        Public Sub SetProductIsSynchNull()
            Me(Me.m_dtPRODUCT.ProductIsSynchColumn) = Global.System.Convert.DBNull
        End Sub

        Public Property ProductLabel() As String
            Get
                Try
                    Return CType(Me(Me.m_dtPRODUCT.ProductLabelColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ProductLabel' in table 'dtDataTable' is DBNull.", e)
                End Try
            End Get
            Set(value As String)
                Me(Me.m_dtPRODUCT.ProductLabelColumn) = value
            End Set
        End Property

        Public Function IsProductLabelNull() As Boolean
            Return Me.IsNull(Me.m_dtPRODUCT.ProductLabelColumn)
        End Function

        Public Sub SetProductLabelNull()
            Me(Me.m_dtPRODUCT.ProductLabelColumn) = Global.System.Convert.DBNull
        End Sub
    End Class

    '''<summary>
    '''Row event argument class
    '''</summary>
    Friend Class clsDtPRODUCTRowChangeEventArgs
        Inherits Global.System.EventArgs

        Private eventRow As clsDbPRODUCT.clsDrPRODUCT

        Private eventAction As Global.System.Data.DataRowAction

        Public Sub New(ByVal row As clsDbPRODUCT.clsDrPRODUCT, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New()
            Me.eventRow = row
            Me.eventAction = action
        End Sub

        Public ReadOnly Property Row() As clsDbPRODUCT.clsDrPRODUCT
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

Friend Class clsDsPRODUCT
    Inherits Global.System.Data.DataSet

    Private dtPRODUCT As clsDbPRODUCT.clsDtPRODUCT

    Private _schemaSerializationMode As Global.System.Data.SchemaSerializationMode = Global.System.Data.SchemaSerializationMode.IncludeSchema

    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Public Sub New()
        MyBase.New()
        Me.BeginInit()
        Me.InitClass()
        Dim schemaChangedHandler As Global.System.ComponentModel.CollectionChangeEventHandler = AddressOf Me.SchemaChanged
        AddHandler MyBase.Tables.CollectionChanged, schemaChangedHandler
        AddHandler MyBase.Relations.CollectionChanged, schemaChangedHandler
        Me.EndInit()
    End Sub

    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Protected Sub New(ByVal info As Global.System.Runtime.Serialization.SerializationInfo, ByVal context As Global.System.Runtime.Serialization.StreamingContext)
        MyBase.New(info, context, False)
        If (Me.IsBinarySerialized(info, context) = True) Then
            Me.InitVars(False)
            Dim schemaChangedHandler1 As Global.System.ComponentModel.CollectionChangeEventHandler = AddressOf Me.SchemaChanged
            AddHandler Me.Tables.CollectionChanged, schemaChangedHandler1
            AddHandler Me.Relations.CollectionChanged, schemaChangedHandler1
            Return
        End If
        Dim strSchema As String = CType(info.GetValue("XmlSchema", GetType(String)), String)
        If (Me.DetermineSchemaSerializationMode(info, context) = Global.System.Data.SchemaSerializationMode.IncludeSchema) Then
            Dim ds As Global.System.Data.DataSet = New Global.System.Data.DataSet
            ds.ReadXmlSchema(New Global.System.Xml.XmlTextReader(New Global.System.IO.StringReader(strSchema)))
            If (Not (ds.Tables("PRODUCT")) Is Nothing) Then
                MyBase.Tables.Add(New clsDbPRODUCT.clsDtPRODUCT(ds.Tables("PRODUCT")))
            End If
            Me.DataSetName = ds.DataSetName
            Me.Prefix = ds.Prefix
            Me.Namespace = ds.Namespace
            Me.Locale = ds.Locale
            Me.CaseSensitive = ds.CaseSensitive
            Me.EnforceConstraints = ds.EnforceConstraints
            Me.Merge(ds, False, Global.System.Data.MissingSchemaAction.Add)
            Me.InitVars()
        Else
            Me.ReadXmlSchema(New Global.System.Xml.XmlTextReader(New Global.System.IO.StringReader(strSchema)))
        End If
        Me.GetSerializationData(info, context)
        Dim schemaChangedHandler As Global.System.ComponentModel.CollectionChangeEventHandler = AddressOf Me.SchemaChanged
        AddHandler MyBase.Tables.CollectionChanged, schemaChangedHandler
        AddHandler Me.Relations.CollectionChanged, schemaChangedHandler
    End Sub

    <Global.System.ComponentModel.Browsable(False), _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)> _
    Public ReadOnly Property PRODUCT() As clsDbPRODUCT.clsDtPRODUCT
        Get
            Return Me.dtPRODUCT
        End Get
    End Property

    <Global.System.ComponentModel.BrowsableAttribute(True), _
     Global.System.ComponentModel.DesignerSerializationVisibilityAttribute(Global.System.ComponentModel.DesignerSerializationVisibility.Visible)> _
    Public Overrides Property SchemaSerializationMode() As Global.System.Data.SchemaSerializationMode
        Get
            Return Me._schemaSerializationMode
        End Get
        Set(value As Global.System.Data.SchemaSerializationMode)
            Me._schemaSerializationMode = value
        End Set
    End Property

    <Global.System.ComponentModel.DesignerSerializationVisibilityAttribute(Global.System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Shadows ReadOnly Property Tables() As Global.System.Data.DataTableCollection
        Get
            Return MyBase.Tables
        End Get
    End Property

    <Global.System.ComponentModel.DesignerSerializationVisibilityAttribute(Global.System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Shadows ReadOnly Property Relations() As Global.System.Data.DataRelationCollection
        Get
            Return MyBase.Relations
        End Get
    End Property

    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Protected Overrides Sub InitializeDerivedDataSet()
        Me.BeginInit()
        Me.InitClass()
        Me.EndInit()
    End Sub

    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Public Overrides Function Clone() As Global.System.Data.DataSet
        Dim cln As clsDsPRODUCT = CType(MyBase.Clone, clsDsPRODUCT)
        cln.InitVars()
        cln.SchemaSerializationMode = Me.SchemaSerializationMode
        Return cln
    End Function

    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Protected Overrides Function ShouldSerializeTables() As Boolean
        Return False
    End Function

    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Protected Overrides Function ShouldSerializeRelations() As Boolean
        Return False
    End Function

    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Protected Overrides Sub ReadXmlSerializable(ByVal reader As Global.System.Xml.XmlReader)
        If (Me.DetermineSchemaSerializationMode(reader) = Global.System.Data.SchemaSerializationMode.IncludeSchema) Then
            Me.Reset()
            Dim ds As Global.System.Data.DataSet = New Global.System.Data.DataSet
            ds.ReadXml(reader)
            If (Not (ds.Tables("PRODUCT")) Is Nothing) Then
                MyBase.Tables.Add(New clsDbPRODUCT.clsDtPRODUCT(ds.Tables("PRODUCT")))
            End If
            Me.DataSetName = ds.DataSetName
            Me.Prefix = ds.Prefix
            Me.Namespace = ds.Namespace
            Me.Locale = ds.Locale
            Me.CaseSensitive = ds.CaseSensitive
            Me.EnforceConstraints = ds.EnforceConstraints
            Me.Merge(ds, False, Global.System.Data.MissingSchemaAction.Add)
            Me.InitVars()
        Else
            Me.ReadXml(reader)
            Me.InitVars()
        End If
    End Sub

    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Protected Overrides Function GetSchemaSerializable() As Global.System.Xml.Schema.XmlSchema
        Dim stream As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream
        Me.WriteXmlSchema(New Global.System.Xml.XmlTextWriter(stream, Nothing))
        stream.Position = 0
        Return Global.System.Xml.Schema.XmlSchema.Read(New Global.System.Xml.XmlTextReader(stream), Nothing)
    End Function

    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Friend Overloads Sub InitVars()
        Me.InitVars(True)
    End Sub

    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Friend Overloads Sub InitVars(ByVal initTable As Boolean)
        Me.dtPRODUCT = CType(MyBase.Tables("PRODUCT"), clsDbPRODUCT.clsDtPRODUCT)
        If (initTable = True) Then
            If (Not (Me.dtPRODUCT) Is Nothing) Then
                Me.dtPRODUCT.InitVars()
            End If
        End If
    End Sub

    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitClass()
        Me.DataSetName = "PRODUCT"
        Me.Prefix = ""
        Me.Namespace = "http://tempuri.org/PRODUCT.xsd"
        Me.EnforceConstraints = True
        Me.SchemaSerializationMode = Global.System.Data.SchemaSerializationMode.IncludeSchema
        Me.dtPRODUCT = New clsDbPRODUCT.clsDtPRODUCT
        MyBase.Tables.Add(Me.dtPRODUCT)
    End Sub

    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Private Function ShouldSerializePRODUCT() As Boolean
        Return False
    End Function

    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Private Sub SchemaChanged(ByVal sender As Object, ByVal e As Global.System.ComponentModel.CollectionChangeEventArgs)
        If (e.Action = Global.System.ComponentModel.CollectionChangeAction.Remove) Then
            Me.InitVars()
        End If
    End Sub

    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Public Shared Function GetTypedDataSetSchema(ByVal xs As Global.System.Xml.Schema.XmlSchemaSet) As Global.System.Xml.Schema.XmlSchemaComplexType
        Dim ds As clsDsPRODUCT = New clsDsPRODUCT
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
                    schema = CType(schemas.Current, Global.System.Xml.Schema.XmlSchema)
                    s2.SetLength(0)
                    schema.Write(s2)
                    If (s1.Length = s2.Length) Then
                        s1.Position = 0
                        s2.Position = 0

                        Do While ((s1.Position <> s1.Length) _
                                    AndAlso (s1.ReadByte = s2.ReadByte))


                        Loop
                        If (s1.Position = s1.Length) Then
                            Return type
                        End If
                    End If

                Loop
            Finally
                If (Not (s1) Is Nothing) Then
                    s1.Close()
                End If
                If (Not (s2) Is Nothing) Then
                    s2.Close()
                End If
            End Try
        End If
        xs.Add(dsSchema)
        Return type
    End Function

    Public Delegate Sub PRODUCTRowChangeEventHandler(ByVal sender As Object, ByVal e As clsDbPRODUCT.clsDtPRODUCTRowChangeEventArgs)
End Class
