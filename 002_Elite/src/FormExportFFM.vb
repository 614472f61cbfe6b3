''' <summary>
''' Codes de l'envoi des résultats à la FFM : le type de résultat (la session) et le code de la
''' catégorie de la discipline de l'épreuve (SettingsFFM.CodeCategorie).
''' </summary>
Public Class FormExportFFM
    Inherits Form

    Friend ReadOnly cbSession As New ComboBox
    Friend ReadOnly cbCategorie As New ComboBox
    Private ReadOnly btOK As New Button
    Private ReadOnly btAnnuler As New Button

    ''' <summary>
    ''' Les sessions offertes dépendent de l'objet exporté : course, fusion ou copie de concurrents.
    ''' </summary>
    Friend Sub New(ByVal TypeNoeud As Constantes.TypeNoeudGestion, ByVal ModeleDiscipline As Integer)
        Dim lblSession As New Label With {.Text = My.Resources.lang.Type & " :", .Location = New Point(10, 15), .AutoSize = True}
        Dim lblCategorie As New Label With {.Text = My.Resources.lang.Categorie & " :", .Location = New Point(10, 47), .AutoSize = True}

        Me.Text = "FFM - " & My.Resources.lang.Exporter
        Me.StartPosition = FormStartPosition.CenterParent
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.ShowInTaskbar = False
        Me.MinimizeBox = False
        Me.MaximizeBox = False
        Me.ClientSize = New Size(380, 120)

        cbSession.DropDownStyle = ComboBoxStyle.DropDownList
        cbSession.SetBounds(100, 12, 270, 21)
        Select Case TypeNoeud
            Case Constantes.TypeNoeudGestion.Fusion
                cbSession.Items.AddRange(FFM.RetourneChampsTypeResultatFusionFFM())
            Case Constantes.TypeNoeudGestion.CopieConcurrent
                cbSession.Items.AddRange(FFM.RetourneChampsTypeResultatCopieConcurrentFFM())
            Case Else
                cbSession.Items.AddRange(FFM.RetourneChampsTypeResultatCourseFFM())
        End Select
        cbSession.SelectedIndex = 0
        cbCategorie.DropDownStyle = ComboBoxStyle.DropDownList
        cbCategorie.SetBounds(100, 44, 270, 21)
        cbCategorie.Items.AddRange(FFM.RetourneChampsCodeCategorieFFM(ModeleDiscipline))
        cbCategorie.SelectedIndex = 0

        btOK.Text = My.Resources.lang.OK
        btOK.Location = New Point(ClientSize.Width - 170, ClientSize.Height - 34)
        btOK.DialogResult = DialogResult.OK
        btAnnuler.Text = My.Resources.lang.Annuler
        btAnnuler.Location = New Point(ClientSize.Width - 85, ClientSize.Height - 34)
        btAnnuler.DialogResult = DialogResult.Cancel

        Me.Controls.AddRange(New Control() {lblSession, cbSession, lblCategorie, cbCategorie, btOK, btAnnuler})
        Me.AcceptButton = btOK
        Me.CancelButton = btAnnuler
    End Sub

    ''' <summary>
    ''' ESL, QUA, M01 à M05 ou JOU ; "" pour ne rien envoyer.
    ''' </summary>
    Public ReadOnly Property CodeSession As String
        Get
            Return CType(cbSession.SelectedItem, ComboItemStringString).Id
        End Get
    End Property

    ''' <summary>
    ''' Le code de la catégorie, YYY pour la lettre sports info seule, "" pour ne rien envoyer.
    ''' </summary>
    Public ReadOnly Property CodeCategorie As String
        Get
            Return CType(cbCategorie.SelectedItem, ComboItemStringString).Id
        End Get
    End Property
End Class
