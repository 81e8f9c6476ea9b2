Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Namespace V74toV613.Common
    Public Class CCommon
        ''' <summary>
        ''' Maps each V7.4 edit flag to the V6.13 flag of the same name. A value not listed here
        ''' leaves rtnEditFlag unset, so the V6.13 enum's zero value is returned.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV74.Device.Common.CEnumDefine.EEditFlag) As DataObjectV613.Device.Common.CEnumDefine.EEditFlag
            Dim rtnEditFlag As DataObjectV613.Device.Common.CEnumDefine.EEditFlag

            Select Case objEditFlag
                Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Add
                    rtnEditFlag = DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Add
                Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.None
                    rtnEditFlag = DataObjectV613.Device.Common.CEnumDefine.EEditFlag.None
                Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Change
                    rtnEditFlag = DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Change
                Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.ChangeNonParameter
                    rtnEditFlag = DataObjectV613.Device.Common.CEnumDefine.EEditFlag.ChangeNonParameter
                Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.ChangePassword
                    rtnEditFlag = DataObjectV613.Device.Common.CEnumDefine.EEditFlag.ChangePassword
                Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Stamp
                    rtnEditFlag = DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Stamp
                Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.StampSerial
                    rtnEditFlag = DataObjectV613.Device.Common.CEnumDefine.EEditFlag.StampSerial
            End Select
            Return rtnEditFlag
        End Function

        ''' <summary>
        ''' Only the exact, case-sensitive string "Off" stays "Off". Anything else, Nothing
        ''' included, becomes "All" when BulkFunctionConvertTrueIsColor is True, else "BlackOnly".
        ''' For example, "On" gives "All" or "BlackOnly" depending on that option. Calling Equals on
        ''' the literal means a Nothing source does not throw.
        ''' </summary>
        Public Shared Function ConvertFunctionLimitV74toV613forPrint(ByVal source As String, ByVal oAppOption As CAppOption) As String
            ConvertFunctionLimitV74toV613forPrint = Nothing
            If ("Off").Equals(source) Then
                ConvertFunctionLimitV74toV613forPrint = "Off"
            Else
                If oAppOption.BulkFunctionConvertTrueIsColor = True Then
                    ConvertFunctionLimitV74toV613forPrint = "All"
                Else
                    ConvertFunctionLimitV74toV613forPrint = "BlackOnly"
                End If
            End If

        End Function

    End Class
End Namespace
