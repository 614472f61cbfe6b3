Namespace MyTrace
    ''' <summary>
    ''' Journal de l'application : chaque message est ajouté, horodaté, au fichier
    ''' Log\aaaaMMjj.log du répertoire de l'application, par le Fichier log de Fonctions.
    ''' </summary>
    Public Class TraceApp
        Private Shared _FichierLog As Fonctions.Fichier = Nothing
        Private Shared _Jour As Date
        Private Shared ReadOnly _Verrou As New Object

        ' Retourne le fichier log du jour
        Public Shared Function ObtenirFichierLog() As String
            Return IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Log", Date.Today.ToString("yyyyMMdd") & ".log")
        End Function

        Public Shared Sub Ecrire(ex As Exception)
            Ecrire(TraceLevel.Error, ex)
        End Sub

        Public Shared Sub Ecrire(Niveau As TraceLevel, ex As Exception)
            Ecrire(Niveau, ex.Message & vbCrLf & ex.StackTrace)
        End Sub

        Public Shared Sub Ecrire(Niveau As TraceLevel, Texte As String)
            SyncLock _Verrou
                Try
                    ' Un nouveau fichier chaque jour
                    If (_FichierLog Is Nothing) OrElse (_Jour <> Date.Today) Then
                        If (_FichierLog IsNot Nothing) Then
                            _FichierLog.FermerFichierLog()
                        End If
                        _FichierLog = New Fonctions.Fichier
                        _FichierLog.OuvrirFichierLog(ObtenirFichierLog(), True)
                        _Jour = Date.Today
                    End If
                    _FichierLog.EcrireFichierLog(Niveau.ToString & vbTab & Texte & vbCrLf)
                Catch
                    ' Le journal ne doit jamais arrêter l'application
                End Try
            End SyncLock
        End Sub
    End Class
End Namespace
