' Describes a GMT offset as direction, hour and minute strings plus an Enable flag, and converts
' it to and from a compact text form such as "E1_35". GetTimeZoneString builds that form from the
' fields, and CreateTimeZone2 parses it back into a new instance. HourValue and MinuteValue give
' integer access to the same hour and minute fields and are not serialized.
Option Strict On
Imports System.Xml.Serialization

Namespace Common
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV30B.Device.Common")> _
    Public Class CCommonTimeAccessValue

        ''' <summary>
        ''' Enable defaults to the text "True", not an empty string, and Equals compares it as text.
        ''' </summary>
        Private myEnable As String = "True"
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property

        Private myGmtDirection As String = ""
        Public Property GmtDirection() As String
            Get
                Return myGmtDirection
            End Get
            Set(ByVal Value As String)
                myGmtDirection = Value
            End Set
        End Property

        ''' <summary>
        ''' Hour and Minute default to "0", so a new instance yields "W0_00" from GetTimeZoneString.
        ''' </summary>
        Private myHour As String = "0"
        Public Property Hour() As String
            Get
                Return myHour
            End Get
            Set(ByVal Value As String)
                myHour = Value
            End Set
        End Property

        Private myMinute As String = "0"
        Public Property Minute() As String
            Get
                Return myMinute
            End Get
            Set(ByVal Value As String)
                myMinute = Value
            End Set
        End Property

        Public Function Copy() As CCommonTimeAccessValue
            Dim objCopyInstance As CCommonTimeAccessValue = New CCommonTimeAccessValue()
            With objCopyInstance
                .Enable = Me.Enable
                .GmtDirection = Me.GmtDirection
                .Hour = Me.Hour
                .Minute = Me.Minute
            End With
            Return objCopyInstance
        End Function

        Public Function Equals(ByVal objInfo As CCommonTimeAccessValue) As Boolean
            Dim objOtherInstance As CCommonTimeAccessValue = objInfo
            If Me.Enable.Equals(objOtherInstance.Enable) = False Then Return False
            If Me.GmtDirection.Equals(objOtherInstance.GmtDirection) = False Then Return False
            If Me.Hour.Equals(objOtherInstance.Hour) = False Then Return False
            If Me.Minute.Equals(objOtherInstance.Minute) = False Then Return False
            Return True

        End Function

        <XmlIgnore()> Public Property HourValue() As Integer
            Get
                ' Non-numeric text such as an empty string reads as 0. Numeric text is converted
                ' with CInt, so "5" gives 5.
                If IsNumeric(myHour) Then Return CInt(myHour) Else Return 0
            End Get
            Set(ByVal Value As Integer)
                myHour = CStr(Value)
            End Set
        End Property

        <XmlIgnore()> Public Property MinuteValue() As Integer
            Get
                If IsNumeric(myMinute) Then Return CInt(myMinute) Else Return 0
            End Get
            Set(ByVal Value As Integer)
                myMinute = CStr(Value)
            End Set
        End Property

        ''' <summary>
        ''' 時刻文字列取得(デバイスにコマンドを送信する場合に使用)
        ''' </summary>
        ''' <returns>時刻文字列(E1_35, W5_59など)</returns>
        Public Function GetTimeZoneString() As String
            Dim ret As String = ""
            ' Only the exact, case-sensitive text "East" gives "E". The empty default and any
            ' other value give "W".
            If Me.myGmtDirection.Equals("East") Then
                ret = "E"
            Else
                ret = "W"
            End If
            ' The minute is padded to two digits but the hour is not: East, "1" and "5" give
            ' "E1_05".
            ret = ret & myHour & "_" & myMinute.PadLeft(2, "0"c)
            Return ret
        End Function
        Public Shared Function CreateTimeZone2(ByVal sTimeZone As String) As CCommonTimeAccessValue
            Dim objTimeZone2 As CCommonTimeAccessValue = New CCommonTimeAccessValue()
            ' Any text not starting with "W" is taken as East, and Enable keeps its default
            ' "True".
            If sTimeZone.StartsWith("W") Then
                objTimeZone2.GmtDirection = "West"
            Else
                objTimeZone2.GmtDirection = "East"
            End If
            ' Hour is the text between the first character and the first underscore, and Minute is
            ' the two characters after it: "W5_59" gives West, "5" and "59". Input with no
            ' underscore, or with fewer than two characters after it, throws
            ' ArgumentOutOfRangeException.
            objTimeZone2.Hour = sTimeZone.Substring(1, sTimeZone.IndexOf("_") - 1)
            objTimeZone2.Minute = sTimeZone.Substring(sTimeZone.IndexOf("_") + 1, 2)
            Return objTimeZone2
        End Function
    End Class
End Namespace
