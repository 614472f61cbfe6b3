Imports System.Drawing.Printing
Imports Elite

''' <summary>
''' Module triathlon : passages à faire d'une catégorie, import des passages de la course en
''' zones, pénalité de zone, classement écrit dans la course, anomalies et leur impression.
''' </summary>
Public Class TriathlonTests
    Implements IDisposable

    Private ReadOnly Contexte As New ContexteElite
    Private MonDossier As Dossier
    Private ReadOnly MonEvenement As Evenement
    Private MesConcurrents As Concurrents
    Private ReadOnly MaCourse As Course

    ' Deux concurrents de la catégorie A (transpondeur = numéro), sur le chronomètre 1
    Public Sub New()
        MonEvenement = Contexte.CreerEpreuve(MonDossier)
        MaCourse = Contexte.CreerCourse(MonEvenement, MonDossier, Constantes.TypeClassement.NT, {"1", "3"}, MesConcurrents)
    End Sub

    ' Boucles B01 (canal 3), B02 (canal 4) puis l'arrivée sur STA (canal 1), enregistrées pour A
    Private Function Configurer(ByVal Statuts As Boolean) As FormTriathlon
        Contexte.Demarrer(MonEvenement)
        Dim frm As New FormTriathlon(MesConcurrents, Triathlon.Lire(MaCourse.PathFichier))
        frm.Show()
        Application.DoEvents()
        frm.cbConfigurationCategorie.SelectedItem = "A"
        For Each PassageAFaire As Integer() In {New Integer() {3, Triathlon.TypeBoucle.Passage}, New Integer() {4, Triathlon.TypeBoucle.Passage}, New Integer() {1, Triathlon.TypeBoucle.Arrivee}}
            Dim Ligne As DataGridViewRow = frm.dgvConfigurationListePassage.Rows(frm.dgvConfigurationListePassage.Rows.Add())
            Ligne.Cells(frm.colConfigurationChronometre.Index).Value = frm.colConfigurationChronometre.Items(0)
            Ligne.Cells(frm.ColConfigurationBoucle.Index).Value = CType(Ligne.Cells(frm.ColConfigurationBoucle.Index), DataGridViewComboBoxCell).Items(PassageAFaire(0) - 1)
            Ligne.Cells(frm.ColConfigurationTypeBoucle.Index).Value = frm.ColConfigurationTypeBoucle.Items(PassageAFaire(1))
        Next
        If Statuts Then
            frm.chkConfigurationManquePassage.Checked = True
            frm.cbConfigurationManquePassageStatut.SelectedIndex = 2
            frm.chkConfigurationManqueArrivee.Checked = True
            frm.cbConfigurationManqueArriveeStatut.SelectedIndex = 1
        End If
        frm.btConfigurationSauvegarder.PerformClick()
        Return frm
    End Function

    Private Function Concurrent(ByVal Numero As Integer) As DataSetElite.ConcurentsRow
        Return MesConcurrents.dtConcurrents.FindById(MesConcurrents.RechercheIdConcurrentParTR(Numero))
    End Function

    <Fact>
    Public Sub ZonesEtClassementDeDeuxConcurrents()
        For Each Passage As Integer() In {New Integer() {1, 3, 600000}, New Integer() {1, 4, 1800000}, New Integer() {1, 1, 2400000},
                                          New Integer() {3, 3, 550000}, New Integer() {3, 4, 1900000}, New Integer() {3, 1, 2420000}}
            ContexteElite.AjouterPassage(MaCourse, MesConcurrents, Passage(0).ToString, Passage(2), CByte(Passage(1)))
        Next
        Using frm As FormTriathlon = Configurer(False)
            Assert.Equal(6, frm.ImporterPassages(Nothing))

            ' Un bonus de 30 s sur la 2e zone du 3 le fait passer devant
            frm.TabControl1.SelectedTab = frm.tpPassages
            frm.cbPassagesConcurrent.SelectedIndex = 1
            frm.ModifierPenaliteZone(1, -30000)
            frm.btPassagesSauvegarderPenalite.PerformClick()
            frm.AppliquerClassement(frm.CalculerClassement(ConversionHeure.PrecisionTemps.Millieme, False, Nothing))
            ' Les dixièmes arrondis choisis sont enregistrés tels quels
            frm.cbTraitementPrecisionTemps.SelectedIndex = 5
            frm.btAppliquer.PerformClick()
        End Using
        Assert.Equal(CInt(ConversionHeure.PrecisionTemps.DixiemeArrondi), Triathlon.Lire(MaCourse.PathFichier).PrecisionTemps)

        Dim Lus As New Concurrents(MesConcurrents.Fichier)
        Assert.Equal({"3", "1"}, Lus.dtConcurrents.Select("", "Position").Select(Function(r) CStr(r("Numero"))))
        Dim Premier As DataSetElite.ConcurentsRow = Lus.dtConcurrents.FindById(Concurrent(3).Id)
        Assert.Equal(2420000, Premier.TpsCumule)
        Assert.Equal(-30000, Premier.PenaliteTpsCumule)
        Assert.Equal(ConversionHeure.FromMillseconde(1320000, ConversionHeure.AfficherFormat.SansLesZeros, ConversionHeure.PrecisionTemps.Millieme) & " (2)", Premier("Info2"))
        Assert.Equal(ConversionHeure.FromMillseconde(1200000, ConversionHeure.AfficherFormat.SansLesZeros, ConversionHeure.PrecisionTemps.Millieme) & " (1)", Lus.dtConcurrents.FindById(Concurrent(1).Id)("Info2"))
        Assert.Equal({"B01", "B02", "STA"}, Course.LireParamCourse(MaCourse.PathFichier).NomsCourses)
        Assert.Equal(3, Triathlon.Lire(MaCourse.PathFichier).ObtenirConfiguration("A").Passages.Count)
    End Sub

    <Fact>
    Public Sub PassageManqueDonneSonStatutEtSAfficheEnAnomalie()
        ' Le 1 manque B02, le 3 l'arrivée
        ContexteElite.AjouterPassage(MaCourse, MesConcurrents, "1", 600000, 3)
        ContexteElite.AjouterPassage(MaCourse, MesConcurrents, "1", 2400000, 1)
        ContexteElite.AjouterPassage(MaCourse, MesConcurrents, "3", 550000, 3)
        ContexteElite.AjouterPassage(MaCourse, MesConcurrents, "3", 1900000, 4)
        Using frm As FormTriathlon = Configurer(True)
            frm.ImporterPassages(Nothing)
            frm.AppliquerClassement(frm.CalculerClassement(ConversionHeure.PrecisionTemps.Millieme, False, Nothing))
            Assert.Equal(2S, Concurrent(1).Statut)
            Assert.Equal(1S, Concurrent(3).Statut)

            frm.cbAnomaliesAfficher.SelectedIndex = 0
            Assert.Equal({"1", "3"}, frm.dgvAnomaliesConcurrent.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells("ColAnomaliesNumero").Value)))
            Assert.Equal({3, 3, 2}, {3, 4, 5}.Select(Function(i) CInt(frm.dgvAnomaliesConcurrent.Rows(0).Cells(i).Value)))

            ' Impression des anomalies, en aperçu faute d'imprimante
            Dim Apercu As New PreviewPrintController
            frm.PrintDocument.PrintController = Apercu
            frm.Imprimer(frm.btAnomaliesImprimer)
            Assert.Equal(1, Apercu.GetPreviewPageInfo.Length)
        End Using
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Contexte.Dispose()
    End Sub
End Class
