''' <summary>
''' Builds the FFM choice lists as code and label pairs, and handles the FFM files and their FTP
''' transfers. ImporterListeEngages downloads an entrant list into a private temporary folder. On
''' success, MiseEnformeFichierEngage rewrites that file, JoindreLicences appends licence fields
''' that RechercherLicenceConcurrent reads from CheminDatabase, and the caller's Importer receives
''' the file. ImporterDatabase refreshes that database through a .tmp file that RemplacerFichier
''' swaps in. ExporterResultats writes a temporary result file and queues one upload per configured
''' server. All of these read their servers, paths and codes from FormDemarrage.MySettingsFFM.
''' </summary>
Public Class FFM

    ''' <summary>
    ''' The discipline ids 0 to 4 also serve as the index into CodeCategorie in
    ''' RetourneChampsCodeCategorieFFM, so reordering these entries changes which categories each
    ''' discipline offers.
    ''' </summary>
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
    ''' Does a linear search of the fixed list, so an unknown code such as 7 gives an empty string.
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
    ''' The two fixed entries always come first: an empty code means nothing is sent, and YYY sends
    ''' only to the sports letter server. They are followed by the categories configured for the
    ''' discipline.
    ''' </summary>
    Public Shared Function RetourneChampsCodeCategorieFFM(ByVal ModeleDiscpline As Integer) As ComboItemStringString()

        Dim lst As New List(Of ComboItemStringString)

        lst.Add(New ComboItemStringString("", "Ne pas envoyer sur le serveur FFM"))
        lst.Add(New ComboItemStringString("YYY", "Envoyer que la lettre sports info (YYY)"))

        ' A discipline of -1, meaning none chosen, falls back to 0 (Vitesse) so that it can still
        ' index CodeCategorie.
        If ModeleDiscpline = -1 Then ModeleDiscpline = 0

        ' Nothing means no categories are configured for this discipline, and the list then holds
        ' only the two fixed entries.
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
    ''' Rebuilds the whole list on each call. Code "" matches the first fixed entry and returns its
    ''' label, while an unknown code returns "".
    ''' </summary>
    Public Shared Function RetourneValeurCodeCategorieFFM(ByVal Code As String, ByVal CodeModeleDiscipline As Integer) As String

        For Each x As ComboItemStringString In RetourneChampsCodeCategorieFFM(CodeModeleDiscipline)
            If x.Id = Code Then
                Return x.Valeur
            End If
        Next

        Return ""

    End Function

    ''' <summary>
    ''' An empty code means "do not send", and ExporterResultats returns False without sending
    ''' anything for an empty CodeSession.
    ''' </summary>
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

    ''' <summary>
    ''' The merged-result variant has no free practice (ESL) but adds the day classification (JOU).
    ''' </summary>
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

    ''' <summary>
    ''' The copied-entrant variant offers qualifying only.
    ''' </summary>
    Public Shared Function RetourneChampsTypeResultatCopieConcurrentFFM() As ComboItemStringString()


        Dim lst As New List(Of ComboItemStringString)

        With lst
            .Add(New ComboItemStringString("", "Ne pas envoyer sur le serveur FFM"))
            .Add(New ComboItemStringString("QUA", "Essais qualificatifs"))
        End With

        Return lst.ToArray

    End Function

    ''' <summary>
    ''' Returns Nothing when the database file does not exist. Otherwise it returns a dictionary
    ''' keyed by licence whose value is the whole database line, with the licence still in its first
    ''' field. Licences never found are simply absent from it.
    ''' </summary>
    Public Shared Function RechercherLicenceConcurrent(ByVal Licence() As String) As Dictionary(Of String, String)
        Dim Reader As System.IO.StreamReader = Nothing
        Dim Table As Dictionary(Of String, String) = Nothing
        Dim Tableau() As String
        Dim exist As Integer


        Try
            If System.IO.File.Exists(FormDemarrage.MySettingsFFM.CheminDatabase) Then

                ' Searching works on a copy, so removing found licences leaves the caller's array
                ' unchanged.
                Dim Recherchelst As List(Of String) = New List(Of String)(Licence)
                Table = New Dictionary(Of String, String)

                Reader = New System.IO.StreamReader(FormDemarrage.MySettingsFFM.CheminDatabase, System.Text.Encoding.Default)
                Dim str As String = Reader.ReadLine

                ' Each match removes its licence from the pending list, so only the first database
                ' line for a licence is kept, and reading stops as soon as nothing is pending.
                While str IsNot Nothing AndAlso Recherchelst.Count <> 0

                    If str <> "" Then
                        Tableau = str.Split(";"c)
                        ' The licence is compared exactly with the first field, with no trimming
                        ' and case-sensitive.
                        exist = Recherchelst.IndexOf(Tableau(0))

                        If exist <> -1 Then
                            Table.Add(Tableau(0), str) 'Licence
                            Recherchelst.RemoveAt(exist)
                        End If
                    End If

                    str = Reader.ReadLine

                End While

            End If

        Catch ex As Exception
            ' The error is only logged, so the caller may receive the entries found before the
            ' failure.
            Syvivex.MyTrace.TraceApp.Ecrire(ex)
        Finally
            If Reader IsNot Nothing Then Reader.Close()
        End Try

        Return Table

    End Function

    ''' <summary>
    ''' Rewrites the file in place and drops empty lines. Quotes are trimmed from every field after
    ''' the first, and field 2 is joined to field 1 by a space. For example, 123;"DUPONT";"Jean";"X"
    ''' becomes 123;DUPONT Jean;X, which leaves one field fewer per line.
    ''' </summary>
    Public Shared Sub MiseEnformeFichierEngage(ByVal fichier As String)
        Dim Reader As System.IO.StreamReader = Nothing
        Dim Writer As System.IO.StreamWriter = Nothing
        Dim LectureTerminee As Boolean = False
        Dim Tableau() As String

        Dim sb As New System.Text.StringBuilder

        Try
            Reader = New System.IO.StreamReader(fichier, System.Text.Encoding.Default)
            Writer = New System.IO.StreamWriter(fichier & ".tmp", False, System.Text.Encoding.Default)

            Dim str As String = Reader.ReadLine

            While str IsNot Nothing

                If str <> "" Then
                    Tableau = str.Split(";"c)
                    ' One builder is reused for every line, so it must be cleared first.
                    sb = sb.Remove(0, sb.Length)
                    sb = sb.Append(Tableau(0))

                    For i As Integer = 1 To Tableau.Length - 1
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

            ' This flag is set only after the whole file has been read and written, so a failure
            ' leaves the original untouched beside a partial .tmp file.
            LectureTerminee = True

        Catch ex As Exception
            Syvivex.MyTrace.TraceApp.Ecrire(ex)
        Finally
            If Reader IsNot Nothing Then Reader.Close()
            If Writer IsNot Nothing Then Writer.Close()
            ' Both streams are closed above before the delete and move, because the files are
            ' still open until then.
            If LectureTerminee Then
                System.IO.File.Delete(fichier)
                System.IO.File.Move(fichier & ".tmp", fichier)
            End If
        End Try
    End Sub

