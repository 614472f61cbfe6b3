Imports System.IO
Imports System.Xml.Serialization

''' <summary>
''' Données du module triathlon d'une course, enregistrées en XML dans le répertoire de
''' l'événement à côté d'elle (Race3.xml donne Triathlon3.xml) : pour chaque catégorie la liste
''' ordonnée des passages à faire, et pour chaque concurrent ses passages importés du fichier des
''' passages de la course, rangés en zones (une zone se termine à chaque passage à faire).
''' </summary>
Public Class Triathlon

    ''' <summary>
    ''' Type de la boucle d'un passage à faire : un passage manqué donne le statut du passage
    ''' manqué, une arrivée manquée celui de l'arrivée manquée.
    ''' </summary>
    Public Enum TypeBoucle As Integer
        Passage = 0
        Arrivee = 1
    End Enum

    Public Configurations As New List(Of ConfigurationTriathlon)
    Public Resultats As New List(Of ResultatTriathlon)
    ''' <summary>
    ''' Précision des temps de zone écrits dans les concurrents (ConversionHeure.PrecisionTemps).
    ''' </summary>
    Public PrecisionTemps As Integer = ConversionHeure.PrecisionTemps.Millieme
    ''' <summary>
    ''' La position écrite avec le temps de chaque zone est celle de la catégorie, sinon celle de
    ''' tous les concurrents.
    ''' </summary>
    Public PositionZoneCategorie As Boolean = False

    ''' <summary>
    ''' Fichier d'où les données ont été lues, et où Ecrire les enregistre.
    ''' </summary>
    <XmlIgnore()> Public Fichier As String

    ''' <summary>
    ''' Fichier triathlon d'une course, dans le répertoire de l'événement à côté d'elle :
    ''' Race3.xml donne Triathlon3.xml.
    ''' </summary>
    Public Shared Function ObtenirFichierTriathlon(ByVal FichierCourse As String) As String
        Dim Nom As String = Path.GetFileNameWithoutExtension(FichierCourse)
        If Nom.StartsWith(Constantes.NOM_FICHIER_COURSE) Then Nom = Nom.Substring(Constantes.NOM_FICHIER_COURSE.Length)
        Return Fichiers.ObtenirRepertoireEvenement(FichierCourse) & "\" & Constantes.NOM_FICHIER_TRIATHLON & Nom & ".xml"
    End Function

    ''' <summary>
    ''' Données triathlon de la course FichierCourse ; sans fichier, ou avec un fichier illisible
    ''' (tracé par XmlSerialiser), elles partent vides.
    ''' </summary>
    Public Shared Function Lire(ByVal FichierCourse As String) As Triathlon
        Dim Fichier As String = ObtenirFichierTriathlon(FichierCourse)
        Dim MonTriathlon As Triathlon = TryCast(XmlSerialiser.Lire(Fichier, GetType(Triathlon)), Triathlon)
        If MonTriathlon Is Nothing Then MonTriathlon = New Triathlon
        MonTriathlon.Fichier = Fichier
        Return MonTriathlon
    End Function

    Public Sub Ecrire()
        XmlSerialiser.Ecrire(Fichier, Me)
    End Sub

    ''' <summary>
    ''' Configuration d'une catégorie, Nothing si elle n'en a pas.
    ''' </summary>
    Public Function ObtenirConfiguration(ByVal Categorie As String) As ConfigurationTriathlon
        Return Configurations.Find(Function(c) String.Equals(c.Categorie, Categorie, StringComparison.OrdinalIgnoreCase))
    End Function

    ''' <summary>
    ''' Zones d'un concurrent, Nothing s'il n'en a pas.
    ''' </summary>
    Public Function ObtenirResultat(ByVal IdConcurrent As Guid) As ResultatTriathlon
        Return Resultats.Find(Function(r) r.IdConcurrent = IdConcurrent)
    End Function

End Class

