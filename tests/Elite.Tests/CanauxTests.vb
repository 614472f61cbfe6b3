Imports Elite

''' <summary>
''' L'éditeur des canaux de chronométrage, ouvert par le dialogue de la course.
''' </summary>
Public Class CanauxTests
    Implements IDisposable

    Private ReadOnly Contexte As New ContexteElite

    <Fact>
    Public Sub SecteurChoisiDansLeDialogueEnregistreAvecLaCourse()
        Dim MonDossier As Dossier = Nothing, MesConcurrents As Concurrents = Nothing
        Dim MonEvenement As Evenement = Contexte.CreerEpreuve(MonDossier)
        Dim MaCourse As Course = Contexte.CreerCourse(MonEvenement, MonDossier, Constantes.TypeClassement.NT, {}, MesConcurrents)
        Dim MaFenetre As FormMain = Contexte.Demarrer(MonEvenement)
        Dim NoeudDossier As TreeNode = MaFenetre.MenuGauche.tvCourse.Nodes.Cast(Of TreeNode).Single(Function(n) n.Text = "Dossier")
        MaFenetre.MenuGauche.tvCourse.SelectedNode = NoeudDossier.Nodes.Cast(Of TreeNode).Single(Function(n) n.Text = MaCourse.NomCourse)
        Application.DoEvents()

        ' Inter 1 : du canal BOX au canal B01 du chronomètre 2, dans les canaux propres à la course
        GestionTests.RepondreAuDialogue(Of FormCanauxChronometrage)(Sub(f)
                                                                          f.LignesSecteur1(0).Debut.cbChronometre.SelectedIndex = 2
                                                                          f.LignesSecteur1(0).Debut.cbCanal.SelectedIndex = 1
                                                                          f.LignesSecteur1(0).Fin.cbChronometre.SelectedIndex = 2
                                                                          f.LignesSecteur1(0).Fin.cbCanal.SelectedIndex = 2
                                                                      End Sub)
        GestionTests.RepondreAuDialogue(Of FormCourse)(Sub(f)
                                                           f.rbUtiliserCanauxChronometrageCourse.Checked = True
                                                           f.btParametresCanauxChronometrage.PerformClick()
                                                       End Sub)
        MaFenetre.tsmiGestionCourseModifier.PerformClick()

        Dim MesCanaux As CanauxChronometrage = Course.LireParamCourse(MaCourse.PathFichier).MesCanauxChronometrage
        Assert.True(MesCanaux.MesCanauxSecteur1(0).CanalDebut.EstEgal(New CanalChronometrage(1, 2)))
        Assert.True(MesCanaux.MesCanauxSecteur1(0).CanalFin.EstEgal(New CanalChronometrage(1, 3)))
        Assert.Equal(0, MesCanaux.ObtenirNumSecteur(New CanalChronometrage(1, 3)))
    End Sub

    <Fact>
    Public Sub SecteurAUnSeulCanalRefuse()
        Dim MesCanaux As New CanauxChronometrage
        Using frm As New FormCanauxChronometrage(MesCanaux)
            frm.Show()
            frm.LignesSecteur2(3).Debut.cbChronometre.SelectedIndex = 1
            frm.btOK.PerformClick()
            Assert.NotEqual(DialogResult.OK, frm.DialogResult)
            Assert.Equal(CanalChronometrage.AUCUN_CHRONOMETRE, MesCanaux.MesCanauxSecteur2(3).CanalDebut.IndexChronometre)

            frm.LignesSecteur2(3).Debut.cbChronometre.SelectedIndex = 0
            frm.btOK.PerformClick()
            Assert.Equal(DialogResult.OK, frm.DialogResult)
        End Using
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Contexte.Dispose()
    End Sub
End Class
