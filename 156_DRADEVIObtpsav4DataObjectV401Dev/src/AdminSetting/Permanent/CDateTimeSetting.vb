' Holds the device date and time as a common time object together with the summer-time setting.
' Copy and Equals defer to the nested objects' own Copy and Equals. Update overwrites the time
' object's fields in place from a System.DateTime. Both objects are created at construction, so a
' new instance can be copied, compared or updated at once.
Option Strict On
Option Explicit On

Namespace AdminSetting.Permanent

    ''' <summary>
    ''' 双書－日付・時刻設定の永続オプション設定
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CDateTimeSetting

        '****************************************************
        '属性プロパティ定義
        '****************************************************

        ''' <summary>日付・及び時刻</summary>
        Public Property ComDateTime() As Common.CCommonTime
            Get
                Return myComDateTime
            End Get
            Set(ByVal Value As Common.CCommonTime)
                ' Accepts Nothing, but Copy, Equals and Update all call members on this object
                ' without a guard.
                myComDateTime = Value
            End Set
        End Property

        ''' <summary>サマータイム</summary>
        Public Property SummerTime() As Parameter.CSummerTime
            Get
                Return mySummerTime
            End Get
            Set(ByVal Value As Parameter.CSummerTime)
                mySummerTime = Value
            End Set
        End Property

        '****************************************************
        'メンバー変数定義
        '****************************************************

        Private myComDateTime As New Common.CCommonTime     '日付・及び時刻
        Private mySummerTime As New Parameter.CSummerTime   'サマータイム

        '****************************************************
        'メソッド定義
        '****************************************************

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' コピー
        ''' </summary>
        ''' <returns>コピーされたオブジェクト</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CDateTimeSetting
            Dim th As New CDateTimeSetting
            With th
                ' Both nested objects go through their own Copy methods rather than being assigned
                ' by reference.
                .ComDateTime = ComDateTime.Copy
                .SummerTime = SummerTime.Copy
            End With
            Return th
        End Function

        ''' <summary>
        ''' 一致比較 
        ''' </summary>
        ''' <param name="objInfo">比較するオブジェクト</param>
        ''' <returns>一致(True)</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CDateTimeSetting) As Boolean
            With objInfo
                ' Returns False at the first differing object. The comparison rules are those of
                ' each object's own Equals.
                If ComDateTime.Equals(.ComDateTime) = False Then Return False
                If SummerTime.Equals(.SummerTime) = False Then Return False
            End With
            Return True
        End Function

        ''' <summary>
        ''' System.DateTime構造体から更新
        ''' </summary>
        ''' <param name="_DateTime"></param>
        ''' <remarks></remarks>
        Public Sub Update(ByVal _DateTime As DateTime)
            ' Writes year, month, day, hour and minute as unpadded decimal text. For example, a
            ' month of 3 becomes "3", not "03", and hours follow DateTime.Hour's 0 to 23 range.
            ' Seconds and smaller units are dropped, and SummerTime is not touched. The existing
            ' ComDateTime object is changed in place, so it must not be Nothing.
            Me.ComDateTime.Year = _DateTime.Year.ToString()
            Me.ComDateTime.Month = _DateTime.Month.ToString()
            Me.ComDateTime.Day = _DateTime.Day.ToString()
            Me.ComDateTime.Hour = _DateTime.Hour.ToString()
            Me.ComDateTime.Minute = _DateTime.Minute.ToString()
        End Sub

    End Class


End Namespace
