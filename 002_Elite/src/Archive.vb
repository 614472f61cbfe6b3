Imports System.IO
Imports System.Text
Imports System.IO.Compression
Imports Syvivex.MyTrace
Imports Syvivex.Fonctions

<Serializable()> Public Class Archive

    '*****************************************************************
    ' Constantes
    '*****************************************************************
    Private Const TAILLE_BUFFER As Integer = 32767

    Public Shared Sub CopierFichier(ByVal FichierSource As String, ByVal FichierDestination As String)
        Dim Fichier As FileStream = Nothing
        Dim FichierReader As BinaryReader = Nothing
        Dim FichierDestinationStream As FileStream = Nothing
        Dim FichierDestinationWriter As BinaryWriter = Nothing

        Try
            Fichier = New FileStream(FichierSource, FileMode.Open, FileAccess.Read, FileShare.ReadWrite)
            FichierReader = New BinaryReader(Fichier, Encoding.Default)
            FichierDestinationStream = New FileStream(FichierDestination, FileMode.Create, FileAccess.Write, FileShare.ReadWrite)
            FichierDestinationWriter = New BinaryWriter(FichierDestinationStream, Encoding.Default)

            Dim buffer() As Byte
            While Fichier.Position < Fichier.Length
                buffer = FichierReader.ReadBytes(TAILLE_BUFFER)
                FichierDestinationWriter.Write(buffer)
            End While

        Catch ex As Exception
            TraceApp.Ecrire(ex)
            Throw
        Finally
            If FichierReader IsNot Nothing Then FichierReader.Close()
            If FichierDestinationWriter IsNot Nothing Then FichierDestinationWriter.Close()
            If Fichier IsNot Nothing Then Fichier.Close()
            If FichierDestinationStream IsNot Nothing Then FichierDestinationStream.Close()
        End Try
    End Sub

    Public Shared Sub Creer(ByVal FichierArchive As String, ByVal ListesFichiers() As String)
        Dim Fichier As FileStream = Nothing
        Dim FichierReader As BinaryReader = Nothing
        Dim FichierArchiveStream As FileStream = Nothing
        Dim FichierArchiveWriter As BinaryWriter = Nothing

        Try
            FichierArchiveStream = New FileStream(FichierArchive, FileMode.Create)
            FichierArchiveWriter = New BinaryWriter(FichierArchiveStream, Encoding.Default)

            'Pour chaque fichiers
            For i As Integer = 0 To ListesFichiers.Length - 1

                Fichier = New FileStream(ListesFichiers(i), FileMode.Open, FileAccess.Read, FileShare.ReadWrite)
                FichierReader = New BinaryReader(Fichier, Encoding.Default)

                Dim FichierAvecRepertoire As String = Fichiers.ObtenirRepertoireSousChaine(ListesFichiers(i), "Data")
                'Ecriture du chemin d'acces
                FichierArchiveWriter.Write(FichierAvecRepertoire)

                'Ecriture de la taille du fichier
                FichierArchiveWriter.Write(Fichier.Length)

                'Lecture du fichier
                Dim buffer() As Byte
                While Fichier.Position < Fichier.Length
                    buffer = FichierReader.ReadBytes(TAILLE_BUFFER)
                    FichierArchiveWriter.Write(buffer)
                End While

                FichierReader.Close()
                Fichier.Close()
            Next

        Catch ex As Exception
            TraceApp.Ecrire(ex)
        Finally
            If FichierReader IsNot Nothing Then FichierReader.Close()
            If Fichier IsNot Nothing Then Fichier.Close()
            If FichierArchiveWriter IsNot Nothing Then FichierArchiveWriter.Close()
            If FichierArchiveStream IsNot Nothing Then FichierArchiveStream.Close()
        End Try
    End Sub

    Public Shared Sub Extraire(ByVal FichierArchive As String, ByVal RepertoireTemp As String)
        Dim Fichier As FileStream = Nothing
        Dim FichierWriter As BinaryWriter = Nothing
        Dim FichierArchiveStream As FileStream = Nothing
        Dim FichierArchiveReader As BinaryReader = Nothing


        Try
            Dim RepertoireBase As String = Path.GetFullPath(RepertoireTemp & "\")
            If Not RepertoireBase.EndsWith(Path.DirectorySeparatorChar.ToString()) Then
                RepertoireBase &= Path.DirectorySeparatorChar
            End If

            FichierArchiveStream = New FileStream(FichierArchive, FileMode.Open)
            FichierArchiveReader = New BinaryReader(FichierArchiveStream, Encoding.Default)

            'Pour chaque fichiers
            While FichierArchiveStream.Position < FichierArchiveStream.Length
                'Lecture du chemin d'acces
                Dim FichierAvecRepertoire As String = FichierArchiveReader.ReadString()

                'Lecture de la taille du fichier
                Dim TailleFichier As Integer = FichierArchiveReader.ReadInt64()

                'Le fichier doit rester dans le repertoire d'extraction
                Dim CheminComplet As String = Path.GetFullPath(RepertoireTemp & "\" & FichierAvecRepertoire)
                If Not CheminComplet.StartsWith(RepertoireBase, StringComparison.OrdinalIgnoreCase) Then
                    FichierArchiveStream.Seek(TailleFichier, SeekOrigin.Current)
                    Continue While
                End If

                'Création du repertoire
                Directory.CreateDirectory(Path.GetDirectoryName(CheminComplet))

                'Ouverture du fichier
                Fichier = New FileStream(CheminComplet, FileMode.Create)
                FichierWriter = New BinaryWriter(Fichier, Encoding.Default)

                'Ecriture du fichier
                Dim buffer() As Byte
                Dim TailleRestante As Integer
                While Fichier.Position < TailleFichier
                    TailleRestante = TailleFichier - Fichier.Position
                    If TailleRestante > TAILLE_BUFFER Then
                        buffer = FichierArchiveReader.ReadBytes(TAILLE_BUFFER)
                    Else
                        buffer = FichierArchiveReader.ReadBytes(TailleRestante)
                    End If
                    FichierWriter.Write(buffer)
                End While

                'Fermeture du fichier
                FichierWriter.Close()
                Fichier.Close()
            End While

        Catch ex As Exception
            TraceApp.Ecrire(ex)
            Throw
        Finally
            If FichierArchiveReader IsNot Nothing Then FichierArchiveReader.Close()
            If FichierArchiveStream IsNot Nothing Then FichierArchiveStream.Close()
            If FichierWriter IsNot Nothing Then FichierWriter.Close()
            If Fichier IsNot Nothing Then Fichier.Close()
        End Try
    End Sub

    Public Shared Function Compresser(ByVal FichierSource As String, ByVal FichierDestination As String) As Boolean
        Dim Fichier As FileStream = Nothing
        Try
            Fichier = New FileStream(FichierSource, FileMode.Open)
            Dim TailleFichier As Long = Fichier.Length
            Dim udtData() As Byte = New Byte(CInt(TailleFichier)) {}
            Fichier.Read(udtData, 0, CInt(TailleFichier))
            Fichier.Close()

            Fichier = New FileStream(FichierDestination, FileMode.Create)
            Dim gzsCompressed As GZipStream = New GZipStream(Fichier, CompressionMode.Compress, False)
            gzsCompressed.Write(udtData, 0, udtData.Length)
            gzsCompressed.Close()

            Return True
        Catch ex As Exception
            TraceApp.Ecrire(ex)
            Return False
        Finally
            If Fichier IsNot Nothing Then Fichier.Close()
        End Try
    End Function

    Public Shared Function Decompresser(ByVal FichierSource As String, ByVal FichierDestination As String) As Boolean
        Dim Fichier As FileStream = Nothing
        Dim gzsDecompressed As GZipStream = Nothing
        Try
            Fichier = New FileStream(FichierSource, FileMode.Open)
            gzsDecompressed = New GZipStream(Fichier, CompressionMode.Decompress)
            Dim intObtained, intTotal, intPosition As Integer
            Dim udtScrap() As Byte = New Byte(3) {}

            intPosition = Fichier.Length - udtScrap.Length
            Fichier.Position = intPosition
            Fichier.Read(udtScrap, 0, udtScrap.Length)
            Fichier.Position = 0

            intTotal = System.BitConverter.ToInt32(udtScrap, 0)

            Dim udtData() As Byte = New Byte(intTotal + 100) {}
            intPosition = 0

            While True
                intObtained = gzsDecompressed.Read(udtData, intPosition, 100)
                If intObtained = 0 Then Exit While
                intPosition += intObtained
            End While

            Fichier = New FileStream(FichierDestination, FileMode.Create)
            Fichier.Write(udtData, 0, intTotal - 1)
            Fichier.Flush()
            Fichier.Close()

            gzsDecompressed.Close()
            Return True
        Catch ex As Exception
            TraceApp.Ecrire(ex)
            Return False
        Finally
            If gzsDecompressed IsNot Nothing Then gzsDecompressed.Close()
            If Fichier IsNot Nothing Then Fichier.Close()
        End Try
    End Function

End Class
