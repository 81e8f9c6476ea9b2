Imports BRIBERIA = DRADEVIO.bt.psa

Namespace V20toV613.UserAuth
	Public Class CUser
        Public Shared Function CreateCollection(ByVal sourceList As BRIBERIA.v2.DataObject.Device.UserAuth.CUserInfoCollection, ByVal oAppOption As BRIBERIA.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As BRIBERIA.v4.DataObjectV613.Device.UserAuth.CUserInfoCollection
            ' The chained collection gets oAppOption only at the last step.
            Dim returnvalue As BRIBERIA.v4.DataObjectV613.Device.UserAuth.CUserInfoCollection = BRIBERIA.v4.DataConvertV613.UnityToUnity.V30toV613.UserAuth.CUser.CreateCollection(BRIBERIA.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection(BRIBERIA.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.CreateCollection(sourceList)), oAppOption)
            ' Source item i is paired with result item i. This assumes the chain keeps the list's
            ' count and order.
            For i As Integer = 0 To sourceList.Count - 1
                ApplyOtherFunctionLimit(sourceList(i), returnvalue(i))
            Next
            Return returnvalue
        End Function

        ''' <summary>
        ''' Fans the single 2.0 IsEnableOther switch out to six 6.1.3 flags. For example,
        ''' IsEnableOther = False turns off address manual input, scan to USB, mobile print, web
        ''' browser, USB read and auth device.
        ''' </summary>
        Private Shared Sub ApplyOtherFunctionLimit(ByVal source As BRIBERIA.v2.DataObject.Device.UserAuth.CUserInfo, ByVal dest As BRIBERIA.v4.DataObjectV613.Device.UserAuth.CUserInfo)
            Dim blnOther As Boolean = source.AuthUserSetting.FunctionLimit.IsEnableOther
            With dest.AuthUserSetting.FunctionLimit
                .IsEnableAddressManualInput = blnOther
                .IsEnableScanToUsb = blnOther
                .IsEnableMobilePrint = blnOther
                .IsEnableWebBrowser = blnOther
                .IsEnableUsbRead = blnOther
                .IsEnableAuthDevice = blnOther
            End With
        End Sub

        Public Shared Function MoveCollection(ByVal sourceList As BRIBERIA.v2.DataObject.Device.UserAuth.CUserInfoCollection, ByRef destList As BRIBERIA.v4.DataObjectV613.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer, ByVal oAppOption As BRIBERIA.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As Integer
            ' The 3.0 list is built from the whole source list, so index i in v30List matches
            ' index i in sourceList.
            Dim v30List As BRIBERIA.v3.DataObjectV30.Device.UserAuth.CUserInfoCollection = BRIBERIA.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection(BRIBERIA.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.CreateCollection(sourceList))
            ' The slots the 6.1.3 move fills (Added or Deleted from intStartIndex on), taken before
            ' the move rewrites their flags; the n-th moved source item lands in the n-th slot.
            Dim slots As New List(Of BRIBERIA.v4.DataObjectV613.Device.UserAuth.CUserInfo)
            ' Math.Max clamps a negative start index to 0, so the scan never reads below the first
            ' element.
            For i As Integer = Math.Max(intStartIndex, 0) To destList.Count - 1
                Select Case destList(i).EditFlag
                    Case BRIBERIA.v4.DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Appended, BRIBERIA.v4.DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Deleted
                        slots.Add(destList(i))
                End Select
            Next
            ' The result is the number of source items the 6.1.3 move placed in destList. It also
            ' caps how many slots get the flag fix-up below.
            Dim intResult As Integer = BRIBERIA.v4.DataConvertV613.UnityToUnity.V30toV613.UserAuth.CUser.MoveCollection(v30List, destList, intStartIndex, oAppOption)
            Dim intMoved As Integer = 0
            ' Walks the 3.0 items in order and treats each Appended, Deleted or Modified one as
            ' moved into the next recorded slot. Example: with flags [Modified, other, Appended]
            ' and a result of 2, source item 0 goes to slots(0) and source item 2 to slots(1),
            ' while item 1 is skipped.
            For i As Integer = 0 To v30List.Count - 1
                Select Case v30List(i).EditFlag
                    Case BRIBERIA.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Appended, BRIBERIA.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Deleted, BRIBERIA.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Modified
                        ' Stops once as many items as the move reported have been handled. This
                        ' relies on at least that many slots having been recorded.
                        If intMoved >= intResult Then Exit For
                        ApplyOtherFunctionLimit(sourceList(i), slots(intMoved))
                        intMoved += 1
                End Select
            Next
            ' The move's count is returned unchanged; the flag fix-up does not alter it.
            Return intResult
        End Function

        Public Shared Function ConvertItem(ByVal source As BRIBERIA.v2.DataObject.Device.UserAuth.CUserInfo, ByVal dest As BRIBERIA.v4.DataObjectV613.Device.UserAuth.CUserInfo, ByVal oAppOption As BRIBERIA.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As BRIBERIA.v4.DataObjectV613.Device.UserAuth.CUserInfo
            ' dest is ByVal here, so only the returned object reflects the conversion.
            Dim returnvalue As BRIBERIA.v4.DataObjectV613.Device.UserAuth.CUserInfo = BRIBERIA.v4.DataConvertV613.UnityToUnity.V30toV613.UserAuth.CUser.ConvertItem(BRIBERIA.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertItem(BRIBERIA.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertItem(source, Nothing), Nothing), dest, oAppOption)
            ' These lines apply the same six-flag fan-out as ApplyOtherFunctionLimit, but to the
            ' returned user's FunctionLimit.
            returnvalue.AuthUserSetting.FunctionLimit.IsEnableAddressManualInput = source.AuthUserSetting.FunctionLimit.IsEnableOther
            returnvalue.AuthUserSetting.FunctionLimit.IsEnableScanToUsb = source.AuthUserSetting.FunctionLimit.IsEnableOther
            returnvalue.AuthUserSetting.FunctionLimit.IsEnableMobilePrint = source.AuthUserSetting.FunctionLimit.IsEnableOther
            returnvalue.AuthUserSetting.FunctionLimit.IsEnableWebBrowser = source.AuthUserSetting.FunctionLimit.IsEnableOther
            returnvalue.AuthUserSetting.FunctionLimit.IsEnableUsbRead = source.AuthUserSetting.FunctionLimit.IsEnableOther
            returnvalue.AuthUserSetting.FunctionLimit.IsEnableAuthDevice = source.AuthUserSetting.FunctionLimit.IsEnableOther
            Return returnvalue
		End Function

        Public Shared Function ConvertAuthUserSetting(ByVal source As BRIBERIA.v2.DataObject.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As BRIBERIA.v4.DataObjectV613.Device.UserAuth.Parameter.CAuthUserSetting, ByVal oAppOption As BRIBERIA.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As BRIBERIA.v4.DataObjectV613.Device.UserAuth.Parameter.CAuthUserSetting
            ' The same fan-out is applied directly to this setting's FunctionLimit after the
            ' chain.
            Dim returnvalue As BRIBERIA.v4.DataObjectV613.Device.UserAuth.Parameter.CAuthUserSetting = BRIBERIA.v4.DataConvertV613.UnityToUnity.V30toV613.UserAuth.CUser.ConvertAuthUserSetting(BRIBERIA.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertAuthUserSetting(BRIBERIA.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertAuthUserSetting(source, Nothing), Nothing), dest, oAppOption)
            returnvalue.FunctionLimit.IsEnableAddressManualInput = source.FunctionLimit.IsEnableOther
            returnvalue.FunctionLimit.IsEnableScanToUsb = source.FunctionLimit.IsEnableOther
            returnvalue.FunctionLimit.IsEnableMobilePrint = source.FunctionLimit.IsEnableOther
            returnvalue.FunctionLimit.IsEnableWebBrowser = source.FunctionLimit.IsEnableOther
            returnvalue.FunctionLimit.IsEnableUsbRead = source.FunctionLimit.IsEnableOther
            returnvalue.FunctionLimit.IsEnableAuthDevice = source.FunctionLimit.IsEnableOther
            Return returnvalue
        End Function

        Public Shared Function ConvertTypeCounter(ByVal source As BRIBERIA.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As BRIBERIA.v4.DataObjectV613.Device.UserAuth.Parameter.CTypeCounter) As BRIBERIA.v4.DataObjectV613.Device.UserAuth.Parameter.CTypeCounter
            ' Counters go through the chain with no IsEnableOther fix-up.
            Return BRIBERIA.v4.DataConvertV613.UnityToUnity.V30toV613.UserAuth.CUser.ConvertTypeCounter(BRIBERIA.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertTypeCounter(BRIBERIA.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertTypeCounter(source, Nothing), Nothing), dest)
        End Function

        Public Shared Function ConvertSizeCounter(ByVal source As BRIBERIA.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As BRIBERIA.v4.DataObjectV613.Device.UserAuth.Parameter.CSizeCounter) As BRIBERIA.v4.DataObjectV613.Device.UserAuth.Parameter.CSizeCounter
            Return BRIBERIA.v4.DataConvertV613.UnityToUnity.V30toV613.UserAuth.CUser.ConvertSizeCounter(BRIBERIA.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertSizeCounter(BRIBERIA.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.ConvertSizeCounter(source, Nothing), Nothing), dest)
        End Function

    End Class
End Namespace
