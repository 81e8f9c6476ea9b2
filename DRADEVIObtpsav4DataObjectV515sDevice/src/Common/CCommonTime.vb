' Holds a date and time as six separate strings plus a nested CCommonTimeAccessValue for the GMT
' offset. Each string starts as "" and the offset object is created with the instance, so a new
' object can be copied and compared at once. Copy builds an independent instance by cloning the
' offset through its own Copy. Equals compares the date and time strings in order, then passes the
' offset to CCommonTimeAccessValue.Equals.
Option Strict On

Imports System.Xml.Serialization

Namespace Common
    Public Class CCommonTime

        ''' <summary>
        ''' The date and time parts are stored as given, with no format or range check, so "" marks
        ''' an unset part and "7" and "07" are distinct values.
        ''' </summary>
        Private myYear As String = ""
        Public Property Year() As String
            Get
                Return myYear
            End Get
            Set(ByVal Value As String)
                myYear = Value
            End Set
        End Property
        Private myMonth As String = ""
        Public Property Month() As String
            Get
                Return myMonth
            End Get
            Set(ByVal Value As String)
                myMonth = Value
            End Set
        End Property
        Private myDay As String = ""
        Public Property Day() As String
            Get
                Return myDay
            End Get
            Set(ByVal Value As String)
                myDay = Value
            End Set
        End Property
        Private myHour As String = ""
        Public Property Hour() As String
            Get
                Return myHour
            End Get
            Set(ByVal Value As String)
                myHour = Value
            End Set
        End Property
        Private myMinute As String = ""
        Public Property Minute() As String
            Get
                Return myMinute
            End Get
            Set(ByVal Value As String)
                myMinute = Value
            End Set
        End Property
        Private mySecond As String = ""
        Public Property Second() As String
            Get
                Return mySecond
            End Get
            Set(ByVal Value As String)
                mySecond = Value
            End Set
        End Property
        ''' <summary>
        ''' Copy and Equals both call into this object without a check, so assigning Nothing through
        ''' the setter makes them throw NullReferenceException.
        ''' </summary>
        Private myTimeZone2 As CCommonTimeAccessValue = New CCommonTimeAccessValue()
        Public Property TimeZone2() As CCommonTimeAccessValue
            Get
                Return myTimeZone2
            End Get
            Set(ByVal Value As CCommonTimeAccessValue)
                myTimeZone2 = Value
            End Set
        End Property
        ''' <summary>
        ''' The strings can be shared because .NET strings are immutable; only the offset object
        ''' needs cloning, so editing the copy's TimeZone2 leaves this instance untouched.
        ''' </summary>
        Public Function Copy() As CCommonTime
            Dim objCopyInstance As CCommonTime = New CCommonTime()
            With objCopyInstance
                .Year = Me.Year
                .Month = Me.Month
                .Day = Me.Day
                .Hour = Me.Hour
                .Minute = Me.Minute
                .Second = Me.Second
                .TimeZone2 = Me.TimeZone2.Copy()
            End With
            Return objCopyInstance
        End Function
        ''' <summary>
        ''' Returns False at the first differing field, using ordinal, case-sensitive comparison;
        ''' objInfo must not be Nothing, since its fields are read directly.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CCommonTime) As Boolean
            Dim objOtherInstance As CCommonTime = objInfo
            If Me.Year.Equals(objOtherInstance.Year) = False Then Return False
            If Me.Month.Equals(objOtherInstance.Month) = False Then Return False
            If Me.Day.Equals(objOtherInstance.Day) = False Then Return False
            If Me.Hour.Equals(objOtherInstance.Hour) = False Then Return False
            If Me.Minute.Equals(objOtherInstance.Minute) = False Then Return False
            If Me.Second.Equals(objOtherInstance.Second) = False Then Return False
            If Me.TimeZone2.Equals(objOtherInstance.TimeZone2) = False Then Return False
            Return True

        End Function
    End Class
End Namespace
