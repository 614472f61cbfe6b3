Imports System.Data.Odbc

Public Class Passage
    Public IdConcurrent As Guid
    Public IndexChronometre As Byte ' 1..3 pour TransX2, 1 pour RC4
    Public Canal As Byte ' >=1
    Public Drapeau As Byte ' RC4 : 1
    Public TR As Integer ' Temps de réaction (ms). 65534 = Mesure impossible
    Public TpsCumule As Integer ' Temps cumule sur la course (0.01 s.)
    Public TpsTour As Integer ' Temps cumule du Tour (0.01 s.)
    Public NbTour As Integer ' Numéro de tour
    Public Vitesse As Single ' Vitesse moyenne sur le tour (m/s)
    Public Niveau As Byte ' TransX2 = Battery element / RC4 Niveau de réception (1..5)
    Public Reception As Byte ' Niveau normal / fort
    Public Accus As Byte ' RC4 : niveau de la batterie émetteur (du transpondeur ?)
    Public Bruit As Byte ' RC4 uniquement : niveau de bruit
    Public HeurePassage As DateTime
    Public Statut As Byte ' Bit 5 : Passage généré automatiquement par le chrono au passage suiveur	Bit 6 : Passage avalé et réinjecté	Bit 7 : Passage vedette
    Public Info As Byte ' 255 : Neuf, 0 : Sauvegardé
    Public TpsCellule As Integer
    Public EstCanalStandard As Boolean
    Public MonCanalChronometrage As CanalChronometrage
    Public Id As Integer
    Public PassageNonIdentifie As Boolean
    Public PassageManuel As Boolean
    Public TexteCanal As String
    Public Numero As String
    Public Nom As String
    Public TexteTpsCumule As String
    Public TexteTpsCellule As String
    Public TexteTpsTour As String
    Public TexteVitesse As String
    Public ColorierLigne As Boolean

End Class

''' <summary>
''' Orders crossings by TpsCumule, then HeurePassage. Returns 0 only when both times match.
''' </summary>
Public Class PassageComparer
    Implements IComparer(Of Passage)

    Private _HeureCourse As Integer
    Private _ResetTempsCourseStop As Boolean


    ''' <summary>
    ''' HeureCourse is compared directly with TpsCumule, so it must be in the same hundredths of a
    ''' second.
    ''' </summary>
    Public Sub New(ByVal HeureCourse As Integer, ByVal ResetTempsCourseStop As Boolean)
        Me._HeureCourse = HeureCourse
        Me._ResetTempsCourseStop = ResetTempsCourseStop
    End Sub

    Public Function Compare(ByVal x As Passage, ByVal y As Passage) As Integer Implements IComparer(Of Passage).Compare

        ' Without the reset option, the order is plain ascending TpsCumule.
        If Not Me._ResetTempsCourseStop Then
            ' Approche simpliste

            If x.TpsCumule < y.TpsCumule Then
                Return -1
            ElseIf x.TpsCumule > y.TpsCumule Then
                Return 1
            Else

                ' Equal nonzero TpsCumule values are ordered by crossing time alone. TR only
                ' matters at zero.
                If x.TpsCumule <> 0 Then
                    ' TpsCumule identiques
                    If x.HeurePassage < y.HeurePassage Then
                        Return -1
                    ElseIf x.HeurePassage > y.HeurePassage Then
                        Return 1
                    Else
                        Return 0
                    End If
                Else
                    ' TpsCumule == 0
                    If x.TR = -1 AndAlso y.TR <> -1 Then
                        Return -1
                    ElseIf x.TR <> -1 AndAlso y.TR = -1 Then
                        Return 1
                    Else
                        If x.HeurePassage < y.HeurePassage Then
                            Return -1
                        ElseIf x.HeurePassage > y.HeurePassage Then
                            Return 1
                        Else
                            Return 0
                        End If
                    End If
                End If
            End If
        Else
            ' ResetTempsCourseStop = True
            If Me._HeureCourse < x.TpsCumule AndAlso Me._HeureCourse >= y.TpsCumule Then
                Return -1
            ElseIf Me._HeureCourse >= x.TpsCumule AndAlso Me._HeureCourse < y.TpsCumule Then
                Return 1
            Else
                If x.TpsCumule < y.TpsCumule Then
                    Return -1
                ElseIf x.TpsCumule > y.TpsCumule Then
                    Return 1
                Else
                    If x.HeurePassage < y.HeurePassage Then
                        Return -1
                    ElseIf x.HeurePassage > y.HeurePassage Then
                        Return 1
                    Else
                        Return 0
                    End If
                End If
            End If
        End If
    End Function
End Class
