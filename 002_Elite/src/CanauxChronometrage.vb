Imports System.Xml.Serialization
''' <summary>
''' Canaux de chronométrage d'un dossier ou d'une course : les canaux standards (ligne d'arrivée,
''' seconde ligne, stand ou arrivée de la piste 2, sortie des stands, second tour complet) et les
''' secteurs, chacun entre deux canaux. Chaque canal des secteurs a sa colonne Info&lt;N&gt; chez
''' les concurrents.
''' </summary>
<Serializable()> Public Class CanauxChronometrage
    ''' <summary>
    ''' Type du jeu de canaux : Standard compte les tours sur la ligne d'arrivée, Karts gère aussi
    ''' les stands et les drapeaux.
    ''' </summary>
    Public Enum TypeCanauxChronometrage
        Standard = 0
        Karts = 1
    End Enum
    ' Autres noms des types, de mêmes valeurs
    Public Enum EnumType
        DRAPEAU = TypeCanauxChronometrage.Karts
    End Enum
    Public Enum TypeConstantes
        CHRONO1 = 2
        CHRONO4 = 3
    End Enum

    Public Type As Integer = TypeCanauxChronometrage.Standard
    ''' <summary>
    ''' 0 arrivée, 1 seconde ligne, 2 stand (ou arrivée de la piste 2), 3 sortie des stands, 4
    ''' second tour complet.
    ''' </summary>
    Public MonCanalChronometrage(Constantes.NB_CANAUX) As CanalChronometrage
    Public MesCanauxSecteur1(Constantes.NB_CHAMPS_INTER - 1) As CanalSecteur
    Public MesCanauxSecteur2(Constantes.NB_CHAMPS_INTER - 1) As CanalSecteur
    Public VitesseMinAffichee As Single = 0
    Public VitesseMaxAffichee As Single = 999
    Private _CacheCanaux As List(Of CanalChronometrage)

    Public Sub New()
        For i As Integer = 0 To MonCanalChronometrage.Length - 1
            MonCanalChronometrage(i) = New CanalChronometrage
        Next
        ' Par défaut la ligne d'arrivée est le canal 1 du premier chronomètre, et compte les tours
        MonCanalChronometrage(0) = New CanalChronometrage(0, 1, True)
        For i As Integer = 0 To MesCanauxSecteur1.Length - 1
            MesCanauxSecteur1(i) = New CanalSecteur
            MesCanauxSecteur2(i) = New CanalSecteur
        Next
    End Sub

    ''' <summary>
    ''' Copie des canaux, des secteurs et des vitesses : modifier la copie laisse l'original tel quel.
    ''' </summary>
    Public Function Clone() As CanauxChronometrage
        Dim NouveauxCanaux As New CanauxChronometrage
        NouveauxCanaux.Type = Me.Type
        NouveauxCanaux.MonCanalChronometrage = Array.ConvertAll(Me.MonCanalChronometrage, Function(c) c.Clone)
        NouveauxCanaux.MesCanauxSecteur1 = Array.ConvertAll(Me.MesCanauxSecteur1, Function(s) s.Clone)
        NouveauxCanaux.MesCanauxSecteur2 = Array.ConvertAll(Me.MesCanauxSecteur2, Function(s) s.Clone)
        NouveauxCanaux.VitesseMinAffichee = Me.VitesseMinAffichee
        NouveauxCanaux.VitesseMaxAffichee = Me.VitesseMaxAffichee
        Return NouveauxCanaux
    End Function

    ''' <summary>
    ''' Vrai pour un canal qui compte les tours : la ligne d'arrivée de la piste du concurrent
    ''' (canal 2 pour la piste 2, 0 sinon), ou un canal standard marqué CompterTour.
    ''' </summary>
    Public Function EstCanalStandard(ByVal MonCanal As CanalChronometrage, ByVal Piste As Integer) As Boolean
        If MonCanalChronometrage(If(Piste = 2, 2, 0)).EstEgal(MonCanal) Then Return True
        For Each CanalStandard As CanalChronometrage In MonCanalChronometrage
            If CanalStandard.CompterTour AndAlso CanalStandard.EstEgal(MonCanal) Then Return True
        Next
        Return False
    End Function

    ''' <summary>
    ''' Index dans MesCanauxSecteur1 du secteur actif qui se termine sur ce canal, -1 sinon.
    ''' </summary>
    Public Function ObtenirNumSecteur(ByVal MonCanal As CanalChronometrage) As Integer
        For i As Integer = 0 To MesCanauxSecteur1.Length - 1
            If MesCanauxSecteur1(i).EstCanalActif AndAlso MesCanauxSecteur1(i).CanalFin.EstEgal(MonCanal) Then Return i
        Next
        Return -1
    End Function

    ''' <summary>
    ''' Liste, sans doublon, des canaux des secteurs actifs (début puis fin, secteurs 1 puis 2) :
    ''' le canal de rang k a la colonne Info&lt;k+1&gt;.
    ''' </summary>
    Public Sub CreerCacheCanaux()
        _CacheCanaux = New List(Of CanalChronometrage)
        For Each MesSecteurs As CanalSecteur() In {MesCanauxSecteur1, MesCanauxSecteur2}
            For Each MonSecteur As CanalSecteur In MesSecteurs
                If MonSecteur.EstCanalActif Then
                    For Each MonCanal As CanalChronometrage In {MonSecteur.CanalDebut, MonSecteur.CanalFin}
                        If Not _CacheCanaux.Exists(Function(c) c.EstEgal(MonCanal)) AndAlso _CacheCanaux.Count < Constantes.NB_CHAMPS_INFO - 1 Then _CacheCanaux.Add(MonCanal)
                    Next
                End If
            Next
        Next
    End Sub

    ''' <summary>
    ''' Numéro de la colonne Info qui garde le temps cumulé de ce canal, -1 si le canal n'est pas
    ''' celui d'un secteur.
    ''' </summary>
    Public Function ObtenirNumInfo(ByVal MonCanal As CanalChronometrage) As Integer
        If _CacheCanaux Is Nothing Then CreerCacheCanaux()
        Dim Index As Integer = _CacheCanaux.FindIndex(Function(c) c.EstEgal(MonCanal))
        Return If(Index = -1, -1, Index + 1)
    End Function

    ''' <summary>
    ''' Numéro de la colonne Info de la fin du secteur NumSecteur (base 0), -1 sans secteur actif.
    ''' </summary>
    Public Function ObtenirNumInfoMAC3(ByVal NumSecteur As Integer) As Integer
        If NumSecteur < 0 OrElse NumSecteur >= MesCanauxSecteur1.Length OrElse Not MesCanauxSecteur1(NumSecteur).EstCanalActif Then Return -1
        Return ObtenirNumInfo(MesCanauxSecteur1(NumSecteur).CanalFin)
    End Function
End Class
