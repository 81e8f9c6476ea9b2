' Describes one point by month, day, week, weekday, hour and minute, each held as a string so
' XmlSerializer writes it as text. The public constants give the texts used for Week (First to
' Fourth, Last) and DayOfWeek (Sun to Sat), but the setters take any string without checking. A
' new instance stands for month 1, day 1, First, Sun, hour 0, minute 0. Copy duplicates all six
' strings and Equals compares them in the same order.
Imports System.Xml.Serialization

Namespace AdminSetting.Permanent.Parameter

    ''' <summary>
    ''' +[v3.0]サマータイムの開始時刻・終了時刻に1つの設定を管理するクラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CSummerTimeDetail

#Region "Constant"
        ''' <summary>
        ''' Week_First and DayOfWeek_Sun are the constructor defaults. The other constants are for
        ''' callers, since nothing here checks Week or DayOfWeek against this list.
        ''' </summary>
        Public Const Week_First As String = "First"
        Public Const Week_Second As String = "Second"
        Public Const Week_Third As String = "Third"
        Public Const Week_Fourth As String = "Fourth"
        Public Const Week_Last As String = "Last"
        Public Const DayOfWeek_Sun As String = "Sun"
        Public Const DayOfWeek_Mon As String = "Mon"
        Public Const DayOfWeek_Tue As String = "Tue"
        Public Const DayOfWeek_Wed As String = "Wed"
        Public Const DayOfWeek_Thu As String = "Thu"
        Public Const DayOfWeek_Fri As String = "Fri"
        Public Const DayOfWeek_Sat As String = "Sat"

#End Region

#Region "Member"
        ' 月
        Private myMonth As String
        ' 日
        Private myDay As String
        ' 週
        Private myWeek As String
        ' 曜日
        Private myDayOfWeek As String
        ' 時
        Private myHour As String
        ' 分
        Private myMinute As String

#End Region

        ''' <summary>
        ''' +[v3.0]月を取得または設定する
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Month() As String
            Get
                Return myMonth
            End Get
            Set(ByVal Value As String)
                ' Any text is stored, Nothing included. Copy passes Nothing through, but Equals
                ' then throws when this side holds it and returns False when only the other side
                ' does.
                myMonth = Value
            End Set
        End Property

        ''' <summary>
        ''' +[v3.0]日を取得または設定する
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Day() As String
            Get
                Return myDay
            End Get
            Set(ByVal Value As String)
                myDay = Value
            End Set
        End Property

        ''' <summary>
        ''' +[v3.0]週を取得または設定する
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Week() As String
            Get
                Return myWeek
            End Get
            Set(ByVal Value As String)
                myWeek = Value
            End Set
        End Property

        ''' <summary>
        ''' +[v3.0]曜日を取得または設定する
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property DayOfWeek() As String
            Get
                Return myDayOfWeek
            End Get
            Set(ByVal Value As String)
                myDayOfWeek = Value
            End Set
        End Property

        ''' <summary>
        ''' +[v3.0]時を取得または設定する
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Hour() As String
            Get
                Return myHour
            End Get
            Set(ByVal Value As String)
                myHour = Value
            End Set
        End Property

        ''' <summary>
        ''' +[v3.0]分を取得または設定する
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Minute() As String
            Get
                Return myMinute
            End Get
            Set(ByVal Value As String)
                myMinute = Value
            End Set
        End Property

        ''' <summary>
        ''' +[v3.0]各メンバを初期化する。
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' Month and Day default to "1" and Hour and Minute to "0", all as text. Because Equals
            ' compares text, a Month later set to "01" differs from "1" although both denote 1.
            Me.myMonth = "1"
            Me.myDay = "1"
            Me.myWeek = Week_First
            Me.myDayOfWeek = DayOfWeek_Sun
            Me.myHour = "0"
            Me.myMinute = "0"
        End Sub
        ''' <summary>
        ''' +[v3.0]オブジェクトを複製する。
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CSummerTimeDetail

            ' All six members are strings, so plain assignment is enough to keep the copy
            ' independent of this instance.
            Dim objInfo As New CSummerTimeDetail
            With objInfo
                .Month = Me.Month
                .Day = Me.Day
                .Week = Me.Week
                .DayOfWeek = Me.DayOfWeek
                .Hour = Me.Hour
                .Minute = Me.Minute
            End With
            Return objInfo

        End Function

        ''' <summary>
        ''' +[v3.0]自己の値と引数で与えた特定クラスの値が等値かを判定する
        ''' </summary>
        ''' <param name="objInfo">CSummerTimeDetail オブジェクト</param>
        ''' <returns></returns>
        ''' <remarks>True:等しい False:等しくない</remarks>
        Public Function Equals(ByVal objInfo As CSummerTimeDetail) As Boolean

            ' objInfo must not be Nothing. Both the Month/Day pair and the Week/DayOfWeek pair
            ' take part, so two instances that agree on one form but differ in the other are
            ' unequal. The first differing field returns False.
            With objInfo
                If Not Me.Month.Equals(.Month) Then Return False
                If Not Me.Day.Equals(.Day) Then Return False
                If Not Me.Week.Equals(.Week) Then Return False
                ' Ordinal comparison means "sun" does not match DayOfWeek_Sun, though it names the
                ' same weekday.
                If Not Me.DayOfWeek.Equals(.DayOfWeek) Then Return False
                If Not Me.Hour.Equals(.Hour) Then Return False
                If Not Me.Minute.Equals(.Minute) Then Return False
            End With
            Return True

        End Function

    End Class 'CSummerTimeDetail
End Namespace
