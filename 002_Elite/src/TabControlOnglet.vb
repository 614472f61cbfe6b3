' Extends the tab control so that, outside the designer and while ModeSansOnglet is set, the page
' area fills the whole control and pages cover the tab strip. Changing the flag rebuilds the
' window handle so the layout is computed again from DisplayRectangle.
Imports System.Windows.Forms
Imports System.Drawing
Imports System.Windows.Forms.Design
Imports System.ComponentModel
Imports System.ComponentModel.Design

Public Class TabControlOnglet
    Inherits TabControl

#Region "Variables Membres"
    Private mModeSansOnglet As Boolean = False
#End Region

#Region "Constructeurs Publics"

    Public Sub New()
        MyBase.New()
    End Sub

#End Region

#Region "Accesseurs Proprietes"
    Public Property ModeSansOnglet() As Boolean
        Get
            Return mModeSansOnglet
        End Get
        Set(ByVal value As Boolean)
            mModeSansOnglet = value

            'Important puisque la barre d'onglet s'affiche si elle devient visible
            Me.RecreateHandle()
        End Set
    End Property
#End Region

#Region "Override Proprietes"
    Public Overrides ReadOnly Property DisplayRectangle() As System.Drawing.Rectangle
        Get
            ' The designer keeps the base rectangle so tabs stay reachable while editing; at run
            ' time a 200x100 control returns (0,0,200,100).
            If mModeSansOnglet AndAlso Not Me.DesignMode Then
                Return New System.Drawing.Rectangle(0, 0, Me.Width, Me.Height)
            Else
                Return MyBase.DisplayRectangle
            End If
        End Get
    End Property
#End Region

End Class
