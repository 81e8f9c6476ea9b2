' Holds horizontal and vertical zoom factors as text, both "1" on a new or reset instance,
' together with a field-by-field Copy and a string-exact Equals.
Imports System.Xml.Serialization

Namespace Address.Parameter

    <XmlType(TypeName:="XYZoom")> _
    Public Class CXYZoom

        Public Property X() As String
            Get
                Return myX
            End Get
            Set(value As String)
                myX = value
            End Set
        End Property
        Private myX As String = "1"

        Public Property Y() As String
            Get
                Return myY
            End Get
            Set(value As String)
                myY = value
            End Set
        End Property
        Private myY As String = "1"

        Public Function Copy() As CXYZoom
            Dim objCopy As New CXYZoom
            With objCopy
                .X = X
                .Y = Y
            End With
            Return objCopy
        End Function

        ''' <summary>
        ''' Compares the text, not the numeric value, so "1" and "1.0" count as different.
        ''' </summary>
        Public Function Equals(objInfo As CXYZoom) As Boolean
            With objInfo
                If (X.Equals(.X) = False) Then
                    Return False
                End If
                If (Y.Equals(.Y) = False) Then
                    Return False
                End If
            End With
            Return True
        End Function

        ''' <summary>
        ''' Restores the same "1" values that the field initializers give.
        ''' </summary>
        Public Sub SetDefault()
            myX = "1"
            myY = "1"
        End Sub

    End Class

End Namespace
