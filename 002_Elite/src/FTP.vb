' Runs FTP operations against one server described by a ConnexionFTP: a connection test, an
' upload, a download and a directory listing, each on its own background thread. A public starter
' method copies its arguments into fields, resets AnnulerTransfert, sets TransfertEnCours to True
' and starts a thread. That thread builds each FTP command through GetFtpWebRequest and reports
' back only through events, which are raised on the worker thread and not on the caller's thread.
' The caller can set AnnulerTransfert during a transfer, and reads TransfertEnCours and
' TransfertReussi to follow the outcome. Uploads go to a ".tmp" name first and are renamed to the
' real name only after the whole file has been sent.
Imports System.Text
Imports System.Net
Imports System.IO
Imports Syvivex

Public Class FTP
    <Serializable()> _
    Public Structure ConnexionFTP
        Dim Hote As String
        Dim Port As Integer
        Dim RepertoireDestination As String
        Dim Utilisateur As String
        Dim MotDePasse As String
        Dim UtiliserModePassif As Boolean
        ''' <summary>
        ''' Seconds: GetFtpWebRequest multiplies it by 1000 for the request timeout and doubles that
        ''' result for the connection's maximum idle time, so 30 gives 30000 ms and 60000 ms.
        ''' </summary>
        Dim TimeOut As Integer
    End Structure
#Region "Declaration de variables"
    ''' <summary>
    ''' Each starter replaces this thread reference without checking whether the previous thread has
    ''' finished.
    ''' </summary>
    Private MonThreadFTP As System.Threading.Thread
    Private MaConfigFTP As ConnexionFTP
    ''' <summary>
    ''' These three fields are written by a public starter method and read by the worker thread it
    ''' starts, so starting another operation while one runs changes them under the running thread.
    ''' </summary>
    Private FichierSource As String
    Private FichierDestination As String
    Private KeepAlive As Boolean
    ''' <summary>
    ''' Reset to False by every starter. The upload, download and listing loops check it only after
    ''' each chunk, so setting it lets the chunk in progress finish first.
    ''' </summary>
    Public AnnulerTransfert As Boolean
    ''' <summary>
    ''' Set to True by every starter and back to False by the worker thread before its completion
    ''' event, except in the connection test, which clears it only after raising ResultatConnexion.
    ''' </summary>
    Public TransfertEnCours As Boolean
    ''' <summary>
    ''' Set by the last upload or download when TransfertTerminer is raised: True only when the
    ''' whole file reached its final name, so callers can tell a success from an error or a cancel.
    ''' </summary>
    Public TransfertReussi As Boolean
    Public Event ResultatConnexion(ByVal ConnexionReussi As Boolean, ByVal Message As String)
    Public Event ProgressionTransfert(ByVal Pourcentage As Integer)
    Public Event ListeFichierTerminer(ByVal ListeFichiers() As String)
    Public Event TransfertTerminer()
    ''' <summary>
    ''' Built once in the constructor, so changing the user or password needs a new FTP instance.
    ''' </summary>
    Private MonIdentification As NetworkCredential
    ''' <summary>
    ''' A VB array is declared by its upper bound, so a buffer sized with this constant holds 4096
    ''' bytes and each read moves at most 4096 bytes.
    ''' </summary>
    Private Const TAILLE_BUFFER As Integer = 4095  ' 4 Ko - 1
#End Region
#Region "Constructeurs"
    Public Sub New(ByVal MaConfigFTP As ConnexionFTP)
        Me.MaConfigFTP = MaConfigFTP
        Me.MonIdentification = New NetworkCredential(Me.MaConfigFTP.Utilisateur, Me.MaConfigFTP.MotDePasse)
        Me.AnnulerTransfert = False
    End Sub
#End Region
#Region "Fonctions Partagés"
    Private Function GetFtpWebRequest(ByVal PathDestination As String, ByVal KeepAlive As Boolean) As System.Net.FtpWebRequest
        Dim Resultat As FtpWebRequest = Nothing
        Resultat = HttpWebRequest.Create("ftp://" & Me.MaConfigFTP.Hote & ":" & Me.MaConfigFTP.Port.ToString & PathDestination)
        Resultat.Credentials = Me.MonIdentification
        Resultat.Timeout = Me.MaConfigFTP.TimeOut * 1000
        Resultat.UsePassive = Me.MaConfigFTP.UtiliserModePassif
        Resultat.KeepAlive = False
        Resultat.ConnectionGroupName = "MyGroupName"
        ' With a limit of one connection, commands that share this group and service point cannot
        ' run in parallel.
        Resultat.ServicePoint.ConnectionLimit = 1
        Resultat.ServicePoint.ConnectionLeaseTimeout = 0
        Resultat.ServicePoint.MaxIdleTime = Resultat.Timeout * 2
        Return Resultat
    End Function
#End Region
#Region "Teste de connexion"
    ''' <summary>
    ''' Returns before the test has run; the outcome arrives through ResultatConnexion.
    ''' </summary>
    Public Function TesterConnexionFTP() As Boolean
        Me.AnnulerTransfert = False
        Me.TransfertEnCours = True
        Me.MonThreadFTP = New System.Threading.Thread(AddressOf TesterConnexion)
        Me.MonThreadFTP.Start()
    End Function
    Private Sub TesterConnexion()
        Dim Demande As FtpWebRequest
        Dim Reponse As FtpWebResponse = Nothing
        Try
            MyTrace.TraceApp.Ecrire(TraceLevel.Info, "FTP ListDirectory")
            Demande = GetFtpWebRequest(Me.MaConfigFTP.RepertoireDestination, False)
            ' Any successful NLST reply on the destination directory counts as a working
            ' connection. A failure passes the exception message to ResultatConnexion with False.
            Demande.Method = "NLST"
            Reponse = Demande.GetResponse
            Reponse.Close()
            Reponse = Nothing
            RaiseEvent ResultatConnexion(True, "")
        Catch ex As Exception
            MyTrace.TraceApp.Ecrire(ex)
            RaiseEvent ResultatConnexion(False, ex.Message)
        Finally
            If Not Reponse Is Nothing Then
                Reponse.Close()
                Reponse = Nothing
            End If
            Me.TransfertEnCours = False
        End Try
    End Sub
