' Sends race standings over UDP as text frames that open with "<", close with ">" and separate
' fields with tabs, the fields being chosen by column templates. The constructor opens a
' UdpClient, builds a destination endpoint for the standings stream and for the passage stream
' only when each is enabled, and loads six column templates from XML files. ChargerModeleColonne
' reloads those templates from the application settings. EnvoiClassement sends a header frame of
' column names, then one frame per visible competitor in position order, plus a passage frame for
' each competitor flagged with a new passage. FermeConnexion closes the client, after which IsOpen
' reports False.
Option Strict On
Option Explicit On
Imports System.Text
Imports System.Net
Imports System.Net.Sockets
Imports Syvivex.MyTrace

Public Class ClassementBroadcasting

#Region "Attribut"
    Private MonClientUDP As UdpClient
    ''' <summary>
    ''' Set True only once both endpoints are built; any exception later in the constructor,
    ''' including a template read failure, resets it to False and closes the client.
    ''' </summary>
    Private PortUDPConnect As Boolean
    Private Buffer As StringBuilder
    Private RemoteIPClassement As IPEndPoint
    Private RemoteIPPassage As IPEndPoint
    Private ModeleColonnesMT() As DataGridViewConcurrent.PoliceTexte
    Private ModeleColonnesMT3() As DataGridViewConcurrent.PoliceTexte
    Private ModeleColonnesNT() As DataGridViewConcurrent.PoliceTexte
    Private ModeleColonnesDistance() As DataGridViewConcurrent.PoliceTexte
    Private ModeleColonnesChampionnat() As DataGridViewConcurrent.PoliceTexte
    Private ModeleColonnesPassage() As DataGridViewConcurrent.PoliceTexte
    Const DebutTrame As Char = "<"c
    Const FinTrame As Char = ">"c
#End Region

#Region "Propriétés"
    Public ReadOnly Property IsOpen() As Boolean
        Get
            ' Both conditions are needed: FermeConnexion clears the client but leaves this flag
            ' untouched.
            Return (Not MonClientUDP Is Nothing) AndAlso PortUDPConnect
        End Get
    End Property
#End Region

