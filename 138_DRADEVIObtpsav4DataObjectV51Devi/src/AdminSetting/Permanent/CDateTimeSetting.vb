' Groups a date-and-time value with a summer-time setting. Each is held as a part object created
' when the instance is made, so both properties start non-Nothing. Copy builds a fresh instance
' from each part's own Copy, and Equals compares the two parts in order, stopping at the first
' difference. Update writes a DateTime into the time part as strings and leaves the summer-time
' part unchanged.
Imports DRADEVIO.bt.psa.v4.DataObjectV51.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV51.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent

    ''' <summary>
    ''' 日時設定情報
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CDateTimeSetting
        ' 日時
        Private myComDateTime As New CCommonTime
        ' サマータイム
        Private mySummerTime As New CSummerTime

        ''' <summary>
        ''' 日時
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ComDateTime() As CCommonTime
            Get
                Return myComDateTime
            End Get
            Set(ByVal value As CCommonTime)
                myComDateTime = value
            End Set
        End Property

        ''' <summary>
        ''' サマータイム
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property SummerTime() As CSummerTime
            Get
                Return mySummerTime
            End Get
            Set(ByVal value As CSummerTime)
                mySummerTime = value
            End Set
        End Property

        Public Sub New()

        End Sub

        ''' <summary>
        ''' インスタンスのコピーを作成する
        ''' </summary>
        ''' <remarks></remarks>
        Public Function Copy() As CDateTimeSetting
            Dim objInfo As New CDateTimeSetting
            With objInfo
                ' Each part is copied through its own Copy instead of handing over the reference
                ' held here.
                .ComDateTime = Me.ComDateTime.Copy
                .SummerTime = Me.SummerTime.Copy
            End With
            Copy = objInfo

            ' Only the local variable is cleared; the result was already assigned to Copy above,
            ' so the caller still gets the new instance.
            objInfo = Nothing
        End Function

        ''' <summary>
        ''' オブジェクトの内容を比較する
        ''' </summary>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CDateTimeSetting) As Boolean
            With objInfo
                ' A Nothing argument makes this line throw when its members are read.
                If Not Me.ComDateTime.Equals(.ComDateTime) Then Return False
                If Not Me.SummerTime.Equals(.SummerTime) Then Return False
            End With
            objInfo = Nothing

            Equals = True
        End Function

        ''' <summary>
        ''' 日時情報を反映する
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub Update(ByVal _DateTime As DateTime)
            ' Integer.ToString adds no leading zero, so a month of 3 and a minute of 7 are stored
            ' as "3" and "7"; no seconds are written.
            ComDateTime.Year = _DateTime.Year.ToString
            ComDateTime.Month = _DateTime.Month.ToString
            ComDateTime.Day = _DateTime.Day.ToString
            ComDateTime.Hour = _DateTime.Hour.ToString
            ComDateTime.Minute = _DateTime.Minute.ToString
        End Sub
    End Class
End Namespace
