''' <summary>
''' Etat des systèmes de chronométrage : une ligne par chronomètre actif (liaison, code d'erreur,
''' bruit, passages reçus, horloge du chronomètre et heure de sa dernière réponse), mise à jour
''' chaque seconde. La taille et la place de la fenêtre sont gardées dans les paramètres.
''' </summary>
Public Class FormSystemesChronometrage
    Inherits Form

    Friend ReadOnly dgvEtats As New DataGridView
    Private WithEvents TimerEtat As New Timer With {.Interval = 1000}

    Public Sub New()
        Me.Text = My.Resources.lang.Decodeur
        Me.FormBorderStyle = FormBorderStyle.SizableToolWindow
        Me.ShowInTaskbar = False
        With FormDemarrage.MySettings
            If .FenetreSystemeChronometrageTaille.IsEmpty Then
                Me.Size = New Size(560, 260)
                Me.StartPosition = FormStartPosition.CenterParent
            Else
                Me.StartPosition = FormStartPosition.Manual
                Me.Size = .FenetreSystemeChronometrageTaille
                Me.Location = .FenetreSystemeChronometrageCoordonnees
            End If
        End With

        With dgvEtats
            .Dock = DockStyle.Fill
            .ReadOnly = True
            .AllowUserToAddRows = False
            .RowHeadersVisible = False
            .AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill
            .Columns.Add("Decodeur", My.Resources.lang.Decodeur)
            .Columns.Add("Erreur", My.Resources.lang.MsgErreur)
            .Columns.Add("Bruit", FormMain.MesIntitulesChamps("Bruit"))
            .Columns.Add("NbPassages", My.Resources.lang.NbPassages)
            .Columns.Add("Temps", FormMain.MesIntitulesChamps("TpsCumule"))
            .Columns.Add("HeurePC", FormMain.MesIntitulesChamps("Heure"))
        End With
        Me.Controls.Add(dgvEtats)
        AfficherEtats()
        TimerEtat.Start()
    End Sub

    Private Sub TimerEtat_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles TimerEtat.Tick
        AfficherEtats()
    End Sub

    ''' <summary>
    ''' Les états reçus par le chronométrage ; un chronomètre dont la liaison est tombée est en rouge.
    ''' </summary>
    Friend Sub AfficherEtats()
        Dim MesChronometres As Chronometres = FormDemarrage.MySettings.MesChronometres

        dgvEtats.Rows.Clear()
        If MesChronometres Is Nothing Then Exit Sub
        For i As Integer = 0 To MesChronometres.MonChronometre.Length - 1
            If Not MesChronometres.MonChronometre(i).ActiverChronometre Then Continue For
            Dim MonEtat As ChronometresConnexions.EtatChronometre = FormChronometrage.MesEtatsChronometres(i)
            Dim Index As Integer
            If MonEtat Is Nothing Then
                Index = dgvEtats.Rows.Add((i + 1).ToString & " - " & Chronometre.ListeProtocole(MesChronometres.MonChronometre(i).Protocole), "", "", "", "", "")
            Else
                Index = dgvEtats.Rows.Add((i + 1).ToString & " - " & Chronometre.ListeProtocole(MesChronometres.MonChronometre(i).Protocole), MonEtat.Erreur.ToString, MonEtat.Bruit.ToString, MonEtat.NbPassages.ToString,
                                          ConversionHeure.FromMillseconde(MonEtat.Temps, ConversionHeure.AfficherFormat.SansLesZeros, ConversionHeure.PrecisionTemps.Millieme),
                                          If(MonEtat.HeurePC = Date.MinValue, "", MonEtat.HeurePC.ToString("HH:mm:ss")))
                If Not MonEtat.Connecte Then dgvEtats.Rows(Index).DefaultCellStyle.ForeColor = Color.Red
            End If
        Next
    End Sub

    Private Sub FormSystemesChronometrage_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing
        TimerEtat.Stop()
        FormDemarrage.MySettings.FenetreSystemeChronometrageTaille = Me.Size
        FormDemarrage.MySettings.FenetreSystemeChronometrageCoordonnees = Me.Location
        FormDemarrage.MySettings.EcrireConfig()
    End Sub

End Class
