Imports System.IO
Imports System.Xml
Imports System.Xml.Serialization
Imports System.Globalization

Public Class TablePoints
    ''' <summary>
    ''' Not written to the file; a table read back has Nom Nothing until the caller sets it, for
    ''' example from the file name.
    ''' </summary>
    <XmlIgnore()> Public Nom As String

    Public Type As TypePoints
    Public Points() As Single
    ''' <summary>
    ''' One entry per status field in Constantes.CHAMPS_STATUTS.
    ''' </summary>
    Public Statut(Constantes.CHAMPS_STATUTS.Length - 1) As Single

    Public Const POINTS_NORMAUX As Single = -2000000000.0F ' Pas d'application de statut

    Public Overrides Function ToString() As String
        Return Nom
    End Function

    ''' <summary>
    ''' Past the end the last value repeats: with Points {10, 8, 6}, index 5 gives 6. An empty table
    ''' gives 0. The index must not be negative and Points must not be Nothing.
    ''' </summary>
    Public Function ObtenirPoints(ByVal index As Integer) As Single
        If index <= Points.Length - 1 Then
            Return Points(index)
        ElseIf Points.Length <> 0 Then
            Return Points(Points.Length - 1)
        Else
            Return 0S
        End If
    End Function

    ''' <summary>
    ''' Ecrit la table de points pass?e en param?tre.
    ''' </summary>
    ''' <param name="MaTablePoints"></param>
    ''' <remarks></remarks>
    Public Shared Sub EcrireTablePoints(ByVal fichier As String, ByVal MaTablePoints As TablePoints)
        XmlSerialiser.Ecrire(fichier, MaTablePoints)
    End Sub

    ''' <summary>
    ''' Retourne la table des points enregistr?es.
    ''' </summary>
    ''' <param name="fichier">Nom du fichier de table de points.</param>
    ''' <returns>Objet TablePoints.</returns>
    ''' <remarks></remarks>
    Public Shared Function LireTablePoints(ByVal fichier As String) As TablePoints
        Return XmlSerialiser.Lire(fichier, GetType(TablePoints))
    End Function

    ''' <summary>
    ''' Retourne la liste de toutes les tables de points enregistr?es.
    ''' </summary>
    ''' <returns>Tableau d'objets TablePoints</returns>
    ''' <remarks></remarks>
    Public Shared Function GetTablesPoints() As TablePoints()
        Dim i As Integer
        Dim NomTablePoints() As String = GetNomTablesPoints()

        ' Nothing, not an empty array, when no table exists.
        If Not NomTablePoints Is Nothing Then
            Dim MesTablePoints(UBound(NomTablePoints)) As TablePoints

            For i = 0 To UBound(NomTablePoints)
                ' An entry is Nothing when its file cannot be read, since Lire returns Nothing on
                ' error.
                MesTablePoints(i) = LireTablePoints(Constantes.REPERTOIRE_POINTS & "\" & NomTablePoints(i) & ".xml")
            Next i
            Return MesTablePoints
        Else
            Return Nothing
        End If
    End Function

    ''' <summary>
    ''' Retourne les noms de toutes les tables de points enregistr?es.
    ''' </summary>
    ''' <returns>Tableau des noms des tables de points</returns>
    ''' <remarks></remarks>
    Public Shared Function GetNomTablesPoints() As String()
        If System.IO.Directory.Exists(Constantes.REPERTOIRE_POINTS) Then
            Dim FichiersTablePoints() As String = System.IO.Directory.GetFiles(Constantes.REPERTOIRE_POINTS, "*.xml")

            If FichiersTablePoints.Length Then
                Dim i As Integer
                Dim NomTablePoints(UBound(FichiersTablePoints)) As String

                For i = 0 To UBound(FichiersTablePoints)
                    NomTablePoints(i) = System.IO.Path.GetFileNameWithoutExtension(FichiersTablePoints(i))
                Next i
                ' Invariant culture keeps the order the same whatever the user's regional
                ' settings.
                Array.Sort(NomTablePoints, New System.Collections.Comparer(CultureInfo.InvariantCulture))
                Return NomTablePoints
            Else
                Return Nothing
            End If
        Else
            Return Nothing
        End If
    End Function

    ''' <summary>
    ''' A name with no matching file is ignored without error.
    ''' </summary>
    Public Shared Sub SupprimerTablePoints(ByVal nom As String)
        Dim Fichier As String = Constantes.REPERTOIRE_POINTS & "\" & nom & ".xml"

        If System.IO.File.Exists(Fichier) Then
            System.IO.File.Delete(Fichier)
        End If
    End Sub

    Public Enum TypePoints
        Ascendant
        Descendant
        Manuel
    End Enum
End Class
