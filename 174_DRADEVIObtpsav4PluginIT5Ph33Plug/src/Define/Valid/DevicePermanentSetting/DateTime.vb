' Validates the permanent date and time settings by comparing each field with the definition
' object through the inherited chkDefineItem. The checked object's ComDateTime and its TimeZone2
' map to objDefObject.Time and Time.TimeZone2, while SummerTime maps to SummerTime. The shared
' Validater.ErrorLists is cleared first, each failing field then records its DATE_TIME constant
' via setErrorItem, and the result is True only when the list ends empty.
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.Define.Valid.Check

Namespace Define.Valid.DevicePermanentSetting
    Public Class DateTime
        Inherits DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.Define.Valid.Check.CommonCheck

        Public Shared Function Valids(ByVal objCheckObject As DataObjectV67.Device.AdminSetting.Permanent.CDateTimeSetting, _
                                      ByVal objDefObject As Objects.DevicePermanentSetting.CDateTime) As Boolean
            Validater.ErrorLists.Clear()


            With objCheckObject

                ' Inside this block the checked values come from ComDateTime but the definitions
                ' come from objDefObject.Time, so the two sides use different member names for the
                ' same group.
                With .ComDateTime

                    'Time(Year)
                    If Not chkDefineItem(.Year, objDefObject.Time.Year) Then
                        setErrorItem(Constant.Fixed.DATE_TIME.Time_Year)
                    End If

                    'Time(Month)
                    If Not chkDefineItem(.Month, objDefObject.Time.Month) Then
                        setErrorItem(Constant.Fixed.DATE_TIME.Time_Month)
                    End If

                    'Time(Day)
                    If Not chkDefineItem(.Day, objDefObject.Time.Day) Then
                        setErrorItem(Constant.Fixed.DATE_TIME.Time_Day)
                    End If

                    'Time(Hour)
                    If Not chkDefineItem(.Hour, objDefObject.Time.Hour) Then
                        setErrorItem(Constant.Fixed.DATE_TIME.Time_Hour)
                    End If

                    'Time(Minute)
                    If Not chkDefineItem(.Minute, objDefObject.Time.Minute) Then
                        setErrorItem(Constant.Fixed.DATE_TIME.Time_Minute)
                    End If

                    ' The nested With rebinds the leading dot, so .Hour and .Minute below are the
                    ' time zone offset fields, not the clock fields checked just above.
                    With .TimeZone2

                        'Time Zone_GMT Direction
                        If Not chkDefineItem(.GmtDirection, objDefObject.Time.TimeZone2.GmtDirection) Then
                            setErrorItem(Constant.Fixed.DATE_TIME.Time_TimeZone2_GmtDirection)
                        End If

                        'Time Zone_Hour
                        If Not chkDefineItem(.Hour, objDefObject.Time.TimeZone2.Hour) Then
                            setErrorItem(Constant.Fixed.DATE_TIME.Time_TimeZone2_Hour)
                        End If

                        'Time Zone_Minute
                        If Not chkDefineItem(.Minute, objDefObject.Time.TimeZone2.Minute) Then
                            setErrorItem(Constant.Fixed.DATE_TIME.Time_TimeZone2_Minute)
                        End If
                    End With
                End With

                ' This With is back at objCheckObject's level, so .SummerTime is a sibling of
                ' ComDateTime.
                With .SummerTime

                    'Summer Time(Enable Summer Time)
                    If Not chkDefineItem(.Enable, objDefObject.SummerTime.Enable) Then
                        setErrorItem(Constant.Fixed.DATE_TIME.SummerTime_Enable)
                    End If

                    'Summer Time(Reference Value)
                    If Not chkDefineItem(.Value, objDefObject.SummerTime.Value) Then
                        setErrorItem(Constant.Fixed.DATE_TIME.SummerTime_Value)
                    End If

                End With

            End With

            ' Every field is checked before this test, so all mismatches are recorded, not just
            ' the first.
            If Validater.ErrorLists.Count > 0 Then
                Return False
            End If

            Return True

        End Function

    End Class

End Namespace
