' Pairs a common date-time value with a summer time setting. Copy rebuilds both members through
' their own Copy methods, and Equals checks the date-time first and then summer time. Update
' writes the date and time parts of a DateTime into the existing date-time object as strings.
Namespace AdminSetting.Permanent
Public Class CDateTimeSetting

#Region "Member Variables"

    Private myComDateTime As New Device.Common.CCommonTime
    Private mySummerTime As New Permanent.Parameter.CSummerTime

#End Region

#Region "Public Properties"

    Public Property ComDateTime() As Device.Common.CCommonTime
        Get
            Return myComDateTime
        End Get
        Set(ByVal value As Device.Common.CCommonTime)
            myComDateTime = value
        End Set
    End Property

    Public Property SummerTime() As Permanent.Parameter.CSummerTime
        Get
            Return mySummerTime
        End Get
        Set(ByVal value As Permanent.Parameter.CSummerTime)
            mySummerTime = value
        End Set
    End Property

#End Region

#Region "Public method"

    Public Function Copy() As CDateTimeSetting
        Dim _objInf As New CDateTimeSetting

        _objInf.ComDateTime = Me.ComDateTime.Copy()
        _objInf.SummerTime = Me.SummerTime.Copy()

        Return _objInf
    End Function
    '------------------------------------------------------------------------------------------------
    'メソッド名     : Equals(CDateTimeSetting)
    '機能/目的      : 値の比較
    '               : 
    '引数　　　　　 : CDateTimeSetting 比較対象
    '               : 
    '戻り値         : True  等しい
    '                 false 等しくない
    '------------------------------------------------------------------------------------------------
    Public Overloads Function Equals(ByVal objInfo As CDateTimeSetting) As Boolean
        Dim _objInfo As CDateTimeSetting = objInfo

        If Not Me.ComDateTime.Equals(_objInfo.ComDateTime) Then Return False
        If Not Me.SummerTime.Equals(_objInfo.SummerTime) Then Return False

        _objInfo = Nothing
        Return True
    End Function

    ''' <summary>
    ''' Writes into the object ComDateTime already refers to, so every holder of that reference sees
    ''' the new values. Only the five parts below are written, and SummerTime is untouched.
    ''' </summary>
    Public Sub Update(ByVal _DateTime As DateTime)
        ' Parts are stored without zero padding: month 3 becomes "3" and minute 7 becomes "7".
        ' Hour is in 24-hour form, 0 to 23.
        Me.ComDateTime.Year = _DateTime.Year.ToString()
        Me.ComDateTime.Month = _DateTime.Month.ToString()
        Me.ComDateTime.Day = _DateTime.Day.ToString()
        Me.ComDateTime.Hour = _DateTime.Hour.ToString()
        Me.ComDateTime.Minute = _DateTime.Minute.ToString()
    End Sub

#End Region

End Class
End Namespace
