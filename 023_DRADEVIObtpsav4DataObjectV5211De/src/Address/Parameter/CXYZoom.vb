' Holds X and Y zoom values as strings, both starting as "1" through field initializers rather
' than a constructor. SetDefault writes the same "1" values back, and Copy and Equals cover both
' values.
Namespace Address.Parameter
<System.Xml.Serialization.XmlType("XYZoom")> _
Public Class CXYZoom
    Private myX As String = "1"
    Private myY As String = "1"
    Public Property X() As String
        Get
            Return myX
        End Get
        Set(ByVal value As String)
            myX = value
        End Set
    End Property
    Public Property Y() As String
        Get
            Return myY
        End Get
        Set(ByVal value As String)
            myY = value
        End Set
    End Property
    Public Function Copy() As CXYZoom
        Dim obj As CXYZoom
        obj = New CXYZoom()
        With obj
            .X = Me.X
            .Y = Me.Y
        End With
        Return obj
    End Function
    ''' <summary>
    ''' Compares X and then Y with ordinal String.Equals, so text such as "1" and "1.0" counts as
    ''' different. Neither side may be Nothing.
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CXYZoom) As Boolean
        Dim target As CXYZoom = CType(objInfo, CXYZoom)
        If (Me.X.Equals(target.X) = False) Then
            Return False
        End If
        If (Me.Y.Equals(target.Y) = False) Then
            Return False
        End If
        Return True
    End Function
    Public Sub SetDefault()
        Me.myX = "1"
        Me.myY = "1"
    End Sub
End Class
End Namespace
