''' <summary>
''' Saisie d'une adresse IPv4 affichée "ddd . ddd . ddd . ddd" (Syvivex.MyControls.IpAddressControl)
''' dont la valeur est lue et écrite sous forme de texte "192.168.0.10" (Valeur), comme dans les
''' réglages.
''' </summary>
Public Class MasqueIP
    Inherits Syvivex.MyControls.IpAddressControl

    ''' <summary>
    ''' Adresse au format "a.b.c.d". Un texte qui n'est pas une adresse IPv4 (Nothing, vide,
    ''' nombre hors de 0 à 255...) laisse la valeur actuelle inchangée.
    ''' </summary>
    Public Property Valeur() As String
        Get
            Return Value.ToString()
        End Get
        Set(ByVal Adresse As String)
            Dim Octets(3) As Byte
            If Adresse Is Nothing Then Exit Property
            ' les espaces du texte affiché ("192 . 168 . 000 . 010") sont acceptés
            Dim Champs As String() = Adresse.Replace(" ", "").Split("."c)
            If Champs.Length <> 4 Then Exit Property
            For i As Integer = 0 To 3
                ' lecture décimale : "010" vaut 10 (et non 8 comme en octal)
                If Not Byte.TryParse(Champs(i), Globalization.NumberStyles.None, Globalization.CultureInfo.InvariantCulture, Octets(i)) Then Exit Property
            Next
            Me.Value = New System.Net.IPAddress(Octets)
        End Set
    End Property

End Class
