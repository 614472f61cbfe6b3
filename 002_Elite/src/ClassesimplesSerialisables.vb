' Holds configuration classes for timing devices and the channels they report on. Chronometres
' keeps nine Chronometre device settings with one active-channel bitmask per device, and turns a
' device index plus channel number into a display name chosen by that device's protocol.
' CanalChronometrage names one channel on one device, and CanalSecteur pairs a start and an end
' channel to bound a sector. Every class has a parameterless constructor and public fields, the
' shape XmlSerializer works with, and a Clone that copies field by field, cloning nested objects
' too. A device index of 255 marks a channel bound to no device.
Imports System.Xml.Serialization

Public Class CanalChronometrage

    ''' <summary>
    ''' Canal 255 = canal horaire
    ''' Canal = Canal sur cette disvision)
    ''' </summary>
    Public Const CANAL_HORAIRE As Byte = 255
    ''' <summary>
    ''' Same value as CANAL_HORAIRE, but this one is compared with IndexChronometre, not Canal: a
    ''' device index of 255 means the channel is bound to no device, which
    ''' CanalSecteur.EstCanalActif tests.
    ''' </summary>
    Public Const AUCUN_CHRONOMETRE As Byte = 255
    Public CompterTour As Boolean
    Public Canal As Byte
    Public IndexChronometre As Byte

    Public Sub New()
        ' A default instance is unbound, so a freshly built CanalSecteur reports itself inactive
        ' until both ends get a real device index.
        Me.IndexChronometre = CanalChronometrage.AUCUN_CHRONOMETRE
        Me.Canal = 0
        Me.CompterTour = False
    End Sub

    Public Sub New(ByVal IndexChronometre As Byte, ByVal Canal As Byte)
        Me.Canal = Canal
        Me.IndexChronometre = IndexChronometre
        Me.CompterTour = False
    End Sub

    Public Sub New(ByVal IndexChronometre As Byte, ByVal Canal As Byte, ByVal CompterTour As Boolean)
        Me.Canal = Canal
        Me.IndexChronometre = IndexChronometre
        Me.CompterTour = CompterTour
    End Sub

    Public Function Clone() As CanalChronometrage
        Dim NouveauCanalChronometrage As New CanalChronometrage

        NouveauCanalChronometrage.Canal = Me.Canal
        NouveauCanalChronometrage.IndexChronometre = Me.IndexChronometre
        NouveauCanalChronometrage.CompterTour = Me.CompterTour

        Return NouveauCanalChronometrage
    End Function

    ''' <summary>
    ''' Equality looks only at device index and channel, so two instances that differ only in
    ''' CompterTour count as equal.
    ''' </summary>
    Public Function EstEgal(ByVal MonCanalChronometrage As CanalChronometrage) As Boolean
        If Me.IndexChronometre = MonCanalChronometrage.IndexChronometre AndAlso Me.Canal = MonCanalChronometrage.Canal Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Fits the Comparison(Of CanalChronometrage) shape, so it can be handed to List.Sort; orders
    ''' by device index, then channel, e.g. (0,5) before (1,2) before (1,3), and unbound channels
    ''' (index 255) sort after all bound ones.
    ''' </summary>
    Shared Function Comparer(MonCanalChronometrage1 As CanalChronometrage, MonCanalChronometrage2 As CanalChronometrage) As Integer

        'Tri par index chronometre
        If MonCanalChronometrage1.IndexChronometre < MonCanalChronometrage2.IndexChronometre Then
            Return -1
        ElseIf MonCanalChronometrage1.IndexChronometre > MonCanalChronometrage2.IndexChronometre Then
            Return +1
        Else
            'Index chronometre identique donc tri par canal (canal0=>è32)
            If MonCanalChronometrage1.Canal < MonCanalChronometrage2.Canal Then
                Return -1
            ElseIf MonCanalChronometrage1.Canal > MonCanalChronometrage2.Canal Then
                Return +1
            Else
                Return 0
            End If
        End If
    End Function

End Class

