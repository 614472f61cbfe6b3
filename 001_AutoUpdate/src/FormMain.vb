Imports System.Windows.Forms
Imports System.IO
Imports System.IO.Path
Imports System.Net

Public Class FormMain

#Region " Variables & Constantes "

    Private MonWebClient As WebClient

    ' Application à vérifier en cours
    Private Const APPLICATION_A_VERIFIER As String = "Elite.exe"

    ' Serveur informations
    Private Const ADRESSE_HOTE As String = "www.updates.example"
    Private ReadOnly PATH_FICHIER_UPDATE As String = If(Global.System.Configuration.ConfigurationManager.AppSettings("PathFichierUpdate"), "http://www.updates.example/soft/AutoUpdate")
    Private Const FICHIER_UPDATE As String = "AutoUpdate.txt"
    Private WithEvents MonHTTP As HTTP
    Private RepertoireTemporaire As String
    Private FichiersDownload() As String

#End Region

#Region " Evénements "

    Private Sub Form1_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            ' Suppression des variables
            Directory.Delete(RepertoireTemporaire, True)
        Catch ex As Exception
            ' Pas besoin de récupérer d'erreur
        End Try
    End Sub


    Private Sub FormMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

        Dim FichierUpdate As IO.StreamReader = Nothing
        Dim i As Integer
        Dim ligne As String
        Dim bEnglish As Boolean

        ' Repertoire temporaire courant
        RepertoireTemporaire = My.Application.Info.DirectoryPath & "\" & GetRandomFileName()
        Directory.CreateDirectory(RepertoireTemporaire)

        MonHTTP = New HTTP


        Dim bMajFinie As Boolean = False
        Try
            Try
                Dim VersionCourante As String, VersionAControler() As String, VersionBase As String(), bVersionSupperieur As Boolean
                VersionCourante = FileVersionInfo.GetVersionInfo(My.Application.Info.DirectoryPath & "\" & APPLICATION_A_VERIFIER).ProductVersion

                ' On recupere les infos depuis le serveur

                MonWebClient = New WebClient()
                MonWebClient.DownloadFile(PATH_FICHIER_UPDATE & "/" & FICHIER_UPDATE, RepertoireTemporaire & "\" & FICHIER_UPDATE)

                FichierUpdate = New IO.StreamReader(RepertoireTemporaire & "\" & FICHIER_UPDATE, System.Text.Encoding.Default)

                ligne = FichierUpdate.ReadLine()

                VersionBase = VersionCourante.Split("."c)
                VersionAControler = ligne.Split("."c)


                ' Si la version à controler est supérieur à la version courante alors:
                bVersionSupperieur = False
                For i = 0 To 3
                    If CInt(VersionAControler(i)) > CInt(VersionBase(i)) Then
                        bVersionSupperieur = True
                        Exit For
                    ElseIf CInt(VersionAControler(i)) < CInt(VersionBase(i)) Then
                        Exit For
                    End If
                Next
                If bVersionSupperieur Then
                    ' On recupere les fichiers à chercher
                    FichiersDownload = FichierUpdate.ReadLine().Split(";"c)
                    bEnglish = True
                    ' On récupere les différentes informations sur chacunes des versions
                    ligne = FichierUpdate.ReadLine()

                    Do While ligne IsNot Nothing
                        If ligne = "*** FR ***" Then
                            bEnglish = False
                        ElseIf bEnglish Then
                            txtHistoriqueEnglish.Text += ligne & vbCrLf
                        Else
                            txtHistoriqueFrancais.Text += ligne & vbCrLf
                        End If
                        ligne = FichierUpdate.ReadLine()
                    Loop
                    rbEnglish.Checked = True
                    If My.Application.CommandLineArgs.Count <> 0 Then
                        If My.Application.CommandLineArgs(0) = "fr" Then
                            rbFrancais.Checked = True
                        End If
                    End If

                Else
                    bMajFinie = True
                End If

            Catch ex As Exception
                ' Lors du telechargment la connexion s'est arrétée ou le fichier de version est introuvable ou autre...
                bMajFinie = True
            End Try

        Finally
            If FichierUpdate IsNot Nothing Then
                FichierUpdate.Close()
            End If
        End Try

        If bMajFinie Then
            Me.Close()
        Else
            ' L'application peut se lancer
            Me.ShowInTaskbar = True
        End If

    End Sub

    Private Sub rbEnglish_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbEnglish.CheckedChanged
        If rbEnglish.Checked Then
            txtHistoriqueEnglish.Visible = True
            txtHistoriqueFrancais.Visible = False
            lblMettreAJourVersion.Text = "Would you install the update? " & vbCrLf & "You must close the Elite v2 software to upgrade it."
            lblMiseAJourDonnees.Text = "Please wait during data updating, downloading ..."
            btOui.Text = "Yes"
            btNon.Text = "No"
            btAnnuler.Text = "Cancel"
        Else
            txtHistoriqueEnglish.Visible = False
            txtHistoriqueFrancais.Visible = True
            lblMettreAJourVersion.Text = "Voulez vous installer la mise à jour maintenant ?" & vbCrLf & "Vous devez fermer le logiciel Elite v2 pour effectuer la mise à jour."
            lblMiseAJourDonnees.Text = "Merci de patienter pendant la mise à jour des données, téléchargement ..."
            btOui.Text = "Oui"
            btNon.Text = "Non"
            btAnnuler.Text = "Annuler"
        End If
    End Sub

    Private Sub btOui_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btOui.Click
        ' Telechargement de chacun des fichiers de l'automise à jour
        Dim i As Integer

        Dim ProcessElite As System.Diagnostics.Process() = System.Diagnostics.Process.GetProcessesByName("Elite")
        If ProcessElite.Length <> 0 Then
            If rbEnglish.Checked Then
                MessageBox.Show("You must close the Elite v2 software to upgrade it.", "Information", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                MessageBox.Show("Vous devez fermer le logiciel Elite v2 pour effectuer la mise à jour.", "Information", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
            Exit Sub
        End If

        lblMettreAJourVersion.Visible = False
        btOui.Visible = False
        btNon.Visible = False
        btAnnuler.Visible = True

        lblMiseAJourDonnees.Visible = True
        pbMiseAJourDonnees.Visible = True

        ' Liste des transfert
        Dim ListFichiersServeur As New List(Of String), ListFichiersTemporaire As New List(Of String)

        ' On creer nos repertoire necessaire
        For i = 0 To FichiersDownload.Length - 1
            Directory.CreateDirectory(RepertoireTemporaire & "\" & System.IO.Path.GetDirectoryName(FichiersDownload(i).Replace("/"c, "\"c)))
            ListFichiersServeur.Add(PATH_FICHIER_UPDATE & "/" & FichiersDownload(i))
            ListFichiersTemporaire.Add(RepertoireTemporaire & "\" & FichiersDownload(i).Replace("/"c, "\"c))
        Next
        MonHTTP.DownloadFichierHTTP(ListFichiersServeur.ToArray(), ListFichiersTemporaire.ToArray())
    End Sub

    Private Sub AfficherTransfertTerminer()
        Dim NomFichier As String

        ' Declaration et initialisation des variables
        Dim fins() As String
        Dim fin As String
        Dim i As Integer

        btAnnuler.Visible = False

        If MonHTTP.AnnulerTransfert = False Then
            ' On copie à la fin les fichiers
            fins = Directory.GetFiles(RepertoireTemporaire, "*.*", SearchOption.AllDirectories)

            For i = 0 To fins.Length - 1
                fin = fins(i)
                NomFichier = My.Application.Info.DirectoryPath & "\" & fin.Substring(RepertoireTemporaire.Length + 1)

                Directory.CreateDirectory(IO.Path.GetDirectoryName(NomFichier))
                IO.File.Copy(fin, NomFichier, True)
            Next
        End If

        MonHTTP.FermeConnexion()
        Me.Close()

    End Sub


    Private Sub btAnnuler_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btAnnuler.Click
        If MonHTTP.TransfertEnCours Then MonHTTP.AnnulerTransfert = True
    End Sub

    Delegate Sub DelegateProgressionTransfert(ByVal Pourcentage As Integer)
    Delegate Sub DelegateTransfertTermine()

    Private Sub MonHTTP_ProgressionTransfert(ByVal Pourcentage As Integer) Handles MonHTTP.ProgressionTransfert
        Invoke(New DelegateProgressionTransfert(AddressOf AfficherProgressionTransfert), Pourcentage)
    End Sub


    Private Sub MonHTTP_TransfertTerminer() Handles MonHTTP.TransfertTerminer
        Invoke(New DelegateTransfertTermine(AddressOf AfficherTransfertTerminer))
    End Sub

    Private Sub AfficherProgressionTransfert(ByVal Pourcentage As Integer)
        pbMiseAJourDonnees.Value = Pourcentage
    End Sub

    Private Sub btNon_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btNon.Click
        Me.Close()
    End Sub

    Private Sub txtHistoriqueFrancais_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtHistoriqueEnglish.KeyDown, txtHistoriqueFrancais.KeyDown
        If e.KeyCode <> Keys.PageUp AndAlso e.KeyCode <> Keys.PageDown AndAlso e.KeyCode <> Keys.Up AndAlso e.KeyCode <> Keys.Down AndAlso e.KeyCode <> Keys.Left AndAlso e.KeyCode <> Keys.Right Then
            e.SuppressKeyPress = True
            e.Handled = True
        End If
    End Sub

    Private Sub FormMain_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        e.Graphics.DrawLine(Pens.Silver, 0, pbSyvivex.Height, pbSyvivex.Width, pbSyvivex.Height)
    End Sub


#End Region


End Class
