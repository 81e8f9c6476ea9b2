' Stores a screen Point and a page-count value, both starting at zero.
Imports System.Drawing

Namespace Data.Info.Parameter
    Friend Class CAppSetting
        ''' <summary>
        ''' Point is a structure, so the getter hands back a copy. To change the position, assign a
        ''' whole new Point; changing X or Y through the property is not allowed.
        ''' </summary>
        Friend Property Point() As Point
            Get
                Return myPoint
            End Get
            Set(ByVal value As Point)
                myPoint = value
            End Set
        End Property
        Friend Property FormMaxPage() As Integer
            Get
                Return myFormMaxPage
            End Get
            Set(ByVal value As Integer)
                myFormMaxPage = value
            End Set
        End Property

        Private myPoint As New Point
        Private myFormMaxPage As Integer
    End Class
End Namespace
