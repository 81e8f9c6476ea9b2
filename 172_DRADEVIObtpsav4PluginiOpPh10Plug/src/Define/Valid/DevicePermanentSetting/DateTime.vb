' Checks a device's permanent date/time settings against a definition object, field by field, and
' reports whether every field passed. The clock fields (year through minute), the time-zone offset
' and the summer-time settings are each handed to the inherited chkDefineItem check together with
' their matching definition value. Each failure is passed to setErrorItem with a fixed DATE_TIME
' identifier. The outcome is then read from the shared Validater.ErrorLists, which is cleared
' before the checks run.
Namespace Define.Valid.DevicePermanentSetting

    Public Class DateTime
        Inherits Valid.Check.CommonCheck

        ''' <summary>
        ''' Both arguments and their nested members (ComDateTime, TimeZone2, SummerTime, Time) are
        ''' dereferenced without null checks, so all must be present.
        ''' </summary>
        Public Overloads Shared Function Valids(ByVal objCheckObject As v4.DataObjectV40.Device.AdminSetting.Permanent.CDateTimeSetting, _
                                                ByVal objDefObject As v4.Plugin.iOpPh10Plugin.Define.Objects.DevicePermanentSetting.CDateTime) As Boolean

            '定義値チェックエラーリストのクリア
            Validater.ErrorLists.Clear()

            With objCheckObject

                '◆DateTime
                With .ComDateTime
                    ' A failed check does not stop the method, so every failing field gets its own
                    ' identifier in one pass.
                    If chkDefineItem(.Year, objDefObject.Time.Year) = False Then
                        Call setErrorItem(Plugin.iOpPh10Plugin.Define.Constant.Fixed.DATE_TIME.Time_Year)
                    End If
                    If chkDefineItem(.Month, objDefObject.Time.Month) = False Then
                        Call setErrorItem(Plugin.iOpPh10Plugin.Define.Constant.Fixed.DATE_TIME.Time_Month)
                    End If
                    If chkDefineItem(.Day, objDefObject.Time.Day) = False Then
                        Call setErrorItem(Plugin.iOpPh10Plugin.Define.Constant.Fixed.DATE_TIME.Time_Day)
                    End If
                    If chkDefineItem(.Hour, objDefObject.Time.Hour) = False Then
                        Call setErrorItem(Plugin.iOpPh10Plugin.Define.Constant.Fixed.DATE_TIME.Time_Hour)
                    End If
                    If chkDefineItem(.Minute, objDefObject.Time.Minute) = False Then
                        Call setErrorItem(Plugin.iOpPh10Plugin.Define.Constant.Fixed.DATE_TIME.Time_Minute)
                    End If
                    ' Inside this block, .Hour and .Minute are the time-zone offset's fields, not
                    ' the clock fields checked above.
                    With .TimeZone2
                        If chkDefineItem(.GmtDirection, objDefObject.Time.TimeZone2.GmtDirection) = False Then
                            Call setErrorItem(Plugin.iOpPh10Plugin.Define.Constant.Fixed.DATE_TIME.Time_TimeZone2_GmtDirection)
                        End If
                        If chkDefineItem(.Hour, objDefObject.Time.TimeZone2.Hour) = False Then
                            Call setErrorItem(Plugin.iOpPh10Plugin.Define.Constant.Fixed.DATE_TIME.Time_TimeZone2_Hour)
                        End If
                        If chkDefineItem(.Minute, objDefObject.Time.TimeZone2.Minute) = False Then
                            Call setErrorItem(Plugin.iOpPh10Plugin.Define.Constant.Fixed.DATE_TIME.Time_TimeZone2_Minute)
                        End If
                    End With
                End With

                '◆SummerTime
                With .SummerTime
                    ' Summer-time values are compared against objDefObject.SummerTime, not the
                    ' Time branch.
                    If chkDefineItem(.Enable, objDefObject.SummerTime.Enable) = False Then
                        Call setErrorItem(Plugin.iOpPh10Plugin.Define.Constant.Fixed.DATE_TIME.SummerTime_Enable)
                    End If
                    If chkDefineItem(.Value, objDefObject.SummerTime.Value) = False Then
                        Call setErrorItem(Plugin.iOpPh10Plugin.Define.Constant.Fixed.DATE_TIME.SummerTime_Value)
                    End If
                End With

            End With

            ' Any recorded entry, even just one, makes the whole setting invalid; the list stays
            ' populated for callers to inspect.
            If Validater.ErrorLists.Count > 0 Then
                Return False
            End If

            Return True

        End Function

    End Class

End Namespace
