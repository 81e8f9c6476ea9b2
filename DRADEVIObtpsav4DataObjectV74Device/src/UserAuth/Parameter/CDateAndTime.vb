' Holds a date and time as separate text parts (year, month, day, hour and minute) plus a nested
' time-zone offset object. Nothing is parsed or range-checked, so any string is accepted. Copy
' rebuilds the parts and calls CDateAndTimeZone.Copy so the zone object is not shared. Equals
' walks the parts in order and then defers to CDateAndTimeZone.Equals. The XmlType attribute
' places the type in its own XML namespace when it is serialized.
Imports System.Xml.Serialization

Namespace UserAuth.Parameter

    ''' <summary>
    ''' Date and Time Setting
    ''' </summary>
    <XmlType(Namespace:="DataObjectV74.Device.UserAuth.Parameter")> _
    Public Class CDateAndTime
        ''' <summary>
        ''' All parts default to empty text, so two new instances compare equal.
        ''' </summary>
        Private myYear As String = ""
        Private myMonth As String = ""
        Private myDay As String = ""
        Private myHour As String = ""
        Private myMinute As String = ""
        ''' <summary>
        ''' Created up front so that Copy and Equals can call into it; assigning Nothing to TimeZone
        ''' makes both of them throw.
        ''' </summary>
        Private myTimeZone As New CDateAndTimeZone()
        ''' <summary>
        ''' Year
        ''' </summary>
        Public Property Year() As String
            Get
                Return myYear
            End Get
            Set(ByVal value As String)
                myYear = value
            End Set
        End Property
        ''' <summary>
        ''' Month
        ''' </summary>
        Public Property Month() As String
            Get
                Return myMonth
            End Get
            Set(ByVal value As String)
                myMonth = value
            End Set
        End Property
        ''' <summary>
        ''' Day
        ''' </summary>
        Public Property Day() As String
            Get
                Return myDay
            End Get
            Set(ByVal value As String)
                myDay = value
            End Set
        End Property
        ''' <summary>
        ''' Hour
        ''' </summary>
        Public Property Hour() As String
            Get
                Return myHour
            End Get
            Set(ByVal value As String)
                myHour = value
            End Set
        End Property
        ''' <summary>
        ''' Minute
        ''' </summary>
        Public Property Minute() As String
            Get
                Return myMinute
            End Get
            Set(ByVal value As String)
                myMinute = value
            End Set
        End Property
        ''' <summary>
        ''' Time Zone
        ''' </summary>
        Public Property TimeZone() As CDateAndTimeZone
            Get
                Return myTimeZone
            End Get
            Set(ByVal value As CDateAndTimeZone)
                myTimeZone = value
            End Set
        End Property
        ''' <summary>
        ''' Copy
        ''' </summary>
        ''' <returns></returns>
        Public Function Copy() As CDateAndTime
            Dim objCopy As New CDateAndTime()
            With objCopy
                .Year = Year
                .Month = Month
                .Day = Day
                .Hour = Hour
                .Minute = Minute
                ' The zone is copied rather than shared, so changes to the copy's zone leave this
                ' object unchanged.
                .TimeZone = TimeZone.Copy()
            End With
            Return objCopy
        End Function
        ''' <summary>
        ''' Check Equals
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        Public Overloads Function Equals(ByVal objInfo As CDateAndTime) As Boolean
            ' This is a plain ordinal text comparison, so a Month of "05" and one of "5" differ
            ' even though they name the same month. objInfo must not be Nothing.
            With objInfo
                If Not Year.Equals(.Year) Then Return False
                If Not Month.Equals(.Month) Then Return False
                If Not Day.Equals(.Day) Then Return False
                If Not Hour.Equals(.Hour) Then Return False
                If Not Minute.Equals(.Minute) Then Return False
                If Not TimeZone.Equals(.TimeZone) Then Return False
            End With
            Return True
        End Function
    End Class

End Namespace
