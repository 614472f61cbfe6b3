Imports System.Globalization
Imports System.IO
Imports System.Threading

''' <summary>
''' Fenêtre de démarrage, fenêtre principale de l'application : elle lit la configuration,
''' applique la langue, vérifie la licence (dongle) puis ouvre FormMain et se cache. La fermeture
''' de FormMain la ferme, ce qui termine l'application.
''' </summary>
Public Class FormDemarrage
    Inherits Form

    Public Shared MySettings As Settings
    Public Shared MySettingsFFM As SettingsFFM
    Public Shared TitreLogiciel As String = "Elite"
    Public Shared FonctionsCompletes As Boolean = False
    Public Shared UtiliserLogicielSansDongle As Boolean = False
    ''' <summary>
    ''' Non nul pour un dongle esclave : une épreuve en réseau s'ouvre alors en lecture seule.
    ''' </summary>
    Public Shared CodeRetour As Integer = 0

    ' Code rendu quand la bibliothèque du dongle ne peut pas être chargée
    Private Const CODE_DONGLE_ABSENT As Integer = -1

    Private ReadOnly lblTitre As New Label

    Public Sub New()
        Me.Text = TitreLogiciel
        Me.FormBorderStyle = FormBorderStyle.None
        Me.StartPosition = FormStartPosition.CenterScreen
        Me.ShowInTaskbar = False
        Me.Size = New Size(320, 120)
        lblTitre.Dock = DockStyle.Fill
        lblTitre.TextAlign = ContentAlignment.MiddleCenter
        lblTitre.Font = New Font(Me.Font.FontFamily, 16, FontStyle.Bold)
        lblTitre.Text = TitreLogiciel
        Me.Controls.Add(lblTitre)
    End Sub

    Private Sub FormDemarrage_Shown(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Shown
        Dim CodeLicence As Integer

        Application.DoEvents()
        LireConfiguration()

        CodeLicence = VerificationLicence()
        If CodeLicence <> 0 Then
            AffcherMessageErreur(CodeLicence)
            Me.Close()
            Exit Sub
        End If

        Demarrer()
        Me.Hide()
    End Sub

    ''' <summary>
    ''' Lit Setting.xml et SettingFFM.xml et applique la langue de la configuration.
    ''' </summary>
    Public Shared Sub LireConfiguration()
        MySettings = Settings.LireConfig()
        MySettingsFFM = SettingsFFM.LireConfig()
        AppliquerLangue()
    End Sub

    ''' <summary>
    ''' Les textes de l'interface suivent la langue de la configuration ; une langue sans
    ''' traduction donne les textes neutres.
    ''' </summary>
    Public Shared Sub AppliquerLangue()
        Dim Culture As New CultureInfo(MySettings.Langue)
        Thread.CurrentThread.CurrentUICulture = Culture
        My.Resources.lang.Culture = Culture
    End Sub

    ''' <summary>
    ''' Vérifie le dongle, puis la seconde protection (ModuleDris) quand il manque : 0 si la licence
    ''' est valide. Même enchaînement que la vérification périodique de FormMain.
    ''' </summary>
    Public Shared Function VerificationLicence() As Integer
        Dim CodeLicence As Integer = VerificationDongle(True)
        If CodeLicence <> 0 Then
            CodeLicence = ModuleDris.Verifier(True)
            If CodeLicence = 0 Then MotFonction(CInt(Dris.features), NomDongle)
        End If
        Return CodeLicence
    End Function

    ''' <summary>
    ''' Interroge le dongle par dll.vb : 0 quand il répond sans erreur, son code d'erreur sinon,
    ''' CODE_DONGLE_ABSENT quand sa bibliothèque ne se charge pas.
    ''' </summary>
    Public Shared Function VerificationDongle(ByVal Verifier As Boolean) As Integer
        Dim Donnees(511) As Byte
        Dim Resultat As Integer
        Try
            DD = New DDMB
            DD.ProgramName = "Elite"
            If Environment.Is64BitProcess Then
                Resultat = dd64(DD, Donnees)
            Else
                Resultat = DD32VBData(DD, Donnees)
            End If
        Catch ex As Exception
            Syvivex.MyTrace.TraceApp.Ecrire(TraceLevel.Warning, ex)
            Return CODE_DONGLE_ABSENT
        End Try
        If Resultat = 0 AndAlso DD.Rcode = 0 Then
            MotFonction(DD.Feature, DD.DongleNumber.ToString)
            Return 0
        End If
        Return If(Resultat <> 0, Resultat, CInt(DD.Rcode))
    End Function

    ''' <summary>
    ''' Applique les fonctions que donne le dongle (Constantes.TypeClientDongle).
    ''' </summary>
    Public Shared Sub MotFonction(ByVal Fonctions As Integer, ByVal NomDongle As String)
        FonctionsCompletes = (Fonctions And Constantes.TypeClientDongle.FonctionsCompletes) <> 0
        CodeRetour = Fonctions And Constantes.TypeClientDongle.DongleEsclave
        If NomDongle <> "" Then TitreLogiciel = "Elite (" & NomDongle & ")"
    End Sub

    Public Shared Sub AffcherMessageErreur(ByVal CodeLicence As Integer)
        MessageBox.Show(String.Format(My.Resources.lang.MsgLicenceRefusee, CodeLicence), TitreLogiciel, MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Sub

    ''' <summary>
    ''' Ce qui suit une licence valide : les répertoires de données, les modèles standards, puis
    ''' FormMain, dont la fermeture ferme l'application.
    ''' </summary>
    Public Shared Sub Demarrer()
        Directory.CreateDirectory(Constantes.REPERTOIRE_DATA)
        Directory.CreateDirectory(Constantes.REPERTOIRE_CHAMPIONNAT)
        Constantes.ChangementModeleEvenement(-1)
        AddHandler FormMain.FormClosed, Sub() FormDemarrage.Close()
        FormMain.Show()
        If MySettings.VerifierMAJ Then FormMain.DemarrerMiseAJour()
    End Sub
End Class
