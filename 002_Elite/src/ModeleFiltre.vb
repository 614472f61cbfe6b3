' Keeps filter templates as XML files: GetListeModele lists the .xml files in the template
' directory by name without extension, and SupprimerModele turns such a name back into its file to
' delete it. LireModeleFiltre and EcrireModeleFiltre use whatever path the caller passes.
Imports MyFunctions

<Serializable()> Public Class ModeleFiltre
    Public Filtre() As String = Nothing
    Public FiltreAfficher() As String = Nothing
    Public TitreFiltre() As String = Nothing
    Public AjouterNomFiltreApresCourse As Boolean = False

    Public Shared Function LireModeleFiltre(ByVal fichier As String) As ModeleFiltre
        Dim Mymodele As ModeleFiltre = Nothing
        Mymodele = XmlSerialiser.Lire(fichier, GetType(ModeleFiltre))
        Return Mymodele
    End Function

    Public Shared Sub EcrireModeleFiltre(ByVal fichier As String, ByVal MonModeleFiltre As ModeleFiltre)
        XmlSerialiser.Ecrire(fichier, MonModeleFiltre)
    End Sub

    Public Shared Function GetListeModele() As String()
        Dim listeInt() As String
        Dim reponse() As String
        Dim i As Integer

        If IO.Directory.Exists(REPERTOIRE_MODELE_IMPRESSION_FILTRE) Then
            listeInt = IO.Directory.GetFiles(REPERTOIRE_MODELE_IMPRESSION_FILTRE, "*.xml")
            ' An empty folder, like a missing one, returns Nothing rather than an empty array, so
            ' callers must test for Nothing.
            If listeInt.Length <> 0 Then
                ReDim reponse(UBound(listeInt))
                For i = 0 To UBound(listeInt)
                    ' For example, a file named Tri.xml is listed as Tri.
                    reponse(i) = IO.Path.GetFileNameWithoutExtension(listeInt(i))
                Next
                Return reponse
            Else
                Return Nothing
            End If
        Else
            Return Nothing
        End If
    End Function

    Public Shared Sub SupprimerModele(ByVal nomModele As String)
        ' The path is rebuilt the way the list strips it, so a listed name finds its file; an
        ' unknown name does nothing.
        Dim fichier As String = REPERTOIRE_MODELE_IMPRESSION_FILTRE & "\" & nomModele & ".xml"
        If IO.File.Exists(fichier) Then
            IO.File.Delete(fichier)
        End If
    End Sub
End Class
