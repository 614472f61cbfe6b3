Imports System.IO
Imports System.Net

''' <summary>
''' Téléchargement HTTP d'une liste de fichiers sur un thread de travail, sur le modèle de la
''' classe FTP d'Elite. Les événements sont levés sur ce thread.
''' </summary>
Public Class HTTP
#Region "Declaration de variables"
    Private MonThreadHTTP As System.Threading.Thread
    Private FichiersSource() As String
    Private FichiersDestination() As String
    ''' <summary>
    ''' Mis à True de l'extérieur pour arrêter le transfert, vérifié après chaque bloc. Une erreur de
    ''' téléchargement le met aussi à True, pour que rien d'incomplet ne soit installé.
    ''' </summary>
    Public AnnulerTransfert As Boolean
    Public TransfertEnCours As Boolean
    Public Event ProgressionTransfert(ByVal Pourcentage As Integer)
    Public Event TransfertTerminer()
    Private Const TAILLE_BUFFER As Integer = 4095  ' 4 Ko - 1
#End Region
#Region "Constructeurs"
    Public Sub New()
        Me.AnnulerTransfert = False
    End Sub
#End Region
#Region "Download de fichiers"
    ' Télécharge chaque adresse de FichiersSource dans le fichier de même rang de FichiersDestination
    Public Sub DownloadFichierHTTP(ByVal FichiersSource() As String, ByVal FichiersDestination() As String)
        Me.FichiersSource = FichiersSource
        Me.FichiersDestination = FichiersDestination
        Me.AnnulerTransfert = False
        Me.TransfertEnCours = True
        Me.MonThreadHTTP = New System.Threading.Thread(AddressOf ThreadDownloadFichierHTTP)
        Me.MonThreadHTTP.IsBackground = True
        Me.MonThreadHTTP.Start()
    End Sub
    Private Sub ThreadDownloadFichierHTTP()
        Dim Data(TAILLE_BUFFER) As Byte
        Dim Longeur As Integer
        Dim i As Integer
        Try
            For i = 0 To Me.FichiersSource.Length - 1
                Using Reponse As WebResponse = WebRequest.Create(Me.FichiersSource(i)).GetResponse,
                      StreamDeTransfert As Stream = Reponse.GetResponseStream,
                      FichierDestinationStream As New FileStream(Me.FichiersDestination(i), FileMode.Create)
                    Dim TailleFichier As Long = Reponse.ContentLength
                    Dim TailleTotaleRecu As Long = 0
                    Longeur = StreamDeTransfert.Read(Data, 0, Data.Length)
                    While Longeur <> 0
                        FichierDestinationStream.Write(Data, 0, Longeur)
                        TailleTotaleRecu += Longeur
                        ' Progression globale : fichiers terminés plus la part du fichier en cours
                        If TailleFichier > 0 Then
                            RaiseEvent ProgressionTransfert(CInt((i + Math.Min(1.0, TailleTotaleRecu / TailleFichier)) / Me.FichiersSource.Length * 100))
                        End If
                        If Me.AnnulerTransfert Then Exit For
                        Longeur = StreamDeTransfert.Read(Data, 0, Data.Length)
                    End While
                End Using
                RaiseEvent ProgressionTransfert(CInt((i + 1) / Me.FichiersSource.Length * 100))
            Next
        Catch ex As Exception
            Me.AnnulerTransfert = True
        Finally
            Me.TransfertEnCours = False
        End Try
        RaiseEvent TransfertTerminer()
    End Sub
#End Region
#Region "Fermeture"
    ' Arrête un transfert en cours. Appelée depuis TransfertTerminer, elle n'attend pas le thread,
    ' qui attend lui-même la fin du gestionnaire de l'événement.
    Public Sub FermeConnexion()
        If Me.TransfertEnCours Then Me.AnnulerTransfert = True
        Me.MonThreadHTTP = Nothing
    End Sub
#End Region
End Class
