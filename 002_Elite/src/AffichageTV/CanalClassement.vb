' Defines a ranking channel holding four TypeClassement settings, one per ranking kind, addressed
' by the EnumTypeClassement values 0 to 3. ObtenirIndexType turns an outside ranking code into
' that slot index, and Clone deep-copies the settings so an edited copy leaves the original
' untouched.
Namespace AffichageTV

    Public Class CanalClassement
        Inherits Canal

        Enum EnumTypeClassement
            MT
            MT3
            NT
            Distance
        End Enum

        ''' <summary>
        ''' Slot i holds the settings for the ranking kind whose EnumTypeClassement value is i, for
        ''' example slot 1 for MT3.
        ''' </summary>
        Public MesTypesClassement() As TypeClassement

        Public Sub New()
            ReDim MesTypesClassement(3)

            MesTypesClassement(0) = New TypeClassement
            MesTypesClassement(1) = New TypeClassement
            MesTypesClassement(2) = New TypeClassement
            MesTypesClassement(3) = New TypeClassement

        End Sub

        ''' <summary>
        ''' MemberwiseClone copies only the array reference, so the copy gets a fresh array of the
        ''' same length and each TypeClassement is cloned into it; without the ReDim both channels
        ''' would share, and overwrite, the same slots.
        ''' </summary>
        Public Function Clone() As CanalClassement
            Dim MonCanalClassement As CanalClassement
            MonCanalClassement = CType(MyBase.MemberwiseClone, CanalClassement)
            ReDim MonCanalClassement.MesTypesClassement(Me.MesTypesClassement.Length - 1)

            For i = 0 To Me.MesTypesClassement.Length - 1
                MonCanalClassement.MesTypesClassement(i) = Me.MesTypesClassement(i).Clone
            Next

            Return MonCanalClassement
        End Function

        ''' <summary>
        ''' Maps an outside ranking code to a slot in MesTypesClassement, for example 6 gives
        ''' EnumTypeClassement.MT3, which is 1. Any other code matches no Case and the function
        ''' returns the Integer default 0, the MT slot.
        ''' </summary>
        Public Shared Function ObtenirIndexType(MonTypeClassementTV As Integer) As Integer
            Select Case MonTypeClassementTV
                Case 0 ' MT
                    Return CInt(CanalClassement.EnumTypeClassement.MT)
                Case 6 ' MT+3
                    Return CInt(CanalClassement.EnumTypeClassement.MT3)
                Case 1 ' NT
                    Return CInt(CanalClassement.EnumTypeClassement.NT)
                Case 7 ' Distance
                    Return CInt(CanalClassement.EnumTypeClassement.Distance)
            End Select
        End Function

    End Class

End Namespace
