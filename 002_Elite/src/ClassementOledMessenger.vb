Imports System.Net
Imports System.Net.Sockets
Imports System.Text
Imports Syvivex.MyTrace

''' <summary>
''' Envoi en UDP, vers le récepteur OLED Messenger (Settings.AdresseIpOledMessenger et
''' PortOledMessenger), de la position de chaque concurrent à son afficheur embarqué et des
''' drapeaux de la course à tous les afficheurs.
''' </summary>
''' <remarks>
''' Trame (format propre à Elite) : un datagramme par trame, texte Windows-1252 entre STX (02) et
''' ETX (03), champs séparés par TAB (09) :
'''   STX type TAB adresse TAB code TAB luminosité TAB texte 1 TAB texte 2 ETX
''' - type : P (position d'un concurrent) ou D (drapeau).
''' - adresse : afficheur destinataire, 0 à 65534 (le numéro du concurrent) ; 65535 = tous.
''' - code : pour D, le code drapeau de AfficheurEmbarque.EnumCouleur (GreenFlag 16, RedFlag 32,
'''   FullYellow 48, SafetyCar 49 ; un secteur jaune est envoyé avec la couleur Jaune, 3) ; pour P,
'''   la couleur de la catégorie du concurrent (EnumCouleur 0 à 7, AfficheurEmbarque.ObtenirCouleur).
''' - luminosité : AfficheurEmbarque.Luminosite (1 à 13, 0 = inchangée).
''' - texte 1, texte 2 : pour P, la position (générale ou dans la catégorie selon
'''   AfficheurEmbarque.PositionGlobale) puis le meilleur tour (classement au meilleur tour) ou le
'''   nombre de tours (autres classements) ; pour D, les textes donnés par l'appelant.
''' Exemple : STX "P" TAB "12" TAB "1" TAB "0" TAB "3" TAB "1:02.345" ETX.
''' </remarks>
Public Class ClassementOledMessenger

#Region "Enumérations et constantes"

    Public Enum TypeTrame
        Position
        DrapeauVert
        DrapeauJaune
        DrapeauRouge
        SafetyCar
        SecteurJaune
    End Enum

    ''' <summary>
    ''' Adresse qui désigne tous les afficheurs.
    ''' </summary>
    Public Const ADRESSE_TOUS As Integer = 65535

    Private Const STX As Char = Chr(2)
    Private Const ETX As Char = Chr(3)
    Private Const SEPARATEUR As Char = Chr(9)

#End Region

#Region "Variables"

    Private _MonClientUdp As UdpClient
    Private _MonDestinataire As IPEndPoint
    Private _MonEncoding As Encoding
    Private _MonAfficheurEmbarque As AfficheurEmbarque
    ' Dernière trame de position envoyée à chaque afficheur
    Private _DernieresTrames As New Dictionary(Of Integer, String)
    Private _MonObjetLock As New Object

#End Region

#Region "Propriétés"

    ''' <summary>
    ''' Réglages des afficheurs embarqués : position générale ou par catégorie, couleur par
    ''' catégorie, luminosité.
    ''' </summary>
    Public Property MonAfficheurEmbarque As AfficheurEmbarque
        Get
            Return _MonAfficheurEmbarque
        End Get
        Set(ByVal value As AfficheurEmbarque)
            SyncLock _MonObjetLock
                _MonAfficheurEmbarque = If(value, New AfficheurEmbarque)
                ' Les couleurs ou la luminosité ont pu changer : tout sera renvoyé
                _DernieresTrames.Clear()
            End SyncLock
        End Set
    End Property

#End Region

#Region "Constructeur et connexion"

    ''' <summary>
    ''' Prepares the sending to AdresseIp:Port; an invalid address is logged and nothing is sent.
    ''' </summary>
    Public Sub New(ByVal AdresseIp As String, ByVal Port As Integer, Optional ByVal MonAfficheurEmbarque As AfficheurEmbarque = Nothing)
        Me.MonAfficheurEmbarque = MonAfficheurEmbarque
        Try
            _MonEncoding = Encoding.GetEncoding(1252)
        Catch ex As Exception
            _MonEncoding = Encoding.ASCII
        End Try
        Try
            _MonDestinataire = New IPEndPoint(IPAddress.Parse(AdresseIp), Port)
            _MonClientUdp = New UdpClient()
        Catch ex As Exception
            TraceApp.Ecrire(ex)
            FermerConnexion()
        End Try
    End Sub

    Public Sub FermerConnexion()
        SyncLock _MonObjetLock
            If _MonClientUdp IsNot Nothing Then
                _MonClientUdp.Close()
                _MonClientUdp = Nothing
            End If
        End SyncLock
    End Sub

#End Region

#Region "Envoi"

    ''' <summary>
    ''' Sends each visible competitor (numbered 0 to 65534, safety cars excluded) its position to its
    ''' on-board display. With Initialisation every display is sent; otherwise only those whose
    ''' frame changed since the last sending.
    ''' </summary>
    Public Sub EnvoiClassement(ByVal MesConcurrents As Concurrents, ByVal MaCourse As Course, ByVal MonDossier As Dossier, ByVal Initialisation As Boolean)
        ' MonDossier est reçu des appelants avec la course ; les réglages des afficheurs sont ceux de
        ' MonAfficheurEmbarque.
        If MesConcurrents Is Nothing OrElse MaCourse Is Nothing Then Exit Sub
        Try
            SyncLock _MonObjetLock
                If Initialisation Then _DernieresTrames.Clear()

                For Each MonConcurrent As DataSetElite.ConcurentsRow In MesConcurrents.dtConcurrents.Select("StatutMasquer=False AND Numero NOT LIKE 'SC*'", "Position")
                    Dim Adresse As Integer
                    If Not Integer.TryParse(MonConcurrent.Numero, Adresse) OrElse Adresse < 0 OrElse Adresse >= ADRESSE_TOUS Then Continue For

                    Dim Position As Integer = If(_MonAfficheurEmbarque.PositionGlobale, MonConcurrent.Position, MonConcurrent.PositionCategorie)
                    Dim Texte2 As String
                    If MaCourse.TypeClassement = Constantes.TypeClassement.MT Then
                        If MonConcurrent.MeilleurTour <= 0 OrElse MonConcurrent.MeilleurTour = Constantes.TEMPS_MAX Then
                            Texte2 = ""
                        Else
                            Texte2 = ConversionHeure.FromMillseconde(MonConcurrent.MeilleurTour, ConversionHeure.AfficherFormat.SansLesZeros, MaCourse.PrecisionTemps)
                        End If
                    Else
                        Texte2 = CInt(MonConcurrent.TotalNbTour).ToString
                    End If

                    Dim Trame As String = ConstruireTrame("P", Adresse, _MonAfficheurEmbarque.ObtenirCouleur(MonConcurrent.Categorie), If(Position > 0, Position.ToString, ""), Texte2)
                    Dim Precedente As String = Nothing
                    If Not _DernieresTrames.TryGetValue(Adresse, Precedente) OrElse Precedente <> Trame Then
                        _DernieresTrames(Adresse) = Trame
                        Envoyer(Trame)
                    End If
                Next
            End SyncLock
        Catch ex As Exception
            TraceApp.Ecrire(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Sends one frame to the display at Adresse (65535: all displays). Flag frames carry the flag
    ''' code of AfficheurEmbarque.EnumCouleur; a Position frame carries the colour of no category.
    ''' </summary>
    Public Sub EnvoyerTrame(ByVal Type As TypeTrame, ByVal Adresse As Integer, ByVal Texte1 As String, ByVal Texte2 As String)
        Dim Code As Integer
        Select Case Type
            Case TypeTrame.DrapeauVert
                Code = AfficheurEmbarque.EnumCouleur.GreenFlag
            Case TypeTrame.DrapeauJaune
                Code = AfficheurEmbarque.EnumCouleur.FullYellow
            Case TypeTrame.DrapeauRouge
                Code = AfficheurEmbarque.EnumCouleur.RedFlag
            Case TypeTrame.SafetyCar
                Code = AfficheurEmbarque.EnumCouleur.SafetyCar
            Case TypeTrame.SecteurJaune
                Code = AfficheurEmbarque.EnumCouleur.Jaune
            Case Else
                Code = _MonAfficheurEmbarque.CouleurDefaut
        End Select
        SyncLock _MonObjetLock
            Envoyer(ConstruireTrame(If(Type = TypeTrame.Position, "P", "D"), Adresse, Code, Texte1, Texte2))
        End SyncLock
    End Sub

    Private Function ConstruireTrame(ByVal Type As String, ByVal Adresse As Integer, ByVal Code As Integer, ByVal Texte1 As String, ByVal Texte2 As String) As String
        Return STX & String.Join(SEPARATEUR, {Type, Adresse.ToString, Code.ToString, _MonAfficheurEmbarque.Luminosite.ToString, Nettoyer(Texte1), Nettoyer(Texte2)}) & ETX
    End Function

    Private Shared Function Nettoyer(ByVal Texte As String) As String
        If Texte Is Nothing Then Return ""
        Return Texte.Replace(SEPARATEUR, " "c).Replace(STX, " "c).Replace(ETX, " "c)
    End Function

    Private Sub Envoyer(ByVal Trame As String)
        If _MonClientUdp Is Nothing Then Exit Sub
        Try
            Dim Donnees As Byte() = _MonEncoding.GetBytes(Trame)
            _MonClientUdp.Send(Donnees, Donnees.Length, _MonDestinataire)
        Catch ex As Exception
            TraceApp.Ecrire(ex)
        End Try
    End Sub

#End Region

End Class
