' Holds a box limit as an "On"/"Off" flag text and a limit text for XML, with IsLimitOn and
' LimitValue as typed views that XmlSerializer skips. SetDefault restores the same "Off" and "0"
' that the constructor sets.
Option Strict On

Imports System.Xml.Serialization

Namespace UserAuth.Parameter

    <XmlType(Namespace:="DataObjectV515s.Device.UserAuth.Parameter")> _
    Public Class CTrackBoxLimit
        Private myLimitOn As String
        Private myLimit As String

        Public Property LimitOn() As String
            Get
                Return myLimitOn
            End Get
            Set(ByVal Value As String)
                myLimitOn = Value
            End Set
        End Property

        Public Property Limit() As String
            Get
                Return myLimit
            End Get
            Set(ByVal Value As String)
                myLimit = Value
            End Set
        End Property

        Public Sub New()
            myLimitOn = "Off"
            myLimit = "0"
        End Sub

        Public Function Copy() As CTrackBoxLimit
            Dim myClone As New CTrackBoxLimit
            With myClone
                .LimitOn = Me.LimitOn
                .Limit = Me.Limit
            End With
            Return myClone
        End Function

        Public Function Equals(ByVal objInfo As CTrackBoxLimit) As Boolean
            With objInfo
                Dim myThisLimitOn As String = Me.LimitOn
                Dim myInfoLimitOn As String = .LimitOn
                ' The flags compare as exact text, so "On" and "on" differ here even though
                ' IsLimitOn reads both as on.
                If myThisLimitOn.Equals(myInfoLimitOn) = False Then Return False
                ' This line is reached only when both flags match, so this side's IsLimitOn tells
                ' whether both are on. When both are off, Limit is ignored: "Off" with "5" equals
                ' "Off" with "9".
                If Me.IsLimitOn = True AndAlso Me.Limit.Equals(.Limit) = False Then Return False
            End With
            Return True
        End Function

        Public Sub SetDefault()
            myLimitOn = "Off"
            myLimit = "0"
        End Sub

        <XmlIgnore()> _
        Public Property IsLimitOn() As Boolean
            Get
                ' Only the exact text "Off" means off. Any other text, including "" or "off",
                ' counts as on.
                If myLimitOn = "Off" Then Return False
                Return True
            End Get
            Set(ByVal Value As Boolean)
                If Value Then
                    myLimitOn = "On"
                Else
                    myLimitOn = "Off"
                End If
            End Set
        End Property

        <XmlIgnore()> _
        Public Property LimitValue() As Integer
            Get
                ' Non-numeric text gives 0. Numeric text goes through CInt, which rounds "7.5" to
                ' 8 and raises OverflowException outside the Integer range.
                If IsNumeric(myLimit) = False Then Return 0
                Return CInt(myLimit)
            End Get
            Set(ByVal Value As Integer)
                myLimit = CStr(Value)
            End Set
        End Property

    End Class

End Namespace