#End Region
#Region "Upload de fichiers"
    Public Sub UploadFichierFTP(ByVal FichierSource As String, ByVal FichierDestination As String, ByVal KeepAlive As Boolean)
        Me.FichierSource = FichierSource
        Me.FichierDestination = FichierDestination
        Me.KeepAlive = KeepAlive
        Me.AnnulerTransfert = False
        Me.TransfertEnCours = True
        Me.TransfertReussi = False
        Me.MonThreadFTP = New System.Threading.Thread(AddressOf ThreadUploadFichierFTP)
        Me.MonThreadFTP.Start()
    End Sub
    ''' <summary>
    ''' Works in three phases. First a leftover ".tmp" is deleted, then the file is sent with STOR
    ''' to the ".tmp" name, and if that succeeded and was not cancelled, the existing destination is
    ''' deleted and the ".tmp" is renamed to it. A last DELE of the ".tmp" removes a partial upload
    ''' after a cancel, and after a successful rename it only logs. When the send fails,
    ''' ErreurUpload skips every later step, so neither a rename nor that cleanup is tried.
    ''' </summary>
    Private Sub ThreadUploadFichierFTP()
        Dim Requete As FtpWebRequest = Nothing
        Dim Reponse As FtpWebResponse = Nothing
        Dim FichierSourceStream As FileStream = Nothing
        Dim StreamAEnvoyer As Stream = Nothing
        Dim Data(TAILLE_BUFFER) As Byte
        Dim Longeur As Integer
        Dim TailleTotaleEnvoye As Long
        Dim ErreurUpload As Boolean
        Dim FichierDestinationTMP As String
        ErreurUpload = False
        FichierDestinationTMP = Me.FichierDestination + ".tmp"
        Try
            Requete = GetFtpWebRequest(Me.MaConfigFTP.RepertoireDestination & FichierDestinationTMP, True)
            ' This fails whenever no earlier ".tmp" exists, so the failure is logged only at
            ' Verbose level and otherwise ignored.
            Requete.Method = "DELE"
            Try
                Reponse = Requete.GetResponse
                Reponse.Close()
                Reponse = Nothing
            Catch exdel As Exception
                MyTrace.TraceApp.Ecrire(TraceLevel.Verbose, "FTP DeleteFile " & exdel.Message & vbCrLf & exdel.StackTrace)
            Finally
                If Not Reponse Is Nothing Then
                    Reponse.Close()
                    Reponse = Nothing
                End If
                If Not Requete Is Nothing Then Requete.ServicePoint.CloseConnectionGroup("MyGroupName")
                Requete = Nothing
            End Try
            Requete = GetFtpWebRequest(Me.MaConfigFTP.RepertoireDestination & FichierDestinationTMP, True)
            Requete.Method = "STOR"
            StreamAEnvoyer = Requete.GetRequestStream
            ' FileShare.ReadWrite lets the source be opened even while another process holds it
            ' open for writing.
            FichierSourceStream = New FileStream(Me.FichierSource, FileMode.Open, FileAccess.Read, FileShare.ReadWrite)
            Longeur = FichierSourceStream.Read(Data, 0, Data.Length)
            While Not Longeur = 0
                StreamAEnvoyer.Write(Data, 0, Longeur)
                TailleTotaleEnvoye += Longeur
                ' Long divided by Long gives a Double that VB rounds to Integer, so 2048 of
                ' 8192 bytes gives 25. An empty file raises no progress event.
                RaiseEvent ProgressionTransfert((TailleTotaleEnvoye / FichierSourceStream.Length * 100))
                If Me.AnnulerTransfert Then
                    Exit While
                End If
                Longeur = FichierSourceStream.Read(Data, 0, Data.Length)
            End While
            StreamAEnvoyer.Close()
            StreamAEnvoyer = Nothing
            ' Reading the response after closing the request stream waits for the server's reply
            ' to STOR, so a rejected upload throws here and is counted as an error. After a cancel
            ' this still completes, leaving the partial data stored under the ".tmp" name.
            Reponse = Requete.GetResponse
            Reponse.Close()
            Reponse = Nothing
        Catch ex_ As Threading.ThreadAbortException
        Catch ex As Exception
            MyTrace.TraceApp.Ecrire(TraceLevel.Info, "FTP UploadFile " & ex.Message & vbCrLf & ex.StackTrace)
            ErreurUpload = True
        Finally
            If Not StreamAEnvoyer Is Nothing Then StreamAEnvoyer.Close()
            If Not FichierSourceStream Is Nothing Then FichierSourceStream.Close()
            If Not Reponse Is Nothing Then
                Reponse.Close()
                Reponse = Nothing
            End If
            If Not Requete Is Nothing Then Requete.ServicePoint.CloseConnectionGroup("MyGroupName")
            Requete = Nothing
        End Try
        If Not ErreurUpload Then
            Try
                If Not Me.AnnulerTransfert Then
                    Requete = GetFtpWebRequest(Me.MaConfigFTP.RepertoireDestination & Me.FichierDestination, True)
                    ' The existing destination is removed before the rename. A failure, such as
                    ' the file not being there, is only logged and does not stop the rename.
                    Requete.Method = "DELE"
                    Try
                        Reponse = Requete.GetResponse
                        Reponse.Close()
                        Reponse = Nothing
                    Catch exdel As Exception
                        MyTrace.TraceApp.Ecrire(TraceLevel.Info, "FTP DeleteFile " & exdel.Message & vbCrLf & exdel.StackTrace)
                    Finally
                        If Not Reponse Is Nothing Then
                            Reponse.Close()
                            Reponse = Nothing
                        End If
                        If Not Requete Is Nothing Then Requete.ServicePoint.CloseConnectionGroup("MyGroupName")
                        Requete = Nothing
                    End Try
                    Requete = GetFtpWebRequest(Me.MaConfigFTP.RepertoireDestination & FichierDestinationTMP, Me.KeepAlive)
                    Requete.Method = "RENAME"
                    ' RenameTo is the bare file name, so the ".tmp" is renamed inside
                    ' RepertoireDestination. A failure is rethrown to the outer Catch, which logs
                    ' it, skips the ".tmp" deletion below and leaves TransfertReussi False.
                    Requete.RenameTo = Me.FichierDestination
                    Try
                        Reponse = Requete.GetResponse
                        Reponse.Close()
                        Reponse = Nothing
                        Me.TransfertReussi = True
                    Catch exren As Exception
                        MyTrace.TraceApp.Ecrire(TraceLevel.Info, "FTP Rename " & exren.Message & vbCrLf & exren.StackTrace)
                        Throw
                    Finally
                        If Not Reponse Is Nothing Then
                            Reponse.Close()
                            Reponse = Nothing
                        End If
                        If Not Requete Is Nothing Then Requete.ServicePoint.CloseConnectionGroup("MyGroupName")
                        Requete = Nothing
                    End Try
                End If
                ' Reached after a successful rename and after a cancel. Only in the cancel case is
                ' a ".tmp" still expected on the server.
                Requete = GetFtpWebRequest(Me.MaConfigFTP.RepertoireDestination & FichierDestinationTMP, False)
                Requete.Method = "DELE"
                Try
                    Reponse = Requete.GetResponse
                    Reponse.Close()
                    Reponse = Nothing
                Catch exden As Exception
                    MyTrace.TraceApp.Ecrire(TraceLevel.Info, "FTP DeleteFile (upload cancel) " & exden.Message & vbCrLf & exden.StackTrace)
                Finally
                    If Not Reponse Is Nothing Then
                        Reponse.Close()
                        Reponse = Nothing
                    End If
                    If Not Requete Is Nothing Then Requete.ServicePoint.CloseConnectionGroup("MyGroupName")
                    Requete = Nothing
                End Try
            Catch ex_ As Threading.ThreadAbortException
            Catch ex As Exception
                MyTrace.TraceApp.Ecrire(ex)
            Finally
                If Not Reponse Is Nothing Then
                    Reponse.Close()
                    Reponse = Nothing
                End If
                If Not Requete Is Nothing Then
                    Requete.ServicePoint.CloseConnectionGroup("MyGroupName")
                    Requete = Nothing
                End If
            End Try
        End If
        ' Cleared before the event, so a handler that starts a new transfer sees TransfertEnCours
        ' as False.
        Me.TransfertEnCours = False
        RaiseEvent TransfertTerminer()
    End Sub
#End Region
#Region "Download de fichiers"
    Public Sub DownloadFichierFTP(ByVal FichierSource As String, ByVal FichierDestination As String, ByVal KeepAlive As Boolean)
        Me.FichierSource = FichierSource
        Me.FichierDestination = FichierDestination
        Me.KeepAlive = KeepAlive
        Me.AnnulerTransfert = False
        Me.TransfertEnCours = True
        Me.TransfertReussi = False
        Me.MonThreadFTP = New System.Threading.Thread(AddressOf ThreadDownloadFichierFTP)
        Me.MonThreadFTP.Start()
    End Sub
    ''' <summary>
    ''' First asks SIZE for the remote length to scale progress, then RETR streams the file into a
    ''' local path that FileMode.Create creates or truncates. The local file is deleted after an
    ''' error or a cancel, and TransfertReussi is set to True only when neither happened.
    ''' </summary>
    Private Sub ThreadDownloadFichierFTP()
        Dim Requete As FtpWebRequest
        Dim Reponse As FtpWebResponse = Nothing
        Dim TailleFichierAOuvrir As Long
        Dim StreamDeTransfert As Stream = Nothing
        Dim FichierDestinationStream As FileStream = Nothing
        Dim Data(TAILLE_BUFFER) As Byte
        Dim Longeur As Integer
        Dim TailleTotaleRecu As Long
        Dim ErreurDownload As Boolean
        'Downloading du fichier
        ErreurDownload = False
        'Lecture de la longeur du fichier
        MyTrace.TraceApp.Ecrire(TraceLevel.Info, "Download " & Me.FichierSource)
        Try
            Requete = GetFtpWebRequest(Me.MaConfigFTP.RepertoireDestination & Me.FichierSource, True)
            Requete.Method = "SIZE"
            Reponse = Requete.GetResponse

            ' For a SIZE command, ContentLength carries the remote file size in bytes.
            TailleFichierAOuvrir = Reponse.ContentLength
            Reponse.Close()
            Reponse = Nothing
        Catch ex As Exception
            MyTrace.TraceApp.Ecrire(TraceLevel.Info, "FTP ThreadDownloadFichierFTP " & Me.FichierSource & " " & ex.Message)
            ' Fallback length when SIZE fails. Progress then climbs as if the file had 99999
            ' bytes, and the Math.Min cap below keeps larger files at 100.
            TailleFichierAOuvrir = 99999
        Finally
            If Not Reponse Is Nothing Then
                Reponse.Close()
                Reponse = Nothing
            End If
        End Try
        Try
            'Lancement du download
            Requete = GetFtpWebRequest(Me.MaConfigFTP.RepertoireDestination & Me.FichierSource, Me.KeepAlive)
            Requete.Method = "RETR"
            Reponse = Requete.GetResponse
            StreamDeTransfert = Reponse.GetResponseStream
            FichierDestinationStream = New FileStream(Me.FichierDestination, FileMode.Create)
            Longeur = StreamDeTransfert.Read(Data, 0, Data.Length)
            While Not Longeur = 0
                FichierDestinationStream.Write(Data, 0, Longeur)
                TailleTotaleRecu += Longeur
                ' Capped at 100. For example, 4096 of 8192 bytes reports 50, and 8192 of 8192
                ' reports 100.
                RaiseEvent ProgressionTransfert(Math.Min(100, CInt(TailleTotaleRecu / TailleFichierAOuvrir * 100)))
                If Me.AnnulerTransfert Then
                    Exit While
                End If
                Longeur = StreamDeTransfert.Read(Data, 0, Data.Length)
            End While
            StreamDeTransfert.Close()
            StreamDeTransfert = Nothing
            Reponse.Close()
            Reponse = Nothing
        Catch ex As Exception
            MyTrace.TraceApp.Ecrire(ex)
            ErreurDownload = True
        Finally
            'fermeture du stream (au cas où...)
            If Not StreamDeTransfert Is Nothing Then
                StreamDeTransfert.Close()
                StreamDeTransfert = Nothing
            End If
            'Fermeture du fichier
            If Not FichierDestinationStream Is Nothing Then
                FichierDestinationStream.Close()
                FichierDestinationStream = Nothing
                ' The stream is closed before deleting, because Windows does not delete a file
                ' that is still open. Deletion here happens only if the local file had been
                ' opened.
                If ErreurDownload Then IO.File.Delete(Me.FichierDestination)
            End If
            If Not Reponse Is Nothing Then
                Reponse.Close()
                Reponse = Nothing
            End If
            ' On cancel the partial local file is removed. After an error it is removed above.
            If Me.AnnulerTransfert Then IO.File.Delete(Me.FichierDestination)
            ' Computed in Finally, so it is set before TransfertTerminer whether the transfer
            ' succeeded, failed or was cancelled.
            Me.TransfertReussi = Not ErreurDownload AndAlso Not Me.AnnulerTransfert
            Me.TransfertEnCours = False
        End Try
        MyTrace.TraceApp.Ecrire(TraceLevel.Info, "Download Fin " & Me.FichierSource)
        RaiseEvent TransfertTerminer()
    End Sub
