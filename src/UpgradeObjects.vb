Public Class UpgradeDatabase
    Public SelectVersionSql As String
    Public UpdateVersionSql As String
    Public InsertVersionSql As String
    Public Versions() As UpgradeVersion

    ''' <summary>
    ''' Called with no versions, the ParamArray yields an empty array rather than Nothing. The
    ''' parameters shadow the fields, hence the Me qualifiers.
    ''' </summary>
    Public Sub New(ByVal SelectVersionSql As String, _
                   ByVal UpdateVersionSql As String, _
                   ByVal InsertVersionSql As String, _
                   ByVal ParamArray Versions() As UpgradeVersion)

        Me.SelectVersionSql = SelectVersionSql
        Me.UpdateVersionSql = UpdateVersionSql
        Me.InsertVersionSql = InsertVersionSql
        Me.Versions = Versions
    End Sub
End Class

Public MustInherit Class UpgradeEntryVersion

End Class

Public MustInherit Class UpgradeEntryTable

End Class
