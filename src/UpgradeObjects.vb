''' <summary>
''' Builds an object tree that describes a database schema version by version. An UpgradeDatabase
''' holds three SQL texts for the version table and an array of UpgradeVersion. Each version holds
''' UpgradeEntryVersion items, and UpgradeTable is the subtype shown here. Each table holds
''' UpgradeEntryTable items, and UpgradeField is the subtype shown here. Every constructor only
''' copies its arguments into public fields. The ParamArray parameters let a whole tree be written
''' as one nested New expression, and no argument is checked on the way in.
''' </summary>
Public Class UpgradeDatabase
    Public SelectVersionSql As String
    Public UpdateVersionSql As String
    Public InsertVersionSql As String
    Public Versions() As UpgradeVersion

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

''' <summary>
''' Has no members; it exists as the element type of UpgradeVersion.Entries, and UpgradeTable
''' derives from it, so a new kind of version entry must inherit from this class.
''' </summary>
Public MustInherit Class UpgradeEntryVersion

End Class

''' <summary>
''' Has no members; it is the element type of UpgradeTable.Entries, and UpgradeField derives from
''' it.
''' </summary>
Public MustInherit Class UpgradeEntryTable

End Class

Public Class UpgradeVersion
    Public Version As String
    Public Entries() As UpgradeEntryVersion

    ''' <summary>
    ''' A call with no entries gives Entries an empty array rather than Nothing, because that is how
    ''' ParamArray behaves.
    ''' </summary>
    Public Sub New(ByVal Version As String, _
                   ByVal ParamArray Entries() As UpgradeEntryVersion)

        Me.Version = Version
        Me.Entries = Entries
    End Sub
End Class

Public Class UpgradeTable
    Inherits UpgradeEntryVersion

    Public Name As String
    Public Entries() As UpgradeEntryTable

    Public Sub New(ByVal Name As String, _
                   ByVal ParamArray Entries() As UpgradeEntryTable)

        Me.Name = Name
        Me.Entries = Entries
    End Sub
End Class

Public Class UpgradeField
    Inherits UpgradeEntryTable

    Public Name As String
    Public DbType As SqlDbType
    ''' <summary>
    ''' Length of a character or binary type, precision of a decimal; "" where the type takes none.
    ''' </summary>
    Public Size As Object
    ''' <summary>
    ''' Scale of a decimal; -1 where the type takes none.
    ''' </summary>
    Public Scale As Integer
    Public IsPrimaryKey As Boolean
    Public AllowNull As Boolean
    ''' <summary>
    ''' SQL expression of the column default, e.g. "newid()"; Nothing for none.
    ''' </summary>
    Public DefaultValue As String
    Public IsIdentity As Boolean

    ''' <summary>
    ''' Arguments are taken in a fixed order: name, type, size, scale, primary key, allow null,
    ''' default, identity. Callers that pass them positionally must keep that order.
    ''' </summary>
    Public Sub New(ByVal Name As String, _
                   ByVal DbType As SqlDbType, _
                   ByVal Size As Object, _
                   ByVal Scale As Integer, _
                   ByVal IsPrimaryKey As Boolean, _
                   ByVal AllowNull As Boolean, _
                   ByVal DefaultValue As String, _
                   ByVal IsIdentity As Boolean)

        Me.Name = Name
        Me.DbType = DbType
        Me.Size = Size
        Me.Scale = Scale
        Me.IsPrimaryKey = IsPrimaryKey
        Me.AllowNull = AllowNull
        Me.DefaultValue = DefaultValue
        Me.IsIdentity = IsIdentity
    End Sub
End Class
