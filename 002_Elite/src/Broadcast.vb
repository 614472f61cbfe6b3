Imports Elite.DataGridViewConcurrent
Public Class Broadcast
    Public ActiverClassement As Boolean = False
    Public ActiverPassage As Boolean = False
    Public ActiverPassageInstantanee As Boolean = False
    Public ActiverPassageModifie As Boolean = False
    Public PositionMax As Integer = 99999

    Public ModelesBroadcastingMTParDefaut As String = ""
    Public ModelesBroadcastingMT3ParDefaut As String = ""
    Public ModelesBroadcastingNTParDefaut As String = ""
    Public ModelesBroadcastingDistanceParDefaut As String = ""
    Public ModelesBroadcastingChampionshipParDefaut As String = ""
    Public ModelesBroadcastingPassageParDefaut As String = ""

#Region "Methode"

    Public Shared Function LireModeleColonneBroadcasting(ByVal fichier As String) As PoliceTexte()
        Dim MonModeleColonnes As PoliceTexte() = XmlSerialiser.Lire(fichier, GetType(PoliceTexte()))
        If MonModeleColonnes Is Nothing Then

            ' Répertoire du fichier, terminé par "\" : "...\BestLap\" ne se trouve pas dans "...\BestLap3\"
            Dim REPERTOIRE_MODELE As String = fichier.Substring(0, fichier.LastIndexOf("\"c) + 1)

            If REPERTOIRE_MODELE.IndexOf(REPERTOIRE_MODELE_BROADCASTING_MT & "\") <> -1 Then
                MonModeleColonnes = GetDefaultModeleMT()
            ElseIf REPERTOIRE_MODELE.IndexOf(REPERTOIRE_MODELE_BROADCASTING_MT3 & "\") <> -1 Then
                MonModeleColonnes = GetDefaultModeleMT3()
            ElseIf REPERTOIRE_MODELE.IndexOf(REPERTOIRE_MODELE_BROADCASTING_NT & "\") <> -1 Then
                MonModeleColonnes = GetDefaultModeleNT()
            ElseIf REPERTOIRE_MODELE.IndexOf(REPERTOIRE_MODELE_BROADCASTING_DISTANCE & "\") <> -1 Then
                MonModeleColonnes = GetDefaultModeleDistance()
            ElseIf REPERTOIRE_MODELE.IndexOf(REPERTOIRE_MODELE_BROADCASTING_CHAMPIONNAT & "\") <> -1 Then
                MonModeleColonnes = GetDefaultModeleChampionnat()
            Else
                MonModeleColonnes = GetDefaultModelePassage()
            End If
        Else
            Dim ListeModele As List(Of PoliceTexte) = New List(Of PoliceTexte)(MonModeleColonnes)
            For i As Integer = ListeModele.Count - 1 To 0 Step -1
                If Array.IndexOf(FormMain.ColonnesSupprimer, ListeModele(i).NomColonne) <> -1 Then
                    ListeModele.RemoveAt(i)
                End If
            Next

            If MonModeleColonnes.Length <> ListeModele.Count Then
                MonModeleColonnes = ListeModele.ToArray
            End If
        End If
        Return MonModeleColonnes
    End Function

    Public Shared Sub EcrireModeleColonneBroadcasting(ByVal fichier As String, ByVal MonModeleColonnes As PoliceTexte())
        XmlSerialiser.Ecrire(fichier, MonModeleColonnes)
    End Sub

    Private Shared Function GetDefaultModeleMT() As PoliceTexte()
        Dim Noms() As String = {"Position", "Numero", "Nom", "MeilleurTour", "Ecart1er", "TpsTour"}
        Dim Largeurs() As Integer = {50, 50, 300, 140, 100, 140}
        Dim ListeModeleColonne As List(Of PoliceTexte) = New List(Of PoliceTexte)
        Dim NouvelleColonne As PoliceTexte
        For i As Integer = 0 To Noms.Length - 1
            NouvelleColonne.NomColonne = Noms(i)
            NouvelleColonne.Largeur = Largeurs(i)
            NouvelleColonne.NomFont = ""
            NouvelleColonne.CouleurFont = "White"
            NouvelleColonne.TailleFont = 12.0
            NouvelleColonne.StyleFont = FontStyle.Regular
            ListeModeleColonne.Add(NouvelleColonne)
        Next
        Return ListeModeleColonne.ToArray
    End Function

    Private Shared Function GetDefaultModeleMT3() As PoliceTexte()
        Dim Noms() As String = {"Position", "Numero", "Nom", "MoyenneMeilleurTour", "MeilleurTour", "MeilleurTour2e", "MeilleurTour3e"}
        Dim Largeurs() As Integer = {50, 50, 300, 140, 140, 140, 140}
        Dim ListeModeleColonne As List(Of PoliceTexte) = New List(Of PoliceTexte)
        Dim NouvelleColonne As PoliceTexte
        For i As Integer = 0 To Noms.Length - 1
            NouvelleColonne.NomColonne = Noms(i)
            NouvelleColonne.Largeur = Largeurs(i)
            NouvelleColonne.NomFont = ""
            NouvelleColonne.CouleurFont = "White"
            NouvelleColonne.TailleFont = 12.0
            NouvelleColonne.StyleFont = FontStyle.Regular
            ListeModeleColonne.Add(NouvelleColonne)
        Next
        Return ListeModeleColonne.ToArray
    End Function

    Private Shared Function GetDefaultModeleNT() As PoliceTexte()
        Dim Noms() As String = {"Position", "Numero", "Nom", "NbTour", "Ecart1er", "TpsTour", "MeilleurTour"}
        Dim Largeurs() As Integer = {50, 50, 250, 50, 100, 140, 140}
        Dim ListeModeleColonne As List(Of PoliceTexte) = New List(Of PoliceTexte)
        Dim NouvelleColonne As PoliceTexte
        For i As Integer = 0 To Noms.Length - 1
            NouvelleColonne.NomColonne = Noms(i)
            NouvelleColonne.Largeur = Largeurs(i)
            NouvelleColonne.NomFont = ""
            NouvelleColonne.CouleurFont = "White"
            NouvelleColonne.TailleFont = 12.0
            NouvelleColonne.StyleFont = FontStyle.Regular
            ListeModeleColonne.Add(NouvelleColonne)
        Next
        Return ListeModeleColonne.ToArray
    End Function

    Private Shared Function GetDefaultModeleDistance() As PoliceTexte()
        Dim Noms() As String = {"Position", "Numero", "Nom", "DistanceParcourue", "Ecart1er", "TpsTour", "MeilleurTour"}
        Dim Largeurs() As Integer = {50, 50, 250, 80, 100, 140, 140}
        Dim ListeModeleColonne As List(Of PoliceTexte) = New List(Of PoliceTexte)
        Dim NouvelleColonne As PoliceTexte
        For i As Integer = 0 To Noms.Length - 1
            NouvelleColonne.NomColonne = Noms(i)
            NouvelleColonne.Largeur = Largeurs(i)
            NouvelleColonne.NomFont = ""
            NouvelleColonne.CouleurFont = "White"
            NouvelleColonne.TailleFont = 12.0
            NouvelleColonne.StyleFont = FontStyle.Regular
            ListeModeleColonne.Add(NouvelleColonne)
        Next
        Return ListeModeleColonne.ToArray
    End Function

    Private Shared Function GetDefaultModeleChampionnat() As PoliceTexte()
        Dim Noms() As String = {"Position", "Numero", "Nom", "Equipe"}
        Dim Largeurs() As Integer = {50, 50, 250, 100}
        Dim ListeModeleColonne As List(Of PoliceTexte) = New List(Of PoliceTexte)
        Dim NouvelleColonne As PoliceTexte
        For i As Integer = 0 To Noms.Length - 1
            NouvelleColonne.NomColonne = Noms(i)
            NouvelleColonne.Largeur = Largeurs(i)
            NouvelleColonne.NomFont = ""
            NouvelleColonne.CouleurFont = "White"
            NouvelleColonne.TailleFont = 12.0
            NouvelleColonne.StyleFont = FontStyle.Regular
            ListeModeleColonne.Add(NouvelleColonne)
        Next
        Return ListeModeleColonne.ToArray
    End Function

    Private Shared Function GetDefaultModelePassage() As PoliceTexte()
        Dim Noms() As String = {"Position", "Numero", "Nom", "TpsTour"}
        Dim Largeurs() As Integer = {50, 50, 250, 100}
        Dim ListeModeleColonne As List(Of PoliceTexte) = New List(Of PoliceTexte)
        Dim NouvelleColonne As PoliceTexte
        For i As Integer = 0 To Noms.Length - 1
            NouvelleColonne.NomColonne = Noms(i)
            NouvelleColonne.Largeur = Largeurs(i)
            NouvelleColonne.NomFont = ""
            NouvelleColonne.CouleurFont = "White"
            NouvelleColonne.TailleFont = 12.0
            NouvelleColonne.StyleFont = FontStyle.Regular
            ListeModeleColonne.Add(NouvelleColonne)
        Next
        Return ListeModeleColonne.ToArray
    End Function
#End Region
End Class
