Imports System.Xml.Serialization

Namespace AdminSetting.Permanent.Parameter
    ''' <summary>
    ''' ė├ä┌╚▌
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CSummerTime
        ''' <summary>ė├┐─╝Ęóÿ╣ž·┤╚╝´Žčh</summary>
        Private myEnable As String
        '********************************************************************
        '* Ė─x÷ė”²ė»Ć®ò╚½
        '* date : Jul 23, 2010
        '********************************************************************
        Private myValue As String
        Private mySummerTimeSetting As CSummerTimeSetting

        ''' <summary>ė├┐─╝Ęóÿ╣ž·┤╚╝´Žčh</summary>
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property
        '********************************************************************
        '* Ė─x÷ė”²ė»Ć®ò╚½
        '* date : Jul 23, 2010
        '********************************************************************
        Public Property Value() As String
            Get
                Return myValue
            End Get
            Set(ByVal Value As String)
                myValue = Value
            End Set
        End Property

        ''' <summary>ė├Čąc─Üę▌╗╗</summary>
        Public Property SummerTimeSetting() As CSummerTimeSetting
            Get
                Return mySummerTimeSetting
            End Get
            Set(ByVal Value As CSummerTimeSetting)
                mySummerTimeSetting = Value
            End Set
        End Property

        ''' <summary>
        ''' ╣╣ū„║»╩²
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' Enable holds text, not a Boolean. Equals compares it ordinally, so "false" would
            ' differ from this "False".
            myEnable = "False"
            myValue = ""
            mySummerTimeSetting = New CSummerTimeSetting
        End Sub

        ''' <summary>
        ''' ┐─┬Ī
        ''' </summary>
        ''' <returns>┐─┬Ī</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CSummerTime
            Dim objInfo As New CSummerTime
            With objInfo
                .Enable = Enable
                .Value = Value
                ' The nested setting is copied through its own Copy, so the copy can be edited
                ' without touching this instance.
                .SummerTimeSetting = SummerTimeSetting.Copy
            End With

            Return objInfo
        End Function

        ''' <summary>
        ''' ▒╚╝
        ''' </summary>
        ''' <param name="objInfo">▒╚ĪŽ±</param>
        ''' <returns>▒╚╝╝Į░É╣¹</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CSummerTime) As Boolean
            ' A Nothing argument throws NullReferenceException. Every string is compared ordinally
            ' and case-sensitively.
            With objInfo
                If Not Enable.Equals(.Enable) Then Return False
                '********************************************************************
                '* Ė─x÷ė”²ė»Ć®ò╚½
                '* date : Jul 23, 2010
                '********************************************************************
                If Not Value.Equals(.Value) Then Return False
                If Not SummerTimeSetting.Equals(.SummerTimeSetting) Then Return False
            End With

            Return True
        End Function

    End Class

    ''' <summary>
    ''' ė├Šßě╣
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CSummerTimeDetail
        ''' <summary>Ė▀Šß 1-12</summary>
        Private myMonth As String
        ''' <summary>ė┘Šß 1-31</summary>
        Private myDay As String
        ''' <summary>-------------------------╔üØv</summary>
        Private myWeek As String
        ''' <summary>▒╝ะąęĪėĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪ</summary>
        Private myDayOfWeek As String
        ''' <summary>ąŪ 0-23</summary>
        Private myHour As String
        ''' <summary>┬ī 0-59</summary>
        Private myMinute As String

        ''' <summary>╔üØv:─│Š▌┬ę€ųę╝ÕĪėĪäĪäĪäĪäĪąĪąĪąĪąĪäĪäĪäĪäĪä</summary>
        Public Const Week_First As String = "First"
        ''' <summary>╔üØv:─│Š▌┬ę€Čµ╝ÕĪėĪäĪäĪäĪąĪąĪąĪäĪäĪäĪäĪäĪäĪäĪäĪä</summary>
        Public Const Week_Second As String = "Second"
        ''' <summary>╔üØv:─│Š▌┬ę€ė·╝ÕĪėĪäĪąĪąĪäĪäĪäĪäĪäĪäĪäĪäĪäĪäĪä</summary>
        Public Const Week_Third As String = "Third"
        ''' <summary>╔üØv:─│Š▌┬ę€╦½╝ÕĪėĪäĪąĪąĪąĪäĪäĪäĪäĪäĪäĪäĪäĪäĪä</summary>
        Public Const Week_Fourth As String = "Fourth"
        ''' <summary>╔üØv:─│Š▌┬ę€£╬╝ÕąÕ¼ę╗ę¦Ąv║ėź%sØvüŲ´</summary>
        Public Const Week_Last As String = "Last"

        ''' <summary>╔ü╚šĪė</summary>
        Public Const DayOfWeek_Sun As String = "Sun"
        ''' <summary>
        ''' These names are matched exactly by Equals, so "sun" or "SUN" differs from DayOfWeek_Sun.
        ''' </summary>
        Public Const DayOfWeek_Mon As String = "Mon"
        Public Const DayOfWeek_Tue As String = "Tue"
        Public Const DayOfWeek_Wed As String = "Wed"
        Public Const DayOfWeek_Thu As String = "Thu"
        Public Const DayOfWeek_Fri As String = "Fri"
        Public Const DayOfWeek_Sat As String = "Sat"

        ''' <summary>Ė▀Šß<summary>
        Public Property Month() As String
            Get
                Return myMonth
            End Get
            Set(ByVal value As String)
                ' None of these setters checks a range, so any text is stored. This differs from
                ' CTimeValue, which drops out-of-range hours and minutes.
                myMonth = value
            End Set
        End Property

        ''' <summary>ė┘Šß<summary>
        Public Property Day() As String
            Get
                Return myDay
            End Get
            Set(ByVal value As String)
                myDay = value
            End Set
        End Property

        ''' <summary>-------------------------╔üØv<summary>
        Public Property Week() As String
            Get
                Return myWeek
            End Get
            Set(ByVal value As String)
                myWeek = value
            End Set
        End Property

        ''' <summary>▒╝ะąęĪ<summary>
        Public Property DayOfWeek() As String
            Get
                Return myDayOfWeek
            End Get
            Set(ByVal value As String)
                myDayOfWeek = value
            End Set
        End Property

        ''' <summary>ąŪ<summary>
        Public Property Hour() As String
            Get
                Return myHour
            End Get
            Set(ByVal value As String)
                myHour = value
            End Set
        End Property

        ''' <summary>┬ī<summary>
        Public Property Minute() As String
            Get
                Return myMinute
            End Get
            Set(ByVal value As String)
                myMinute = value
            End Set
        End Property

        ''' <summary>
        ''' ╣╣ū„║»╩²
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' The default is 1 January, Week_First, DayOfWeek_Sun, 0:00. All six fields are kept,
            ' copied and compared, whatever the owning SettingType is.
            myMonth = "1"
            myDay = "1"
            myWeek = Week_First
            myDayOfWeek = DayOfWeek_Sun
            myHour = "0"
            myMinute = "0"
        End Sub

        ''' <summary>
        ''' ┐─┬Ī
        ''' </summary>
        ''' <returns>┐─┬Ī</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CSummerTimeDetail
            Dim objInfo As New CSummerTimeDetail
            With objInfo
                .Month = Month
                .Day = Day
                .Week = Week
                .DayOfWeek = DayOfWeek
                .Hour = Hour
                .Minute = Minute
            End With

            Return objInfo
        End Function

        ''' <summary>
        ''' ▒╚╝┌
        ''' </summary>
        ''' <param name="objInfo">▒╚ĪŽ±</param>
        ''' <returns>▒╚╝Į░É╣¹</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CSummerTimeDetail) As Boolean
            ' The text is compared, not the number, so "01" and "1" differ here.
            With objInfo
                If Not Month.Equals(.Month) Then Return False
                If Not Day.Equals(.Day) Then Return False
                If Not Week.Equals(.Week) Then Return False
                If Not DayOfWeek.Equals(.DayOfWeek) Then Return False
                If Not Hour.Equals(.Hour) Then Return False
                If Not Minute.Equals(.Minute) Then Return False
            End With

            Return True
        End Function

    End Class

    ''' <summary>
    ''' ė├Čąc䬻╗
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(TypeName:="SummerTimeSetting")> _
    Public Class CSummerTimeSetting
        ''' <summary>ė├│└ŅÜęvüŲ´</summary>
        Private mySettingType As String
        ''' <summary>ė├│└ŅÜęv(│Š▌╚šęvüŲ´</summary>
        Private myStartTime As CSummerTimeDetail
        ''' <summary>ė├│└ŅÜęv(│Š▌╚šęv×Š▌éŃęüŲ´</summary>
        Private myEndTime As CSummerTimeDetail

        ''' <summary>ė├│└ŅÜęv:Š▌éŃęüŲ´<summary>
        Public Const SettingType_Day As String = "Day"
        ''' <summary>ė├│└ŅÜęv:Š▌╚šęüŲ´<summary>
        Public Const SettingType_Week As String = "Week"

        ''' <summary>ė├│└ŅÜęvüŲ´<summary>
        Public Property SettingType() As String
            Get
                Return mySettingType
            End Get
            Set(ByVal value As String)
                mySettingType = value
            End Set
        End Property

        ''' <summary>ė├│└ŅÜęv<summary>
        <XmlElement(ElementName:="StartTime")> _
        Public Property StartTime() As CSummerTimeDetail
            Get
                Return myStartTime
            End Get
            Set(ByVal value As CSummerTimeDetail)
                myStartTime = value
            End Set
        End Property

        ''' <summary>ė├│└ŅÜęv<summary>
        <XmlElement(ElementName:="EndTime")> _
        Public Property EndTime() As CSummerTimeDetail
            Get
                Return myEndTime
            End Get
            Set(ByVal value As CSummerTimeDetail)
                myEndTime = value
            End Set
        End Property

        ''' <summary>
        ''' ╣╣ū„║»╩²
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' The default type is SettingType_Day. Both detail objects exist from the start, so
            ' Copy and Equals can call into them directly.
            mySettingType = SettingType_Day
            myStartTime = New CSummerTimeDetail
            myEndTime = New CSummerTimeDetail
        End Sub

        ''' <summary>
        '''┐─┬Ī
        ''' </summary>
        ''' <returns>┐─┬ĪŽ±</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CSummerTimeSetting
            Dim objInfo As New CSummerTimeSetting
            With objInfo
                .SettingType = SettingType
                ' Start and end are copied separately, so the copy never shares a detail instance
                ' with the source.
                .StartTime = StartTime.Copy
                .EndTime = EndTime.Copy
            End With

            Return objInfo
        End Function

        ''' <summary>
        ''' ▒╚╝Ń
        ''' </summary>
        ''' <param name="objInfo">▒╚ĪŲ„╣¹</param>
        ''' <returns>▒╚╝p╣¹</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CSummerTimeSetting) As Boolean
            With objInfo
                ' A Nothing argument throws. Start and end are compared field by field, including
                ' fields that differ only in text.
                If Not SettingType.Equals(.SettingType) Then Return False
                If Not StartTime.Equals(.StartTime) Then Return False
                If Not EndTime.Equals(.EndTime) Then Return False
            End With

            Return True
        End Function

    End Class


End Namespace
