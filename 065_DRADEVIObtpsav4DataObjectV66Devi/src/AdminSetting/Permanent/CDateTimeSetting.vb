' Groups a date-time value (Common.CCommonTime) and a summer time setting (Parameter.CSummerTime),
' each created in the constructor. Copy and Equals pass through to the nested objects' own Copy
' and Equals. Update writes parts of a DateTime into the date-time object as strings.
Option Explicit On
Option Strict On


Namespace AdminSetting.Permanent
    ''' <summary>日付時間設定情報</summary>
    Public Class CDateTimeSetting
#Region "Member"
        ''' <summary>日付時間</summary>
        Private myComDateTime As Common.CCommonTime
        ''' <summary>夏時間</summary>
        Private mySummerTime As Parameter.CSummerTime
#End Region

#Region "Property"
        ''' <summary>日付時間</summary>
        Public Property ComDateTime() As Common.CCommonTime
            Get
                Return myComDateTime
            End Get
            Set(ByVal value As Common.CCommonTime)
                myComDateTime = value
            End Set
        End Property

        ''' <summary>夏時間</summary>
        Public Property SummerTime() As Parameter.CSummerTime
            Get
                Return mySummerTime
            End Get
            Set(ByVal value As Parameter.CSummerTime)
                mySummerTime = value
            End Set
        End Property
#End Region

#Region "Method"
        ''' <summary>コンストラクタ</summary>
        Public Sub New()
            ' Both members start non-null. Copy, Equals and Update dereference them and would
            ' throw NullReferenceException if either were later set to Nothing.
            MyClass.ComDateTime = New Common.CCommonTime
            MyClass.SummerTime = New Parameter.CSummerTime
        End Sub

        ''' <summary>コピー作成処理</summary>
        ''' <returns>CDateTimeSetting</returns>
        Public Function Copy() As CDateTimeSetting
            Dim result As New CDateTimeSetting
            With result
                .ComDateTime = MyClass.ComDateTime.Copy
                .SummerTime = MyClass.SummerTime.Copy
            End With
            Return result
        End Function

        ''' <summary>比較処理</summary>
        ''' <param name="objInfo">比較対象クラス</param>
        ''' <returns>True:一致、False:不一致</returns>
        Public Overloads Function Equals(ByVal objInfo As CDateTimeSetting) As Boolean
            With objInfo
                ' Compares the date-time first and returns False at a mismatch before looking at
                ' summer time. objInfo must not be Nothing.
                If MyClass.ComDateTime.Equals(.ComDateTime) = False Then
                    Return False
                End If
                If MyClass.SummerTime.Equals(.SummerTime) = False Then
                    Return False
                End If
            End With
            Return True
        End Function

        ''' <summary>日付の更新処理</summary>
        ''' <param name="_DateTime">変更後の日時情報</param>
        Public Sub Update(ByVal _DateTime As DateTime)
            ' Updates the existing ComDateTime in place. Only year, month, day, hour and minute
            ' are written; seconds of the DateTime are dropped and SummerTime is untouched.
            With MyClass.ComDateTime
                ' Integer ToString adds no zero padding: hour 9 and minute 5 are stored as 9 and
                ' 5, not 09 and 05.
                .Year = _DateTime.Year.ToString
                .Month = _DateTime.Month.ToString
                .Day = _DateTime.Day.ToString
                .Hour = _DateTime.Hour.ToString
                .Minute = _DateTime.Minute.ToString
            End With
        End Sub
#End Region
    End Class
End Namespace
