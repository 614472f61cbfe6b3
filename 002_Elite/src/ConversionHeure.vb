''' <summary>
''' Converts times between integer milliseconds and text, with no state kept between calls.
''' ToMilliseconde parses colon- and dot-separated strings, and the From functions split a
''' millisecond count into hours, minutes, seconds and milliseconds with Mod and integer division
''' before formatting. The two general formatters first pass the value through RetournePrecision, so
''' the digits they later cut off are already truncated or rounded. They then pick a pattern from
''' AfficherFormat and trim the string to the PrecisionTemps length. Those formatters show
''' non-positive values and Constantes.TEMPS_MAX as "-", while the HH variants show a sign instead.
''' </summary>
Public Class ConversionHeure
    ''' <summary>
    ''' Controls zero-padding of the leading fields. In FromMillseconde and FromMillseconde2,
    ''' SansLesZeros pads nothing before the first shown unit, AvecZeroSurSecondes gives lone
    ''' seconds two digits, and AvecZeroSurMinutes always shows two-digit minutes. AvecZeroSurHeures
    ''' is the fallback branch in every formatter and always shows hours, minutes and seconds.
    ''' </summary>
    Enum AfficherFormat
        SansLesZeros
        AvecZeroSurHeures
        AvecZeroSurMinutes
        AvecZeroSurSecondes
    End Enum
    ''' <summary>
    ''' The truncating members (Centieme, Dixieme, Seconde) drop the lower digits, while the Arrondi
    ''' members round to the nearest unit first. Both kinds then have the same number of characters
    ''' cut by the formatters.
    ''' </summary>
    Enum PrecisionTemps
        Millieme
        Centieme
        Dixieme
        Seconde
        CentiemeArrondi
        DixiemeArrondi
        SecondeArrondi
    End Enum
    ' Alignement d'un champ (IntituleChamps.GetAlignement)
    Enum Alignement
        Gauche = 0
        Centre = 1
        Droite = 2
    End Enum
    ''' <summary>
    ''' Parses H:M:S.mmm, M:S.mmm or S.mmm into milliseconds, e.g. '1:02:03.456' gives 3600000 +
    ''' 120000 + 3000 + 456 = 3723456. A field that TryParse rejects counts as 0.
    ''' </summary>
    Public Shared Function ToMilliseconde(ByVal tps As String) As Integer
        'Rendre le temps en milliseconde

        'Vérification des données
        If tps = "" Then Return 0

        'Calcule
        Dim split As String()
        Dim tpsMsec As Integer
        Dim heure As Integer
        Dim minute As Integer
        Dim seconde As Integer

        'Vérifie quel format utilisé
        split = tps.Split(":"c)
        If split.Length = 3 Then
            'format H:M:S.MSEC
            Integer.TryParse(split(0), heure)
            Integer.TryParse(split(1), minute)
            ' The seconds part must start with two digits and one separator character.
            ' Milliseconds are read from index 3 onward as a plain integer, so the three-digit
            ' form written by FromMillseconde at Millieme precision reads back unchanged.
            Integer.TryParse(split(2).Substring(0, 2), seconde)
            Integer.TryParse(split(2).Substring(3), tpsMsec)
            tpsMsec = heure * 3600000 + minute * 60000 + seconde * 1000 + tpsMsec
        ElseIf split.Length = 2 Then
            'format M:S.MSEC
            Integer.TryParse(split(0), minute)
            ' Same layout rule without hours: '2:03.456' gives 120000 + 3000 + 456 = 123456.
            Integer.TryParse(split(1).Substring(0, 2), seconde)
            Integer.TryParse(split(1).Substring(3), tpsMsec)
            tpsMsec = minute * 60000 + seconde * 1000 + tpsMsec
        Else
            'format S.MSEC
            split = tps.Split("."c)
            ' Without a colon, only a value with exactly one dot is accepted: '12.345' gives
            ' 12345, while '12' or '1.2.3' return 0.
            If split.Length = 2 Then
                Integer.TryParse(split(0), seconde)
                Integer.TryParse(split(1), tpsMsec)
                tpsMsec = seconde * 1000 + tpsMsec
            Else
                Return 0
            End If
        End If

        'Sortie des données
        Return tpsMsec
    End Function


    ''' <summary>
    ''' Formats milliseconds as colon-separated text, e.g. 3723456 with SansLesZeros and Millieme
    ''' gives '1:02:03.456'.
    ''' </summary>
    Public Shared Function FromMillseconde(ByVal Temps As Integer, ByVal FormatHeure As AfficherFormat, ByVal Precision As PrecisionTemps) As String
        'Demande d'afficher le temps en :H:M:S:MSEC

        'Vérification des données
        If Temps <= 0 OrElse Temps = Constantes.TEMPS_MAX Then
            ' Non-positive times and the Constantes.TEMPS_MAX value are shown as a dash rather
            ' than formatted.
            Return "-"
        End If

        ' Rounding before the split lets carries reach the higher units, so 59995 with
        ' CentiemeArrondi becomes 60000 and shows as '1:00.00'.
        Temps = RetournePrecision(Temps, Precision)

        'Calcule le temps
        Dim s As String
        Dim msec As Integer = Temps Mod 1000
        Dim sec As Integer = (Temps Mod 60000) \ 1000
        Dim min As Integer = (Temps Mod 3600000) \ 60000
        ' Hours are not wrapped at 24, so 90000000 ms gives 25 hours.
        Dim heure As Integer = Temps \ 3600000

        'Entrée dans une variable selon le format choisie
        If FormatHeure = AfficherFormat.SansLesZeros Then
            If min = 0 AndAlso heure = 0 Then
                s = String.Format("{0}.{1:D3}", sec, msec)
            ElseIf heure = 0 Then
                s = String.Format("{0}:{1:D2}.{2:D3}", min, sec, msec)
            Else
                s = String.Format("{0}:{1:D2}:{2:D2}.{3:D3}", heure, min, sec, msec)
            End If
        ElseIf FormatHeure = AfficherFormat.AvecZeroSurSecondes Then
            If min = 0 AndAlso heure = 0 Then
                s = String.Format("{0:D2}.{1:D3}", sec, msec)
            ElseIf heure = 0 Then
                s = String.Format("{0}:{1:D2}.{2:D3}", min, sec, msec)
            Else
                s = String.Format("{0}:{1:D2}:{2:D2}.{3:D3}", heure, min, sec, msec)
            End If
        ElseIf FormatHeure = AfficherFormat.AvecZeroSurMinutes Then
            If min = 0 AndAlso heure = 0 Then
                s = String.Format("00:{0:D2}.{1:D3}", sec, msec)
            ElseIf heure = 0 Then
                s = String.Format("{0:D2}:{1:D2}.{2:D3}", min, sec, msec)
            Else
                s = String.Format("{0}:{1:D2}:{2:D2}.{3:D3}", heure, min, sec, msec)
            End If
        Else
            ' Reached by AvecZeroSurHeures and any other format value: hours, minutes and seconds
            ' are always shown, each with at least two digits.
            If min = 0 AndAlso heure = 0 Then
                s = String.Format("00:00:{0:D2}.{1:D3}", sec, msec)
            ElseIf heure = 0 Then
                s = String.Format("00:{0:D2}:{1:D2}.{2:D3}", min, sec, msec)
            Else
                s = String.Format("{0:D2}:{1:D2}:{2:D2}.{3:D3}", heure, min, sec, msec)
            End If
        End If

        'Enlever l'excédent selon la précision voulue
        If Precision = PrecisionTemps.Millieme Then
            Return s
        ElseIf Precision = PrecisionTemps.Centieme OrElse Precision = PrecisionTemps.CentiemeArrondi Then
            ' Every pattern ends in three millisecond digits, so dropping one character keeps
            ' hundredths and dropping two keeps tenths. RetournePrecision has already zeroed or
            ' rounded the dropped digits.
            Return s.Substring(0, s.Length - 1)
        ElseIf Precision = PrecisionTemps.Dixieme OrElse Precision = PrecisionTemps.DixiemeArrondi Then
            Return s.Substring(0, s.Length - 2)
        Else
            ' Seconde and SecondeArrondi drop the three digits and the dot: 3723456 with
            ' SecondeArrondi rounds to 3723000 and ends as '1:02:03'.
            Return s.Substring(0, s.Length - 4)
        End If
    End Function

    ''' <summary>
    ''' Same rounding and splitting as FromMillseconde, but with h, m and s as unit markers and
    ''' defaults of SansLesZeros and Millieme; 3723456 gives '1h02m03s456'.
    ''' </summary>
    Public Shared Function FromMillseconde2(ByVal Temps As Integer, Optional ByVal FormatHeure As AfficherFormat = AfficherFormat.SansLesZeros, Optional ByVal Precision As PrecisionTemps = PrecisionTemps.Millieme) As String
        'Demande d'afficher le temps en :H:M:S:MSEC

        'Vérification des données
        If Temps <= 0 OrElse Temps = Constantes.TEMPS_MAX Then
            Return "-"
        End If

        ' Rounded as in FromMillseconde, before the split into units.
        Temps = RetournePrecision(Temps, Precision)

        'Calcule le temps
        Dim s As String
        Dim msec As Integer = Temps Mod 1000
        Dim sec As Integer = (Temps Mod 60000) \ 1000
        Dim min As Integer = (Temps Mod 3600000) \ 60000
        Dim heure As Integer = Temps \ 3600000

        'Entrée dans une variable selon le format choisie
        If FormatHeure = AfficherFormat.SansLesZeros Then
            If min = 0 AndAlso heure = 0 Then
                s = String.Format("{0}s{1:D3}", sec, msec)
            ElseIf heure = 0 Then
                s = String.Format("{0}m{1:D2}s{2:D3}", min, sec, msec)
            Else
                s = String.Format("{0}h{1:D2}m{2:D2}s{3:D3}", heure, min, sec, msec)
            End If
        ElseIf FormatHeure = AfficherFormat.AvecZeroSurSecondes Then
            If min = 0 AndAlso heure = 0 Then
                s = String.Format("{0:D2}s{1:D3}", sec, msec)
            ElseIf heure = 0 Then
                s = String.Format("{0}m{1:D2}s{2:D3}", min, sec, msec)
            Else
                s = String.Format("{0}h{1:D2}m{2:D2}s{3:D3}", heure, min, sec, msec)
            End If
        ElseIf FormatHeure = AfficherFormat.AvecZeroSurMinutes Then
            If min = 0 AndAlso heure = 0 Then
                s = String.Format("00m{0:D2}s{1:D3}", sec, msec)
            ElseIf heure = 0 Then
                s = String.Format("{0:D2}m{1:D2}s{2:D3}", min, sec, msec)
            Else
                s = String.Format("{0}h{1:D2}m{2:D2}s{3:D3}", heure, min, sec, msec)
            End If
        Else
            If min = 0 AndAlso heure = 0 Then
                s = String.Format("00h00m{0:D2}s{1:D3}", sec, msec)
            ElseIf heure = 0 Then
                s = String.Format("00h{0:D2}m{1:D2}s{2:D3}", min, sec, msec)
            Else
                s = String.Format("{0:D2}h{1:D2}m{2:D2}s{3:D3}", heure, min, sec, msec)
            End If
        End If

        'Enlever l'excédent selon la précision voulue
        If Precision = PrecisionTemps.Millieme Then
            Return s
        ElseIf Precision = PrecisionTemps.Centieme OrElse Precision = PrecisionTemps.CentiemeArrondi Then
            Return s.Substring(0, s.Length - 1)
        ElseIf Precision = PrecisionTemps.Dixieme OrElse Precision = PrecisionTemps.DixiemeArrondi Then
            Return s.Substring(0, s.Length - 2)
        Else
            ' Only three characters are removed here, so the 's' marker stays: '1h02m03s456'
            ' becomes '1h02m03s'.
            Return s.Substring(0, s.Length - 3)
        End If
    End Function

    ''' <summary>
    ''' Always shows hours, minutes and seconds padded to two digits with spaced separators. Unlike
    ''' the formatters above, there is no TEMPS_MAX check, and zero is shown as '00 : 00 : 00 .
    ''' 000'.
    ''' </summary>
    Public Shared Function FromMillsecondeHH(ByVal tps As Integer) As String
        'Demande d'afficher le temps en :HH:M:S:MSEC

        'Calcule le temps
        Dim heure, msec, min, sec As Integer
        Dim signe As String
        ' Negative values get a '- ' prefix and are formatted by magnitude, so -1500 gives '- 00 :
        ' 00 : 01 . 500'. Math.Abs throws OverflowException for Integer.MinValue.
        If tps < 0 Then
            signe = "- "
            tps = Math.Abs(tps)
        Else
            signe = ""
        End If
        msec = tps Mod 1000
        sec = (tps Mod 60000) \ 1000
        min = (tps Mod 3600000) \ 60000
        heure = tps \ 3600000

        If min = 0 AndAlso heure = 0 Then
            Return signe & String.Format("00 : 00 : {0:D2} . {1:D3}", sec, msec)
        ElseIf heure = 0 Then
            Return signe & String.Format("00 : {0:D2} : {1:D2} . {2:D3}", min, sec, msec)
        Else
            ' D2 is only a minimum width, so 100 hours or more print with three or more digits.
            Return signe & String.Format("{0:D2} : {1:D2} : {2:D2} . {3:D3}", heure, min, sec, msec)
        End If

    End Function

    ''' <summary>
    ''' Same as FromMillsecondeHH but with hours padded to three digits, e.g. 3723456 gives '001 :
    ''' 02 : 03 . 456'.
    ''' </summary>
    Public Shared Function FromMillsecondeHHH(ByVal tps As Integer) As String
        Dim heure, msec, min, sec As Integer
        Dim signe As String
        If tps < 0 Then
            signe = "- "
            tps = Math.Abs(tps)
        Else
            signe = ""
        End If
        msec = tps Mod 1000
        sec = (tps Mod 60000) \ 1000
        min = (tps Mod 3600000) \ 60000
        heure = tps \ 3600000

        If min = 0 AndAlso heure = 0 Then
            Return signe & String.Format("000 : 00 : {0:D2} . {1:D3}", sec, msec)
        ElseIf heure = 0 Then
            Return signe & String.Format("000 : {0:D2} : {1:D2} . {2:D3}", min, sec, msec)
        Else
            Return signe & String.Format("{0:D3} : {1:D2} : {2:D2} . {3:D3}", heure, min, sec, msec)
        End If
    End Function
    ''' <summary>
    ''' The divisions treat tps as milliseconds: 3723456 gives '1:02:03' in SansLesZeros. The
    ''' millisecond remainder is discarded by integer division and never rounded.
    ''' </summary>
    Public Shared Function FromSeconde(ByVal tps As Integer, _
        Optional ByVal format As AfficherFormat = AfficherFormat.SansLesZeros) As String
        'Demande d'afficher le temps en :HH:M:S

        'Vérification
        If tps <= 0 OrElse tps = Constantes.TEMPS_MAX Then tps = 0

        'Calcule le temps
        Dim sec As Integer = (tps Mod 60000) \ 1000
        Dim min As Integer = (tps Mod 3600000) \ 60000
        Dim heure As Integer = tps \ 3600000

        'Entrée dans une variable selon le format choisie
        'Entrée dans une variable selon le format choisie
        If format = AfficherFormat.SansLesZeros OrElse format = AfficherFormat.AvecZeroSurSecondes Then
            If min = 0 AndAlso heure = 0 Then
                Return String.Format("{0}", sec)
            ElseIf heure = 0 Then
                Return String.Format("{0}:{1:D2}", min, sec)
            Else
                Return String.Format("{0}:{1:D2}:{2:D2}", heure, min, sec)
            End If
        ElseIf format = AfficherFormat.AvecZeroSurMinutes Then
            If min = 0 AndAlso heure = 0 Then
                Return String.Format("00:{0:D2}", sec)
            ElseIf heure = 0 Then
                Return String.Format("{0:D2}:{1:D2}", min, sec)
            Else
                Return String.Format("{0:D2}:{1:D2}:{2:D2}", heure, min, sec)
            End If
        Else
            Return String.Format("{0:D2}:{1:D2}:{2:D2}", heure, min, sec)
        End If
    End Function

    ''' <summary>
    ''' The truncating cases use integer division: 1234 gives 1230, 1200 and 1000 for Centieme,
    ''' Dixieme and Seconde. A Precision value matching no Case makes the function return 0.
    ''' </summary>
    Public Shared Function RetournePrecision(ByVal Temps As Integer, ByVal Precision As PrecisionTemps) As Integer
        Select Case Precision
            Case PrecisionTemps.Millieme
                Return Temps
            Case PrecisionTemps.Centieme
                Return (Temps \ 10) * 10
            Case PrecisionTemps.Dixieme
                Return (Temps \ 100) * 100
            Case PrecisionTemps.Seconde
                Return (Temps \ 1000) * 1000
            Case PrecisionTemps.CentiemeArrondi
                ' Temps / 10 is a Double, and CInt rounds halves to even: 1235 gives 1240, and
                ' 1245 also gives 1240.
                Return CInt(Temps / 10) * 10
            Case PrecisionTemps.DixiemeArrondi
                Return CInt(Temps / 100) * 100
            Case PrecisionTemps.SecondeArrondi
                ' Midpoints here also go to the even second: 2500 gives 2000 and 3500 gives 4000.
                Return CInt(Temps / 1000) * 1000
        End Select
    End Function

End Class
