' Holds an X and Y pair as text for XML serialization, with a field-by-field Copy, an exact-text
' Equals and a SetDefault that zeroes both values.
Imports System.Xml.Serialization

Namespace Address.Parameter
    ''' <summary>
    ''' Dimension2
    ''' </summary>
    <XmlTypeAttribute(Namespace:="DataObjectV30B.Device.Address.Parameter")> _
    Public Class CDimension2

    #Region "Member"
        Private myX As String
        Private myY As String
    #End Region

    #Region "Property"
        Public Property X() As String
            Get
                Return myX
            End Get
            Set(ByVal Value As String)
                myX = Value
            End Set

        End Property

        Public Property Y() As String
            Get
                Return myY
            End Get
            Set(ByVal Value As String)
                myY = Value
            End Set

        End Property
    #End Region

    #Region "Constructor"
        Public Sub New()
            ' A new instance starts with empty X and Y, whereas SetDefault sets both to "0", so
            ' the two states are not equal under Equals.
            myX = ""
            myY = ""
        End Sub
    #End Region

    #Region "Method"
        Public Function Copy() As CDimension2
            Dim objDimension2 As New CDimension2
            With objDimension2
                .X = X
                .Y = Y
            End With

            Return objDimension2
        End Function

        ''' <summary>
        ''' Compares X, then Y, as exact, case-sensitive text, so "0" and "00" count as different
        ''' values.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CDimension2) As Boolean
            Dim dimension2 As CDimension2 = objInfo
            If Not X.Equals(dimension2.X) Then
                Return False
            ElseIf Not Y.Equals(dimension2.Y) Then
                Return False
            End If
            dimension2 = Nothing
            Return True
        End Function


        Public Sub SetDefault()
            myX = "0"
            myY = "0"
        End Sub
    #End Region

    End Class
End Namespace