Public Class CanalSecteur

    Public CanalDebut As CanalChronometrage
    Public CanalFin As CanalChronometrage
    Public TempsIdeal As Boolean
    Public Oled As Boolean
    Public Distance As Integer

    Public Sub New()
        Me.CanalDebut = New Elite.CanalChronometrage
        Me.CanalFin = New Elite.CanalChronometrage
        Me.Distance = 0
        Me.TempsIdeal = False
        Me.Oled = False
    End Sub

    Public Function Clone() As CanalSecteur
        Dim NouveauCanalSecteur As New CanalSecteur

        ' The nested channels are cloned too, so editing the copy's ends leaves the original
        ' sector untouched.
        NouveauCanalSecteur.CanalDebut = Me.CanalDebut.Clone
        NouveauCanalSecteur.CanalFin = Me.CanalFin.Clone
        NouveauCanalSecteur.TempsIdeal = Me.TempsIdeal
        NouveauCanalSecteur.Oled = Me.Oled
        NouveauCanalSecteur.Distance = Me.Distance

        Clone = NouveauCanalSecteur
    End Function

    ''' <summary>
    ''' True only when both ends are bound to a device; channel numbers and the other flags play no
    ''' part.
    ''' </summary>
    Function EstCanalActif() As Boolean
        If Me.CanalDebut.IndexChronometre <> CanalChronometrage.AUCUN_CHRONOMETRE AndAlso
            Me.CanalFin.IndexChronometre <> CanalChronometrage.AUCUN_CHRONOMETRE Then
            Return True
        Else
            Return False
        End If

    End Function

End Class

Public Class Chronometres

    Public MonChronometre() As Chronometre
    Public Const NB_CHRONOMETRES As Integer = 9
    Public Const NB_CANAUX_MAX As Integer = 16
    ''' <summary>
    ''' 2 ^ 18 - 1 = 262143 sets the low 18 bits, the same count as the Syvivex channel names
    ''' (STA, BOX and the 16 B channels).
    ''' </summary>
    Public Const TOUS_CANAUX_ACTIFS As Integer = 2 ^ 18 - 1
    ''' <summary>
    ''' One bitmask per device, parallel to MonChronometre and indexed the same way.
    ''' </summary>
    Public CanauxActifs() As Integer

    Public Sub New()
        ' ReDim takes an upper bound, so both arrays get NB_CHRONOMETRES elements, indexes 0 to 8.
        ReDim MonChronometre(NB_CHRONOMETRES - 1)
        ReDim CanauxActifs(NB_CHRONOMETRES - 1)

        For i As Integer = 0 To MonChronometre.Length - 1
            MonChronometre(i) = New Chronometre
            CanauxActifs(i) = TOUS_CANAUX_ACTIFS
        Next
    End Sub

    Public Function Clone() As Chronometres
        Dim NouveauChronometres As New Chronometres

        ' The new instance holds NB_CHRONOMETRES entries, so these loops assume Me's arrays are no
        ' longer than that.
        For i As Integer = 0 To MonChronometre.Length - 1
            NouveauChronometres.MonChronometre(i) = Me.MonChronometre(i).Clone
        Next

        For i As Integer = 0 To CanauxActifs.Length - 1
            NouveauChronometres.CanauxActifs(i) = Me.CanauxActifs(i)
        Next

        Return NouveauChronometres
    End Function

    ''' <summary>
    ''' IndexChronometre must be a valid index into MonChronometre (0 to 8), because the device's
    ''' protocol decides the naming.
    ''' </summary>
    Function ObtenirNomCanal(ByVal IndexChronometre As Byte, ByVal Canal As Byte) As String
        ObtenirNomCanal = " "

        ' The Byte converts to Boolean, so channel 0 skips all naming and the result stays a
        ' single space.
        If Canal Then
            Select Case Me.MonChronometre(IndexChronometre).Protocole
                Case Chronometre.EnumProtocoleChronometre.SyvivexV1, Chronometre.EnumProtocoleChronometre.SyvivexV2, Chronometre.EnumProtocoleChronometre.SyvivexV3, Chronometre.EnumProtocoleChronometre.SyvivexFFM
                    If Canal = 1 Then
                        ObtenirNomCanal = "STA"
                    ElseIf Canal = 2 Then
                        ObtenirNomCanal = "BOX"
                    Else
                        ' Syvivex channels after STA and BOX are numbered from B01, so
                        ' channel 3 gives "B01" and channel 18 gives "B16".
                        ObtenirNomCanal = "B" & (Canal - 2).ToString("00")
                    End If

                Case Else
                    ' Protocols outside the first four show the bare number, e.g. channel 4 gives
                    ' "4".
                    ObtenirNomCanal = Canal.ToString
            End Select
        End If

    End Function

    ''' <summary>
    ''' Names come in channel order from channel 1, so element k matches what ObtenirNomCanal gives
    ''' for channel k+1: 18 names for protocols 0 to 3 (one per mask bit), 8 for protocols 5 and 6,
    ''' and one for the rest.
    ''' </summary>
    Function ObtenirNomsCanaux(ByVal IndexChronometre As Byte) As String()
        Dim ListeNomsCanaux As New List(Of String)

        Select Case Me.MonChronometre(IndexChronometre).Protocole
            Case Chronometre.EnumProtocoleChronometre.SyvivexV1, Chronometre.EnumProtocoleChronometre.SyvivexV2, Chronometre.EnumProtocoleChronometre.SyvivexV3, Chronometre.EnumProtocoleChronometre.SyvivexFFM
                ListeNomsCanaux.Add("STA")
                ListeNomsCanaux.Add("BOX")
                For i As Integer = 1 To NB_CANAUX_MAX
                    ListeNomsCanaux.Add("B" & i.ToString("00"))
                Next

            Case Chronometre.EnumProtocoleChronometre.TagHeuerCP520, Chronometre.EnumProtocoleChronometre.TagHeuerCP540
                For i As Integer = 1 To 8
                    ListeNomsCanaux.Add(i.ToString)
                Next

            Case Else
                ' This loop runs once, so these protocols offer only channel "1".
                For i As Integer = 1 To 1
                    ListeNomsCanaux.Add(i.ToString)
                Next

        End Select
        Return ListeNomsCanaux.ToArray
    End Function

