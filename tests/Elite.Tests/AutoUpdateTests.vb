Imports System.Net
Imports System.Reflection
Imports System.Windows.Forms

''' <summary>
''' AutoUpdate contre le serveur de mise à jour de remplacement (python3 -m http.server sur 127.0.0.1),
''' dans un dossier temporaire qui tient lieu de dossier d'installation.
''' </summary>
Public Class AutoUpdateTests
    Implements IDisposable

    Private ReadOnly Racine As String = Path.Combine(Path.GetTempPath, "AutoUpdateTests-" & Guid.NewGuid.ToString("N"))
    Private ReadOnly Application As String = Path.Combine(Racine, "app")
    Private ReadOnly Serveur As String = Path.Combine(Racine, "srv", "soft", "AutoUpdate")
    Private ProcessServeur As Process

    ''' <summary>
    ''' Exécute FormMain d'AutoUpdate dans un domaine dont le fichier .config est celui du dossier
    ''' d'installation ; l'assembly y est chargée depuis ce dossier, qui devient le sien.
    ''' </summary>
    Public Class Lanceur
        Inherits MarshalByRefObject

        Public Function Executer(Exe As String) As String
            ' Sous Mono, un mouvement de souris encore en file pour la fenêtre qui s'est fermée lève
            ' ObjectDisposedException ; toute autre exception de la boucle de messages est écrite.
            AddHandler System.Windows.Forms.Application.ThreadException, Sub(s, e) If TypeOf e.Exception IsNot ObjectDisposedException Then Console.WriteLine(e.Exception)
            Dim Fenetre As Form = CType(Activator.CreateInstance(Assembly.LoadFrom(Exe).GetType("AutoUpdate.FormMain")), Form)
            Fenetre.Show()
            ' Le temps que la fenêtre s'affiche, comme avant le clic d'un utilisateur
            Dim Affichage As Date = Date.Now.AddSeconds(1)
            While Not Fenetre.IsDisposed AndAlso (Date.Now < Affichage OrElse Not Fenetre.IsHandleCreated)
                System.Windows.Forms.Application.DoEvents()
                Threading.Thread.Sleep(20)
            End While
            If Fenetre.IsDisposed OrElse Not Fenetre.Visible Then Return Nothing
            Dim Notes As String = Fenetre.Controls.Find("txtHistoriqueEnglish", True)(0).Text
            CType(Fenetre.Controls.Find("btOui", True)(0), Button).PerformClick()
            Dim Fin As Date = Date.Now.AddSeconds(30)
            While Not Fenetre.IsDisposed AndAlso Date.Now < Fin
                System.Windows.Forms.Application.DoEvents()
                Threading.Thread.Sleep(20)
            End While
            Return Notes
        End Function
    End Class

    Public Sub New()
        Directory.CreateDirectory(Application)
        Directory.CreateDirectory(Path.Combine(Serveur, "Data"))
        Dim Binaires As String = AppDomain.CurrentDomain.BaseDirectory
        For Each Fichier As String In {"AutoUpdate.exe", "AutoUpdate.exe.config", "Elite.exe"}
            File.Copy(Path.Combine(Binaires, Fichier), Path.Combine(Application, Fichier))
        Next

        ' Le serveur de remplacement, sur un port libre de cette machine
        Dim Ecoute As New Sockets.TcpListener(IPAddress.Loopback, 0)
        Ecoute.Start()
        Dim Port As Integer = CType(Ecoute.LocalEndpoint, IPEndPoint).Port
        Ecoute.Stop()
        ProcessServeur = Process.Start(New ProcessStartInfo("python3", "-m http.server " & Port & " --bind 127.0.0.1 --directory " & Path.Combine(Racine, "srv")) With {.UseShellExecute = False, .RedirectStandardError = True, .RedirectStandardOutput = True})
        Dim Adresse As String = "http://127.0.0.1:" & Port & "/soft/AutoUpdate"
        Dim Config As String = Path.Combine(Application, "AutoUpdate.exe.config")
        File.WriteAllText(Config, File.ReadAllText(Config).Replace("http://www.updates.example/soft/AutoUpdate", Adresse))
        For i As Integer = 1 To 100
            Try
                Using Client As New Sockets.TcpClient("127.0.0.1", Port)
                End Using
                Exit For
            Catch ex As Sockets.SocketException
                Threading.Thread.Sleep(100)
            End Try
        Next
    End Sub

    Private Function ExecuterAutoUpdate() As String
        Dim Setup As New AppDomainSetup With {.ApplicationBase = AppDomain.CurrentDomain.BaseDirectory, .ConfigurationFile = Path.Combine(Application, "AutoUpdate.exe.config")}
        Dim Domaine As AppDomain = AppDomain.CreateDomain("AutoUpdate", Nothing, Setup)
        Try
            Dim MonLanceur As Lanceur = CType(Domaine.CreateInstanceAndUnwrap(GetType(Lanceur).Assembly.FullName, GetType(Lanceur).FullName), Lanceur)
            Return MonLanceur.Executer(Path.Combine(Application, "AutoUpdate.exe"))
        Finally
            AppDomain.Unload(Domaine)
        End Try
    End Function

    Private Sub PublierVersion(Version As String)
        File.WriteAllText(Path.Combine(Serveur, "AutoUpdate.txt"), Version & vbLf & "Elite.exe;Data/Notes.txt" & vbLf & "New timing screen." & vbLf & "*** FR ***" & vbLf & "Nouvel écran." & vbLf)
        File.WriteAllText(Path.Combine(Serveur, "Elite.exe"), "nouvel Elite " & Version)
        File.WriteAllText(Path.Combine(Serveur, "Data", "Notes.txt"), "notes " & Version)
    End Sub

    <Fact>
    Public Sub VersionPlusRecenteTelechargeeEtCopiee()
        PublierVersion("3.0.0.1")

        Dim Notes As String = ExecuterAutoUpdate()

        Assert.Contains("New timing screen.", Notes)
        Assert.DoesNotContain("Nouvel", Notes)
        Assert.Equal("nouvel Elite 3.0.0.1", File.ReadAllText(Path.Combine(Application, "Elite.exe")))
        Assert.Equal("notes 3.0.0.1", File.ReadAllText(Path.Combine(Application, "Data", "Notes.txt")))
    End Sub

    <Fact>
    Public Sub MemeVersionFermeSansRienCopier()
        PublierVersion("3.0.0.0")

        Assert.Null(ExecuterAutoUpdate())
        Assert.False(File.Exists(Path.Combine(Application, "Data", "Notes.txt")))
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        If Not ProcessServeur.HasExited Then ProcessServeur.Kill()
        Directory.Delete(Racine, True)
    End Sub
End Class
