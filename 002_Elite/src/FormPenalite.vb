''' <summary>
''' Pénalités ou bonus d'un ou de plusieurs concurrents : temps ajouté au temps total, tours,
''' temps ajouté au meilleur tour, points. Un temps est une pénalité (+) ou un bonus (-). Les
''' valeurs de départ sont celles du concurrent, ou 0 pour plusieurs concurrents.
''' </summary>
Public Class FormPenalite
    Inherits Form

    Private ReadOnly cbSigneTpsCumule As New ComboBox
    Private ReadOnly mhPenaliteTpsCumule As New MasqueHeure
    Private ReadOnly numPenaliteNbTour As New NumericUpDown
    Private ReadOnly cbSigneMeilleurTour As New ComboBox
    Private ReadOnly mhPenaliteMeilleurTour As New MasqueHeure
    Private ReadOnly numPenalitePoints As New NumericUpDown
    Private ReadOnly btOK As New Button
    Private ReadOnly btAnnuler As New Button
    Private ReadOnly _Precision As ConversionHeure.PrecisionTemps

    ''' <param name="MonConcurrent">Competitor whose penalties are shown, or Nothing (several).</param>
    Public Sub New(ByVal Titre As String, ByVal MonConcurrent As DataSetElite.ConcurentsRow, ByVal Precision As ConversionHeure.PrecisionTemps)
        Dim Ligne As Integer = 12

        _Precision = Precision

        Me.Text = Titre
        Me.StartPosition = FormStartPosition.CenterParent
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.ShowInTaskbar = False
        Me.MinimizeBox = False
        Me.MaximizeBox = False
        Me.ClientSize = New Size(400, 190)

        AjouterLigne(FormMain.MesIntitulesChamps("PenaliteTpsCumule"), cbSigneTpsCumule, mhPenaliteTpsCumule, Ligne)
        Ligne += 34
        AjouterLigne(FormMain.MesIntitulesChamps("PenaliteNbTour"), Nothing, numPenaliteNbTour, Ligne)
        Ligne += 34
        AjouterLigne(FormMain.MesIntitulesChamps("PenaliteMeilleurTour"), cbSigneMeilleurTour, mhPenaliteMeilleurTour, Ligne)
        Ligne += 34
        AjouterLigne(FormMain.MesIntitulesChamps("PenalitePoints"), Nothing, numPenalitePoints, Ligne)

        For Each MonNombre As NumericUpDown In {numPenaliteNbTour, numPenalitePoints}
            MonNombre.Minimum = -99999
            MonNombre.Maximum = 99999
            MonNombre.DecimalPlaces = 2
            MonNombre.TextAlign = HorizontalAlignment.Right
        Next
        For Each MonMasque As MasqueHeure In {mhPenaliteTpsCumule, mhPenaliteMeilleurTour}
            MonMasque.Masque = MasqueHeure.FormatMasque.Heure2AvecMillieme
        Next

        If MonConcurrent IsNot Nothing Then
            cbSigneTpsCumule.SelectedIndex = If(MonConcurrent.PenaliteTpsCumule < 0, 1, 0)
            mhPenaliteTpsCumule.Valeur = Math.Abs(MonConcurrent.PenaliteTpsCumule)
            numPenaliteNbTour.Value = CDec(Math.Max(-99999, Math.Min(99999, MonConcurrent.PenaliteNbTour)))
            cbSigneMeilleurTour.SelectedIndex = If(MonConcurrent.PenaliteMeilleurTour < 0, 1, 0)
            mhPenaliteMeilleurTour.Valeur = Math.Abs(MonConcurrent.PenaliteMeilleurTour)
            numPenalitePoints.Value = CDec(Math.Max(-99999, Math.Min(99999, MonConcurrent.PenalitePoints)))
        Else
            cbSigneTpsCumule.SelectedIndex = 0
            mhPenaliteTpsCumule.Valeur = 0
            cbSigneMeilleurTour.SelectedIndex = 0
            mhPenaliteMeilleurTour.Valeur = 0
        End If

        btOK.Text = My.Resources.lang.OK
        btOK.Location = New Point(ClientSize.Width - 170, ClientSize.Height - 34)
        btOK.DialogResult = DialogResult.OK
        btAnnuler.Text = My.Resources.lang.Annuler
        btAnnuler.Location = New Point(ClientSize.Width - 85, ClientSize.Height - 34)
        btAnnuler.DialogResult = DialogResult.Cancel
        Me.Controls.Add(btOK)
        Me.Controls.Add(btAnnuler)
        Me.AcceptButton = btOK
        Me.CancelButton = btAnnuler
    End Sub

    Private Sub AjouterLigne(ByVal Intitule As String, ByVal Signe As ComboBox, ByVal Saisie As Control, ByVal Haut As Integer)
        Dim lblIntitule As New Label

        lblIntitule.Text = Intitule
        lblIntitule.AutoSize = False
        lblIntitule.Location = New Point(10, Haut + 3)
        lblIntitule.Size = New Size(190, 20)
        Me.Controls.Add(lblIntitule)
        If Signe IsNot Nothing Then
            Signe.DropDownStyle = ComboBoxStyle.DropDownList
            Signe.Items.AddRange(New Object() {"+", "-"})
            Signe.Location = New Point(205, Haut)
            Signe.Width = 40
            Me.Controls.Add(Signe)
        End If
        Saisie.Location = New Point(250, Haut)
        Saisie.Width = 140
        Me.Controls.Add(Saisie)
    End Sub

    ''' <summary>Milliseconds added to the total time (negative for a bonus).</summary>
    Public ReadOnly Property PenaliteTpsCumule As Integer
        Get
            Return If(cbSigneTpsCumule.SelectedIndex = 1, -1, 1) * mhPenaliteTpsCumule.Valeur
        End Get
    End Property

    Public ReadOnly Property PenaliteNbTour As Single
        Get
            Return CSng(numPenaliteNbTour.Value)
        End Get
    End Property

    ''' <summary>Milliseconds added to the best lap (negative for a bonus).</summary>
    Public ReadOnly Property PenaliteMeilleurTour As Integer
        Get
            Return If(cbSigneMeilleurTour.SelectedIndex = 1, -1, 1) * mhPenaliteMeilleurTour.Valeur
        End Get
    End Property

    Public ReadOnly Property PenalitePoints As Single
        Get
            Return CSng(numPenalitePoints.Value)
        End Get
    End Property

    ''' <summary>
    ''' The four values, for the action history.
    ''' </summary>
    Public Overrides Function ToString() As String
        Return FormMain.MesIntitulesChamps("PenaliteTpsCumule") & " " & TexteTemps(PenaliteTpsCumule) & " ; " &
               FormMain.MesIntitulesChamps("PenaliteNbTour") & " " & PenaliteNbTour.ToString & " ; " &
               FormMain.MesIntitulesChamps("PenaliteMeilleurTour") & " " & TexteTemps(PenaliteMeilleurTour) & " ; " &
               FormMain.MesIntitulesChamps("PenalitePoints") & " " & PenalitePoints.ToString
    End Function

    Private Function TexteTemps(ByVal Temps As Integer) As String
        If Temps = 0 Then Return "0"
        Return If(Temps < 0, "-", "+") & ConversionHeure.FromMillseconde(Math.Abs(Temps), ConversionHeure.AfficherFormat.SansLesZeros, _Precision)
    End Function

End Class
