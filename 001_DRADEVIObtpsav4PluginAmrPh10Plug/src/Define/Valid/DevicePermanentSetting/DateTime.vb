' Validates a date-time permanent setting against its definition: the five calendar fields, the
' time-zone offset, and the summer time enable and value. The check object's ComDateTime is
' matched to the definition's Time, including the nested TimeZone2. Every field is checked
' independently, so all failing items reach setErrorItem, and the result is true only if the
' shared Validater.ErrorLists is empty at the end. Inside this namespace an unqualified DateTime
' resolves to this class, not System.DateTime.
Option Strict On
Option Explicit On


Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common

Namespace Define.Valid.DevicePermanentSetting

    Public Class DateTime
        Inherits Check.CommonCheck

        ''' <summary>
        ''' バリデートを実行する。
        ''' </summary>
        ''' <param name="objCheckObject">チェック対象オブジェクト</param>
        ''' <param name="objDefObject">定義内容</param>
        ''' <returns>バリデートOKの場合、true.バリデートNGの場合、false.</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function Valids _
                (ByVal objCheckObject As v4.DataObjectV41.Device.AdminSetting.Permanent.CDateTimeSetting, ByVal objDefObject As Define.Objects.DevicePermanentSetting.CDateTime) As Boolean

            ' Errors from any earlier validation are discarded here, since the list is shared
            ' across calls.
            Validater.ErrorLists.Clear()

            With objCheckObject

                '日時
                With .ComDateTime

                    ' Year through Minute are each compared on their own, and seconds are not
                    ' among the checked fields.
                    If Not chkDefineItem(.Year, objDefObject.Time.Year) Then
                        setErrorItem(Define.Constant.Fixed.DATE_TIME.Time_Year)
                    End If

                    If Not chkDefineItem(.Month, objDefObject.Time.Month) Then
                        setErrorItem(Define.Constant.Fixed.DATE_TIME.Time_Month)
                    End If

                    If Not chkDefineItem(.Day, objDefObject.Time.Day) Then
                        setErrorItem(Define.Constant.Fixed.DATE_TIME.Time_Day)
                    End If

                    If Not chkDefineItem(.Hour, objDefObject.Time.Hour) Then
                        setErrorItem(Define.Constant.Fixed.DATE_TIME.Time_Hour)
                    End If

                    If Not chkDefineItem(.Minute, objDefObject.Time.Minute) Then
                        setErrorItem(Define.Constant.Fixed.DATE_TIME.Time_Minute)
                    End If

                    'タイムゾーンの検査
                    With .TimeZone2
                        ' The offset is checked as a direction plus hour and minute parts, each
                        ' against its own definition entry, so a bad direction is reported apart
                        ' from a bad magnitude.
                        If Not chkDefineItem(.GmtDirection, objDefObject.Time.TimeZone2.GmtDirection) Then
                            setErrorItem(Define.Constant.Fixed.DATE_TIME.Time_TimeZone2_GmtDirection)
                        End If
                        '+-時間
                        If Not chkDefineItem(.Hour, objDefObject.Time.TimeZone2.Hour) Then
                            setErrorItem(Define.Constant.Fixed.DATE_TIME.Time_TimeZone2_Hour)
                        End If
                        '+-分
                        If Not chkDefineItem(.Minute, objDefObject.Time.TimeZone2.Minute) Then
                            setErrorItem(Define.Constant.Fixed.DATE_TIME.Time_TimeZone2_Minute)
                        End If
                    End With

                End With

                'サマータイム有効無効
                '検索・表示
                '設定
                With .SummerTime
                    ' Enable and Value are checked separately, so each is reported whatever the
                    ' other's outcome.
                    If Not chkDefineItem(.Enable, objDefObject.SummerTime.Enable) Then
                        setErrorItem(Define.Constant.Fixed.DATE_TIME.SummerTime_Enable)
                    End If
                    'Value
                    If Not chkDefineItem(.Value, objDefObject.SummerTime.Value) Then
                        setErrorItem(Define.Constant.Fixed.DATE_TIME.SummerTime_Value)
                    End If
                End With

            End With


            If Validater.ErrorLists.Count > 0 Then
                Return False
            End If

            Return True

        End Function

    End Class
End Namespace
