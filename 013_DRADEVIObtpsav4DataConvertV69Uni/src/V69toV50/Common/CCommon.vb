' Shared helpers for V69-to-V50 conversion. One maps the edit-state enum between the two models by
' member name. The other turns a V69 print function-limit string into the V50 form, choosing
' between colour and black-only with an application option.
Namespace V69toV50.Common
Public Class CCommon
    ''' <summary>
    ''' Each V69 member maps to the V50 member of the same name, and the first matching Case wins. A
    ''' value that matches no Case returns the V50 enum's default value, because reEditFlag is then
    ''' never assigned.
    ''' </summary>
    Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV69.Device.Common.CEnumDefine.EEditFlag) As DataObjectV50.Device.Common.CEnumDefine.EEditFlag
        Dim reEditFlag As DataObjectV50.Device.Common.CEnumDefine.EEditFlag
        Select Case objEditFlag
            Case Global.DRADEVIO.bt.psa.v4.DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Appended
                reEditFlag = CType(DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV50.Device.Common.CEnumDefine.EEditFlag)
            Case Global.DRADEVIO.bt.psa.v4.DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Registered
                reEditFlag = CType(DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Registered, DataObjectV50.Device.Common.CEnumDefine.EEditFlag)
            Case Global.DRADEVIO.bt.psa.v4.DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Modified
                reEditFlag = CType(DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Modified, DataObjectV50.Device.Common.CEnumDefine.EEditFlag)
            Case Global.DRADEVIO.bt.psa.v4.DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Modified
                reEditFlag = CType(DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Modified, DataObjectV50.Device.Common.CEnumDefine.EEditFlag)
            Case Global.DRADEVIO.bt.psa.v4.DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Modified
                reEditFlag = CType(DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Modified, DataObjectV50.Device.Common.CEnumDefine.EEditFlag)
            Case Global.DRADEVIO.bt.psa.v4.DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Registered
                reEditFlag = CType(DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Registered, DataObjectV50.Device.Common.CEnumDefine.EEditFlag)
            Case Global.DRADEVIO.bt.psa.v4.DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Modified
                reEditFlag = CType(DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Modified, DataObjectV50.Device.Common.CEnumDefine.EEditFlag)
        End Select
        Return reEditFlag
    End Function

    Public Shared Function ConvertFunctionLimitV69toV50forPrint(ByVal source As String, _
                                                                 ByVal oAppOption As Global.DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As String
        Dim res As String

        ' String.Equals is ordinal, so only the exact "Off" passes through; "off", "On" or Nothing
        ' all fall to the other branch. For example, "On" gives "All" when
        ' BulkFunctionConvertTrueIsColor is True and "BlackOnly" when it is False. oAppOption is
        ' read only in that branch, so it may be Nothing when source is "Off".
        If "Off".Equals(source) Then
            res = "Off"
        Else
            If oAppOption.BulkFunctionConvertTrueIsColor Then
                res = "All"
            Else
                res = "BlackOnly"
            End If
        End If

        Return res
    End Function
End Class
End Namespace
