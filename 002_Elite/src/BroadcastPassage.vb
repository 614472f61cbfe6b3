''' <summary>
''' Copies one competitor row into a flat record of number, lap, times and ten sector slots, using
''' the timing channels to pick which info column feeds each sector.
''' </summary>
Public Class BroadcastPassage
    Public IdConcurrent As Guid
    Public Numero As String
    Public Tour As Integer
    Public TpsCumule As Integer
    Public TpsTour As Integer
    ''' <summary>
    ''' Indexes 0 to 9 give ten slots; any skipped sector keeps zero.
    ''' </summary>
    Public TpsCumuleSecteur(9) As Integer
    Public TpsSecteur(9) As Integer

    Sub New(ByVal MonConcurrent As DataSetElite.ConcurentsRow, ByVal MesCanauxChronometrage As CanauxChronometrage)
        IdConcurrent = MonConcurrent.Id
        Numero = MonConcurrent.Numero
        Tour = CInt(MonConcurrent.NbTour)
        TpsCumule = MonConcurrent.TpsCumule
        TpsTour = MonConcurrent.TpsTour

        Dim iCST As Integer
        For i As Integer = 0 To 9
            iCST = MesCanauxChronometrage.ObtenirNumInfo(MesCanauxChronometrage.MesCanauxSecteur1(i).CanalFin)
            ' Info numbers outside 1 to 44 skip this sector entirely.
            If iCST > 0 AndAlso iCST < 45 Then
                Dim DTpsCumule As Integer
                If Integer.TryParse(MonConcurrent("Info" & CStr(iCST)).ToString, DTpsCumule) Then
                    TpsCumuleSecteur(i) = DTpsCumule
                Else
                    ' A cumulative value that won't parse as an integer becomes TEMPS_MAX.
                    TpsCumuleSecteur(i) = Constantes.TEMPS_MAX
                End If
                ' Chosen by position, not iCST: i = 0 reads Inter1.
                TpsSecteur(i) = CInt(MonConcurrent("Inter" & (i + 1).ToString))
            End If
        Next

    End Sub
End Class
