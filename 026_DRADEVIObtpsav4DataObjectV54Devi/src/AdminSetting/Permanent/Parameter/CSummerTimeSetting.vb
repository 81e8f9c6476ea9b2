' Pairs a SettingType text, "Day" or "Week" by its constants, with two CSummerTimeDetail objects,
' StartTime and EndTime. It is serialized under the XML type name SummerTimeSetting with element
' names StartTime and EndTime. Copy and Equals go down into both details through their Copy and
' Equals methods, so a copy carries detail objects of its own.
Imports System.Xml.Serialization

Namespace AdminSetting.Permanent.Parameter

    ''' <summary>
    ''' +[v3.0]サマータイム設定を管理する
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType("SummerTimeSetting")> _
    Public Class CSummerTimeSetting

#Region "Constant"
        Public Const SettingType_Day As String = "Day"
        ''' <summary>
        ''' The constructor picks SettingType_Day, but the SettingType setter accepts any text, not
        ''' only these two.
        ''' </summary>
        Public Const SettingType_Week As String = "Week"
#End Region

#Region "Member"
        ' 設定方法の指定
        Private mySettingType As String
        ' サマータイムの開始割り振り設定
        Private myStartTime As CSummerTimeDetail
        ' サマータイムの終了時刻割り振り設定
        Private myEndTime As CSummerTimeDetail
#End Region

        ''' <summary>
        ''' +[v3.0]設定方法の指定を取得または設定する
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property SettingType() As String
            Get
                Return mySettingType
            End Get
            Set(ByVal Value As String)
                mySettingType = Value
            End Set
        End Property

        ''' <summary>
        ''' +[v3.0]サマータイムの開始割り振り設定を取得または設定する
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlElement(ElementName:="StartTime")> _
        Public Property StartTime() As CSummerTimeDetail
            Get
                Return myStartTime
            End Get
            Set(ByVal Value As CSummerTimeDetail)
                myStartTime = Value
            End Set
        End Property

        ''' <summary>
        ''' +[v3.0]サマータイムの終了時刻割り振り設定を取得または設定する
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlElement(ElementName:="EndTime")> _
        Public Property EndTime() As CSummerTimeDetail
            Get
                Return myEndTime
            End Get
            Set(ByVal Value As CSummerTimeDetail)
                myEndTime = Value
            End Set
        End Property

        ''' <summary>
        ''' +[v3.0]各メンバを初期化する
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' Both details are built with the CSummerTimeDetail defaults, so a new instance has
            ' identical start and end values (month 1, day 1, First, Sun, hour 0, minute 0), and
            ' they compare equal.
            Me.mySettingType = SettingType_Day
            Me.myStartTime = New CSummerTimeDetail
            Me.myEndTime = New CSummerTimeDetail
        End Sub

        ''' <summary>
        ''' +[v3.0]オブジェクトを複製する
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CSummerTimeSetting

            Dim objInfo As New CSummerTimeSetting
            With objInfo
                .SettingType = Me.SettingType
                ' Copy without parentheses still calls the method in Visual Basic, as on the next
                ' line, so each side gets a new CSummerTimeDetail holding the same six strings.
                .StartTime = Me.StartTime.Copy
                .EndTime = Me.EndTime.Copy()
            End With
            Return objInfo

        End Function

        ''' <summary>
        ''' +[v3.0]自己の値と引数で与えた特定クラスの値が等値かを判定する
        ''' </summary>
        ''' <param name="objInfo">CSummerTimeSetting オブジェクト</param>
        ''' <returns></returns>
        ''' <remarks>True:等しい False:等しくない</remarks>
        Public Function Equals(ByVal objInfo As CSummerTimeSetting) As Boolean

            ' objInfo and both details on this side must be non-Nothing. SettingType is compared
            ' ordinally, then each detail field by field through CSummerTimeDetail.Equals,
            ' stopping at the first difference.
            With objInfo
                If Not Me.SettingType.Equals(.SettingType) Then Return False
                If Not Me.StartTime.Equals(.StartTime) Then Return False
                If Not Me.EndTime.Equals(.EndTime) Then Return False
            End With
            Return True

        End Function

    End Class 'CSummerTimeSetting
End Namespace