''' <summary>
''' Configuration d'une catégorie : ses passages à faire dans l'ordre, son départ (normal : les
''' temps partent du départ de la course ; décalé : de l'horaire de départ de chaque concurrent)
''' et les statuts donnés pour un passage ou une arrivée manqués (0 aucun, n le statut n).
''' </summary>
Public Class ConfigurationTriathlon
    Public Categorie As String = ""
    Public DepartDecale As Boolean = False
    Public ManquePassage As Boolean = False
    Public StatutManquePassage As Integer = Constantes.StatutConcurrent.Normal
    Public ManqueArrivee As Boolean = False
    Public StatutManqueArrivee As Integer = Constantes.StatutConcurrent.Normal
    Public Passages As New List(Of PassageTriathlon)
End Class

''' <summary>
''' Passage à faire : la boucle (canal) d'un chronomètre, et son type (Triathlon.TypeBoucle).
''' </summary>
Public Class PassageTriathlon
    Public Chronometre As Integer
    Public Boucle As Integer
    Public TypeBoucle As Integer = Triathlon.TypeBoucle.Passage
End Class

''' <summary>
''' Zone d'un concurrent, terminée par un passage à faire : le passage qui lui a été attribué (son
''' temps depuis le départ du concurrent, en millisecondes), le temps de la zone depuis le passage
''' précédent fait (ou le départ) et la pénalité (positive) ou le bonus (négatif) de la zone.
''' </summary>
Public Class ZoneTriathlon
    Public Chronometre As Integer
    Public Boucle As Integer
    Public TypeBoucle As Integer
    Public PassageFait As Boolean = False
    Public ChronometrePassage As Integer
    Public BouclePassage As Integer
    Public TempsPassage As Integer
    Public TempsZone As Integer
    Public PenaliteZone As Integer

    ''' <summary>
    ''' Temps de la zone avec sa pénalité ou son bonus.
    ''' </summary>
    Public ReadOnly Property TotalZone As Integer
        Get
            Return TempsZone + PenaliteZone
        End Get
    End Property

    Public Function Clone() As ZoneTriathlon
        Return CType(Me.MemberwiseClone, ZoneTriathlon)
    End Function

    ''' <summary>
    ''' Donne à cette zone le passage de l'autre zone, et à l'autre le sien : les passages à faire
    ''' et les pénalités restent à leur place.
    ''' </summary>
    Public Sub EchangerPassage(ByVal Autre As ZoneTriathlon)
        Dim Fait As Boolean = PassageFait, Chrono As Integer = ChronometrePassage, Boucle As Integer = BouclePassage, Temps As Integer = TempsPassage
        PassageFait = Autre.PassageFait : ChronometrePassage = Autre.ChronometrePassage : BouclePassage = Autre.BouclePassage : TempsPassage = Autre.TempsPassage
        Autre.PassageFait = Fait : Autre.ChronometrePassage = Chrono : Autre.BouclePassage = Boucle : Autre.TempsPassage = Temps
    End Sub
End Class

''' <summary>
''' Zones d'un concurrent et ce qui en est tiré : passages à faire, passages théoriques (jusqu'au
''' dernier passage fait), passages faits, temps total (celui du dernier passage fait,
''' Constantes.TEMPS_MAX sans passage), total des pénalités et statut.
''' </summary>
Public Class ResultatTriathlon
    Public IdConcurrent As Guid
    Public Zones As New List(Of ZoneTriathlon)
    Public NbPassagesAFaire As Integer
    Public NbPassagesTheorique As Integer
    Public NbPassagesReel As Integer
    Public TempsTotal As Integer = Constantes.TEMPS_MAX
    Public Penalite As Integer
    Public Statut As Integer = Constantes.StatutConcurrent.Normal
    Public Verifier As Boolean = False

    ''' <summary>
    ''' Zones d'un concurrent d'après ses passages (chronomètre, boucle, temps depuis son départ)
    ''' dans l'ordre des temps : chaque passage à faire prend, dans l'ordre, le premier passage de
    ''' sa boucle qui suit celui de la zone précédente faite ; sans passage de sa boucle il est
    ''' manqué. Les pénalités des zones de l'ancien résultat sont gardées au même rang.
    ''' </summary>
    Public Shared Function Creer(ByVal IdConcurrent As Guid, ByVal MaConfiguration As ConfigurationTriathlon, ByVal PassagesConcurrent As List(Of Integer()), ByVal Ancien As ResultatTriathlon) As ResultatTriathlon
        Dim MonResultat As New ResultatTriathlon With {.IdConcurrent = IdConcurrent}
        Dim Suivant As Integer = 0
        For Each MonPassage As PassageTriathlon In MaConfiguration.Passages
            Dim MaZone As New ZoneTriathlon With {.Chronometre = MonPassage.Chronometre, .Boucle = MonPassage.Boucle, .TypeBoucle = MonPassage.TypeBoucle}
            For i As Integer = Suivant To PassagesConcurrent.Count - 1
                If PassagesConcurrent(i)(0) = MonPassage.Chronometre AndAlso PassagesConcurrent(i)(1) = MonPassage.Boucle Then
                    MaZone.PassageFait = True
                    MaZone.ChronometrePassage = PassagesConcurrent(i)(0)
                    MaZone.BouclePassage = PassagesConcurrent(i)(1)
                    MaZone.TempsPassage = PassagesConcurrent(i)(2)
                    Suivant = i + 1
                    Exit For
                End If
            Next
            If Ancien IsNot Nothing AndAlso MonResultat.Zones.Count < Ancien.Zones.Count Then MaZone.PenaliteZone = Ancien.Zones(MonResultat.Zones.Count).PenaliteZone
            MonResultat.Zones.Add(MaZone)
        Next
        If Ancien IsNot Nothing Then MonResultat.Verifier = Ancien.Verifier
        MonResultat.Calculer(MaConfiguration)
        Return MonResultat
    End Function

    ''' <summary>
    ''' Temps des zones, compteurs, temps total, pénalités et statut : un passage manqué avant le
    ''' dernier passage fait donne le statut du passage manqué, une arrivée manquée celui de
    ''' l'arrivée manquée ; le plus grand des deux est gardé.
    ''' </summary>
    Public Sub Calculer(ByVal MaConfiguration As ConfigurationTriathlon)
        Dim Precedent As Integer = 0
        NbPassagesAFaire = Zones.Count
        NbPassagesTheorique = 0
        NbPassagesReel = 0
        Penalite = 0
        For i As Integer = 0 To Zones.Count - 1
            With Zones(i)
                If .PassageFait Then
                    .TempsZone = .TempsPassage - Precedent
                    Precedent = .TempsPassage
                    NbPassagesReel += 1
                    NbPassagesTheorique = i + 1
                Else
                    .TempsZone = 0
                End If
                Penalite += .PenaliteZone
            End With
        Next
        TempsTotal = If(NbPassagesReel = 0, Constantes.TEMPS_MAX, Precedent)

        Statut = Constantes.StatutConcurrent.Normal
        If MaConfiguration Is Nothing Then Exit Sub
        For i As Integer = 0 To Zones.Count - 1
            If Zones(i).PassageFait Then Continue For
            If Zones(i).TypeBoucle = Triathlon.TypeBoucle.Arrivee Then
                If MaConfiguration.ManqueArrivee AndAlso MaConfiguration.StatutManqueArrivee > Statut Then Statut = MaConfiguration.StatutManqueArrivee
            ElseIf i < NbPassagesTheorique Then
                If MaConfiguration.ManquePassage AndAlso MaConfiguration.StatutManquePassage > Statut Then Statut = MaConfiguration.StatutManquePassage
            End If
        Next
    End Sub

    ''' <summary>
    ''' Vrai quand un passage à faire manque.
    ''' </summary>
    Public ReadOnly Property PassageManquant As Boolean
        Get
            Return NbPassagesReel < NbPassagesAFaire
        End Get
    End Property
End Class
