' Stores a base colour setting as two strings: an Enable flag and a Color name such as "Red".
' Copy, Equals and SetDefault handle the two values the same way the other parameter classes
' handle theirs.
Imports System.Xml.Serialization

Namespace Address.Parameter
    <XmlType(Namespace:="DataObjectV30B.Device.Address.Parameter")> _
    Public Class CBaseColor

        ''' <summary>
        ''' The Boolean False is converted to the string "False" when stored, so Enable holds
        ''' "False" until it is set. SetDefault repeats the same conversion.
        ''' </summary>
        Private myEnable As String = False

        Private myColor As String = "Red"

        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property

        Public Property Color() As String
            Get
                Return myColor
            End Get
            Set(ByVal Value As String)
                myColor = Value
            End Set
        End Property

        Public Sub New()

        End Sub

        Public Function Copy() As CBaseColor
            Dim objInfo As New CBaseColor
            With objInfo
                .Enable = Me.Enable
                .Color = Me.Color
            End With
            Return objInfo
        End Function

        ''' <summary>
        ''' Both values are compared as case-sensitive text, so "false" and "False" differ.
        ''' Comparison stops at Enable if that already differs.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CBaseColor) As Boolean
            With objInfo
                If Me.Enable.Equals(.Enable) = False Then Return False
                If Me.Color.Equals(.Color) = False Then Return False
            End With
            Return True
        End Function

        Public Sub SetDefault()
            myEnable = False
            myColor = "Red"
        End Sub

    End Class
End Namespace