#Region "Transferts FTP"

    ''' <summary>
    ''' Fichiers du serveur des listes d'engagés ; aucun quand le serveur n'est pas donné ou ne
    ''' répond pas dans son temps d'attente.
    ''' </summary>
    Friend Shared Function ListerEngages() As String()
        ' The listing completes through the ListeFichierTerminer event, and a ManualResetEvent
        ' turns it into a blocking call.
        Dim Serveur As FTP.ConnexionFTP = FormDemarrage.MySettingsFFM.ServeurFTP(Constantes.TypeServerFTP.ImportListeEngage)
        ' Starting from an empty array means a timeout returns no files rather than Nothing.
        Dim Liste() As String = New String() {}
        If Serveur.Hote = "" Then Return Liste

        Dim Fin As New System.Threading.ManualResetEvent(False)
        Dim MonFTP As New FTP(Serveur)
        AddHandler MonFTP.ListeFichierTerminer, Sub(Noms() As String)
                                                    Liste = Noms
                                                    Fin.Set()
                                                End Sub
        MonFTP.ListeFichierFTP()
        ' Waits two seconds per TimeOut unit, with a minimum of 2000 ms. For example, a TimeOut of
        ' 5 waits up to 10000 ms, and a TimeOut of 0 or less still waits 2000 ms.
        Fin.WaitOne(Math.Max(1, Serveur.TimeOut) * 2000)
        Return Liste
    End Function

    ''' <summary>
    ''' Télécharge la base des licences (NomFichierDatabase) du serveur de la base vers
    ''' CheminDatabase, le dossier du programme quand il n'est pas donné. L'ancienne base n'est
    ''' remplacée qu'après un transfert réussi.
    ''' </summary>
    Friend Shared Function ImporterDatabase() As Boolean
        With FormDemarrage.MySettingsFFM
            Dim Serveur As FTP.ConnexionFTP = .ServeurFTP(Constantes.TypeServerFTP.ImportDataBase)
            If Serveur.Hote = "" OrElse .NomFichierDatabase = "" Then Return False
            If .CheminDatabase = "" Then
                ' The default path is saved to the configuration so that
                ' RechercherLicenceConcurrent reads the same file later.
                .CheminDatabase = My.Application.Info.DirectoryPath & "\" & .NomFichierDatabase
                .EcrireConfig()
            End If
            Dim Destination As String = .CheminDatabase
            ' True only means the step is queued. The current base stays in place until the
            ' callback reports success.
            TransfertsFTP.AjouterEtape(Serveur, False, Destination & ".tmp", .NomFichierDatabase, Sub(Reussi) RemplacerFichier(Destination & ".tmp", Destination, Reussi))
        End With
        Return True
    End Function

    ''' <summary>
    ''' On success, the old file is deleted and the new one moved in. On failure, any partial
    ''' download is removed so no stale .tmp remains.
    ''' </summary>
    Private Shared Sub RemplacerFichier(ByVal Source As String, ByVal Destination As String, ByVal Reussi As Boolean)
        If Reussi Then
            If System.IO.File.Exists(Destination) Then System.IO.File.Delete(Destination)
            System.IO.File.Move(Source, Destination)
        ElseIf System.IO.File.Exists(Source) Then
            System.IO.File.Delete(Source)
        End If
    End Sub

    ''' <summary>
    ''' Télécharge la liste des engagés NomFichier du serveur des engagés, la met en forme
    ''' (MiseEnformeFichierEngage), y joint les données des licences (JoindreLicences) puis la
    ''' passe à Importer.
    ''' </summary>
    Friend Shared Function ImporterListeEngages(ByVal NomFichier As String, ByVal Importer As Action(Of String)) As Boolean
        Dim Serveur As FTP.ConnexionFTP = FormDemarrage.MySettingsFFM.ServeurFTP(Constantes.TypeServerFTP.ImportListeEngage)
        If Serveur.Hote = "" OrElse NomFichier = "" Then Return False

        ' Each import gets its own folder named by a new GUID, so simultaneous imports of the same
        ' file name cannot overwrite each other.
        Dim Repertoire As String = System.IO.Path.Combine(System.IO.Path.GetTempPath, Guid.NewGuid.ToString("N"))
        Dim Fichier As String = Repertoire & "\" & System.IO.Path.GetFileName(NomFichier)
        System.IO.Directory.CreateDirectory(Repertoire)
        ' The processing steps run only in the transfer callback, in a fixed order. Formatting
        ' must come before JoindreLicences, which expects the licence in the first field of the
        ' formatted lines.
        TransfertsFTP.AjouterEtape(Serveur, False, Fichier, NomFichier, Sub(Reussi)
                                                                            Try
                                                                                If Reussi Then
                                                                                    MiseEnformeFichierEngage(Fichier)
                                                                                    JoindreLicences(Fichier)
                                                                                    Importer(Fichier)
                                                                                End If
                                                                            Finally
                                                                                ' The folder is deleted whether or not the steps
                                                                                ' succeeded or threw, so Importer must finish with
                                                                                ' the file before it returns.
                                                                                System.IO.Directory.Delete(Repertoire, True)
                                                                            End Try
                                                                        End Sub)
        Return True
    End Function

    ''' <summary>
    ''' Ajoute à chaque ligne de la liste des engagés mise en forme les champs de sa licence dans la
    ''' base FFM (sans la licence, déjà en premier champ). Les lignes sont complétées de champs
    ''' vides, pour que chaque colonne garde sa place d'une ligne à l'autre.
    ''' </summary>
    Friend Shared Sub JoindreLicences(ByVal Fichier As String)
        ' Blank lines are dropped before splitting, so every row has at least its licence field.
        Dim Lignes() As String = System.IO.File.ReadAllLines(Fichier, System.Text.Encoding.Default).Where(Function(l) l <> "").ToArray
        If Lignes.Length = 0 Then Exit Sub
        Dim Champs()() As String = Lignes.Select(Function(l) l.Split(";"c)).ToArray
        Dim Table As Dictionary(Of String, String) = RechercherLicenceConcurrent(Champs.Select(Function(c) c(0)).Distinct.ToArray)
        ' When no licence matches, the file is left exactly as MiseEnformeFichierEngage wrote it.
        If Table Is Nothing OrElse Table.Count = 0 Then Exit Sub

        ' Each row is padded to the widest entrant row, so the licence columns start at the same
        ' position on every line.
        Dim NbChampsEngage As Integer = Champs.Max(Function(c) c.Length)
        ' The licence field itself is not counted, because it is already the entrant's first
        ' field.
        Dim NbChampsLicence As Integer = Table.Values.Max(Function(l) l.Split(";"c).Length) - 1
        For i As Integer = 0 To Lignes.Length - 1
            ' For example, with NbChampsEngage 4 and licence lines of 5 fields, the row A;B;C with
            ' licence line A;x;y;z;w becomes A;B;C;;x;y;z;w. A row without a licence gets four
            ' empty fields instead.
            Dim DonneesLicence() As String = If(Table.ContainsKey(Champs(i)(0)), Table(Champs(i)(0)).Split(";"c).Skip(1).ToArray, New String() {})
            Lignes(i) = String.Join(";", Champs(i).Concat(Enumerable.Repeat("", NbChampsEngage - Champs(i).Length)).Concat(DonneesLicence).Concat(Enumerable.Repeat("", NbChampsLicence - DonneesLicence.Length)))
        Next
        ' The file is overwritten in the same encoding it was read with, so later steps read it
        ' consistently.
        System.IO.File.WriteAllLines(Fichier, Lignes, System.Text.Encoding.Default)
    End Sub

    ''' <summary>
    ''' Écrit les résultats de la course, fusion ou copie de FichierObjet, puis les envoie sous le
    ''' nom CodeCategorie_CodeSession_date de l'épreuve.txt : au serveur des résultats, sauf pour la
    ''' lettre sports info seule (YYY), et au serveur de la lettre sports info. Un code vide
    ''' n'envoie rien. Première ligne : les codes, l'épreuve, sa date et l'adresse EmailExportFTP ;
    ''' puis un concurrent par ligne, dans l'ordre du classement.
    ''' </summary>
    Friend Shared Function ExporterResultats(ByVal FichierObjet As String, ByVal CodeSession As String, ByVal CodeCategorie As String) As Boolean
        Dim Serveurs As New List(Of FTP.ConnexionFTP)
        If CodeSession = "" OrElse CodeCategorie = "" Then Return False
        With FormDemarrage.MySettingsFFM
            ' For YYY, only the sports letter server receives the file.
            If CodeCategorie <> "YYY" Then Serveurs.Add(.ServeurFTP(Constantes.TypeServerFTP.ExportResultat))
            Serveurs.Add(.ServeurFTP(Constantes.TypeServerFTP.ExportLettreSport))
        End With
        ' Servers without a host are dropped, and the method returns False when none remain.
        Serveurs.RemoveAll(Function(s) s.Hote = "")
        If Serveurs.Count = 0 Then Return False

        Dim MonEvenement As Evenement = Evenement.LireParamEvenement(Fichiers.ObtenirRepertoireEvenement(FichierObjet))
        ' For category XYZ and session M01, the remote name is XYZ_M01_ followed by the
        ' eight-digit event start date and .txt.
        Dim NomFichier As String = CodeCategorie & "_" & CodeSession & "_" & MonEvenement.DateDebutEvenement.ToString("yyyyMMdd") & ".txt"
        ' The local file gets a unique GUID name, and the readable name is used only on the
        ' server.
        Dim Fichier As String = System.IO.Path.Combine(System.IO.Path.GetTempPath, Guid.NewGuid.ToString("N") & ".txt")

        Using Writer As New System.IO.StreamWriter(Fichier, False, System.Text.Encoding.Default)
            Writer.WriteLine(String.Join(";", CodeCategorie, CodeSession, MonEvenement.NomEvenement, MonEvenement.DateDebutEvenement.ToString("yyyyMMdd"), FormDemarrage.MySettingsFFM.EmailExportFTP))
            ' Hidden entrants are left out, and the rows are sorted by Position so the file
            ' follows the classification.
            For Each MonConcurrent As DataSetElite.ConcurentsRow In New Concurrents(Fichiers.ObtenirFichierConcurrent(FichierObjet)).dtConcurrents.Select("StatutMasquer=False", "Position")
                With MonConcurrent
                    Writer.WriteLine(String.Join(";", .Position.ToString, .Numero, .Licence, .Nom, .Categorie, .TotalNbTour.ToString("0.##", Globalization.CultureInfo.InvariantCulture),
                                                 TempsResultat(.TotalTpsCumule), .Ecart1er, TempsResultat(.TotalMeilleurTour), .Statut.ToString))
                End With
            Next
        End Using

        For i As Integer = 0 To Serveurs.Count - 1
            ' Every step uploads the same local file, and only the last step carries the callback
            ' that deletes it.
            TransfertsFTP.AjouterEtape(Serveurs(i), True, Fichier, NomFichier, If(i = Serveurs.Count - 1, Sub(Reussi) System.IO.File.Delete(Fichier), Nothing))
        Next
        Return True
    End Function

    ' Un temps du fichier des résultats, vide sans temps
    Private Shared Function TempsResultat(ByVal Temps As Integer) As String
        ' Zero, negative or TEMPS_MAX times leave the field empty instead of showing a converted
        ' time.
        If Temps <= 0 OrElse Temps = Constantes.TEMPS_MAX Then Return ""
        Return ConversionHeure.FromMillseconde(Temps, ConversionHeure.AfficherFormat.SansLesZeros, ConversionHeure.PrecisionTemps.Millieme)
    End Function

#End Region

End Class
