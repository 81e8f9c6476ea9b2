' Holds X and Y values as strings for XML serialization, and both start at "0" because the
' constructor calls SetDefault. Copy returns a separate instance with the same values, and Equals
' compares them as case-sensitive strings.
Imports System.Xml.Serialization

Namespace Address.Parameter
    ''' <summary>
    ''' Dpi
    ''' </summary>
    <XmlTypeAttribute(Namespace:="DataObjectV30B.Device.Address.Parameter")> _
    Public Class CDpi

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
            SetDefault()
        End Sub
    #End Region

    #Region "Method"
        Public Function Copy() As CDpi
            ' The new instance starts with "0" values from its constructor, which the next two
            ' assignments then overwrite.
            Dim objDpi As New CDpi
            With objDpi
                .X = X
                .Y = Y
            End With

            Return objDpi
        End Function

        Public Function Equals(ByVal objInfo As CDpi) As Boolean
            Dim dpi As CDpi = objInfo
            ' Stops at the first differing value. objInfo and this instance's X and Y must not be
            ' Nothing.
            If Not X.Equals(dpi.X) Then
                Return False
            ElseIf Not Y.Equals(dpi.Y) Then
                Return False
            End If
            dpi = Nothing
            Return True
        End Function

        ''' <summary>
        ''' A value of "0" here means no DPI has been set yet.
        ''' </summary>
        Public Sub SetDefault()
            myX = "0"
            myY = "0"
        End Sub
    #End Region

    End Class
End Namespace