#End Region
#Region "ListeFichier"
    ''' <summary>
    ''' Returns at once; the names arrive through ListeFichierTerminer, as an empty array after an
    ''' error or a cancel.
    ''' </summary>
    Public Sub ListeFichierFTP()
        Me.AnnulerTransfert = False
        Me.TransfertEnCours = True
        Me.MonThreadFTP = New System.Threading.Thread(AddressOf ThreadListeFichierFTP)
        Me.MonThreadFTP.Start()
    End Sub
    Private Sub ThreadListeFichierFTP()

        Dim ListeReponse As Stream = Nothing
        Dim Requete As FtpWebRequest
        Dim Reponse As FtpWebResponse = Nothing
        Dim Longeur As Integer
        Dim ListeDesFichiers(TAILLE_BUFFER) As Byte
        Dim ResultatReponse As New StringBuilder
        Dim FichierDestinationStream As FileStream = Nothing

        Try
            Requete = GetFtpWebRequest(Me.MaConfigFTP.RepertoireDestination, False)
            Requete.Method = "NLST"
            Reponse = Requete.GetResponse
            ListeReponse = Reponse.GetResponseStream
            Longeur = ListeReponse.Read(ListeDesFichiers, 0, ListeDesFichiers.Length)
            While Not Longeur = 0
                ' Each chunk is decoded with the system default encoding and appended to the
                ' builder. Lines are split only at the end, so a name cut across two chunks is
                ' joined again.
                ResultatReponse = ResultatReponse.Append(System.Text.Encoding.Default.GetString(ListeDesFichiers, 0, Longeur))
                If Me.AnnulerTransfert Then
                    Exit While
                End If
                Longeur = ListeReponse.Read(ListeDesFichiers, 0, ListeDesFichiers.Length)
            End While
            ListeReponse.Close()
            ListeReponse = Nothing
            Reponse.Close()
            Reponse = Nothing
        Catch ex As Exception
            MyTrace.TraceApp.Ecrire(ex)
            ResultatReponse.Length = 0
        Finally
            If Not ListeReponse Is Nothing Then
                ListeReponse.Close()
                ListeReponse = Nothing
            End If
            'Fermeture du fichier
            If Not FichierDestinationStream Is Nothing Then
                FichierDestinationStream.Close()
                FichierDestinationStream = Nothing
            End If
            If Not Reponse Is Nothing Then
                Reponse.Close()
                Reponse = Nothing
            End If
            ' On cancel the collected names are dropped, so the event receives an empty array.
            ' After an error the names read so far are dropped as well.
            If Me.AnnulerTransfert AndAlso ResultatReponse.Length <> 0 Then
                ResultatReponse = ResultatReponse.Remove(0, ResultatReponse.Length)
            End If
            Me.TransfertEnCours = False
        End Try
        ' Split on CR LF with empty entries removed, so a trailing line break adds no empty name
        ' and an empty reply gives an empty array.
        RaiseEvent ListeFichierTerminer(ResultatReponse.ToString.Split(New String() {vbCrLf}, StringSplitOptions.RemoveEmptyEntries))
    End Sub
#End Region
#Region "Fermerture du thread FTP"
    Public Sub FermerThread()

        Try

        Catch ex As Exception

        End Try
    End Sub
#End Region
End Class
