' Validates device permanent settings for network fax, power and refer licence against their
' definition objects. Each Valids passes every checked field, together with its definition, to the
' inherited chkDefineItem, and for each failure calls setErrorItem with a constant that names the
' field. No check stops the others, so one call can record several failures. The errors are kept
' in the shared Validater.ErrorLists, which each Valids clears first, so a caller must read them
' before the next Valids call. The result is True only when that list is still empty after all
' checks.
Option Strict Off
Option Explicit On

Imports DRADEVIO.bt.psa.v4.PluginInterface
Imports DRADEVIO.bt.psa.v4.DataObjectV40
Namespace Define.Valid.DevicePermanentSetting
    ''' <summary>
    ''' NetworkFaxSetting
    ''' </summary>
    ''' <remarks></remarks>
    Public Class NetworkFax

        Inherits DRADEVIO.bt.psa.v4.Plugin.GartaLia.Define.Valid.Check.CommonCheck

        ''' <summary>
        ''' The field names differ between the two models: TypeInfo is checked against Type, and
        ''' AdapterIPAddress and AdapterPortNo are checked against IpAddress and PortNo.
        ''' </summary>
        Public Shared Function Valids(ByVal objCheckObject As DataObjectV42.Device.AdminSetting.Permanent.CNetworkFaxPermanentInf, ByVal objDefObject As Objects.DevicePermanentSetting.CNetworkFax) As Boolean

            ' The error list is shared, so clearing it here keeps the result from counting
            ' failures left over from an earlier validation.
            Call Validater.ErrorLists.Clear()

            With objCheckObject
                With .Report
                    If Not (chkDefineItem(.NetworkFaxError, objDefObject.Report.NetworkFaxError)) Then
                        Call setErrorItem(Constant.Fixed.NETWORK_FAX.Report_NetworkFaxError)
                    End If
                End With

                With .NetworkFaxSetting
                    If Not (chkDefineItem(.TypeInfo, objDefObject.NetworkFaxSetting.Type)) Then
                        Call setErrorItem(Constant.Fixed.NETWORK_FAX.NetworkFaxSetting_Type)
                    End If
                    With .SipFax
                        If Not (chkDefineItem(.AdapterIPAddress, objDefObject.NetworkFaxSetting.SipFax.IpAddress)) Then
                            Call setErrorItem(Constant.Fixed.NETWORK_FAX.NetworkFaxSetting_SipFax_IpAddress)
                        End If
                        If Not (chkDefineItem(.AdapterPortNo, objDefObject.NetworkFaxSetting.SipFax.PortNo)) Then
                            Call setErrorItem(Constant.Fixed.NETWORK_FAX.NetworkFaxSetting_SipFax_PortNo)
                        End If
                    End With
                    If Not (chkDefineItem(.CompressMono, objDefObject.NetworkFaxSetting.CompressMono)) Then
                        Call setErrorItem(Constant.Fixed.NETWORK_FAX.NetworkFaxSetting_CompressMono)
                    End If
                End With
            End With

            ' The result comes only from the count in the shared list, so any error added during
            ' this call makes it False.
            If Validater.ErrorLists.Count > 0 Then
                Return False
            End If

            Return True
        End Function

    End Class
    ''' <summary>
    ''' Power
    ''' </summary>
    ''' <remarks></remarks>
    Public Class Power

        Inherits DRADEVIO.bt.psa.v4.Plugin.GartaLia.Define.Valid.Check.CommonCheck

        ''' <summary>
        ''' Checks the same three fields that the default-setting path fills in, and also
        ''' SavePowerKey.
        ''' </summary>
        Public Shared Function Valids(ByVal objCheckObject As DataObjectV42.Device.AdminSetting.Permanent.CPower, ByVal objDefObject As Objects.DevicePermanentSetting.CPower) As Boolean

            Call Validater.ErrorLists.Clear()

            With objCheckObject
                With .LowPower
                    If Not (chkDefineItem(.Value, objDefObject.LowPower.Value)) Then
                        Call setErrorItem(Constant.Fixed.POWER.LowPower_Value)
                    End If
                End With
                With .SleepMode
                    If Not (chkDefineItem(.Enable, objDefObject.SleepMode.Enable)) Then
                        Call setErrorItem(Constant.Fixed.POWER.SleepMode_Enable)
                    End If
                    If Not (chkDefineItem(.Value, objDefObject.SleepMode.Value)) Then
                        Call setErrorItem(Constant.Fixed.POWER.SleepMode_Value)
                    End If
                End With
                ' SavePowerKey sits directly on the power object rather than inside a sub-group,
                ' so it is checked outside the nested With blocks.
                If Not (chkDefineItem(.SavePowerKey, objDefObject.SavePowerKey)) Then
                    Call setErrorItem(Constant.Fixed.POWER.SavePowerKey)
                End If
            End With

            If Validater.ErrorLists.Count > 0 Then
                Return False
            End If

            Return True
        End Function

    End Class
    ''' <summary>
    ''' Refer Licence Setting
    ''' </summary>
    ''' <remarks></remarks>
    Public Class ReferLicence

        Inherits DRADEVIO.bt.psa.v4.Plugin.GartaLia.Define.Valid.Check.CommonCheck

        ''' <summary>
        ''' The group count is checked first, as a string, against the ArraySize in the definition.
        ''' For example, two groups give chkDefineItem("2", ArraySize). Only when the count passes
        ''' are the groups checked one by one. If it fails, no group is checked and only the
        ''' ArraySize error is recorded.
        ''' </summary>
        Public Shared Function Valids(ByVal objCheckObject As DataObjectV42.Device.AdminSetting.Permanent.CReferLicenceSetting, ByVal objDefObject As Objects.DevicePermanentSetting.CReferLicence) As Boolean

            Call Validater.ErrorLists.Clear()

            With objCheckObject

                'ReferLicenceGroupList
                'Check ArraySize
                If .ReferLicenceGroupList Is Nothing Then
                    ' A list of Nothing is treated as a count of "0".
                    If Not (chkDefineItem("0", objDefObject.ReferLicenceGroupList.ArraySize)) Then
                        Call setErrorItem(Constant.Fixed.REFER_LICENCE.ReferLicenceGroupList_ArraySize)
                    End If
                Else
                    If Not (chkDefineItem(.ReferLicenceGroupList.Count.ToString(), objDefObject.ReferLicenceGroupList.ArraySize)) Then
                        Call setErrorItem(Constant.Fixed.REFER_LICENCE.ReferLicenceGroupList_ArraySize)
                    Else
                        ' Each group is checked against the same single ReferLicenceGroup
                        ' definition, not against a definition for its own index.
                        For i As Integer = 0 To .ReferLicenceGroupList.Count - 1 Step 1
                            With .ReferLicenceGroupList(i)
                                'ReferGroupNo
                                If Not (chkDefineItem(.ReferGroupNo, objDefObject.ReferLicenceGroupList.ReferLicenceGroup.ReferGroupNo)) Then
                                    ' ErrorArrayPoint is set to i just before setErrorItem, so it
                                    ' holds the index of the group that failed most recently.
                                    Validater.ErrorArrayPoint = i
                                    Call setErrorItem(Constant.Fixed.REFER_LICENCE.ReferLicenceGroupList_ReferLicenceGroup_ReferGroupNo)
                                End If
                                'ReferGroupName
                                If Not (chkDefineItem(.ReferGroupName, objDefObject.ReferLicenceGroupList.ReferLicenceGroup.ReferGroupName)) Then
                                    Validater.ErrorArrayPoint = i
                                    Call setErrorItem(Constant.Fixed.REFER_LICENCE.ReferLicenceGroupList_ReferLicenceGroup_ReferGroupName)
                                End If
                                'ReferPossibleLevel
                                If Not (chkDefineItem(.ReferPossibleLevel, objDefObject.ReferLicenceGroupList.ReferLicenceGroup.ReferPossibleLevel)) Then
                                    Validater.ErrorArrayPoint = i
                                    Call setErrorItem(Constant.Fixed.REFER_LICENCE.ReferLicenceGroupList_ReferLicenceGroup_ReferPossibleLevel)
                                End If
                            End With
                        Next
                    End If
                End If

            End With

            ' Any failure in the count or in any group makes the result False.
            If Validater.ErrorLists.Count > 0 Then
                Return False
            End If

            Return True
        End Function

    End Class
End Namespace
