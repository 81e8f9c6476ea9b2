' Holds a device's common date-time settings and its summer-time settings as two sub-objects, both
' created when the instance is built. Copy and Equals pass through to the matching methods of each
' sub-object. Update writes the year, month, day, hour and minute of a DateTime into the current
' ComDateTime object and leaves SummerTime untouched.
Imports DRADEVIO.bt.psa.v4.DataObjectV61.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV61.Device.Common
Imports ex = DRADEVIO.bt.psa.v4.Exception.ExceptionManager

Namespace AdminSetting.Permanent
    Public Class CDateTimeSetting
        ''' <summary>
        ''' The ComDateTime setter stores the reference it is given, so any other holder of that
        ''' same object sees the changes that Update makes later.
        ''' </summary>
        Private myComDateTime As New CCommonTime
        Private mySummerTime As New CSummerTime

        '共通日時設定を設定・取得します。
        Public Property ComDateTime() As CCommonTime
            Get
                Return Me.myComDateTime
            End Get

            Set(ByVal value As CCommonTime)
                Me.myComDateTime = value
            End Set
        End Property

        'サマータイムを設定・取得します。
        Public Property SummerTime() As CSummerTime
            Get
                Return Me.mySummerTime
            End Get

            Set(ByVal value As CSummerTime)
                Me.mySummerTime = value
            End Set
        End Property

        ''' <summary>
        ''' オブジェクトの値をコピーする
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CDateTimeSetting
            '初期化
            Dim info As New CDateTimeSetting

            '自己のコピーを作成する。
            With info
                .ComDateTime = Me.ComDateTime.Copy
                .SummerTime = Me.SummerTime.Copy
            End With
            Return info
        End Function

        ''' <summary>
        ''' このオブジェクトと指定されたオブジェクトが同一かどうか
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns>true:同一 false:異なる</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CDateTimeSetting) As Boolean

            ' objInfo must not be Nothing, because its members are read directly. This overloads
            ' Object.Equals rather than overriding it, so a call made through an Object reference
            ' does not reach this method.
            Dim Target As CDateTimeSetting = objInfo

            With Target
                '共通日時設定
                If Me.ComDateTime.Equals(.ComDateTime) = False Then
                    Return False
                End If
                'サマータイム
                If Me.SummerTime.Equals(.SummerTime) = False Then
                    Return False
                End If

            End With

            Return True

        End Function

        ''' <summary>
        ''' 内部値を更新する
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub Update(ByVal _DateTime As DateTime)

            ' Each part is stored as plain digits without padding: month 3 becomes "3" and minute
            ' 7 becomes "7". Seconds are not stored.
            Me.ComDateTime.Year = _DateTime.Year.ToString()
            Me.ComDateTime.Month = _DateTime.Month.ToString()
            Me.ComDateTime.Day = _DateTime.Day.ToString()
            Me.ComDateTime.Hour = _DateTime.Hour.ToString()
            Me.ComDateTime.Minute = _DateTime.Minute.ToString()

        End Sub

    End Class
End Namespace
