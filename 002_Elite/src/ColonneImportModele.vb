' Keeps a list of column names as one XML file per named model in a single folder, and lists,
' loads, saves and deletes those files. Names passed in carry no extension, matching what
' GetListeModele returns.
Imports System.IO

<Serializable()> Public Class ColonneImportModele
  Public MesColonnes As String() = Nothing

#Region "Modele"
  Public Shared Function LireColonneImportModele(ByVal NomModele As String) As ColonneImportModele
    Return CType(XmlSerialiser.Lire(Constantes.REPERTOIRE_MODELE_IMPORT + "\" + NomModele + ".xml", GetType(ColonneImportModele)), ColonneImportModele)
  End Function
  Public Sub EcrireColonneImportModele(ByVal NomModele As String)
    XmlSerialiser.Ecrire(Constantes.REPERTOIRE_MODELE_IMPORT + "\" + NomModele + ".xml", Me)
  End Sub
  ''' <summary>
  ''' Returns Nothing, not an empty array, both when the folder is missing and when it holds no .xml
  ''' file, so callers must test for Nothing.
  ''' </summary>
  Public Shared Function GetListeModele() As String()
    If Directory.Exists(Constantes.REPERTOIRE_MODELE_IMPORT) Then
      Dim files As String() = Directory.GetFiles(Constantes.REPERTOIRE_MODELE_IMPORT, "*.xml")
      If files.Length <> 0 Then
        Dim fileNames(files.Length - 1) As String
        For i As Int32 = 0 To UBound(files)
          fileNames(i) = Path.GetFileNameWithoutExtension(files(i))
        Next
        Return fileNames
      End If
      Return Nothing
    Else
      Return Nothing
    End If
  End Function
  Public Shared Sub SupprimerModele(ByVal nomModele As String)
    Dim fichier As String = Constantes.REPERTOIRE_MODELE_IMPORT + "\" + nomModele + ".xml"
    If File.Exists(fichier) Then
      File.Delete(fichier)
    End If
  End Sub

#End Region

End Class
