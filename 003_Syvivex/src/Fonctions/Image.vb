Imports System.Drawing.Imaging

Namespace Fonctions
    Public Class Image
        ' Nombre d'images de la liste : une par valeur de Constantes.Images d'Elite
        Private Const NOMBRE_IMAGES As Integer = 12

        ' Retourne l'image en niveaux de gris
        Public Shared Function ConvertirNiveauGris(ImageSource As System.Drawing.Image) As System.Drawing.Image
            Dim ImageGris As New Bitmap(ImageSource.Width, ImageSource.Height)
            Dim Matrice As New ColorMatrix(New Single()() {
                New Single() {0.299F, 0.299F, 0.299F, 0, 0},
                New Single() {0.587F, 0.587F, 0.587F, 0, 0},
                New Single() {0.114F, 0.114F, 0.114F, 0, 0},
                New Single() {0, 0, 0, 1, 0},
                New Single() {0, 0, 0, 0, 1}})

            Using Attributs As New ImageAttributes, g As Graphics = Graphics.FromImage(ImageGris)
                Attributs.SetColorMatrix(Matrice)
                g.DrawImage(ImageSource, New Rectangle(0, 0, ImageSource.Width, ImageSource.Height), 0, 0, ImageSource.Width, ImageSource.Height, GraphicsUnit.Pixel, Attributs)
            End Using

            Return ImageGris
        End Function

        ''' <summary>
        ''' Liste des images des noeuds (dossier, événement, course...), dans l'ordre de Constantes.Images.
        ''' Les icônes ne sont pas livrées : chaque image est un emplacement vide de 16x16.
        ''' </summary>
        Public Shared Function GetImageList() As ImageList
            Dim MaListe As New ImageList
            MaListe.ColorDepth = ColorDepth.Depth32Bit
            MaListe.ImageSize = New Size(16, 16)
            For i As Integer = 1 To NOMBRE_IMAGES
                MaListe.Images.Add(New Bitmap(16, 16))
            Next
            Return MaListe
        End Function
    End Class
End Namespace
