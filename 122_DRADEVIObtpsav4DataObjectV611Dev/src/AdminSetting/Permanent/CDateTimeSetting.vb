' Pairs a clock value with a summer-time setting. Copy and Equals delegate to these two members,
' and Update writes a DateTime into the clock value.
Namespace AdminSetting.Permanent
    Public Class CDateTimeSetting
        ''' <summary>
        ''' Both members are created eagerly, so Copy, Equals and Update can use them straight away.
        ''' </summary>
        Private myComDateTime As New Common.CCommonTime
        Private mySummerTime As New Parameter.CSummerTime

        Public Property ComDateTime() As Common.CCommonTime
            Get
                Return Me.myComDateTime
            End Get
            Set(ByVal Value As Common.CCommonTime)
                Me.myComDateTime = Value
            End Set
        End Property

        Public Property SummerTime() As Parameter.CSummerTime
            Get
                Return Me.mySummerTime
            End Get
            Set(ByVal Value As Parameter.CSummerTime)
                Me.mySummerTime = Value
            End Set
        End Property

        '機能：コピーする
        '引数：なし
        '戻値：コピー結果
        Public Function Copy() As CDateTimeSetting
            Dim tmp As New CDateTimeSetting

            With tmp
                .ComDateTime = Me.ComDateTime.Copy

                .SummerTime = Me.SummerTime.Copy
            End With

            Copy = tmp
            tmp = Nothing

        End Function

        '機能：同じ内容かを返す
        '引数：比較対象
        '戻値：True・・・同じ内容　False・・・異なる内容
        Public Overloads Function Equals(ByVal objInfo As CDateTimeSetting) As Boolean

            With objInfo

                ' objInfo must not be Nothing; the summer-time setting is compared only after the
                ' clock values match.
                If Not Me.ComDateTime.Equals(.ComDateTime) Then Return False
                If Not Me.SummerTime.Equals(.SummerTime) Then Return False

            End With

            Equals = True

        End Function

        ''' <summary>
        ''' Mutates the existing ComDateTime in place and leaves SummerTime and the seconds
        ''' untouched. Each part is written as unpadded text, so a time of 9:05 gives Hour 9 and
        ''' Minute 5, not 09 and 05.
        ''' </summary>
        Public Sub Update(ByVal _DateTime As DateTime)
            ComDateTime.Year = _DateTime.Year.ToString()
            ComDateTime.Month = _DateTime.Month.ToString()
            ComDateTime.Day = _DateTime.Day.ToString()
            ComDateTime.Hour = _DateTime.Hour.ToString()
            ComDateTime.Minute = _DateTime.Minute.ToString()
        End Sub
    End Class
End Namespace
