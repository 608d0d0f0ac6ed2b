Partial Friend NotInheritable Class clsDbSortie
    Partial Friend Class clsDrSortie
        Inherits System.Data.DataRow

        Public Property Nom_article15() As String
            Get
                Try
                    Return CType(Me(Me.m_dtSortie.Nom_article15Column), String)
                Catch e As InvalidCastException
                    Throw New System.Data.StrongTypingException("The value for column 'Nom_article15' in table 'dtDataTable' is DBNull.", e)
                End Try
            End Get
            Set(value As String)
                Me(Me.m_dtSortie.Nom_article15Column) = value
            End Set
        End Property

        Public Function IsNom_article15Null() As Boolean
            Return Me.IsNull(Me.m_dtSortie.Nom_article15Column)
        End Function

        Public Sub SetNom_article15Null()
            Me(Me.m_dtSortie.Nom_article15Column) = System.Convert.DBNull
        End Sub

        Public Property Nom_article16() As String
            Get
                Try
                    Return CType(Me(Me.m_dtSortie.Nom_article16Column), String)
                Catch e As InvalidCastException
                    Throw New System.Data.StrongTypingException("The value for column 'Nom_article16' in table 'dtDataTable' is DBNull.", e)
                End Try
            End Get
            Set(value As String)
                Me(Me.m_dtSortie.Nom_article16Column) = value
            End Set
        End Property

        Public Function IsNom_article16Null() As Boolean
            Return Me.IsNull(Me.m_dtSortie.Nom_article16Column)
        End Function

        Public Sub SetNom_article16Null()
            Me(Me.m_dtSortie.Nom_article16Column) = System.Convert.DBNull
        End Sub

        Public Property Nom_article17() As String
            Get
                Try
                    Return CType(Me(Me.m_dtSortie.Nom_article17Column), String)
                Catch e As InvalidCastException
                    Throw New System.Data.StrongTypingException("The value for column 'Nom_article17' in table 'dtDataTable' is DBNull.", e)
                End Try
            End Get
            Set(value As String)
                Me(Me.m_dtSortie.Nom_article17Column) = value
            End Set
        End Property

        Public Function IsNom_article17Null() As Boolean
            Return Me.IsNull(Me.m_dtSortie.Nom_article17Column)
        End Function

        Public Sub SetNom_article17Null()
            Me(Me.m_dtSortie.Nom_article17Column) = System.Convert.DBNull
        End Sub

        Public Property Nom_article18() As String
            Get
                Try
                    Return CType(Me(Me.m_dtSortie.Nom_article18Column), String)
                Catch e As InvalidCastException
                    Throw New System.Data.StrongTypingException("The value for column 'Nom_article18' in table 'dtDataTable' is DBNull.", e)
                End Try
            End Get
            Set(value As String)
                Me(Me.m_dtSortie.Nom_article18Column) = value
            End Set
        End Property

        Public Function IsNom_article18Null() As Boolean
            Return Me.IsNull(Me.m_dtSortie.Nom_article18Column)
        End Function

        Public Sub SetNom_article18Null()
            Me(Me.m_dtSortie.Nom_article18Column) = System.Convert.DBNull
        End Sub

        Public Property Nom_article19() As String
            Get
                Try
                    Return CType(Me(Me.m_dtSortie.Nom_article19Column), String)
                Catch e As InvalidCastException
                    Throw New System.Data.StrongTypingException("The value for column 'Nom_article19' in table 'dtDataTable' is DBNull.", e)
                End Try
            End Get
            Set(value As String)
                Me(Me.m_dtSortie.Nom_article19Column) = value
            End Set
        End Property

        Public Function IsNom_article19Null() As Boolean
            Return Me.IsNull(Me.m_dtSortie.Nom_article19Column)
        End Function

        Public Sub SetNom_article19Null()
            Me(Me.m_dtSortie.Nom_article19Column) = System.Convert.DBNull
        End Sub

        Public Property Nom_article20() As String
            Get
                Try
                    Return CType(Me(Me.m_dtSortie.Nom_article20Column), String)
                Catch e As InvalidCastException
                    Throw New System.Data.StrongTypingException("The value for column 'Nom_article20' in table 'dtDataTable' is DBNull.", e)
                End Try
            End Get
            Set(value As String)
                Me(Me.m_dtSortie.Nom_article20Column) = value
            End Set
        End Property

        Public Function IsNom_article20Null() As Boolean
            Return Me.IsNull(Me.m_dtSortie.Nom_article20Column)
        End Function

        Public Sub SetNom_article20Null()
            Me(Me.m_dtSortie.Nom_article20Column) = System.Convert.DBNull
        End Sub
    End Class

    Friend Class clsDtSortieRowChangeEventArgs
        Inherits System.EventArgs

        Private eventRow As clsDrSortie
        Private eventAction As System.Data.DataRowAction

        Public Sub New(row As clsDrSortie, action As System.Data.DataRowAction)
            MyBase.New()
            Me.eventRow = row
            Me.eventAction = action
        End Sub

        Public ReadOnly Property Row() As clsDrSortie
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
