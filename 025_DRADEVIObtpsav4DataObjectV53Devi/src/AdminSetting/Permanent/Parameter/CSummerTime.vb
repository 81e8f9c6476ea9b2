' Models the summer time setting as three linked classes. CSummerTime holds the on/off text, a
' free value string and one CSummerTimeSetting, which in turn holds a setting type and a start and
' end CSummerTimeDetail. Each Copy creates new objects down the whole chain, so a copied
' CSummerTime shares no mutable object with its source. Each Equals compares its own strings with
' case-sensitive equality and delegates to the nested Equals, so two settings are equal only when
' every string at every level matches exactly.
Imports System.Xml.Serialization

Namespace AdminSetting.Permanent.Parameter
    ''' <summary>
    ''' 夏時間
    ''' </summary>
    Public Class CSummerTime
#Region "Members"
        ''' <summary>
        ''' Enable is free text starting as "False"; nothing here converts or checks it, so "false"
        ''' and "False" compare as different.
        ''' </summary>
        Private myEnable As String = "False"
        Private myValue As String = ""
        ''' <summary>
        ''' Created with the instance so that Copy and Equals can call into it without a Nothing
        ''' check.
        ''' </summary>
        Private mySummerTimeSetting As New CSummerTimeSetting
#End Region

#Region "Properties"
        ''' <summary>設定値</summary>
        Public Property Enable() As String
            Get
                Return Me.myEnable
            End Get
            Set(ByVal Value As String)
                Me.myEnable = Value
            End Set
        End Property

        ''' <summary>設定値</summary>
        Public Property Value() As String
            Get
                Return Me.myValue
            End Get
            Set(ByVal Value As String)
                Me.myValue = Value
            End Set
        End Property

        ''' <summary>夏時間</summary>
        Public Property SummerTimeSetting() As CSummerTimeSetting
            Get
                Return Me.mySummerTimeSetting
            End Get
            Set(ByVal Value As CSummerTimeSetting)
                Me.mySummerTimeSetting = Value
            End Set
        End Property
#End Region

#Region "Functions"
        ''' <summary>
        ''' 新規インスタンスを生成します
        ''' </summary>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' 情報をコピーし、新規インスタンスを返します。
        ''' </summary>
        Public Function Copy() As CSummerTime
            Dim objNewInstance As New CSummerTime
            With objNewInstance
                .Enable = Me.Enable
                .Value = Me.Value
                ' Goes through CSummerTimeSetting.Copy, which also copies both CSummerTimeDetail
                ' objects, so changing the copy's start or end time leaves this instance
                ' unchanged.
                .SummerTimeSetting = Me.SummerTimeSetting.Copy()
            End With
            Return objNewInstance
        End Function

        ''' <summary>
        ''' 等価比較をする
        ''' </summary>
        ''' <param name="objInfo">比較対象</param>
        Public Overloads Function Equals(ByVal objInfo As CSummerTime) As Boolean
            With objInfo
                ' objInfo and all three fields on this side must be non-Nothing. The nested
                ' setting is compared last, after both strings.
                If Not Me.Enable.Equals(.Enable) Then
                    Return False
                End If
                If Not Me.Value.Equals(.Value) Then
                    Return False
                End If
                If Not (Me.SummerTimeSetting.Equals(objInfo.SummerTimeSetting)) Then
                    Return False
                End If
            End With
            Return True

        End Function
