' Holds four colour balance values, Yellow, Magenta, Cyan and Black, as strings so they serialize
' as XML text, each starting at "0". Copy makes a separate instance with the same values, Equals
' compares the four in a fixed order, and SetDefault puts all four back to "0".
Imports System.Xml.Serialization

Namespace Address.Parameter
    <XmlType(Namespace:="DataObjectV30B.Device.Address.Parameter")> _
    Public Class CBalance

        ''' <summary>
        ''' Each level is kept as text. The initial "0" matches what SetDefault writes, so a new
        ''' instance and a reset one compare equal.
        ''' </summary>
        Private myYellow As String = "0"

        Private myMagenta As String = "0"

        Private myCyan As String = "0"

        Private myBlack As String = "0"

        Public Property Yellow() As String
            Get
                Return myYellow
            End Get
            Set(ByVal Value As String)
                myYellow = Value
            End Set
        End Property

        Public Property Magenta() As String
            Get
                Return myMagenta
            End Get
            Set(ByVal Value As String)
                myMagenta = Value
            End Set
        End Property

        Public Property Cyan() As String
            Get
                Return myCyan
            End Get
            Set(ByVal Value As String)
                myCyan = Value
            End Set
        End Property

        Public Property Black() As String
            Get
                Return myBlack
            End Get
            Set(ByVal Value As String)
                myBlack = Value
            End Set
        End Property

        Public Sub New()

        End Sub

        ''' <summary>
        ''' Strings cannot be changed in place, so plain assignment is enough for the copy to stay
        ''' unaffected by later changes to this instance.
        ''' </summary>
        Public Function Copy() As CBalance
            Dim objInfo As New CBalance
            With objInfo
                .Yellow = Me.Yellow
                .Magenta = Me.Magenta
                .Cyan = Me.Cyan
                .Black = Me.Black
            End With
            Return objInfo
        End Function

        ''' <summary>
        ''' Compares Yellow, Magenta, Cyan and Black in that order with ordinal, case-sensitive
        ''' string equality and returns at the first mismatch, so "0" and "00" count as different.
        ''' objInfo must not be Nothing, because the With block reads its members.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CBalance) As Boolean
            With objInfo
                If Me.Yellow.Equals(.Yellow) = False Then Return False
                If Me.Magenta.Equals(.Magenta) = False Then Return False
                If Me.Cyan.Equals(.Cyan) = False Then Return False
                If Me.Black.Equals(.Black) = False Then Return False
            End With
            Return True
        End Function

        Public Sub SetDefault()
            myYellow = "0"
            myMagenta = "0"
            myCyan = "0"
            myBlack = "0"
        End Sub

    End Class
End Namespace
