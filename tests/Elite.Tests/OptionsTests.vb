Imports Elite

''' <summary>
''' Les options du programme par FormOptions (la page choisie dans l'arbre) et les éditeurs de
''' ses boutons. Les réglages sont à côté du programme : ils sont rendus tels quels à la fin.
''' </summary>
Public Class OptionsTests
    Implements IDisposable

    Private ReadOnly Contexte As New ContexteElite
    Private ReadOnly Sauvegardes As New Dictionary(Of String, Byte())

    Public Sub New()
        Dim Repertoire As String = Path.GetDirectoryName(GetType(FormMain).Assembly.Location)
        For Each Nom As String In {"Setting.xml", "SettingFFM.xml", "SettingTR.xml"}
            Dim Fichier As String = Path.Combine(Repertoire, Nom)
            Sauvegardes(Fichier) = If(File.Exists(Fichier), File.ReadAllBytes(Fichier), Nothing)
        Next
    End Sub

    Private Shared Function Ouvrir(ByVal Page As String) As FormOptions
        Dim frm As New FormOptions
        frm.Show()
        frm.tvOptions.SelectedNode = frm.tvOptions.Nodes.Cast(Of TreeNode).Single(Function(n) n.Text = Page)
        Application.DoEvents()
        Return frm
    End Function

    <Fact>
    Public Sub OptionsModifieesEnregistreesPuisRelues()
        Dim Transpondeur0 As Boolean = Not FormDemarrage.MySettings.NePasAfficherTranspondeur0
        Using frm As FormOptions = Ouvrir(Global.Elite.My.Resources.lang.Affichage)
            frm.numTempoTempsTournant.Value = 42
            frm.chkNePasAfficherTranspondeur0.Checked = Transpondeur0
            frm.chkDeltaPassageCellule.Checked = True
            frm.numDeltaPassageCellule.Value = 250
            ' Le serveur quitté garde sa saisie
            frm.cbChoixFtpFFM.SelectedIndex = Constantes.TypeServerFTP.ExportResultat
            Assert.Equal(Global.Elite.My.Resources.lang.Hote & " :", frm.lblHoteFFM.Text)
            frm.txtHoteFFM.Text = "127.0.0.1"
            frm.numPortFFM.Value = 2121
            frm.cbChoixFtpFFM.SelectedIndex = Constantes.TypeServerFTP.ImportDataBase
            frm.AjouterSignature("Le directeur de course")
            frm.btOK.PerformClick()
        End Using

        FormDemarrage.LireConfiguration()
        With FormDemarrage.MySettings
            Assert.Equal(42, .TempoTempsTournant)
            Assert.Equal(Transpondeur0, .NePasAfficherTranspondeur0)
            Assert.Equal(250, .DeltaPassageCellule)
        End With
        Assert.Equal("127.0.0.1", FormDemarrage.MySettingsFFM.ServeurFTP(Constantes.TypeServerFTP.ExportResultat).Hote)
        Assert.Equal(2121, FormDemarrage.MySettingsFFM.ServeurFTP(Constantes.TypeServerFTP.ExportResultat).Port)
        Assert.Equal("", FormDemarrage.MySettingsFFM.ServeurFTP(Constantes.TypeServerFTP.ImportDataBase).Hote)
        Assert.Contains("Le directeur de course", TexteEnregistre.LireTexteEnregistre().Signatures)
    End Sub

    <Fact>
    Public Sub TableTRModifieeEnregistreePuisRelue()
        Using frm As FormOptions = Ouvrir("Tables")
            GestionTests.RepondreAuDialogue(Of FormTableTR)(Sub(f)
                                                               f.dgvTR.Rows.Add("101", "7")
                                                               ' Une ligne qui n'est pas un transpondeur est ignorée
                                                               f.dgvTR.Rows.Add("A1", "8")
                                                           End Sub)
            frm.btTableCorrespondanceTR.PerformClick()
        End Using

        Dim Table As TableTR = TableTR.Lire()
        Assert.Equal(7, Table.TR(101))
        Assert.Single(Table.TR)
    End Sub

    <Fact>
    Public Sub IntituleChampModifieEnregistrePuisRelu()
        Using frm As FormOptions = Ouvrir(Global.Elite.My.Resources.lang.General)
            frm.cbLangue.SelectedItem = frm.cbLangue.Items.Cast(Of ComboItemStringString).Single(Function(l) l.Id = "en")
            GestionTests.RepondreAuDialogue(Of FormIntituleChamps)(Sub(f)
                                                                      Dim Ligne As DataGridViewRow = f.dgvChamps.Rows.Cast(Of DataGridViewRow).Single(Function(r) CStr(r.Cells(0).Value) = "Nom")
                                                                      Ligne.Cells(1).Value = "Pilote"
                                                                      Ligne.Cells(2).Value = Global.Elite.My.Resources.lang.Droite
                                                                  End Sub)
            frm.btModifierChamps.PerformClick()
        End Using

        Dim Intitules As New IntituleChamps("en")
        Assert.Equal("Pilote", Intitules("Nom"))
        Assert.Equal(CInt(System.Drawing.StringAlignment.Far), Intitules.GetAlignement("Nom"))
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Contexte.Dispose()
        For Each Sauvegarde As KeyValuePair(Of String, Byte()) In Sauvegardes
            If Sauvegarde.Value Is Nothing Then
                File.Delete(Sauvegarde.Key)
            Else
                File.WriteAllBytes(Sauvegarde.Key, Sauvegarde.Value)
            End If
        Next
        FormDemarrage.LireConfiguration()
    End Sub
End Class