#End Region

    End Class

    ''' <summary>
    ''' 夏時間詳細情報
    ''' </summary>
    Public Class CSummerTimeDetail
#Region "Constant"
        ''' <summary>
        ''' Week and DayOfWeek hold these exact strings; this class never converts them to numbers.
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

#Region "Members"
        ''' <summary>
        ''' The defaults give month 1, day 1, the first Sunday and 0:00. Unlike CTimeValue, the
        ''' setters below store any text without a range check, so a month of "13" is kept as given.
        ''' </summary>
        Private myMonth As String = "1"
        Private myDay As String = "1"
        Private myWeek As String = Week_First
        Private myDayOfWeek As String = DayOfWeek_Sun
        Private myHour As String = "0"
        Private myMinute As String = "0"
#End Region

#Region "Properties"
        ''' <summary>月</summary>
        Public Property Month() As String
            Get
                Return Me.myMonth
            End Get
            Set(ByVal Value As String)
                Me.myMonth = Value
            End Set
        End Property

        ''' <summary>日</summary>
        Public Property Day() As String
            Get
                Return Me.myDay
            End Get
            Set(ByVal Value As String)
                Me.myDay = Value
            End Set
        End Property

        ''' <summary>週</summary>
        Public Property Week() As String
            Get
                Return Me.myWeek
            End Get
            Set(ByVal Value As String)
                Me.myWeek = Value
            End Set
        End Property

        ''' <summary>曜日</summary>
        Public Property DayOfWeek() As String
            Get
                Return Me.myDayOfWeek
            End Get
            Set(ByVal Value As String)
                Me.myDayOfWeek = Value
            End Set
        End Property

        ''' <summary>時</summary>
        Public Property Hour() As String
            Get
                Return Me.myHour
            End Get
            Set(ByVal Value As String)
                Me.myHour = Value
            End Set
        End Property

        ''' <summary>分</summary>
        Public Property Minute() As String
            Get
                Return Me.myMinute
            End Get
            Set(ByVal Value As String)
                Me.myMinute = Value
            End Set
        End Property

#End Region

#Region "Function"
        Public Sub New()
        End Sub

        ''' <summary>
        ''' 情報をコピーし、新規インスタンスを返します
        ''' </summary>
        Public Function Copy() As CSummerTimeDetail
            ' All six fields are strings, so a field-by-field copy makes the new detail
            ' independent of this one.
            Dim objNewInstance As New CSummerTimeDetail
            With objNewInstance
                .Month = Me.Month
                .Day = Me.Day
                .Week = Me.Week
                .DayOfWeek = Me.DayOfWeek
                .Hour = Me.Hour
                .Minute = Me.Minute
            End With
            Return objNewInstance
        End Function

        ''' <summary>
        ''' 等価比較をする
        ''' </summary>
        ''' <param name="objInfo">比較対象</param>
        Public Overloads Function Equals(ByVal objInfo As CSummerTimeDetail) As Boolean
            With objInfo
                ' Compares all six fields whatever the enclosing SettingType. Two details that
                ' differ only in Week or DayOfWeek are therefore unequal even under SettingType
                ' "Day".
                If Not Me.Month.Equals(.Month) Then
                    Return False
                End If
                If Not Me.Day.Equals(.Day) Then
                    Return False
                End If
                If Not Me.Week.Equals(.Week) Then
                    Return False
                End If
                If Not Me.DayOfWeek.Equals(.DayOfWeek) Then
                    Return False
                End If
                If Not Me.Hour.Equals(.Hour) Then
                    Return False
                End If
                If Not Me.Minute.Equals(.Minute) Then
                    Return False
                End If
            End With
            Return True
        End Function

#End Region

    End Class


    ''' <summary>
    ''' 夏時間設定
    ''' </summary>
    <XmlType(TypeName:="SummerTimeSetting")> _
    Public Class CSummerTimeSetting
#Region "Constant"
        ''' <summary>
        ''' SettingType holds one of these two texts and defaults to "Day".
        ''' </summary>
        Public Const SettingType_Day As String = "Day"
        Public Const SettingType_Week As String = "Week"
#End Region

#Region "Members"
        Private mySettingType As String = SettingType_Day
        ''' <summary>
        ''' The start and end details exist from construction, so Copy and Equals find them
        ''' non-Nothing unless a caller assigns Nothing.
        ''' </summary>
        Private myStartTime As CSummerTimeDetail = New CSummerTimeDetail()
        Private myEndTime As CSummerTimeDetail = New CSummerTimeDetail()
#End Region

#Region "Properties"
        ''' <summary>設定タイプ</summary>
        Public Property SettingType() As String
            Get
                Return Me.mySettingType
            End Get
            Set(ByVal Value As String)
                Me.mySettingType = Value
            End Set
        End Property

        ''' <summary>開始時間</summary>
        <XmlElement(ElementName:="StartTime")> _
        Public Property StartTime() As CSummerTimeDetail
            Get
                Return Me.myStartTime
            End Get
            Set(ByVal Value As CSummerTimeDetail)
                Me.myStartTime = Value
            End Set
        End Property

        ''' <summary>終了時間</summary>
        <XmlElement(ElementName:="EndTime")> _
        Public Property EndTime() As CSummerTimeDetail
            Get
                Return Me.myEndTime
            End Get
            Set(ByVal Value As CSummerTimeDetail)
                Me.myEndTime = Value
            End Set
        End Property
#End Region

#Region "Function"
        Public Sub New()
        End Sub

        ''' <summary>
        ''' 情報をコピーし、新規インスタンスを返します
        ''' </summary>
        Public Function Copy() As CSummerTimeSetting
            Dim objNewInstance As New CSummerTimeSetting
            With objNewInstance
                .SettingType = Me.SettingType
                ' Both details are copied through CSummerTimeDetail.Copy, so the new setting has
                ' its own start and end objects.
                .StartTime = Me.StartTime.Copy
                .EndTime = Me.EndTime.Copy
            End With
            Return objNewInstance
        End Function

        ''' <summary>
        ''' 等価比較をする
        ''' </summary>
        ''' <param name="objInfo">比較対象</param>
        Public Overloads Function Equals(ByVal objInfo As CSummerTimeSetting) As Boolean
            With objInfo
                ' SettingType is compared first, then the start and end times through
                ' CSummerTimeDetail.Equals; objInfo must not be Nothing.
                If Not Me.SettingType.Equals(.SettingType) Then
                    Return False
                End If
                If Not Me.StartTime.Equals(.StartTime) Then
                    Return False
                End If
                If Not Me.EndTime.Equals(.EndTime) Then
                    Return False
                End If
            End With
            Return True

        End Function
#End Region
    End Class

End Namespace
