' Checks a power permanent setting read from the device against the IT5Ph33 definition, field by
' field, in the same pattern as the other permanent-setting validators. Valids clears the shared
' Validater.ErrorLists and runs the inherited chkDefineItem on each device value paired with its
' definition item. For each rejection it calls setErrorItem with the matching POWER key. All ten
' checks run regardless of earlier failures, and the return value reflects only whether the error
' list is empty afterwards.
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.Define.Valid.Check

Namespace Define.Valid.DevicePermanentSetting
    Public Class Power : Inherits CommonCheck
        ''' --*****************************************************************
        ''' --機能  :  引数のIT5Ph33機器定義値の各パラメータが機器[}に設定可能な値かチェックする
        ''' --返り値:  機器[}に設定可能な場合:Ture 不可能な場合:false
        ''' --是受渡:  IT5Ph33機器定義値
        ''' --備考  :
        ''' --*****************************************************************
        Public Shared Function Valids(ByVal objCheckObject As DataObjectV67.Device.AdminSetting.Permanent.CPower, ByVal objDefObject As Objects.DevicePermanentSetting.CPower) As Boolean
            '------------------------------------------------------------------------------
            Validater.ErrorLists.Clear()
            '------------------------------------------------------------------------------

            With objCheckObject
                With .LowPower
                    If Not (chkDefineItem(.Value _
                                            , objDefObject.LowPower.Value)) Then
                        setErrorItem(Constant.Fixed.POWER.LowPower_Value)
                    End If
                End With

                With .SleepMode
                    ' Enable and Value of SleepMode are checked independently: a rejected Enable
                    ' does not skip the Value check, so both keys can be recorded in one call.
                    If Not (chkDefineItem(.Enable _
                                            , objDefObject.SleepMode.Enable)) Then
                        setErrorItem(Constant.Fixed.POWER.SleepMode_Enable)
                    End If

                    If Not (chkDefineItem(.Value _
                                            , objDefObject.SleepMode.Value)) Then
                        setErrorItem(Constant.Fixed.POWER.SleepMode_Value)
                    End If

                End With

                ' SavePowerKey sits directly on the setting rather than in a group, so it is
                ' paired with a top-level definition item.
                If Not (chkDefineItem(.SavePowerKey _
                                        , objDefObject.SavePowerKey)) Then
                    setErrorItem(Constant.Fixed.POWER.SavePowerKey)
                End If

                With .DeepSleep
                    ' The device's DeepSleep.ExtendedEnable is checked against the definition's
                    ' DeepSleep item itself, not a child of it.
                    If Not (chkDefineItem(.ExtendedEnable _
                                            , objDefObject.DeepSleep)) Then
                        setErrorItem(Constant.Fixed.POWER.DeepSleep)
                    End If
                End With

                If Not (chkDefineItem(.FaxPowerSave _
                                        , objDefObject.FaxPowerSave)) Then
                    setErrorItem(Constant.Fixed.POWER.FaxPowerSave)
                End If

                With .AutoPowerOff
                    If Not (chkDefineItem(.Enable _
                                            , objDefObject.AutoPowerOff.Enable)) Then
                        setErrorItem(Constant.Fixed.POWER.AutoPowerOff_Enable)
                    End If

                    With .Time
                        ' Hour and Minute are validated as separate items, each against its own
                        ' definition, so each part of the time is accepted or rejected on its own
                        ' with its own POWER key.
                        If Not (chkDefineItem(.Hour _
                                              , objDefObject.AutoPowerOff.Time.Hour)) Then
                            setErrorItem(Constant.Fixed.POWER.AutoPowerOff_Time_Hour)
                        End If

                        If Not (chkDefineItem(.Minute _
                                              , objDefObject.AutoPowerOff.Time.Minute)) Then
                            setErrorItem(Constant.Fixed.POWER.AutoPowerOff_Time_Minute)
                        End If

                    End With
                End With

                If Not (chkDefineItem(.FaxScanPowerSave _
                                        , objDefObject.FaxScanPowerSave)) Then
                    setErrorItem(Constant.Fixed.POWER.FaxScanPowerSave)
                End If
            End With
            '------------------------------------------------------------------------------
            If Validater.ErrorLists.Count > 0 Then
                ' A key recorded by any of the checks above makes the power setting as a whole
                ' unacceptable.
                Return False
            Else
                Return True
            End If
        End Function
    End Class
End Namespace