#Region "Méthode"

    ''' <summary>
    ''' Reads template names from the FormDemarrage settings, not from the Broadcasting object given
    ''' to the constructor, and leaves the client and endpoints unchanged.
    ''' </summary>
    Public Sub ChargerModeleColonne()
        ' Lecture modèle des colonnes à broadcaster
        ModeleColonnesMT = Broadcasting.LireModeleColonneBroadcasting(Constantes.REPERTOIRE_MODELE_BROADCASTING_MT + "\" + FormDemarrage.MySettings.BroadCast.ModelesBroadcastingMTParDefaut + ".xml")
        ModeleColonnesMT3 = Broadcasting.LireModeleColonneBroadcasting(Constantes.REPERTOIRE_MODELE_BROADCASTING_MT3 + "\" + FormDemarrage.MySettings.BroadCast.ModelesBroadcastingMT3ParDefaut + ".xml")
        ModeleColonnesNT = Broadcasting.LireModeleColonneBroadcasting(Constantes.REPERTOIRE_MODELE_BROADCASTING_NT + "\" + FormDemarrage.MySettings.BroadCast.ModelesBroadcastingNTParDefaut + ".xml")
        ModeleColonnesDistance = Broadcasting.LireModeleColonneBroadcasting(Constantes.REPERTOIRE_MODELE_BROADCASTING_DISTANCE + "\" + FormDemarrage.MySettings.BroadCast.ModelesBroadcastingDistanceParDefaut + ".xml")
        ModeleColonnesChampionnat = Broadcasting.LireModeleColonneBroadcasting(Constantes.REPERTOIRE_MODELE_BROADCASTING_CHAMPIONNAT + "\" + FormDemarrage.MySettings.BroadCast.ModelesBroadcastingChampionshipParDefaut + ".xml")
        ModeleColonnesPassage = Broadcasting.LireModeleColonneBroadcasting(Constantes.REPERTOIRE_MODELE_BROADCASTING_PASSAGES + "\" + FormDemarrage.MySettings.BroadCast.ModelesBroadcastingPassageParDefaut + ".xml")
    End Sub

    Public Sub New(ByVal MonBroadCast As Broadcasting)
        ' A malformed address makes IPAddress.Parse throw a FormatException, which the general
        ' Catch handles, leaving the object closed.
        Try
            Buffer = New StringBuilder
            MonClientUDP = New UdpClient
            ' A disabled stream leaves its endpoint Nothing, and EnvoiClassement then skips every
            ' frame for that stream.
            If MonBroadCast.ActiverBroadcastingClassement Then
                RemoteIPClassement = New IPEndPoint(IPAddress.Parse(MonBroadCast.AdresseIpBroadcastingClassement), MonBroadCast.PortDestinationBroadcastingClassement)
            Else
                RemoteIPClassement = Nothing
            End If

            If MonBroadCast.ActiverBroadcastingPassage Then
                RemoteIPPassage = New IPEndPoint(IPAddress.Parse(MonBroadCast.AdresseIpBroadcastingPassage), MonBroadCast.PortDestinationBroadcastingPassage)
            Else
                RemoteIPPassage = Nothing
            End If

            PortUDPConnect = True

            ' Lecture modèle des colonnes à broadcaster
            ModeleColonnesMT = Broadcasting.LireModeleColonneBroadcasting(Constantes.REPERTOIRE_MODELE_BROADCASTING_MT + "\" + MonBroadCast.ModelesBroadcastingMTParDefaut + ".xml")
            ModeleColonnesMT3 = Broadcasting.LireModeleColonneBroadcasting(Constantes.REPERTOIRE_MODELE_BROADCASTING_MT3 + "\" + MonBroadCast.ModelesBroadcastingMT3ParDefaut + ".xml")
            ModeleColonnesNT = Broadcasting.LireModeleColonneBroadcasting(Constantes.REPERTOIRE_MODELE_BROADCASTING_NT + "\" + MonBroadCast.ModelesBroadcastingNTParDefaut + ".xml")
            ModeleColonnesDistance = Broadcasting.LireModeleColonneBroadcasting(Constantes.REPERTOIRE_MODELE_BROADCASTING_DISTANCE + "\" + MonBroadCast.ModelesBroadcastingDistanceParDefaut + ".xml")
            ModeleColonnesChampionnat = Broadcasting.LireModeleColonneBroadcasting(Constantes.REPERTOIRE_MODELE_BROADCASTING_CHAMPIONNAT + "\" + MonBroadCast.ModelesBroadcastingChampionshipParDefaut + ".xml")
            ModeleColonnesPassage = Broadcasting.LireModeleColonneBroadcasting(Constantes.REPERTOIRE_MODELE_BROADCASTING_PASSAGES + "\" + MonBroadCast.ModelesBroadcastingPassageParDefaut + ".xml")
        Catch Ex As System.Net.Sockets.SocketException
            TraceApp.Ecrire(Ex)
            PortUDPConnect = False
            FermeConnexion()
        Catch Ex As Exception
            TraceApp.Ecrire(Ex)
            PortUDPConnect = False
            FermeConnexion()
        End Try
    End Sub

    Public Sub FermeConnexion()
        Try
            ' Clearing the reference means a second call does nothing and IsOpen becomes False.
            If Not MonClientUDP Is Nothing Then
                MonClientUDP.Close()
                MonClientUDP = Nothing
            End If
        Catch Ex As System.Net.Sockets.SocketException
            TraceApp.Ecrire(Ex)
        Catch ex As Exception
            TraceApp.Ecrire(ex)
        End Try
    End Sub

#Region "Classement"
    ''' <summary>
    ''' TypeClassement is matched against TypeCourse values; any other value, Points included,
    ''' selects the championship template.
    ''' </summary>
    Public Sub EnvoiClassement(ByVal MesConcurrents As Concurrents, ByVal TypeClassement As Integer)
        Dim TrameInit As StringBuilder
        Dim TrameConcurrent As StringBuilder
        Dim PolicePilote As DataGridViewConcurrent.PoliceTexte()
        Dim Sendbuf As Byte()
        Dim i As Integer, j As Integer
        Dim MonConcurrent() As DataSetElite.ConcurentsRow

        Try

            TrameInit = New StringBuilder
            TrameConcurrent = New StringBuilder

            ' Hidden competitors are filtered out and the rest sorted by Position, so frames go
            ' out in standings order.
            MonConcurrent = DirectCast(MesConcurrents.dtConcurrents.Select("StatutMasquer=False", "Position"), DataSetElite.ConcurentsRow())

            Select Case TypeClassement
                Case TypeCourse.MT
                    PolicePilote = ModeleColonnesMT
                Case TypeCourse.NT
                    PolicePilote = ModeleColonnesNT
                Case TypeCourse.Distance
                    PolicePilote = ModeleColonnesDistance
                Case TypeCourse.MT3
                    PolicePilote = ModeleColonnesMT3
                Case Else
                    PolicePilote = ModeleColonnesChampionnat
            End Select

            ' The header frame lists the template's column names so the receiver can map later
            ' fields.
            If Not RemoteIPClassement Is Nothing Then

                TrameInit = TrameInit.Append(DebutTrame)

                For j = 0 To PolicePilote.Length - 1
                    TrameInit = TrameInit.Append(PolicePilote(j).NomColonne + Microsoft.VisualBasic.ControlChars.Tab)
                Next

                ' For Points the trailing tab stays as a separator before "Points>"; otherwise the
                ' last tab is overwritten by ">". With columns Position and Nom this gives
                ' "<Position\tNom\tPoints>" or "<Position\tNom>".
                If TypeClassement = TypeCourse.Points Then
                    TrameInit = TrameInit.Append("Points" + FinTrame)
                Else
                    TrameInit(TrameInit.Length - 1) = FinTrame
                End If

                ' Each frame is encoded with Encoding.Default and sent as a single datagram.
                Sendbuf = Encoding.Default.GetBytes(TrameInit.ToString)
                MonClientUDP.Send(Sendbuf, Sendbuf.Length, RemoteIPClassement)

            End If

            For i = 0 To MonConcurrent.Length - 1

                If Not RemoteIPClassement Is Nothing Then

                    ' The same builder is emptied and reused for every competitor's frame.
                    TrameInit = TrameInit.Remove(0, TrameInit.Length)

                    TrameInit = TrameInit.Append(DebutTrame)

                    For j = 0 To PolicePilote.Length - 1
                        ' Each template's NomColonne must name a column of the concurrents table,
                        ' otherwise Item throws and the remaining frames are not sent; a DBNull
                        ' value becomes an empty field.
                        TrameInit = TrameInit.Append(MonConcurrent(i).Item(PolicePilote(j).NomColonne).ToString + Microsoft.VisualBasic.ControlChars.Tab)
                    Next

                    If TypeClassement = TypeCourse.Points Then
                        ' Points use the "0.0" format, so 12 is sent as "12.0", with the current
                        ' culture's decimal separator.
                        TrameInit = TrameInit.Append(MonConcurrent(i).Points.ToString("0.0") + FinTrame)
                    Else
                        TrameInit(TrameInit.Length - 1) = FinTrame
                    End If

                    Sendbuf = Encoding.Default.GetBytes(TrameInit.ToString)
                    MonClientUDP.Send(Sendbuf, Sendbuf.Length, RemoteIPClassement)

                End If

                ' The passage stream is independent of the standings stream and is sent even when
                ' the standings endpoint is Nothing.
                If Not RemoteIPPassage Is Nothing Then

                    ' Only rows flagged NouveauPassage produce a passage frame; the flag is read
                    ' here but not reset.
                    If MonConcurrent(i).NouveauPassage Then

                        TrameConcurrent = TrameConcurrent.Remove(0, TrameConcurrent.Length)

                        TrameConcurrent = TrameConcurrent.Append(DebutTrame)

                        For j = 0 To ModeleColonnesPassage.Length - 1
                            TrameConcurrent = TrameConcurrent.Append(MonConcurrent(i).Item(ModeleColonnesPassage(j).NomColonne).ToString + Microsoft.VisualBasic.ControlChars.Tab)
                        Next
                        ' Passage frames always end by overwriting the last tab, with no Points
                        ' field.
                        TrameConcurrent(TrameConcurrent.Length - 1) = FinTrame

                        Sendbuf = Encoding.Default.GetBytes(TrameConcurrent.ToString)
                        MonClientUDP.Send(Sendbuf, Sendbuf.Length, RemoteIPPassage)

                    End If

                End If

            Next

        Catch ex As Exception
            ' Any failure, including a Send after FermeConnexion has cleared the client, is logged
            ' and ends the loop; datagrams already sent stay sent.
            TraceApp.Ecrire(ex)
        End Try
    End Sub

#End Region

#End Region

End Class
