Imports MyFunctions.Fonctions
Imports MyFunctions.Fichiers
Imports MyFunctions.Constantes
Imports MyNetwork.Constantes
Imports MyNetwork.Reseau
Imports MyFunctions.ExceptionsCom
Imports MyConnections.ConstantesDatabase
Imports MyConnections.ConnexionDatabase
Imports MyControls

Partial Public Class FormMain
    Inherits System.Windows.Forms.Form

    Friend WithEvents tsslClientsConnectes As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents tsslClientsConnectesValeur As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents tsmiLynxCamera As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsslLynxCamera As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents tsslBruit2 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents tsslBruit3 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents tsslBruit4 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents tsslBruit5 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents tsslBruit6 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents tsslBruit7 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents tsslBruit8 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents tsslBruit9 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents tsbLynxCamera As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsmiInformationDrapeauJaune As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiLangueJaponais As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiHistoriqueMessages As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiHistoriqueSurveillanceDrapeauJaune As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiImprimerTeteCourse As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiFenetreSystemesChronometrage As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiActiverEtatChronometres As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiChronoIdentificationDepart As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsmiHistoriqueActions As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsbBroadcastPassage As System.Windows.Forms.ToolStripButton
    Friend WithEvents MenuGauche As Menu
    Friend WithEvents cbiChronoListeCourse As ComboBoxIcon

    ''' <summary>
    ''' Selects which view's unmodified shortcuts apply in FormMain_KeyDown.
    ''' </summary>
    Friend IndexFormActive As FormActive
    'Répertoire Réseau
    Friend Shared EpreuveLectureSeule As Boolean
    ''' <summary>
    ''' These shared flags are read by the key handler and gate which shortcuts are accepted for the
    ''' current event.
    ''' </summary>
    Friend Shared EpreuveRepertoireReseau As Boolean

    Private WithEvents MonFTP As FTP

    ''' <summary>
    ''' Ctrl+digit shortcuts switch views and are never blocked by the read-only or network checks.
    ''' Every other key is routed by IndexFormActive, and a value matching no branch leaves the key
    ''' unhandled.
    ''' </summary>
    Private Sub FormMain_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        If e.Control Then    'Touche "ctrl" enfoncée
            ' The digit and the button index differ: Ctrl+1 clicks button 4, while Ctrl+2 to
            ' Ctrl+4 click buttons 1 to 3.
            If e.KeyCode = Windows.Forms.Keys.D1 Then
                Me.MenuGauche_BoutonClick(4)
                e.Handled = True
            ElseIf e.KeyCode = Windows.Forms.Keys.D2 Then
                Me.MenuGauche_BoutonClick(1)
                e.Handled = True
            ElseIf e.KeyCode = Windows.Forms.Keys.D3 Then
                Me.MenuGauche_BoutonClick(2)
                e.Handled = True
            ElseIf e.KeyCode = Windows.Forms.Keys.D4 Then
                Me.MenuGauche_BoutonClick(3)
                e.Handled = True
            End If
        Else
            If IndexFormActive = FormActive.Gestion Then
                ' Every non-Ctrl key is swallowed when the event is read-only, or when a race node
                ' is shown for a network event whose race is running. This prevents deletions
                ' while another station may be writing.
                If FormMain.EpreuveLectureSeule OrElse (FormGestion.Affichage = TypeNoeudGestion.Course AndAlso FormMain.EpreuveRepertoireReseau AndAlso FormChronometrage.AfficherParamCourse.StatutCourse = StatutFile.Running) Then
                    e.Handled = True
                    Exit Sub
                End If
                Select Case e.KeyCode
                    Case Windows.Forms.Keys.Delete
                        ' Delete needs at least one selected row, but the key is marked handled
                        ' even when nothing is selected.
                        If FormGestion.dgvGestion.SelectedRows.Count >= 1 Then
                            FormGestion.SupprimerConcurrents(FormGestion.dgvGestion.GetIdConcurrentsSelected)
                        End If
                        e.Handled = True
                    Case Windows.Forms.Keys.F1
                        Help.ShowHelp(Me, ObtenirFichierAide, "03. Gestion des courses\01. Presentation.html")
                        e.Handled = True
                End Select
            ElseIf IndexFormActive = FormActive.Chronometrage Then
                ' Read-only is not checked here, so flags, manual laps and deletions stay
                ' available on read-only events. Only a running race on a network event blocks
                ' them.
                If FormMain.EpreuveRepertoireReseau AndAlso FormChronometrage.AfficherParamCourse.StatutCourse = StatutFile.Running Then
                    e.Handled = True
                    Exit Sub
                End If
                Select Case e.KeyCode
                    Case Windows.Forms.Keys.F1
                        Help.ShowHelp(Me, ObtenirFichierAide, "04. Chronométrage\01. Presentation.html")
                        e.Handled = True
                    Case Windows.Forms.Keys.F5
                        FormChronometrage.DrapeauVert(0, "")
                        e.Handled = True
                    Case Windows.Forms.Keys.F6
                        FormChronometrage.DrapeauJaune(0, "")
                        e.Handled = True
                    Case Windows.Forms.Keys.F7
                        FormChronometrage.DrapeauRouge()
                        e.Handled = True
                    Case Windows.Forms.Keys.F8
                        FormChronometrage.DrapeauDamier(-1)
                        e.Handled = True
                    Case Keys.F10
                        ' The counter window may not exist, in which case F10 does nothing but is
                        ' still consumed.
                        If FormChronometrage.frmCompteur IsNot Nothing Then
                            FormChronometrage.frmCompteur.ResetPassage()
                        End If
                        e.Handled = True
                    Case Keys.F12 'Si jamais le programme fait un arrêt d'urgence on appuye sur F12 pour enregistrer un passage
                        ' A manual lap is only recorded once the race has left the Off state.
                        If FormChronometrage.AfficherParamCourse.StatutCourse <> StatutFile.Off Then
                            FormChronometrage.AjouterPassageManuel(0, 1, 0, True)
                        End If
                        e.Handled = True
                    Case Windows.Forms.Keys.Delete
                        If FormChronometrage.dgvClassement.SelectedRows.Count >= 1 Then
                            FormChronometrage.SupprimerConcurrents(FormChronometrage.dgvClassement.GetIdConcurrentsSelected)
                        End If
                        e.Handled = True
                End Select
            ElseIf IndexFormActive = FormActive.Championnat Then
                ' The championship and database views are only blocked by read-only, never by the
                ' network race state.
                If FormMain.EpreuveLectureSeule Then
                    e.Handled = True
                    Exit Sub
                End If
                Select Case e.KeyCode
                    Case Windows.Forms.Keys.F1
                        Help.ShowHelp(Me, ObtenirFichierAide, "05. Championnat\01. Presentation.html")
                        e.Handled = True
                    Case Windows.Forms.Keys.Delete
                        If FormChampionnat.dgvChampionnat.SelectedRows.Count >= 1 Then
                            FormChampionnat.SupprimerConcurrents(FormChampionnat.dgvChampionnat.GetIdConcurrentsSelected)
                        End If
                        e.Handled = True
                End Select
            ElseIf IndexFormActive = FormActive.BaseDonnee Then
                If FormMain.EpreuveLectureSeule Then
                    e.Handled = True
                    Exit Sub
                End If
                Select Case e.KeyCode
                    Case Windows.Forms.Keys.F1
                        Help.ShowHelp(Me, ObtenirFichierAide, "02. Base de données\01. Presentation.html")
                        e.Handled = True
                    Case Windows.Forms.Keys.Delete
                        If FormDatabase.dgvDatabase.SelectedRows.Count >= 1 Then
                            FormDatabase.SupprimerConcurrents(FormDatabase.dgvDatabase.GetIdConcurrentsSelected)
                        End If
                        e.Handled = True
                End Select
            End If
        End If
    End Sub

End Class
