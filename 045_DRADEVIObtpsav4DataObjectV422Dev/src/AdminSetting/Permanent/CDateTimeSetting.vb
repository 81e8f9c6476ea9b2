' Groups the common date-time value and the summer-time setting shared by the device functions.
' Both nested objects are created up front. Copy duplicates each through its own Copy, and Equals
' compares them in order. Update overwrites only the date-time parts from a System.DateTime.
Namespace AdminSetting.Permanent
    '------------------------------------------------------------------------------
    ''' <summary>
    ''' 日時設定を表すクラス
    ''' </summary>
    '------------------------------------------------------------------------------
    Public Class CDateTimeSetting
        '各機能共通 日時
        Private myComDateTime As New Common.CCommonTime
        '各機能共通 サマータイム
        Private mySummerTime As New Parameter.CSummerTime

        '------------------------------------------------------------------------------
        ''' <summary>
        ''' 各機能共通 日時
        ''' </summary>
        '------------------------------------------------------------------------------
        Public Property ComDateTime() As Common.CCommonTime
            Get
                Return Me.myComDateTime
            End Get
            Set(ByVal value As Common.CCommonTime)
                ' Stores the reference it is given. Update then writes into that object, so a
                ' caller holding it sees the change.
                Me.myComDateTime = value
            End Set
        End Property

        '------------------------------------------------------------------------------
        ''' <summary>
        ''' 各機能共通 サマータイム
        ''' </summary>
        '------------------------------------------------------------------------------
        Public Property SummerTime() As Parameter.CSummerTime
            Get
                Return Me.mySummerTime
            End Get
            Set(ByVal value As Parameter.CSummerTime)
                Me.mySummerTime = value
            End Set
        End Property

        '------------------------------------------------------------------------------
        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        '------------------------------------------------------------------------------
        Public Sub New()
        End Sub

        '------------------------------------------------------------------------------
        ''' <summary>
        ''' コピーを生成する
        ''' </summary>
        ''' <returns>コピーしたオブジェクト</returns>
        '------------------------------------------------------------------------------
        Public Function Copy() As CDateTimeSetting
            'オブジェクトインスタンスを作成
            Dim objNewInfo As New CDateTimeSetting
            '値の設定
            With objNewInfo
                ' Each nested object is duplicated by its own Copy, so both must be non-Nothing
                ' here.
                .ComDateTime = Me.ComDateTime.Copy()
                .SummerTime = Me.SummerTime.Copy()
            End With

            Return (objNewInfo)
        End Function

        '------------------------------------------------------------------------------
        ''' <summary>
        ''' オブジェクトの値が等しいかを返す
        ''' </summary>
        ''' <param name="objInfo">比較するオブジェクト</param>
        ''' <returns>True:等しい False:異なる</returns>
        ''' <remarks>値の比較はディープ・コンペア</remarks>
        '------------------------------------------------------------------------------
        Public Overloads Function Equals(ByVal objInfo As CDateTimeSetting) As Boolean
            ' objInfo must not be Nothing. The date-time is compared before summer time, and the
            ' first mismatch returns False.
            With objInfo
                '値の比較（ディープ・コンペア）
                '各機能共通 日時
                If Not (Me.ComDateTime.Equals(.ComDateTime)) Then
                    Return False
                End If

                '各機能共通 サマータイム
                If Not (Me.SummerTime.Equals(.SummerTime)) Then
                    Return False
                End If
            End With

            Return (True)
        End Function

        '------------------------------------------------------------------------------
        ''' <summary>
        ''' 内容を更新する。(DateTimeの設定用)
        ''' </summary>
        ''' <param name="_DateTime">設定値</param>
        '------------------------------------------------------------------------------
        Public Sub Update(ByVal _DateTime As System.DateTime)
            ' Each part is written with Integer.ToString, so there are no leading zeros. For
            ' example, month 3, day 5 at 09:07 gives Month "3", Day "5", Hour "9" and Minute "7".
            ComDateTime.Year = _DateTime.Year.ToString
            ComDateTime.Month = _DateTime.Month.ToString
            ComDateTime.Day = _DateTime.Day.ToString
            ComDateTime.Hour = _DateTime.Hour.ToString
            ' Seconds, milliseconds and the DateTime's Kind are not written, and SummerTime is
            ' left unchanged. ComDateTime must be non-Nothing.
            ComDateTime.Minute = _DateTime.Minute.ToString
        End Sub
    End Class
End Namespace
