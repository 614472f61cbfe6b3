' Groups file helpers around one per-instance log file plus shared utilities. The log follows a
' fixed order: OuvrirFichierLog opens the stream and stores the path, timestamp flag and writer in
' the fields; EcrireFichierLog appends through that writer; FermerFichierLog releases it and
' removes the file if nothing was written. The shared functions cover one-shot append and read,
' file-name cleaning, version strings, existence checks with a time limit and in-place sorting of
' path arrays. The three date sorts read one timestamp per path and hand both arrays to
' TrierDateFichier.
Imports System.IO
Imports System.Text
Imports System.Threading

Namespace Fonctions
    Public Class Fichier
        ''' <summary>
        ''' Opened by OuvrirFichierLog and shared with _swFichierLog, which writes into it; both
        ''' stay Nothing until then and are reset to Nothing by FermerFichierLog.
        ''' </summary>
        Private _fsFichierLog As IO.FileStream = Nothing
        Private _swFichierLog As IO.StreamWriter = Nothing
        Private _Horodatage As Boolean = False
        ''' <summary>
        ''' Path kept so FermerFichierLog can delete the file after its handles are closed.
        ''' </summary>
        Private _Fichier As String

        Public Sub OuvrirFichierLog(Fichier As String, Horodatage As Boolean)
            Try

                _Horodatage = Horodatage
                _Fichier = Fichier

                Dim Repertoire As String = IO.Path.GetDirectoryName(Fichier)

                If (IO.Directory.Exists(Repertoire) = False) Then
                    IO.Directory.CreateDirectory(Repertoire)
                End If

                ' FileShare.ReadWrite lets other handles, such as LireTexte's, read the log or
                ' write to it while it stays open here.
                _fsFichierLog = New IO.FileStream(Fichier, IO.FileMode.OpenOrCreate, IO.FileAccess.ReadWrite, IO.FileShare.ReadWrite)
                ' Starting at the end keeps earlier content, so each session appends to an
                ' existing log.
                _fsFichierLog.Seek(0, IO.SeekOrigin.End)
                _swFichierLog = New IO.StreamWriter(_fsFichierLog, Encoding.UTF8)
                ' AutoFlush sends every Write straight to the stream, so the file length seen by
                ' EcrireFichierLog and FermerFichierLog matches what was written.
                _swFichierLog.AutoFlush = True
            Catch ex As Exception
                Throw
            End Try
        End Sub

        Public Sub FermerFichierLog()
            Try
                Dim FichierVide As Boolean
                ' The length has to be read before the stream is closed, because a closed
                ' FileStream no longer reports it.
                If (_fsFichierLog.Length = 0) Then
                    FichierVide = True
                Else
                    FichierVide = False
                End If

                If (_swFichierLog IsNot Nothing) Then
                    ' The writer is closed before its underlying stream so that any buffered text
                    ' is flushed first.
                    _swFichierLog.Close()
                    _swFichierLog = Nothing
                End If
                If (_fsFichierLog IsNot Nothing) Then
                    _fsFichierLog.Close()
                    _fsFichierLog = Nothing
                End If

                ' Supprimer le fichier Log, s'il est vide
                If (FichierVide = True) Then
                    ' Deletion comes after both handles are closed, so this process no longer
                    ' holds the file open; an empty log therefore leaves no file behind.
                    IO.File.Delete(_Fichier)
                End If
            Catch ex As Exception
                Throw
            End Try
        End Sub

        Public Sub EcrireFichierLog(Texte As String)
            ' Does nothing before OuvrirFichierLog or after FermerFichierLog, and ignores empty
            ' text, so no bare timestamp is written.
            If ((_swFichierLog IsNot Nothing) AndAlso (Texte <> "")) Then
                ' Moving to the current end appends after anything another handle added through
                ' the shared access.
                _fsFichierLog.Position = _fsFichierLog.Length
                If (_Horodatage = True) Then
                    ' Prefixes the text with the time and a tab, for example "14:03:07.125" then a
                    ' tab; no line break is added, so the caller provides it inside Texte.
                    _swFichierLog.Write(Date.Now.ToString("HH:mm:ss.fff") & vbTab)
                End If
                _swFichierLog.Write(Texte)
            End If
        End Sub


        ' Retourne le dossier de données pour l'application en cours.
        Public Shared Function ObtenirRepertoireData() As String
            ' Builds the path from the common application data folder, then the company name and
            ' the assembly name taken from the assembly info.
            Dim Repertoire As String = Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData) & "\" & My.Application.Info.CompanyName & "\" & My.Application.Info.AssemblyName
            Try

                If (IO.Directory.Exists(Repertoire) = False) Then
                    IO.Directory.CreateDirectory(Repertoire)
                End If
            Catch ex As Exception
                ' A failure to create the folder is passed to TraceApp.Ecrire, and the path is
                ' still returned.
                TraceApp.Ecrire(ex)
            End Try

            Return Repertoire
        End Function

        ' Retourne le nom d'un fichier nettoyé de ses caractéres invalides 
        Public Shared Function ObtenirNomFichierValide(NomFichier As String) As String
            Dim i As Integer
            Dim chCaractereInvalide As Char() = IO.Path.GetInvalidFileNameChars()
            Dim NomFichierValide As New Text.StringBuilder(NomFichier)

            ' Walks from the end so that removing a character never shifts an index not yet
            ' visited. For example, on Windows "a:b?c" becomes "abc".
            For i = (NomFichierValide.Length - 1) To 0 Step -1
                If (chCaractereInvalide.Contains(NomFichierValide(i)) = True) Then
                    NomFichierValide.Remove(i, 1)
                End If
            Next

            Return NomFichierValide.ToString
        End Function

        ' Écrire du texte dans le fichier spécifié
        Public Shared Sub EcrireTexte(ByVal Fichier As String, ByVal Texte As String, ByVal Encodage As System.Text.Encoding)
            Dim fs As IO.FileStream = Nothing
            Dim sw As IO.StreamWriter = Nothing

            Try
                ' OpenOrCreate followed by a seek to the end appends Texte, or creates the file if
                ' it is absent. FileShare.Read allows readers but no other writers while it is
                ' open.
                fs = New IO.FileStream(Fichier, IO.FileMode.OpenOrCreate, IO.FileAccess.Write, IO.FileShare.Read)
                fs.Seek(0, IO.SeekOrigin.End)
                sw = New IO.StreamWriter(fs, Encodage)
                sw.Write(Texte)
            Catch ex As Exception
                ' Ne rien faire
            Finally
                ' The writer is closed before the stream so that its buffer is flushed; the
                ' Finally block releases the handles on both success and failure.
                If (sw IsNot Nothing) Then
                    sw.Close()
                End If
                If (fs IsNot Nothing) Then
                    fs.Close()
                End If
            End Try
        End Sub

        ' Lire le contenu du fichier spécifié et retourne celui-ci.
        Public Shared Function LireTexte(ByVal Fichier As String, ByVal Encodage As System.Text.Encoding) As String
            Dim fs As IO.FileStream = Nothing
            Dim sr As IO.StreamReader = Nothing
            Dim Texte As String = ""

            Try
                If (IO.File.Exists(Fichier) = True) Then
                    ' FileShare.ReadWrite lets this open a file that is still open for writing,
                    ' such as a log opened by OuvrirFichierLog.
                    fs = New IO.FileStream(Fichier, IO.FileMode.Open, IO.FileAccess.Read, IO.FileShare.ReadWrite)
                    sr = New IO.StreamReader(fs, Encodage)
                    Texte = sr.ReadToEnd()
                End If
            Catch ex As Exception
                ' Ne rien faire
            Finally
                If (sr IsNot Nothing) Then
                    sr.Close()
                End If
                If (fs IsNot Nothing) Then
                    fs.Close()
                End If
            End Try

            ' Returns "" when the file is missing or cannot be read, so an empty file and a
            ' failure look the same to the caller.
            Return Texte
        End Function

        ' Retourne la version d'un fichier, avec le nombre de numéro de version à retourner
        Public Shared Function ObtenirVersionFichier(Fichier As String, NombreNumero As Integer) As String
            Try
                Dim Version As FileVersionInfo
                Version = FileVersionInfo.GetVersionInfo(Fichier)

                Select Case NombreNumero
                    Case 1
                        Return (Version.FileMajorPart.ToString)
                    Case 2
                        Return (Version.FileMajorPart.ToString & "." & Version.FileMinorPart.ToString)
                    Case 3
                        Return (Version.FileMajorPart.ToString & "." & Version.FileMinorPart.ToString & "." & Version.FileBuildPart.ToString)
                    Case Else
                        Return (Version.FileVersion)
                End Select
            Catch ex As Exception
                TraceApp.Ecrire(ex)
            End Try

            ' Reached only after an exception has been passed to TraceApp.Ecrire.
            Return ""
        End Function

        ' Trier les fichiers par nom
        Public Shared Function TrierFichiersParNom(Fichiers As String(), TriAscendant As Boolean) As String()
            Dim i As Integer, j As Integer
            Dim FichierTemp As String

            If (Fichiers IsNot Nothing) Then
                ' Exchange sort, O(n²), on a case-insensitive comparison. It reorders the caller's
                ' array in place and returns the same reference, so the input is changed too.
                ' Arrays of length 0 or 1 skip the loops, and Nothing is returned unchanged.
                For i = 0 To (Fichiers.Length) - 2 Step 1
                    For j = (i + 1) To (Fichiers.Length) - 1 Step 1
                        If (String.Compare(Fichiers(i), Fichiers(j), True) > 0) Then
                            FichierTemp = Fichiers(i)
                            Fichiers(i) = Fichiers(j)
                            Fichiers(j) = FichierTemp
                        End If
                    Next
                Next

                If (TriAscendant = False) Then
                    ' Descending order is obtained by reversing the ascending result.
                    Array.Reverse(Fichiers)
                End If

            End If

            Return Fichiers
        End Function

        ' Trier les fichiers par date de création
        Public Shared Function TrierFichiersParDateCreation(Fichiers As String(), TriAscendant As Boolean) As String()
            Dim DateFichiers As DateTime()
            Dim i As Integer

            If (Fichiers IsNot Nothing) Then
                ' Obtenir les dates de l'ensemble des fichiers
                ReDim DateFichiers(Fichiers.Length - 1)
                For i = 0 To (Fichiers.Length - 1) Step +1
                    ' For a path that does not exist, GetCreationTime returns a fixed default date
                    ' instead of throwing, so such entries sort together.
                    DateFichiers(i) = IO.File.GetCreationTime(Fichiers(i))
                Next

                TrierDateFichier(Fichiers, DateFichiers)

                If (TriAscendant = False) Then
                    Array.Reverse(Fichiers)
                End If

            End If

            Return Fichiers
        End Function

        ' Trier les fichiers par date de modification
        Public Shared Function TrierFichiersParDateModification(Fichiers As String(), TriAscendant As Boolean) As String()
            Dim DateFichiers As DateTime()
            Dim i As Integer

            If (Fichiers IsNot Nothing) Then
                ' Obtenir les dates de l'ensemble des fichiers
                ReDim DateFichiers(Fichiers.Length - 1)
                For i = 0 To (Fichiers.Length - 1) Step +1
                    ' Same process as the creation-date sort, but using the last write time.
                    DateFichiers(i) = IO.File.GetLastWriteTime(Fichiers(i))
                Next

                TrierDateFichier(Fichiers, DateFichiers)

                If (TriAscendant = False) Then
                    Array.Reverse(Fichiers)
                End If
            End If

            Return Fichiers
        End Function

        ' Trier les fichiers par date d'accés
        Public Shared Function TrierFichiersParDateAcces(Fichiers As String(), TriAscendant As Boolean) As String()
            Dim DateFichiers As DateTime()
            Dim i As Integer

            If (Fichiers IsNot Nothing) Then
                ' Obtenir les dates de l'ensemble des fichiers
                ReDim DateFichiers(Fichiers.Length - 1)
                For i = 0 To (Fichiers.Length - 1) Step +1
                    ' Same process again, using the last access time.
                    DateFichiers(i) = IO.File.GetLastAccessTime(Fichiers(i))
                Next

                TrierDateFichier(Fichiers, DateFichiers)

                If (TriAscendant = False) Then
                    Array.Reverse(Fichiers)
                End If
            End If

            Return Fichiers
        End Function


        ''' <summary>
        ''' Sorts both arrays in step, ascending by date: each swap moves a date and its path
        ''' together, so Fichiers ends up in date order. Both arrays are changed in place.
        ''' </summary>
        Private Shared Sub TrierDateFichier(ByRef Fichiers As String(), ByRef DatesFichiers As DateTime())
            Dim i As Integer, j As Integer
            Dim FichierTemp As String
            Dim DateTemp As DateTime

            For i = 0 To (DatesFichiers.Length) - 2 Step +1
                For j = (i + 1) To (DatesFichiers.Length) - 1 Step +1
                    If (Date.Compare(DatesFichiers(i), DatesFichiers(j)) > 0) Then
                        FichierTemp = Fichiers(i)
                        DateTemp = DatesFichiers(i)

                        DatesFichiers(i) = DatesFichiers(j)
                        Fichiers(i) = Fichiers(j)

                        DatesFichiers(j) = DateTemp
                        Fichiers(j) = FichierTemp
                    End If
                Next
            Next
        End Sub

        Public Delegate Function DelegateRepertoireExiste(Repertoire As String) As Boolean

        Public Shared Function RepertoireExiste(Repertoire As String, TempsAttenteMax As Integer) As Boolean
            Try
                If (Repertoire <> "") Then
                    Dim ReseauEnabled As Boolean

                    ' A path starting with "\\" is treated as network (UNC). Otherwise the drive
                    ' type of the path root decides which branch is taken.
                    If (Repertoire.StartsWith("\\") = False) Then
                        Dim Disk As String = Path.GetPathRoot(Repertoire)
                        ' DriveInfo throws for a root it cannot use, for example a relative path
                        ' with an empty root; the Catch then returns False.
                        Dim mydrive As New DriveInfo(System.IO.Path.GetPathRoot(Repertoire))
                        If (mydrive.DriveType = DriveType.Network) Then
                            ReseauEnabled = True
                        Else
                            ReseauEnabled = False
                        End If
                    Else
                        ReseauEnabled = True
                    End If

                    If (ReseauEnabled = True) Then
                        ' The result is whether the background check ends within TempsAttenteMax
                        ' milliseconds. A present directory ends the task at once; a missing one
                        ' makes it sleep 5000 ms, so with a shorter limit the wait times out and
                        ' returns False. A hung network path also gives False instead of blocking
                        ' the caller.
                        Return Task.Factory.StartNew(Sub() If (New System.IO.DirectoryInfo(Repertoire).Exists() = False) Then Thread.Sleep(5000)).Wait(TempsAttenteMax)
                    Else
                        ' Local drives are checked directly, with no time limit.
                        Return (New DirectoryInfo(Repertoire).Exists)
                    End If
                End If
            Catch ex As Exception
                Return (False)
            End Try
            ' Also reached for an empty path.
            Return (False)
        End Function


        ''' <summary>
        ''' Same process as RepertoireExiste, but checking a file instead of a directory.
        ''' </summary>
        Public Shared Function FichierExiste(Fichier As String, TempsAttenteMax As Integer) As Boolean
            Try
                If (Fichier <> "") Then
                    Dim ReseauEnabled As Boolean

                    If (Fichier.StartsWith("\\") = False) Then
                        Dim Disk As String = Path.GetPathRoot(Fichier)
                        Dim mydrive As New DriveInfo(System.IO.Path.GetPathRoot(Fichier))
                        If (mydrive.DriveType = DriveType.Network) Then
                            ReseauEnabled = True
                        Else
                            ReseauEnabled = False
                        End If
                    Else
                        ReseauEnabled = True
                    End If

                    If (ReseauEnabled = True) Then
                        ' As for directories: True only if the task ends within TempsAttenteMax
                        ' milliseconds, and a missing file keeps it busy for 5000 ms.
                        Return Task.Factory.StartNew(Sub() If (New System.IO.FileInfo(Fichier).Exists() = False) Then Thread.Sleep(5000)).Wait(TempsAttenteMax)
                    Else
                        Return (New FileInfo(Fichier).Exists)
                    End If
                End If
            Catch ex As Exception
                Return (False)
            End Try
            Return (False)
        End Function


    End Class

End Namespace
