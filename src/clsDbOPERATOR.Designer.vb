Partial Friend NotInheritable Class clsDbOPERATOR

    Partial Friend Class clsDtOPERATOR
        Inherits Global.System.Data.TypedTableBase(Of clsDrOPERATOR)

        Private m_dcfldOperatorCode As Global.System.Data.DataColumn

        Private m_dcfldOperatorName As Global.System.Data.DataColumn

        Private m_dcfldOperatorPassword As Global.System.Data.DataColumn

        Private m_dcfldOperatorMaster As Global.System.Data.DataColumn

        Private m_dcfldOperatorActive As Global.System.Data.DataColumn

        Private m_dcfldOperatorDomainUser As Global.System.Data.DataColumn

        Private m_dcfldOperatorMSAGraderCode As Global.System.Data.DataColumn

        Private m_dcfldOperatorDomainIdentifier As Global.System.Data.DataColumn

        Private m_dcOperatorPreviledge As Global.System.Data.DataColumn

        Public Event OPERATORRowChanged As OPERATORRowChangeEventHandler

        Public Event OPERATORRowDeleting As OPERATORRowChangeEventHandler

        Public Event OPERATORRowDeleted As OPERATORRowChangeEventHandler

        Public Overloads Sub AddOPERATORRow(ByVal row As clsDrOPERATOR)
            Me.Rows.Add(row)
        End Sub

        Public Overloads Function AddOPERATORRow(ByVal fldOperatorCode As Short, ByVal fldOperatorName As String, ByVal fldOperatorPassword As String, ByVal fldOperatorMaster As Boolean, ByVal fldOperatorActive As Boolean, ByVal fldOperatorDomainUser As String, ByVal fldOperatorMSAGraderCode As String, ByVal fldOperatorDomainIdentifier As String, ByVal OperatorPreviledge As System.Guid) As clsDrOPERATOR
            Dim rowclsDrOPERATOR As clsDrOPERATOR = CType(Me.NewRow,clsDrOPERATOR)
            Dim columnValuesArray() As Object = New Object() {fldOperatorCode, fldOperatorName, fldOperatorPassword, fldOperatorMaster, fldOperatorActive, fldOperatorDomainUser, fldOperatorMSAGraderCode, fldOperatorDomainIdentifier, OperatorPreviledge}
            rowclsDrOPERATOR.ItemArray = columnValuesArray
            Me.Rows.Add(rowclsDrOPERATOR)
            Return rowclsDrOPERATOR
        End Function

        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As clsDtOPERATOR = CType(MyBase.Clone,clsDtOPERATOR)
            cln.InitVars
            Return cln
        End Function

        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New clsDtOPERATOR()
        End Function

        Friend Sub InitVars()
            Me.m_dcfldOperatorCode = MyBase.Columns("fldOperatorCode")
            Me.m_dcfldOperatorName = MyBase.Columns("fldOperatorName")
            Me.m_dcfldOperatorPassword = MyBase.Columns("fldOperatorPassword")
            Me.m_dcfldOperatorMaster = MyBase.Columns("fldOperatorMaster")
            Me.m_dcfldOperatorActive = MyBase.Columns("fldOperatorActive")
            Me.m_dcfldOperatorDomainUser = MyBase.Columns("fldOperatorDomainUser")
            Me.m_dcfldOperatorMSAGraderCode = MyBase.Columns("fldOperatorMSAGraderCode")
            Me.m_dcfldOperatorDomainIdentifier = MyBase.Columns("fldOperatorDomainIdentifier")
            Me.m_dcOperatorPreviledge = MyBase.Columns("OperatorPreviledge")
        End Sub

        Private Sub InitClass()
            Me.m_dcfldOperatorCode = New Global.System.Data.DataColumn("fldOperatorCode", GetType(Short), Nothing, Global.System.Data.MappingType.Element)
            Me.m_dcfldOperatorCode.AllowDBNull = false
            MyBase.Columns.Add(Me.m_dcfldOperatorCode)
            Me.m_dcfldOperatorName = New Global.System.Data.DataColumn("fldOperatorName", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.m_dcfldOperatorName.AllowDBNull = false
            MyBase.Columns.Add(Me.m_dcfldOperatorName)
            Me.m_dcfldOperatorPassword = New Global.System.Data.DataColumn("fldOperatorPassword", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.m_dcfldOperatorPassword.AllowDBNull = true
            MyBase.Columns.Add(Me.m_dcfldOperatorPassword)
            Me.m_dcfldOperatorMaster = New Global.System.Data.DataColumn("fldOperatorMaster", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            Me.m_dcfldOperatorMaster.AllowDBNull = false
            MyBase.Columns.Add(Me.m_dcfldOperatorMaster)
            Me.m_dcfldOperatorActive = New Global.System.Data.DataColumn("fldOperatorActive", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            Me.m_dcfldOperatorActive.AllowDBNull = false
            MyBase.Columns.Add(Me.m_dcfldOperatorActive)
            Me.m_dcfldOperatorDomainUser = New Global.System.Data.DataColumn("fldOperatorDomainUser", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.m_dcfldOperatorDomainUser.AllowDBNull = true
            MyBase.Columns.Add(Me.m_dcfldOperatorDomainUser)
            Me.m_dcfldOperatorMSAGraderCode = New Global.System.Data.DataColumn("fldOperatorMSAGraderCode", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.m_dcfldOperatorMSAGraderCode.AllowDBNull = true
            MyBase.Columns.Add(Me.m_dcfldOperatorMSAGraderCode)
            Me.m_dcfldOperatorDomainIdentifier = New Global.System.Data.DataColumn("fldOperatorDomainIdentifier", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            Me.m_dcfldOperatorDomainIdentifier.AllowDBNull = true
            MyBase.Columns.Add(Me.m_dcfldOperatorDomainIdentifier)
            Me.m_dcOperatorPreviledge = New Global.System.Data.DataColumn("OperatorPreviledge", GetType(System.Guid), Nothing, Global.System.Data.MappingType.Element)
            Me.m_dcOperatorPreviledge.AllowDBNull = true
            MyBase.Columns.Add(Me.m_dcOperatorPreviledge)
        End Sub

        Public Function NewOPERATORRow() As clsDrOPERATOR
            Return CType(Me.NewRow,clsDrOPERATOR)
        End Function

        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New clsDrOPERATOR(builder)
        End Function

        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(clsDrOPERATOR)
        End Function

        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            If (Not (Me.OPERATORRowChangedEvent) Is Nothing) Then
                RaiseEvent OPERATORRowChanged(Me, New clsDtOPERATORRowChangeEventArgs(CType(e.Row,clsDrOPERATOR), e.Action))
            End If
        End Sub

        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            If (Not (Me.OPERATORRowChangingEvent) Is Nothing) Then
                RaiseEvent OPERATORRowChanging(Me, New clsDtOPERATORRowChangeEventArgs(CType(e.Row,clsDrOPERATOR), e.Action))
            End If
        End Sub

        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            If (Not (Me.OPERATORRowDeletedEvent) Is Nothing) Then
                RaiseEvent OPERATORRowDeleted(Me, New clsDtOPERATORRowChangeEventArgs(CType(e.Row,clsDrOPERATOR), e.Action))
            End If
        End Sub

        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            If (Not (Me.OPERATORRowDeletingEvent) Is Nothing) Then
                RaiseEvent OPERATORRowDeleting(Me, New clsDtOPERATORRowChangeEventArgs(CType(e.Row,clsDrOPERATOR), e.Action))
            End If
        End Sub

        Public Sub RemoveOPERATORRow(ByVal row As clsDrOPERATOR)
            Me.Rows.Remove(row)
        End Sub

        Public Delegate Sub OPERATORRowChangeEventHandler(ByVal sender As Object, ByVal e As clsDtOPERATORRowChangeEventArgs)
    End Class

    Friend Class clsDrOPERATOR
        Inherits Global.System.Data.DataRow

        Private m_dtOPERATOR As clsDtOPERATOR

        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.m_dtOPERATOR = CType(Me.Table,clsDtOPERATOR)
        End Sub

        Public Property fldOperatorCode() As Short
            Get
                Return CType(Me(Me.m_dtOPERATOR.fldOperatorCodeColumn),Short)
            End Get
            Set
                Me(Me.m_dtOPERATOR.fldOperatorCodeColumn) = value
            End Set
        End Property

        Public Property fldOperatorName() As String
            Get
                Return CType(Me(Me.m_dtOPERATOR.fldOperatorNameColumn),String)
            End Get
            Set
                Me(Me.m_dtOPERATOR.fldOperatorNameColumn) = value
            End Set
        End Property

        Public Property fldOperatorPassword() As String
            Get
                Try
                    Return CType(Me(Me.m_dtOPERATOR.fldOperatorPasswordColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'fldOperatorPassword' in table 'dtDataTable' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.m_dtOPERATOR.fldOperatorPasswordColumn) = value
            End Set
        End Property

        Public Function IsfldOperatorPasswordNull() As Boolean
            Return Me.IsNull(Me.m_dtOPERATOR.fldOperatorPasswordColumn)
        End Function

        Public Sub SetfldOperatorPasswordNull()
            Me(Me.m_dtOPERATOR.fldOperatorPasswordColumn) = Global.System.Convert.DBNull
        End Sub

        Public Property fldOperatorMaster() As Boolean
            Get
                Return CType(Me(Me.m_dtOPERATOR.fldOperatorMasterColumn),Boolean)
            End Get
            Set
                Me(Me.m_dtOPERATOR.fldOperatorMasterColumn) = value
            End Set
        End Property

        Public Property fldOperatorActive() As Boolean
            Get
                Return CType(Me(Me.m_dtOPERATOR.fldOperatorActiveColumn),Boolean)
            End Get
            Set
                Me(Me.m_dtOPERATOR.fldOperatorActiveColumn) = value
            End Set
        End Property

        Public Property fldOperatorDomainUser() As String
            Get
                Try
                    Return CType(Me(Me.m_dtOPERATOR.fldOperatorDomainUserColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'fldOperatorDomainUser' in table 'dtDataTable' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.m_dtOPERATOR.fldOperatorDomainUserColumn) = value
            End Set
        End Property

        Public Function IsfldOperatorDomainUserNull() As Boolean
            Return Me.IsNull(Me.m_dtOPERATOR.fldOperatorDomainUserColumn)
        End Function

        Public Sub SetfldOperatorDomainUserNull()
            Me(Me.m_dtOPERATOR.fldOperatorDomainUserColumn) = Global.System.Convert.DBNull
        End Sub

        Public Property fldOperatorMSAGraderCode() As String
            Get
                Try
                    Return CType(Me(Me.m_dtOPERATOR.fldOperatorMSAGraderCodeColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'fldOperatorMSAGraderCode' in table 'dtDataTable' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.m_dtOPERATOR.fldOperatorMSAGraderCodeColumn) = value
            End Set
        End Property

        Public Function IsfldOperatorMSAGraderCodeNull() As Boolean
            Return Me.IsNull(Me.m_dtOPERATOR.fldOperatorMSAGraderCodeColumn)
        End Function

        Public Sub SetfldOperatorMSAGraderCodeNull()
            Me(Me.m_dtOPERATOR.fldOperatorMSAGraderCodeColumn) = Global.System.Convert.DBNull
        End Sub

        Public Property fldOperatorDomainIdentifier() As String
            Get
                Try
                    Return CType(Me(Me.m_dtOPERATOR.fldOperatorDomainIdentifierColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'fldOperatorDomainIdentifier' in table 'dtDataTable' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.m_dtOPERATOR.fldOperatorDomainIdentifierColumn) = value
            End Set
        End Property

        Public Function IsfldOperatorDomainIdentifierNull() As Boolean
            Return Me.IsNull(Me.m_dtOPERATOR.fldOperatorDomainIdentifierColumn)
        End Function

        Public Sub SetfldOperatorDomainIdentifierNull()
            Me(Me.m_dtOPERATOR.fldOperatorDomainIdentifierColumn) = Global.System.Convert.DBNull
        End Sub

        Public Property OperatorPreviledge() As System.Guid
            Get
                Try
                    Return CType(Me(Me.m_dtOPERATOR.OperatorPreviledgeColumn),System.Guid)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'OperatorPreviledge' in table 'dtDataTable' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.m_dtOPERATOR.OperatorPreviledgeColumn) = value
            End Set
        End Property

        Public Function IsOperatorPreviledgeNull() As Boolean
            Return Me.IsNull(Me.m_dtOPERATOR.OperatorPreviledgeColumn)
        End Function

        Public Sub SetOperatorPreviledgeNull()
            Me(Me.m_dtOPERATOR.OperatorPreviledgeColumn) = Global.System.Convert.DBNull
        End Sub
    End Class

    '''<summary>
    '''Row event argument class
    '''</summary>
    Friend Class clsDtOPERATORRowChangeEventArgs
        Inherits Global.System.EventArgs

        Private eventRow As clsDrOPERATOR

        Private eventAction As Global.System.Data.DataRowAction

        Public Sub New(ByVal row As clsDrOPERATOR, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub

        Public ReadOnly Property Row() As clsDrOPERATOR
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
