' Holds a base-color setting as two strings: an enable flag and a color name. New and SetDefault
' assign the same defaults, Copy builds a fresh instance field by field, and Equals compares both
' strings exactly.
Option Strict On
Option Explicit On
Option Infer Off

Namespace Address.Parameter
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV74.Device.Address.Parameter")> _
    Public Class CBaseColor
        Private myEnable As String
        Private myColor As String

        'プロパティ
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
            ' CStr(False) stores the text "False", so Enable holds a Boolean spelled out as a
            ' string.
            myEnable = CStr(False)
            myColor = "Red"
        End Sub
        Public Function Copy() As CBaseColor
            Dim obj As New CBaseColor
            With obj
                .Enable = Enable
                .Color = Color
            End With
            Return obj
        End Function
        Public Overloads Function Equals(ByVal objInfo As CBaseColor) As Boolean
            With objInfo
                ' Plain case-sensitive string comparison, so "false" and "False" differ here.
                ' objInfo and both of this instance's values must not be Nothing.
                If Not (Enable.Equals(.Enable)) Then Return False
                If Not (Color.Equals(.Color)) Then Return False
            End With
            Return True
        End Function
        Public Sub SetDefault()

            myEnable = CStr(False)
            myColor = "Red"
        End Sub
    End Class
End Namespace
