Imports System.IO
''' <summary>
''' Liste des concurrents d'un dossier, d'une course, d'une fusion, d'une copie, d'un championnat
''' ou de la base de données : une table DataSetElite.ConcurentsDataTable, lue et écrite en binaire
''' dans son fichier.
''' </summary>
<Serializable()> Public Class Concurrents
    ' Statut d'un concurrent : mêmes valeurs que Constantes.StatutConcurrent
    Public Enum StatutCourse As Short
        Normal = Constantes.StatutConcurrent.Normal
    End Enum

    Public dtConcurrents As DataSetElite.ConcurentsDataTable
    Public Fichier As String
    ''' <summary>
    ''' Mis par le calcul du classement quand la tête de la course vient de passer.
    ''' </summary>
    Public NouveauPassageTeteCourse As Boolean = False

    ''' <summary>
    ''' Reads the competitor file when it exists; otherwise the list starts empty and keeps the
    ''' name for Ecrire.
    ''' </summary>
    Public Sub New(ByVal Fichier As String)
        Me.Fichier = Fichier
        If File.Exists(Fichier) Then dtConcurrents = TryCast(BinSerialiser.Lire(Fichier), DataSetElite.ConcurentsDataTable)
        If dtConcurrents Is Nothing Then dtConcurrents = New DataSetElite.ConcurentsDataTable
        dtConcurrents.CaseSensitive = False
    End Sub

    Public Sub Ecrire()
        dtConcurrents.AcceptChanges()
        BinSerialiser.Ecrire(Fichier, dtConcurrents)
    End Sub

    ''' <summary>
    ''' Valeurs distinctes et non vides d'un champ parmi les concurrents retenus par le filtre,
    ''' triées.
    ''' </summary>
    Public Function GetChampsDistinct(ByVal Champs As String, ByVal Filtre As String) As String()
        Dim Valeurs As New List(Of String)
        For Each MonConcurrent As DataRow In dtConcurrents.Select(Filtre, Champs)
            Dim Valeur As String = MonConcurrent(Champs).ToString
            If Valeur <> "" AndAlso Not Valeurs.Contains(Valeur) Then Valeurs.Add(Valeur)
        Next
        Return Valeurs.ToArray
    End Function

    Public Sub MasquerConcurrents(ByVal MesConcurrents() As DataSetElite.ConcurentsRow, ByVal Masquer As Boolean)
        For Each MonConcurrent As DataSetElite.ConcurentsRow In MesConcurrents
            MonConcurrent.StatutMasquer = Masquer
        Next
    End Sub

    ''' <summary>
    ''' Concurrents des Ids donnés, au même rang ; Nothing pour un Id inconnu.
    ''' </summary>
    Public Function ObtenirConcurrentParId(ByVal Ids() As Guid) As DataSetElite.ConcurentsRow()
        Dim MesConcurrents(Ids.Length - 1) As DataSetElite.ConcurentsRow
        For i As Integer = 0 To Ids.Length - 1
            MesConcurrents(i) = dtConcurrents.FindById(Ids(i))
        Next
        Return MesConcurrents
    End Function

    ''' <summary>
    ''' Id du concurrent qui porte ce transpondeur (TR1 à TR9), Guid.Empty sinon.
    ''' </summary>
    Public Function RechercheIdConcurrentParTR(ByVal TR As Integer) As Guid
        For Each MonConcurrent As DataSetElite.ConcurentsRow In dtConcurrents.Rows
            For i As Integer = 1 To Constantes.NB_CHAMPS_TR
                If CInt(MonConcurrent("TR" & i)) = TR Then Return MonConcurrent.Id
            Next
        Next
        Return Guid.Empty
    End Function

    ''' <summary>
    ''' Retire ces transpondeurs des autres concurrents (et de celui-ci si RetirerDuConcurrent),
    ''' pour qu'un transpondeur n'identifie qu'un concurrent. En multi-pilote, le dernier chiffre
    ''' du transpondeur désigne le pilote et n'est pas comparé.
    ''' </summary>
    Public Sub RetirerTranspondeurs(ByVal MonConcurrent As DataSetElite.ConcurentsRow, ByVal TRs() As Integer, ByVal MultiPilote As Boolean, ByVal RetirerDuConcurrent As Boolean)
        For Each UnConcurrent As DataSetElite.ConcurentsRow In dtConcurrents.Rows
            If UnConcurrent.Id = MonConcurrent.Id AndAlso Not RetirerDuConcurrent Then Continue For
            For i As Integer = 1 To Constantes.NB_CHAMPS_TR
                Dim TR As Integer = CInt(UnConcurrent("TR" & i))
                If TR = 0 Then Continue For
                If MultiPilote Then TR = (TR \ 10) * 10
                For Each TRRetire As Integer In TRs
                    If TR = If(MultiPilote, (TRRetire \ 10) * 10, TRRetire) Then UnConcurrent("TR" & i) = 0
                Next
            Next
        Next
    End Sub

    ''' <summary>
    ''' Nombre de concurrents qui ont un temps, donc au moins un passage.
    ''' </summary>
    Public Function ObtenirNombreConcurrentAvecAuMoinsUnPassage() As Integer
        Return dtConcurrents.Select("TpsCumule<>" & Constantes.TEMPS_MAX).Length
    End Function

    ''' <summary>
    ''' Meilleur tour de la course, avec le numéro, le nom et le tour de son auteur, et la vitesse
    ''' quand le circuit du dossier a une longueur.
    ''' </summary>
    Public Function RetourneMeilleurTourConcurrent(ByVal MesIntitulesChamps As IntituleChamps, ByVal MaCourse As Course, ByVal MonDossier As Dossier) As String
        Dim MesConcurrents() As DataRow = dtConcurrents.Select("MeilleurTour<>" & Constantes.TEMPS_MAX, "MeilleurTour, AuTour")
        If MesConcurrents.Length = 0 Then Return Constantes.VALEUR_NULL
        Dim MonConcurrent As DataSetElite.ConcurentsRow = CType(MesConcurrents(0), DataSetElite.ConcurentsRow)
        Dim Texte As String = ConversionHeure.FromMillseconde(MonConcurrent.MeilleurTour, ConversionHeure.AfficherFormat.SansLesZeros, MaCourse.PrecisionTemps) &
            " - " & MonConcurrent.Numero & " " & MonConcurrent.Nom & " (" & MesIntitulesChamps("AuTour") & " " & MonConcurrent.AuTour & ")"
        If MonDossier IsNot Nothing AndAlso MonDossier.MonCircuit.LongueurCircuit > 0 Then
            Texte &= " " & (MonDossier.MonCircuit.LongueurCircuit * 3600000 / MonConcurrent.MeilleurTour).ToString("0.0") & " " & If(MonDossier.MonCircuit.UniteKmCircuit, Constantes.KM_HEURE, Constantes.MILES_HEURE)
        End If
        Return Texte
    End Function

    ''' <summary>
    ''' Numéro et nom d'un concurrent, pour les titres des fenêtres.
    ''' </summary>
    Public Shared Function RetourneInfoConcurrent(ByVal MesIntitulesChamps As IntituleChamps, ByVal MonConcurrent As DataSetElite.ConcurentsRow) As String
        If MonConcurrent Is Nothing Then Return Constantes.VALEUR_INCONNUE
        Return MesIntitulesChamps("Numero") & " " & MonConcurrent.Numero & " - " & MonConcurrent.Nom
    End Function

    ''' <summary>
    ''' Valeur d'une colonne d'un concurrent telle qu'une grille, une impression ou un affichage la
    ''' montre : temps au format de la précision, statut par son intitulé, absence de valeur par
    ''' VALEUR_NULL (ou rien si AfficherValeurNulle est faux). Avec AfficherPenalite, les résultats
    ''' montrent leur total pénalité comprise. La colonne Image donne l'icône du dernier passage,
    ''' ou "" si ImageEnObjet est faux.
    ''' </summary>
    Public Shared Function GetChampsConcurrents(ByVal MesIntitulesChamps As IntituleChamps, ByVal MonConcurrent As DataSetElite.ConcurentsRow, ByVal NomChamps As String, ByVal Precision As Integer, ByVal AfficherPenalite As Boolean, ByVal ImageEnObjet As Boolean, ByVal AfficherValeurNulle As Boolean) As Object
        Dim Nulle As String = If(AfficherValeurNulle, Constantes.VALEUR_NULL, "")

        Select Case NomChamps
            Case "Image"
                If Not ImageEnObjet Then Return ""
                Return ObtenirImageConcurrent(MonConcurrent)
            Case "Statut"
                If MonConcurrent.Statut = Constantes.StatutConcurrent.Normal Then Return ""
                Return MesIntitulesChamps("Statut" & MonConcurrent.Statut.ToString)
            Case "HoraireDepart", "HoraireTempsDecale"
                Dim Horaire As Date = CDate(MonConcurrent(NomChamps))
                If Horaire.Year = 1 Then Return Nulle
                Return Horaire.ToLongTimeString
        End Select

        If Not MonConcurrent.Table.Columns.Contains(NomChamps) Then Return ""
        Dim Valeur As Object = MonConcurrent(NomChamps)
        If AfficherPenalite AndAlso MonConcurrent.Table.Columns.Contains("Total" & NomChamps) Then Valeur = MonConcurrent("Total" & NomChamps)
        If Valeur Is DBNull.Value Then Return Nulle

        If EstChampsTemps(NomChamps) Then
            Dim Temps As Integer = CInt(Valeur)
            If Temps = Constantes.TEMPS_MAX OrElse Temps <= 0 Then Return Nulle
            Return ConversionHeure.FromMillseconde(Temps, ConversionHeure.AfficherFormat.SansLesZeros, CType(Precision, ConversionHeure.PrecisionTemps))
        End If

        Select Case Type.GetTypeCode(Valeur.GetType)
            Case TypeCode.Single
                Dim Nombre As Single = CSng(Valeur)
                If NomChamps.StartsWith("Vitesse") OrElse NomChamps.StartsWith("Distance") Then Return Nombre.ToString("0.0")
                Return Nombre.ToString("0.##")
            Case TypeCode.Int32
                If CInt(Valeur) = Constantes.TEMPS_MAX Then Return Nulle
        End Select
        Return Valeur.ToString
    End Function

    ' Colonnes qui gardent un temps en millisecondes
    Private Shared Function EstChampsTemps(ByVal NomChamps As String) As Boolean
        If NomChamps.StartsWith("Tps") OrElse NomChamps.StartsWith("Temps") OrElse NomChamps.StartsWith("Inter") Then Return NomChamps <> "TempsMaximum"
        If NomChamps.StartsWith("MeilleurTour") OrElse NomChamps.StartsWith("MeilleurInter") OrElse NomChamps.StartsWith("InterMT") Then Return True
        Select Case NomChamps
            Case "MoyenneMeilleurTour", "TotalTpsCumule", "TotalMeilleurTour", "PenaliteTpsCumule", "PenaliteMeilleurTour", "EntreeStand", "SortieStand", "SortieStandPiloteActif"
                Return True
        End Select
        Return False
    End Function

    ' Icône du dernier événement du concurrent (FlagDivers), puis de son statut
    Private Shared Function ObtenirImageConcurrent(ByVal MonConcurrent As DataSetElite.ConcurentsRow) As Image
        Dim Flag As Integer = MonConcurrent.FlagDivers
        If MonConcurrent.DrapeauDamier Then Return My.Resources.DrapeauDamier16x16
        If (Flag And Constantes.FlagDivers.EntreeStand) <> 0 Then Return My.Resources.PassageEntreeStand16x16
        If (Flag And Constantes.FlagDivers.SortieStand) <> 0 Then Return My.Resources.PassageSortieStand16x16
        If (Flag And Constantes.FlagDivers.PositionPlus) <> 0 Then Return My.Resources.PassagePositionPlus16x16
        If (Flag And Constantes.FlagDivers.PositionMoins) <> 0 Then Return My.Resources.PassagePositionMoins16x16
        If (Flag And Constantes.FlagDivers.PassagePiste) <> 0 Then Return My.Resources.PassagePiste16x16
        If MonConcurrent.Statut <> Constantes.StatutConcurrent.Normal Then Return My.Resources.Statut16x16
        Return New Bitmap(16, 16)
    End Function
End Class
