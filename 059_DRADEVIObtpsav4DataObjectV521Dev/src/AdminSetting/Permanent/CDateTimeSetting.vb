' Groups a date-and-time value with summer-time settings. It offers a copy, a member-by-member
' comparison and an update from a DateTime. Copy and Equals each delegate to the matching methods
' of the two members in turn. Update writes into the date-time object already held instead of
' replacing it.
Imports System
Imports System.Xml.Serialization

Namespace AdminSetting.Permanent
    ''' <summary>日時設定</summary>
    Public Class CDateTimeSetting
#Region "Member Variable"
        Private myComDateTime As New Device.Common.CCommonTime()
        Private mySummerTime As New Device.AdminSetting.Permanent.Parameter.CSummerTime()
#End Region

#Region "Property"
        ''' <summary>日付時刻設定</summary>
        Public Property ComDateTime() As Device.Common.CCommonTime
            Get
                Return myComDateTime
            End Get
            Set(ByVal Value As Device.Common.CCommonTime)
                myComDateTime = Value
            End Set
        End Property

        ''' <summary>サマータイム設定情報</summary>
        Public Property SummerTime() As Device.AdminSetting.Permanent.Parameter.CSummerTime
            Get
                Return mySummerTime
            End Get
            Set(ByVal Value As Device.AdminSetting.Permanent.Parameter.CSummerTime)
                mySummerTime = Value
            End Set
        End Property

#End Region

#Region "Method"
        ''' <summary>
        ''' コピーを返す
        ''' </summary>
        ''' <returns>コピーされたオブジェクト</returns>
        Public Overloads Function Copy() As CDateTimeSetting
            Dim objInfo As New CDateTimeSetting()
            With objInfo
                ' Each member is passed through its own Copy rather than reusing the reference
                ' held by this instance.
                .ComDateTime = ComDateTime.Copy()
                .SummerTime = SummerTime.Copy()
            End With
            Return objInfo
        End Function
        ''' <summary>
        ''' 同値かを判断する。
        ''' </summary>
        ''' <param name="objInfo">比較するオブジェクト</param>
        ''' <returns>判断結果[True:同値/False:非同値]</returns>
        Public Overloads Function Equals(ByVal objInfo As CDateTimeSetting) As Boolean
            With objInfo
                ' The comparison stops at the first member that differs. objInfo and both of its
                ' members must be set, since each one is dereferenced.
                If Me.ComDateTime.Equals(.ComDateTime) = False Then Return False
                If Me.SummerTime.Equals(.SummerTime) = False Then Return False
            End With
            Return True
        End Function

        ''' <summary>
        ''' Writes each component with Integer.ToString, so there is no zero padding: 5 March 2024
        ''' at 09:07 gives "2024", "3", "5", "9" and "7". Seconds and the summer-time settings are
        ''' left untouched. Any code holding this same ComDateTime object sees the change.
        ''' </summary>
        Public Sub Update(_DateTime As DateTime)
            ComDateTime.Year = _DateTime.Year.ToString
            ComDateTime.Month = _DateTime.Month.ToString
            ComDateTime.Day = _DateTime.Day.ToString
            ComDateTime.Hour = _DateTime.Hour.ToString
            ComDateTime.Minute = _DateTime.Minute.ToString
        End Sub

#End Region
    End Class
End Namespace
