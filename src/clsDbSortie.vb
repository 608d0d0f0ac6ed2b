' Writes one row to the Sortie table of a SQL Server database, holding up to twenty article names,
' through three overloads of Insert. Two overloads open their own connection from
' g_strConnectionStringArticleSortie, and the third runs on an open connection that the caller
' supplies. The two Integer overloads let the server generate the identity value, then read it
' back with SELECT @@Identity on the same connection. The Sub overload writes a Numero chosen by
' the caller by turning IDENTITY_INSERT on for its batch. Every argument that is Nothing is stored
' as SQL NULL, and any error except a thread abort comes back as an ApplicationException naming
' the table.
Option Explicit On
Imports System.Data.SqlClient
Imports System
Imports System.Threading
Imports Valtatia.PCSGraderInterface.mdlDeclaration

Partial Friend NotInheritable Class clsDbSortie

#Region "Insert"

    ' Enregistrer les modifications pour obtenir la valeur de la clé primaire
    Friend Shared Function Insert(ByVal strNom_article1 As String, ByVal strNom_article2 As String, ByVal strNom_article3 As String, ByVal strNom_article4 As String, ByVal strNom_article5 As String, ByVal strNom_article6 As String, ByVal strNom_article7 As String, ByVal strNom_article8 As String, ByVal strNom_article9 As String, ByVal strNom_article10 As String, ByVal strNom_article11 As String, ByVal strNom_article12 As String, ByVal strNom_article13 As String, ByVal strNom_article14 As String, ByVal strNom_article15 As String, ByVal strNom_article16 As String, ByVal strNom_article17 As String, ByVal strNom_article18 As String, ByVal strNom_article19 As String, ByVal strNom_article20 As String) As Integer
        ' The Try covers opening the connection, the insert and the identity read, so a failure at
        ' any of these steps reaches the same handlers. One connection is opened and kept for both
        ' commands because @@Identity is tied to the connection's session, and a fresh connection
        ' would not see this insert. @@Identity comes back as a decimal, which CType narrows to
        ' Integer. A NULL result or a value beyond the Integer range makes that conversion throw,
        ' and the error is wrapped like any other. Example: if the server gives the new row 57,
        ' ExecuteScalar yields 57 and the function returns 57.
        Try
            ' Création de la requête
            Dim strSQL As String = "INSERT INTO [Sortie] ([Nom_article1], [Nom_article2], [Nom_article3], [Nom_article4], [Nom_article5], [Nom_article6], [Nom_article7], [Nom_article8], [Nom_article9], [Nom_article10], [Nom_article11], [Nom_article12], [Nom_article13], [Nom_article14], [Nom_article15], [Nom_article16], [Nom_article17], [Nom_article18], [Nom_article19], [Nom_article20]) VALUES (@Nom_article1, @Nom_article2, @Nom_article3, @Nom_article4, @Nom_article5, @Nom_article6, @Nom_article7, @Nom_article8, @Nom_article9, @Nom_article10, @Nom_article11, @Nom_article12, @Nom_article13, @Nom_article14, @Nom_article15, @Nom_article16, @Nom_article17, @Nom_article18, @Nom_article19, @Nom_article20)"
            ' Connexion à la base de données et exécution de la requête
            Using cn As New SqlConnection(g_strConnectionStringArticleSortie)
                ' Ouverture de la connexion
                cn.Open()
                ' Déclaration de la commande
                Using cmd As New SqlClient.SqlCommand(strSQL, cn)
                    ' Each argument is bound by parameter name to the column with the same number,
                    ' so argument 1 fills Nom_article1 and so on through 20. A Nothing argument is
                    ' sent as DBNull.Value because SqlClient does not transmit a parameter whose
                    ' Value is Nothing. The server would then report that parameter as not
                    ' supplied and the whole insert would fail.
                    If strNom_article1 Is Nothing Then
                        ' NVarChar is given no size, so SqlClient sizes each parameter from its
                        ' value. Whether a long name is accepted is then decided by the length of
                        ' the column on the server, not here.
                        cmd.Parameters.Add("@Nom_article1", SqlDbType.NVarChar).Value = DBNull.Value
                    Else
                        ' Example: Insert("Vis", Nothing, "", ...) sends N'Vis' for @Nom_article1,
                        ' NULL for @Nom_article2 and an empty string for @Nom_article3. An empty
                        ' string is not Nothing, so it is stored as an empty value rather than
                        ' NULL.
                        cmd.Parameters.Add("@Nom_article1", SqlDbType.NVarChar).Value = strNom_article1
                    End If
                    ' The twenty blocks differ only in their index. Adding or renaming a column
                    ' therefore needs a matching change in the SQL text, in this list of blocks
                    ' and in the parameter list of every overload, all kept in step.
                    If strNom_article2 Is Nothing Then
                        cmd.Parameters.Add("@Nom_article2", SqlDbType.NVarChar).Value = DBNull.Value
                    Else
                        cmd.Parameters.Add("@Nom_article2", SqlDbType.NVarChar).Value = strNom_article2
                    End If
                    If strNom_article3 Is Nothing Then
                        cmd.Parameters.Add("@Nom_article3", SqlDbType.NVarChar).Value = DBNull.Value
                    Else
                        cmd.Parameters.Add("@Nom_article3", SqlDbType.NVarChar).Value = strNom_article3
                    End If
                    If strNom_article4 Is Nothing Then
                        cmd.Parameters.Add("@Nom_article4", SqlDbType.NVarChar).Value = DBNull.Value
                    Else
                        cmd.Parameters.Add("@Nom_article4", SqlDbType.NVarChar).Value = strNom_article4
                    End If
                    If strNom_article5 Is Nothing Then
                        cmd.Parameters.Add("@Nom_article5", SqlDbType.NVarChar).Value = DBNull.Value
                    Else
                        cmd.Parameters.Add("@Nom_article5", SqlDbType.NVarChar).Value = strNom_article5
                    End If
                    If strNom_article6 Is Nothing Then
                        cmd.Parameters.Add("@Nom_article6", SqlDbType.NVarChar).Value = DBNull.Value
                    Else
                        cmd.Parameters.Add("@Nom_article6", SqlDbType.NVarChar).Value = strNom_article6
                    End If
                    If strNom_article7 Is Nothing Then
                        cmd.Parameters.Add("@Nom_article7", SqlDbType.NVarChar).Value = DBNull.Value
                    Else
                        cmd.Parameters.Add("@Nom_article7", SqlDbType.NVarChar).Value = strNom_article7
                    End If
                    If strNom_article8 Is Nothing Then
                        cmd.Parameters.Add("@Nom_article8", SqlDbType.NVarChar).Value = DBNull.Value
                    Else
                        cmd.Parameters.Add("@Nom_article8", SqlDbType.NVarChar).Value = strNom_article8
                    End If
                    If strNom_article9 Is Nothing Then
                        cmd.Parameters.Add("@Nom_article9", SqlDbType.NVarChar).Value = DBNull.Value
                    Else
                        cmd.Parameters.Add("@Nom_article9", SqlDbType.NVarChar).Value = strNom_article9
                    End If
                    If strNom_article10 Is Nothing Then
                        cmd.Parameters.Add("@Nom_article10", SqlDbType.NVarChar).Value = DBNull.Value
                    Else
                        cmd.Parameters.Add("@Nom_article10", SqlDbType.NVarChar).Value = strNom_article10
                    End If
                    If strNom_article11 Is Nothing Then
                        cmd.Parameters.Add("@Nom_article11", SqlDbType.NVarChar).Value = DBNull.Value
                    Else
                        cmd.Parameters.Add("@Nom_article11", SqlDbType.NVarChar).Value = strNom_article11
                    End If
                    If strNom_article12 Is Nothing Then
                        cmd.Parameters.Add("@Nom_article12", SqlDbType.NVarChar).Value = DBNull.Value
                    Else
                        cmd.Parameters.Add("@Nom_article12", SqlDbType.NVarChar).Value = strNom_article12
                    End If
                    If strNom_article13 Is Nothing Then
                        cmd.Parameters.Add("@Nom_article13", SqlDbType.NVarChar).Value = DBNull.Value
                    Else
                        cmd.Parameters.Add("@Nom_article13", SqlDbType.NVarChar).Value = strNom_article13
                    End If
                    If strNom_article14 Is Nothing Then
                        cmd.Parameters.Add("@Nom_article14", SqlDbType.NVarChar).Value = DBNull.Value
                    Else
                        cmd.Parameters.Add("@Nom_article14", SqlDbType.NVarChar).Value = strNom_article14
                    End If
                    If strNom_article15 Is Nothing Then
                        cmd.Parameters.Add("@Nom_article15", SqlDbType.NVarChar).Value = DBNull.Value
                    Else
                        cmd.Parameters.Add("@Nom_article15", SqlDbType.NVarChar).Value = strNom_article15
                    End If
                    If strNom_article16 Is Nothing Then
                        cmd.Parameters.Add("@Nom_article16", SqlDbType.NVarChar).Value = DBNull.Value
                    Else
                        cmd.Parameters.Add("@Nom_article16", SqlDbType.NVarChar).Value = strNom_article16
                    End If
                    If strNom_article17 Is Nothing Then
                        cmd.Parameters.Add("@Nom_article17", SqlDbType.NVarChar).Value = DBNull.Value
                    Else
                        cmd.Parameters.Add("@Nom_article17", SqlDbType.NVarChar).Value = strNom_article17
                    End If
                    If strNom_article18 Is Nothing Then
                        cmd.Parameters.Add("@Nom_article18", SqlDbType.NVarChar).Value = DBNull.Value
                    Else
                        cmd.Parameters.Add("@Nom_article18", SqlDbType.NVarChar).Value = strNom_article18
                    End If
                    If strNom_article19 Is Nothing Then
                        cmd.Parameters.Add("@Nom_article19", SqlDbType.NVarChar).Value = DBNull.Value
                    Else
                        cmd.Parameters.Add("@Nom_article19", SqlDbType.NVarChar).Value = strNom_article19
                    End If
                    ' This is the last of the twenty parameters. The INSERT text names exactly
                    ' @Nom_article1 through @Nom_article20, and a placeholder left without a
                    ' parameter makes the command fail before any row is written.
                    If strNom_article20 Is Nothing Then
                        cmd.Parameters.Add("@Nom_article20", SqlDbType.NVarChar).Value = DBNull.Value
                    Else
                        cmd.Parameters.Add("@Nom_article20", SqlDbType.NVarChar).Value = strNom_article20
                    End If
                    ' Éxécution de la requete
                    cmd.ExecuteNonQuery()
                End Using

                ' Création de la requête de sélection
                Using cmd As New SqlClient.SqlCommand("SELECT @@Identity", cn)
                    ' Retourne le numéro du dernier enregistrement
                    Insert = CType(cmd.ExecuteScalar, Integer)
                End Using

                ' Fermeture de la connexion
                cn.Close()
            End Using
        Catch ex As ThreadAbortException
            ' A ThreadAbortException is rethrown unchanged so that the general handler below does
            ' not wrap it. Throw without an argument keeps the original stack trace, and the
            ' runtime would raise the abort again at the end of this Catch in any case.
            Throw
        Catch ex As Exception
            ' Levée de l'erreur
            Throw New ApplicationException("clsDbSortie.Insert: Error inserting record to table ""Sortie"": " & ex.Message, ex)
        End Try
    End Function

    ' Insertion dans la base de données en spécifiant la valeur de la clé primaire
    Friend Shared Sub Insert(ByVal intNumero As Integer, ByVal strNom_article1 As String, ByVal strNom_article2 As String, ByVal strNom_article3 As String, ByVal strNom_article4 As String, ByVal strNom_article5 As String, ByVal strNom_article6 As String, ByVal strNom_article7 As String, ByVal strNom_article8 As String, ByVal strNom_article9 As String, ByVal strNom_article10 As String, ByVal strNom_article11 As String, ByVal strNom_article12 As String, ByVal strNom_article13 As String, ByVal strNom_article14 As String, ByVal strNom_article15 As String, ByVal strNom_article16 As String, ByVal strNom_article17 As String, ByVal strNom_article18 As String, ByVal strNom_article19 As String, ByVal strNom_article20 As String)
        ' Unlike the overload above, this one stores the caller's intNumero in Numero and returns
        ' nothing, since the key is already known. The three statements run as one batch on one
        ' command, so IDENTITY_INSERT is on in the same session as the INSERT. SQL Server allows
        ' it on for only one table per session at a time. It also requires an explicit column
        ' list, which the statement gives, and fails on a table with no identity column. Any such
        ' refusal surfaces as the ApplicationException below.
        Try
            ' Création de la requête
            Dim strSQL As String = "SET IDENTITY_INSERT [Sortie] ON; INSERT INTO [Sortie] ([Numero], [Nom_article1], [Nom_article2], [Nom_article3], [Nom_article4], [Nom_article5], [Nom_article6], [Nom_article7], [Nom_article8], [Nom_article9], [Nom_article10], [Nom_article11], [Nom_article12], [Nom_article13], [Nom_article14], [Nom_article15], [Nom_article16], [Nom_article17], [Nom_article18], [Nom_article19], [Nom_article20]) VALUES (@Numero, @Nom_article1, @Nom_article2, @Nom_article3, @Nom_article4, @Nom_article5, @Nom_article6, @Nom_article7, @Nom_article8, @Nom_article9, @Nom_article10, @Nom_article11, @Nom_article12, @Nom_article13, @Nom_article14, @Nom_article15, @Nom_article16, @Nom_article17, @Nom_article18, @Nom_article19, @Nom_article20); SET IDENTITY_INSERT [Sortie] OFF"

            ' Connexion à la base de données et exécution de la requête
            Using cn As New SqlConnection(g_strConnectionStringArticleSortie)
                ' Ouverture de la connexion
                cn.Open()
                ' Déclaration de la commande
                Using cmd As New SqlClient.SqlCommand(strSQL, cn)
                    ' @Numero is typed Int and is always set, so intNumero goes into Numero as
                    ' given, including 0 or a negative value. When the inserted value is above the
                    ' table's current identity value, SQL Server moves the current value up to it.
                    ' Example: with the current value at 100, an increment of 1 and intNumero 500,
                    ' the next server-generated row gets 501.
                    cmd.Parameters.Add("@Numero", SqlDbType.Int).Value = intNumero
                    ' From here the article parameters follow the same rule as in the first
                    ' overload: Nothing becomes SQL NULL, and any other string, empty ones
                    ' included, is stored as given.
                    If strNom_article1 Is Nothing Then
                        cmd.Parameters.Add("@Nom_article1", SqlDbType.NVarChar).Value = DBNull.Value
                    Else
                        cmd.Parameters.Add("@Nom_article1", SqlDbType.NVarChar).Value = strNom_article1
                    End If
                    If strNom_article2 Is Nothing Then
                        cmd.Parameters.Add("@Nom_article2", SqlDbType.NVarChar).Value = DBNull.Value
                    Else
                        cmd.Parameters.Add("@Nom_article2", SqlDbType.NVarChar).Value = strNom_article2
                    End If
                    If strNom_article3 Is Nothing Then
                        cmd.Parameters.Add("@Nom_article3", SqlDbType.NVarChar).Value = DBNull.Value
                    Else
                        cmd.Parameters.Add("@Nom_article3", SqlDbType.NVarChar).Value = strNom_article3
                    End If
                    If strNom_article4 Is Nothing Then
                        cmd.Parameters.Add("@Nom_article4", SqlDbType.NVarChar).Value = DBNull.Value
                    Else
                        cmd.Parameters.Add("@Nom_article4", SqlDbType.NVarChar).Value = strNom_article4
                    End If
                    If strNom_article5 Is Nothing Then
                        cmd.Parameters.Add("@Nom_article5", SqlDbType.NVarChar).Value = DBNull.Value
                    Else
                        cmd.Parameters.Add("@Nom_article5", SqlDbType.NVarChar).Value = strNom_article5
                    End If
                    If strNom_article6 Is Nothing Then
                        cmd.Parameters.Add("@Nom_article6", SqlDbType.NVarChar).Value = DBNull.Value
                    Else
                        cmd.Parameters.Add("@Nom_article6", SqlDbType.NVarChar).Value = strNom_article6
                    End If
                    If strNom_article7 Is Nothing Then
                        cmd.Parameters.Add("@Nom_article7", SqlDbType.NVarChar).Value = DBNull.Value
                    Else
                        cmd.Parameters.Add("@Nom_article7", SqlDbType.NVarChar).Value = strNom_article7
                    End If
                    If strNom_article8 Is Nothing Then
                        cmd.Parameters.Add("@Nom_article8", SqlDbType.NVarChar).Value = DBNull.Value
                    Else
                        cmd.Parameters.Add("@Nom_article8", SqlDbType.NVarChar).Value = strNom_article8
                    End If
                    If strNom_article9 Is Nothing Then
                        cmd.Parameters.Add("@Nom_article9", SqlDbType.NVarChar).Value = DBNull.Value
                    Else
                        cmd.Parameters.Add("@Nom_article9", SqlDbType.NVarChar).Value = strNom_article9
                    End If
                    ' Nom_article10 to Nom_article20 have two-digit suffixes. Each Add call must
                    ' use the exact full name, because SqlClient matches placeholders to
                    ' parameters by their whole name.
                    If strNom_article10 Is Nothing Then
                        cmd.Parameters.Add("@Nom_article10", SqlDbType.NVarChar).Value = DBNull.Value
                    Else
                        cmd.Parameters.Add("@Nom_article10", SqlDbType.NVarChar).Value = strNom_article10
                    End If
                    If strNom_article11 Is Nothing Then
                        cmd.Parameters.Add("@Nom_article11", SqlDbType.NVarChar).Value = DBNull.Value
                    Else
                        cmd.Parameters.Add("@Nom_article11", SqlDbType.NVarChar).Value = strNom_article11
                    End If
                    If strNom_article12 Is Nothing Then
                        cmd.Parameters.Add("@Nom_article12", SqlDbType.NVarChar).Value = DBNull.Value
                    Else
                        cmd.Parameters.Add("@Nom_article12", SqlDbType.NVarChar).Value = strNom_article12
                    End If
                    If strNom_article13 Is Nothing Then
                        cmd.Parameters.Add("@Nom_article13", SqlDbType.NVarChar).Value = DBNull.Value
                    Else
                        cmd.Parameters.Add("@Nom_article13", SqlDbType.NVarChar).Value = strNom_article13
                    End If
                    If strNom_article14 Is Nothing Then
                        cmd.Parameters.Add("@Nom_article14", SqlDbType.NVarChar).Value = DBNull.Value
                    Else
                        cmd.Parameters.Add("@Nom_article14", SqlDbType.NVarChar).Value = strNom_article14
                    End If
                    If strNom_article15 Is Nothing Then
                        cmd.Parameters.Add("@Nom_article15", SqlDbType.NVarChar).Value = DBNull.Value
                    Else
                        cmd.Parameters.Add("@Nom_article15", SqlDbType.NVarChar).Value = strNom_article15
                    End If
                    If strNom_article16 Is Nothing Then
                        cmd.Parameters.Add("@Nom_article16", SqlDbType.NVarChar).Value = DBNull.Value
                    Else
                        cmd.Parameters.Add("@Nom_article16", SqlDbType.NVarChar).Value = strNom_article16
                    End If
                    If strNom_article17 Is Nothing Then
                        cmd.Parameters.Add("@Nom_article17", SqlDbType.NVarChar).Value = DBNull.Value
                    Else
                        cmd.Parameters.Add("@Nom_article17", SqlDbType.NVarChar).Value = strNom_article17
                    End If
                    If strNom_article18 Is Nothing Then
                        cmd.Parameters.Add("@Nom_article18", SqlDbType.NVarChar).Value = DBNull.Value
                    Else
                        cmd.Parameters.Add("@Nom_article18", SqlDbType.NVarChar).Value = strNom_article18
                    End If
                    If strNom_article19 Is Nothing Then
                        cmd.Parameters.Add("@Nom_article19", SqlDbType.NVarChar).Value = DBNull.Value
                    Else
                        cmd.Parameters.Add("@Nom_article19", SqlDbType.NVarChar).Value = strNom_article19
                    End If
                    ' The parameter names must match the placeholders in the batch text exactly.
                    ' Because SqlClient binds by name, the order in which the parameters are added
                    ' does not affect which column receives which value.
                    If strNom_article20 Is Nothing Then
                        cmd.Parameters.Add("@Nom_article20", SqlDbType.NVarChar).Value = DBNull.Value
                    Else
                        cmd.Parameters.Add("@Nom_article20", SqlDbType.NVarChar).Value = strNom_article20
                    End If
                    ' Exécution de la requête
                    cmd.ExecuteNonQuery()
                End Using

                ' Fermeture de la connexion
                cn.Close()
            End Using
        Catch ex As ThreadAbortException
            ' Thread aborts pass through unwrapped here too. Any other error becomes an
            ' ApplicationException that keeps the original as InnerException, including a refused
            ' IDENTITY_INSERT, a failed open or a rejected Numero.
            Throw
        Catch ex As Exception
            ' Levée de l'erreur
            Throw New ApplicationException("clsDbSortie.Insert: Error inserting record to table ""Sortie"": " & ex.Message, ex)
        End Try
    End Sub

    ' Enregistrer les modifications pour obtenir la valeur de la clé primaire
    Friend Shared Function Insert(ByVal scConnection As SqlConnection, ByVal strNom_article1 As String, ByVal strNom_article2 As String, ByVal strNom_article3 As String, ByVal strNom_article4 As String, ByVal strNom_article5 As String, ByVal strNom_article6 As String, ByVal strNom_article7 As String, ByVal strNom_article8 As String, ByVal strNom_article9 As String, ByVal strNom_article10 As String, ByVal strNom_article11 As String, ByVal strNom_article12 As String, ByVal strNom_article13 As String, ByVal strNom_article14 As String, ByVal strNom_article15 As String, ByVal strNom_article16 As String, ByVal strNom_article17 As String, ByVal strNom_article18 As String, ByVal strNom_article19 As String, ByVal strNom_article20 As String) As Integer
        ' This overload works on scConnection, which belongs to the caller. The connection must
        ' already be open, since nothing here opens it. It also stays open after return, because
        ' only the commands are disposed, never the connection. Running the INSERT and SELECT
        ' @@Identity on this one connection lets the second command see the value that the first
        ' generated. A caller can also make several inserts over a single connection without
        ' opening a new one for each row.
        Try
            ' Création de la requête
            Dim strSQL As String = "INSERT INTO [Sortie] ([Nom_article1], [Nom_article2], [Nom_article3], [Nom_article4], [Nom_article5], [Nom_article6], [Nom_article7], [Nom_article8], [Nom_article9], [Nom_article10], [Nom_article11], [Nom_article12], [Nom_article13], [Nom_article14], [Nom_article15], [Nom_article16], [Nom_article17], [Nom_article18], [Nom_article19], [Nom_article20]) VALUES (@Nom_article1, @Nom_article2, @Nom_article3, @Nom_article4, @Nom_article5, @Nom_article6, @Nom_article7, @Nom_article8, @Nom_article9, @Nom_article10, @Nom_article11, @Nom_article12, @Nom_article13, @Nom_article14, @Nom_article15, @Nom_article16, @Nom_article17, @Nom_article18, @Nom_article19, @Nom_article20)"
            ' Déclaration de la commande
            Using cmd As New SqlClient.SqlCommand(strSQL, scConnection)
                ' The parameter block is the same as in the overloads that open their own
                ' connection. Any change to columns or null handling has to be repeated here to
                ' keep the three overloads writing identical rows.
                If strNom_article1 Is Nothing Then
                    cmd.Parameters.Add("@Nom_article1", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    cmd.Parameters.Add("@Nom_article1", SqlDbType.NVarChar).Value = strNom_article1
                End If
                If strNom_article2 Is Nothing Then
                    cmd.Parameters.Add("@Nom_article2", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    cmd.Parameters.Add("@Nom_article2", SqlDbType.NVarChar).Value = strNom_article2
                End If
                If strNom_article3 Is Nothing Then
                    cmd.Parameters.Add("@Nom_article3", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    cmd.Parameters.Add("@Nom_article3", SqlDbType.NVarChar).Value = strNom_article3
                End If
                ' Example: with arguments "Écrou", Nothing, Nothing, "Vis" and sixteen Nothing
                ' values, the new row holds Écrou in Nom_article1, NULL in Nom_article2 and 3, Vis
                ' in Nom_article4 and NULL in every column from 5 to 20.
                If strNom_article4 Is Nothing Then
                    cmd.Parameters.Add("@Nom_article4", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    cmd.Parameters.Add("@Nom_article4", SqlDbType.NVarChar).Value = strNom_article4
                End If
                If strNom_article5 Is Nothing Then
                    cmd.Parameters.Add("@Nom_article5", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    cmd.Parameters.Add("@Nom_article5", SqlDbType.NVarChar).Value = strNom_article5
                End If
                If strNom_article6 Is Nothing Then
                    cmd.Parameters.Add("@Nom_article6", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    cmd.Parameters.Add("@Nom_article6", SqlDbType.NVarChar).Value = strNom_article6
                End If
                If strNom_article7 Is Nothing Then
                    cmd.Parameters.Add("@Nom_article7", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    cmd.Parameters.Add("@Nom_article7", SqlDbType.NVarChar).Value = strNom_article7
                End If
                If strNom_article8 Is Nothing Then
                    cmd.Parameters.Add("@Nom_article8", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    cmd.Parameters.Add("@Nom_article8", SqlDbType.NVarChar).Value = strNom_article8
                End If
                If strNom_article9 Is Nothing Then
                    cmd.Parameters.Add("@Nom_article9", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    cmd.Parameters.Add("@Nom_article9", SqlDbType.NVarChar).Value = strNom_article9
                End If
                If strNom_article10 Is Nothing Then
                    cmd.Parameters.Add("@Nom_article10", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    cmd.Parameters.Add("@Nom_article10", SqlDbType.NVarChar).Value = strNom_article10
                End If
                If strNom_article11 Is Nothing Then
                    cmd.Parameters.Add("@Nom_article11", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    cmd.Parameters.Add("@Nom_article11", SqlDbType.NVarChar).Value = strNom_article11
                End If
                If strNom_article12 Is Nothing Then
                    cmd.Parameters.Add("@Nom_article12", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    cmd.Parameters.Add("@Nom_article12", SqlDbType.NVarChar).Value = strNom_article12
                End If
                If strNom_article13 Is Nothing Then
                    cmd.Parameters.Add("@Nom_article13", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    cmd.Parameters.Add("@Nom_article13", SqlDbType.NVarChar).Value = strNom_article13
                End If
                If strNom_article14 Is Nothing Then
                    cmd.Parameters.Add("@Nom_article14", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    cmd.Parameters.Add("@Nom_article14", SqlDbType.NVarChar).Value = strNom_article14
                End If
                If strNom_article15 Is Nothing Then
                    cmd.Parameters.Add("@Nom_article15", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    cmd.Parameters.Add("@Nom_article15", SqlDbType.NVarChar).Value = strNom_article15
                End If
                If strNom_article16 Is Nothing Then
                    cmd.Parameters.Add("@Nom_article16", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    cmd.Parameters.Add("@Nom_article16", SqlDbType.NVarChar).Value = strNom_article16
                End If
                If strNom_article17 Is Nothing Then
                    cmd.Parameters.Add("@Nom_article17", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    cmd.Parameters.Add("@Nom_article17", SqlDbType.NVarChar).Value = strNom_article17
                End If
                If strNom_article18 Is Nothing Then
                    cmd.Parameters.Add("@Nom_article18", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    cmd.Parameters.Add("@Nom_article18", SqlDbType.NVarChar).Value = strNom_article18
                End If
                If strNom_article19 Is Nothing Then
                    cmd.Parameters.Add("@Nom_article19", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    cmd.Parameters.Add("@Nom_article19", SqlDbType.NVarChar).Value = strNom_article19
                End If
                ' After the twentieth parameter the command is complete. ExecuteNonQuery then
                ' sends it on scConnection, and a closed connection makes that call throw, which
                ' the handler below wraps.
                If strNom_article20 Is Nothing Then
                    cmd.Parameters.Add("@Nom_article20", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    cmd.Parameters.Add("@Nom_article20", SqlDbType.NVarChar).Value = strNom_article20
                End If
                ' Éxécution de la requete
                cmd.ExecuteNonQuery()
            End Using

            ' Création de la requête de sélection
            Using cmd As New SqlClient.SqlCommand("SELECT @@Identity", scConnection)
                ' Retourne le numéro du dernier enregistrement
                Insert = CType(cmd.ExecuteScalar, Integer)
            End Using
        Catch ex As ThreadAbortException
            ' Errors from this overload do not close scConnection. Whatever the failure, the
            ' connection is left for the caller to keep using or to dispose. The
            ' ThreadAbortException is rethrown first so that only other exceptions are wrapped
            ' with the table name and the original as InnerException.
            Throw
        Catch ex As Exception
            ' Levée de l'erreur
            Throw New ApplicationException("clsDbSortie.Insert: Error inserting record to table ""Sortie"": " & ex.Message, ex)
        End Try
    End Function
#End Region

End Class
