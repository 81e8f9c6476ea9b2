' Holds X and Y zoom factors as strings, defaulting to "1", for XML serialization with copy,
' compare and reset helpers.
Namespace Address.Parameter
<System.Xml.Serialization.XmlType(Namespace:="DataObjectV23.Device.Address.Parameter")> _
Public Class CXYZoom

    ''' <summary>
    ''' No parsing: the values are stored and compared as text.
    ''' </summary>
    Private myX As String
    Private myY As String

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

    Public Sub New()
        myX = "1"
        myY = "1"
    End Sub

    Public Function Copy() As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.Parameter.CXYZoom
        Dim objNewInfo As New DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.Parameter.CXYZoom

        With objNewInfo
            .X = Me.X
            .Y = Me.Y
        End With
        Return objNewInfo
    End Function

    ''' <summary>
    ''' Textual match, so "1" and "1.0" are unequal even if they mean the same factor; both objects
    ''' need non-Nothing X and Y.
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.Parameter.CXYZoom) As Boolean
        With objInfo
            If Not Me.X.Equals(.X) Then
                Return False
            End If

            If Not Me.Y.Equals(.Y) Then
                Return False
            End If
        End With

        Return True
    End Function

    Public Sub SetDefault()
        myX = "1"
        myY = "1"
    End Sub
End Class
End Namespace
