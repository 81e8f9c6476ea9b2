' Holds the device date and time setting as a common time object plus a summer time setting. Copy
' and Equals hand each job to the two children in turn. Update writes the year, month, day, hour
' and minute of a given DateTime into the common time object.
Imports DRADEVIO.bt.psa.v4.DataObjectV612.Device.AdminSetting.Permanent.Parameter
Namespace AdminSetting.Permanent
    Public Class CDateTimeSetting
#Region "メンバ変数"
        ''' <summary>
        ''' 日付時刻設定
        ''' </summary>
        Private myComDateTime As New Common.CCommonTime
        ''' <summary>
        ''' サマータイム
        ''' </summary>
        Private mySummerTime As New CSummerTime
#End Region
#Region "プロパティ"
        ''' <summary>
        ''' 日付時刻設定
        ''' </summary>
        Public Property ComDateTime() As Common.CCommonTime
            Get
                ' Returns the object itself; Update writes into this same instance.
                Return myComDateTime
            End Get
            Set(value As Common.CCommonTime)
                myComDateTime = value
            End Set
        End Property
        ''' <summary>
        ''' サマータイム
        ''' </summary>
        Public Property SummerTime() As CSummerTime
            Get
                Return mySummerTime
            End Get
            Set(value As CSummerTime)
                mySummerTime = value
            End Set
        End Property
#End Region
#Region "メソッド"
        ''' <summary>
        ''' コピーを作成します
        ''' </summary>
        ''' <returns>コピーオブジェクト</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CDateTimeSetting
            Dim Obj As New CDateTimeSetting
            With Obj
                ' Both children are taken from their own Copy calls, so the new setting does not
                ' hold this one's references.
                .ComDateTime = Me.ComDateTime.Copy
                .SummerTime = Me.SummerTime.Copy
            End With
            Return Obj
            Obj = Nothing
        End Function
        ''' <summary>
        ''' 渡されたオブジェクトの値と等しいかどうかを比較します
        ''' </summary>
        ''' <param name="objInfo">対象のオブジェクト</param>
        ''' <returns>True:一致,False:不一致</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CDateTimeSetting) As Boolean
            With objInfo
                ' Checks the date and time first and stops at the first mismatch; objInfo and both
                ' children must not be Nothing.
                If Me.ComDateTime.Equals(.ComDateTime) = False Then Return False
                If Me.SummerTime.Equals(.SummerTime) = False Then Return False
            End With
            Return True
        End Function
        ''' <summary>
        ''' 現在の時刻で時刻情報を更新します
        ''' </summary>
        ''' <param name="_DateTime">現在時刻オブジェクト</param>
        ''' <remarks></remarks>
        Public Sub Update(ByVal _DateTime As DateTime)
            ' Each part is written as an unpadded decimal string: month 3 gives "3" and minute 7
            ' gives "7", not "03" or "07". Only these five parts change; seconds and the summer
            ' time setting keep their values. ComDateTime must not be Nothing.
            Me.ComDateTime.Year = _DateTime.Year.ToString()
            Me.ComDateTime.Month = _DateTime.Month.ToString()
            Me.ComDateTime.Day = _DateTime.Day.ToString()
            Me.ComDateTime.Hour = _DateTime.Hour.ToString()
            Me.ComDateTime.Minute = _DateTime.Minute.ToString()
        End Sub
#End Region

    End Class
End Namespace
