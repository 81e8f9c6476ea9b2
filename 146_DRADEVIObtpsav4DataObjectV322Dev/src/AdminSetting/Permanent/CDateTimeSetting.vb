' Pairs a current-time record with a summer-time setting and offers clone and compare like the
' other settings. It also has Update, which writes the parts of a .NET Date into the time record
' one field at a time. Update changes the existing ComDateTime object in place instead of
' replacing it, so anyone holding that reference sees the new values.
Namespace AdminSetting.Permanent
''' <summary>
''' CDateTimeSettingの概要の説明です
''' </summary>
Public Class CDateTimeSetting
#Region "Member"

    ''' <summary>現在の時刻</summary>
    Private myComDateTime As New Common.CCommonTime

    ''' <summary>サマータイム設定</summary>
    Private mySummerTime As New Parameter.CSummerTime

#End Region

#Region "Property"

    ''' <summary>現在の時刻</summary>
    Public Property ComDateTime() As Common.CCommonTime
        Get
            Return myComDateTime
        End Get
        Set(ByVal Value As Common.CCommonTime)
            myComDateTime = Value
        End Set
    End Property
    ''' <summary>サマータイム設定</summary>
    Public Property SummerTime() As Parameter.CSummerTime
        Get
            Return mySummerTime
        End Get
        Set(ByVal Value As Parameter.CSummerTime)
            mySummerTime = Value
        End Set
    End Property

#End Region

#Region "Function"

    ''' <summary>
    ''' オブジェクトを複製する
    ''' </summary>
    ''' <returns>CDateTimeSettingオブジェクト</returns>
    Public Function Copy() As CDateTimeSetting
        Dim objInfo As New CDateTimeSetting
        With objInfo
            .ComDateTime = Me.ComDateTime.Copy
            .SummerTime = Me.SummerTime.Copy
        End With
        Return objInfo
    End Function

    ''' <summary>
    ''' 比較を行う
    ''' </summary>
    ''' <param name="objInfo">比較対象のCDateTimeSettingオブジェクト</param>
    ''' <returns>比較结果</returns>
    Public Function Equals(ByVal objInfo As CDateTimeSetting) As Boolean
        With objInfo
            ' Compares the time record first, and compares the summer-time setting only if the
            ' times matched. objInfo must not be Nothing.
            If Me.ComDateTime.Equals(.ComDateTime) = False Then
                Return False
            End If
            If Me.SummerTime.Equals(.SummerTime) = False Then
                Return False
            End If
        End With
        Return True
    End Function

    ''' <summary>
    ''' 情報を更新する
    ''' </summary>
    Public Sub Update(ByVal _DateTime As Date)
        ' Each part is written with Integer.ToString and no padding, so a month of 3 becomes "3"
        ' and a minute of 7 becomes "7", not "03" or "07". Hour comes from Date.Hour, so it runs
        ' from 0 to 23. Seconds and the summer-time setting are left untouched.
        ComDateTime.Year = _DateTime.Year.ToString()
        ComDateTime.Month = _DateTime.Month.ToString()
        ComDateTime.Day = _DateTime.Day.ToString()
        ComDateTime.Hour = _DateTime.Hour.ToString()
        ComDateTime.Minute = _DateTime.Minute.ToString()

    End Sub

#End Region

End Class
End Namespace
