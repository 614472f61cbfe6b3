Public Class FFM

    Public Shared Function RetourneChampsModeleDiscpline() As ComboItemIntString()
        Dim lst As New List(Of ComboItemIntString)
        With lst
            .Add(New ComboItemIntString(0, "Vitesse"))
            .Add(New ComboItemIntString(1, "Motocross"))
            .Add(New ComboItemIntString(2, "Enduro"))
            .Add(New ComboItemIntString(3, "Rallyes Routiers"))
            .Add(New ComboItemIntString(4, "Classiques & Historiques"))
        End With

        Return lst.ToArray

    End Function

    ''' <summary>
    ''' Returns "" for an id not in the list.
    ''' </summary>
    Public Shared Function RetourneValeurChampsModeleDiscpline(ByVal CodeModeleDiscipline As Integer) As String

        For Each x As ComboItemIntString In RetourneChampsModeleDiscpline()
            If x.Id = CodeModeleDiscipline Then
                Return x.Valeur
            End If
        Next

        Return ""

    End Function


    ''' <summary>
    ''' The discipline id is used directly as the index into CodeCategorie. These two fixed entries
    ''' come first for every discipline, and "" means the result is not sent.
    ''' </summary>
    Public Shared Function RetourneChampsCodeCategorieFFM(ByVal ModeleDiscpline As Integer) As ComboItemStringString()

        Dim lst As New List(Of ComboItemStringString)

        lst.Add(New ComboItemStringString("", "Ne pas envoyer sur le serveur FFM"))
        lst.Add(New ComboItemStringString("YYY", "Envoyer que la lettre sports info (YYY)"))

        ' -1 is handled as discipline 0.
        If ModeleDiscpline = -1 Then ModeleDiscpline = 0

        ' A discipline with no configured codes offers only the two fixed entries.
        If FormDemarrage.MySettingsFFM.CodeCategorie(ModeleDiscpline) IsNot Nothing Then
            For i As Integer = 0 To FormDemarrage.MySettingsFFM.CodeCategorie(ModeleDiscpline).Length - 1
                With FormDemarrage.MySettingsFFM
                    lst.Add(New ComboItemStringString(.CodeCategorie(ModeleDiscpline)(i).Code, .CodeCategorie(ModeleDiscpline)(i).Description))
                End With
            Next
        End If

        Return lst.ToArray

    End Function

    ''' <summary>
    ''' Code "" matches the "do not send" entry, and an unknown code returns "".
    ''' </summary>
    Public Shared Function RetourneValeurCodeCategorieFFM(ByVal Code As String, ByVal CodeModeleDiscipline As Integer) As String

        For Each x As ComboItemStringString In RetourneChampsCodeCategorieFFM(CodeModeleDiscipline)
            If x.Id = Code Then
                Return x.Valeur
            End If
        Next

        Return ""

    End Function

    Public Shared Function RetourneChampsTypeResultatCourseFFM() As ComboItemStringString()

        Dim lst As New List(Of ComboItemStringString)

        With lst
            .Add(New ComboItemStringString("", "Ne pas envoyer sur le serveur FFM"))
            .Add(New ComboItemStringString("ESL", "Essais libres"))
            .Add(New ComboItemStringString("QUA", "Essais qualificatifs"))
            .Add(New ComboItemStringString("M01", "Manche 1"))
            .Add(New ComboItemStringString("M02", "Manche 2"))
            .Add(New ComboItemStringString("M03", "Manche 3"))
            .Add(New ComboItemStringString("M04", "Manche 4"))
            .Add(New ComboItemStringString("M05", "Manche 5"))
        End With

        Return lst.ToArray

    End Function

    Public Shared Function RetourneChampsTypeResultatFusionFFM() As ComboItemStringString()

        Dim lst As New List(Of ComboItemStringString)

        With lst
            .Add(New ComboItemStringString("", "Ne pas envoyer sur le serveur FFM"))
            .Add(New ComboItemStringString("QUA", "Essais qualificatifs"))
            .Add(New ComboItemStringString("M01", "Manche 1"))
            .Add(New ComboItemStringString("M02", "Manche 2"))
            .Add(New ComboItemStringString("M03", "Manche 3"))
            .Add(New ComboItemStringString("M04", "Manche 4"))
            .Add(New ComboItemStringString("M05", "Manche 5"))
            .Add(New ComboItemStringString("JOU", "Classement journée"))
        End With

        Return lst.ToArray

    End Function

    Public Shared Function RetourneChampsTypeResultatCopieConcurrentFFM() As ComboItemStringString()


        Dim lst As New List(Of ComboItemStringString)

        With lst
            .Add(New ComboItemStringString("", "Ne pas envoyer sur le serveur FFM"))
            .Add(New ComboItemStringString("QUA", "Essais qualificatifs"))
        End With

        Return lst.ToArray

    End Function

    ''' <summary>
    ''' Returns Nothing when the database file does not exist. Keys are the first field and values
    ''' are the whole line. Licences not found are absent, and after a logged error the entries
    ''' found so far are returned.
    ''' </summary>
    Public Shared Function RechercherLicenceConcurrent(ByVal Licence() As String) As Dictionary(Of String, String)
        Dim Reader As System.IO.StreamReader = Nothing
        Dim Table As Dictionary(Of String, String) = Nothing
        Dim Tableau() As String
        Dim exist As Integer


        Try
            If System.IO.File.Exists(FormDemarrage.MySettingsFFM.CheminDatabase) Then

                Dim Recherchelst As List(Of String) = New List(Of String)(Licence)
                Table = New Dictionary(Of String, String)

                Reader = New System.IO.StreamReader(FormDemarrage.MySettingsFFM.CheminDatabase)
                Dim str As String = Reader.ReadLine

                ' Stops reading as soon as every requested licence has been found.
                While str IsNot Nothing AndAlso Recherchelst.Count <> 0

                    If str <> "" Then
                        Tableau = str.Split(";"c)
                        exist = Recherchelst.IndexOf(Tableau(0))

                        If exist <> -1 Then
                            Table.Add(Tableau(0), str) 'Licence
                            ' Removing the match means only the first line for a licence in the
                            ' file is kept.
                            Recherchelst.RemoveAt(exist)
                        End If
                    End If

                    str = Reader.ReadLine

                End While

            End If

        Catch ex As Exception
            Syvivex.MyTrace.TraceApp.Ecrire(ex)
        Finally
            If Reader IsNot Nothing Then Reader.Close()
        End Try

        Return Table

    End Function

    Public Shared Sub MiseEnformeFichierEngage(ByVal fichier As String)
        Dim Reader As System.IO.StreamReader = Nothing
        Dim Writer As System.IO.StreamWriter = Nothing
        Dim Tableau() As String

        Dim sb As New System.Text.StringBuilder

        Try
            ' The same encoding is used for reading and writing, so characters pass through
            ' unchanged.
            Reader = New System.IO.StreamReader(fichier, System.Text.Encoding.Default)
            Writer = New System.IO.StreamWriter(fichier & ".tmp", False, System.Text.Encoding.Default)

            Dim str As String = Reader.ReadLine

            While str IsNot Nothing

                ' Empty lines are dropped from the output.
                If str <> "" Then
                    Tableau = str.Split(";"c)
                    ' One builder is cleared and reused for each line.
                    sb = sb.Remove(0, sb.Length)
                    sb = sb.Append(Tableau(0))

                    For i As Integer = 1 To Tableau.Length - 1
                        ' Field 2 joins field 1 with a space instead of a semicolon, so each line
                        ' loses one field. Field 0 keeps its quotes; the others lose theirs.
                        ' Example: 123;"DUPONT";"Jean";"Paris" becomes 123;DUPONT Jean;Paris.
                        If i = 2 Then
                            sb = sb.Append(" " & Tableau(i).Trim(""""c))
                        Else
                            sb = sb.Append(";" & Tableau(i).Trim(""""c))
                        End If
                    Next

                    Writer.WriteLine(sb.ToString)

                End If

                str = Reader.ReadLine

            End While

        Catch ex As Exception
            Syvivex.MyTrace.TraceApp.Ecrire(ex)
        Finally
            If Reader IsNot Nothing Then Reader.Close()
            If Writer IsNot Nothing Then Writer.Close()
            ' Runs after both streams are closed, so their handles are released before the
            ' original is deleted and the temp file takes its name.
            System.IO.File.Delete(fichier)
            System.IO.File.Move(fichier & ".tmp", fichier)
        End Try
    End Sub

End Class