End Class

Public Class Chronometre

    Public ActiverChronometre As Boolean
    Public UtiliserPortCom As Boolean
    Public PortCom As String
    Public AdresseIp As String
    ''' <summary>
    ''' [2008]
    ''' </summary>
    Public PortDistant As Integer
    ''' <summary>
    ''' [2008]
    ''' </summary>
    Public PortLocal As Integer
    Public Protocole As EnumProtocoleChronometre
    Public PassageIdentifieTranspondeur As Boolean
    ''' <summary>
    ''' Labels follow the enum values 0 to 7, so ListeProtocole(CInt(Protocole)) gives a device's
    ''' label; adding a protocol needs both updated in step. XmlIgnore keeps the list out of a
    ''' device's saved settings.
    ''' </summary>
    <XmlIgnore()> Public Shared ListeProtocole As String() = New String() {"Syvivex v1 (2000)", "Syvivex v2 (2003)", "Syvivex v3 (2009)", "Syvivex FFM", "AMB Tranx", "TAG Heuer CP 520", "TAG Heuer CP 540 / HL 440", "Syvivex Distant RFID"}

    ''' <summary>
    ''' A new device starts disabled, on serial port COM1 with protocol value 2, and uses the same
    ''' number for its local and remote ports.
    ''' </summary>
    Public Sub New()
        Me.ActiverChronometre = False
        Me.UtiliserPortCom = True
        Me.PortCom = "COM1"
        Me.AdresseIp = "192.168.0.10"
        Me.PortLocal = 2008
        Me.PortDistant = 2008
        Me.Protocole = EnumProtocoleChronometre.SyvivexV3
        Me.PassageIdentifieTranspondeur = False
    End Sub


    ''' <summary>
    ''' Every field is a value type or an immutable String, so this field copy is fully independent
    ''' of the original.
    ''' </summary>
    Public Function Clone() As Chronometre
        Dim NouveauChronometre As New Chronometre

        NouveauChronometre.ActiverChronometre = Me.ActiverChronometre
        NouveauChronometre.UtiliserPortCom = Me.UtiliserPortCom
        NouveauChronometre.PortCom = Me.PortCom
        NouveauChronometre.AdresseIp = Me.AdresseIp
        NouveauChronometre.PortLocal = Me.PortLocal
        NouveauChronometre.PortDistant = Me.PortDistant
        NouveauChronometre.Protocole = Me.Protocole
        NouveauChronometre.PassageIdentifieTranspondeur = Me.PassageIdentifieTranspondeur

        Return NouveauChronometre
    End Function

    Public Enum EnumProtocoleChronometre
        SyvivexV1 = 0
        SyvivexV2 = 1
        SyvivexV3 = 2
        SyvivexFFM = 3
        AmbTranx = 4
        TagHeuerCP520 = 5
        TagHeuerCP540 = 6
        SyvivexDistantRFID = 7
    End Enum

End Class
