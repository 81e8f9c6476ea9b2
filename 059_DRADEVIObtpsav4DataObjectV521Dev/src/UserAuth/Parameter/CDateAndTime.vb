' Holds a date and time as separate year, month, day, hour and minute strings plus a time-zone
' object, serialized under an XML namespace. None of the parts is parsed or range-checked here.
' Copy and Equals walk the same five strings and hand the zone to CDateAndTimeZone's own Copy and
' Equals.
Namespace UserAuth.Parameter
''' <summary>
''' 日時クラス
''' </summary>
<Xml.Serialization.XmlType(Namespace:="DataObjectV521.Device.UserAuth.Parameter")> _
Public Class CDateAndTime
#Region "variable"
    ''' <summary>年</summary>
    Private myYear As String 'Never Null
    ''' <summary>月</summary>
    Private myMonth As String 'Never Null
    ''' <summary>日</summary>
    Private myDay As String 'Never Null
    ''' <summary>時</summary>
    Private myHour As String 'Never Null
    ''' <summary>分</summary>
    Private myMinute As String 'Never Null
    ''' <summary>時差</summary>
    Private myTimeZone As CDateAndTimeZone
#End Region

#Region "public property"
    ''' <summary>年</summary>
    Public Property Year() As String
        Get
            Return myYear
        End Get
        Set(ByVal Value As String)
            myYear = Value
        End Set
    End Property
    ''' <summary>月</summary>
    Public Property Month() As String
        Get
            Return myMonth
        End Get
        Set(ByVal Value As String)
            myMonth = Value
        End Set
    End Property
    ''' <summary>日</summary>
    Public Property Day() As String
        Get
            Return myDay
        End Get
        Set(ByVal Value As String)
            myDay = Value
        End Set
    End Property
    ''' <summary>時</summary>
    Public Property Hour() As String
        Get
            Return myHour
        End Get
        Set(ByVal Value As String)
            myHour = Value
        End Set
    End Property
    ''' <summary>分</summary>
    Public Property Minute() As String
        Get
            Return myMinute
        End Get
        Set(ByVal Value As String)
            myMinute = Value
        End Set
    End Property
    ''' <summary>時差</summary>
    Public Property TimeZone() As CDateAndTimeZone
        Get
            Return myTimeZone
        End Get
        Set(ByVal Value As CDateAndTimeZone)
            myTimeZone = Value
        End Set
    End Property
#End Region

#Region "constructor"
    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    Public Sub New()
        ' Every string starts empty rather than Nothing, which keeps the Never Null rule that the
        ' Equals calls rely on. The setters do not enforce that rule, so assigning Nothing later
        ' makes Equals throw on this object.
        myYear = ""
        myMonth = ""
        myDay = ""
        myHour = ""
        myMinute = ""
        myTimeZone = New CDateAndTimeZone()
    End Sub
#End Region

#Region "public methods"
    ''' <summary>
    ''' 複製を作成する
    ''' </summary>
    ''' <returns>複製</returns>
    Public Function Copy() As CDateAndTime
        Dim target As New CDateAndTime
        With target
            .Year = Year
            .Month = Month
            .Day = Day
            .Hour = Hour
            .Minute = Minute
            ' Only the zone needs its own Copy; the five strings are immutable and are assigned
            ' directly.
            .TimeZone = TimeZone.Copy
        End With
        Return target
    End Function

    ''' <summary>
    ''' オブジェクトの値比較
    ''' </summary>
    Public Function Equals(ByVal objInfo As CDateAndTime) As Boolean
        ' The comparison is ordinal text, so "5" and "05" count as different months. The first
        ' mismatch returns False, and a Nothing argument throws NullReferenceException.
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
#End Region
End Class
End Namespace
