''' <summary>
''' Titre des listes que les fenêtres des modules (contrôle horaire, triathlon) impriment, exportent
''' ou copient.
''' </summary>
Public Module TitreImpression

    ''' <summary>
    ''' Title of a printed, exported or copied list, one line per part: the open event, then, when
    ''' Source is a control (the Print, Export or Copy button), the caption of its window and the
    ''' frame holding the list: the frame's title followed by the choice made in each of its combo
    ''' boxes (anomaly type, competitor...). Without Source only the event line is given.
    ''' </summary>
    Public Function ObtenirTitreImpression(Optional ByVal Source As Object = Nothing) As String
        Dim Lignes As New List(Of String)

        If FormMain.MonEvenementOuvert IsNot Nothing Then Lignes.Add(FormMain.MonEvenementOuvert.ToString)

        Dim Controle As Control = TryCast(Source, Control)
        If Controle IsNot Nothing Then
            Dim MaForm As Form = Controle.FindForm
            If MaForm IsNot Nothing AndAlso MaForm.Text <> "" Then Lignes.Add(MaForm.Text)

            ' Cadre de la liste : premier GroupBox ou onglet qui contient le bouton
            Dim Cadre As Control = Controle.Parent
            Do While Cadre IsNot Nothing AndAlso Not TypeOf Cadre Is GroupBox AndAlso Not TypeOf Cadre Is TabPage
                Cadre = Cadre.Parent
            Loop
            If Cadre IsNot Nothing Then
                Dim Texte As String = Cadre.Text
                ' Controls are listed from the front, so the combo boxes come in reverse order of
                ' creation; they are put back in tab order.
                Dim MesListes As New List(Of ComboBox)
                For Each UnControle As Control In Cadre.Controls
                    Dim UneListe As ComboBox = TryCast(UnControle, ComboBox)
                    If UneListe IsNot Nothing AndAlso UneListe.Visible AndAlso UneListe.SelectedIndex <> -1 Then MesListes.Add(UneListe)
                Next
                MesListes.Sort(Function(x, y) x.TabIndex.CompareTo(y.TabIndex))
                For Each UneListe As ComboBox In MesListes
                    Texte &= " - " & UneListe.Text
                Next
                If Texte <> "" Then Lignes.Add(Texte)
            End If
        End If

        Return String.Join(vbCrLf, Lignes.ToArray)
    End Function

End Module
