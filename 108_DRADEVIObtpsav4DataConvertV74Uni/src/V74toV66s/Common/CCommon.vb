' Shared helpers for V74 to V66s conversion. One maps edit-state enum values member by member. The
' other turns a V74 print limit string into a V66s print color setting, choosing the value from an
' app option.
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV66s.Device.Common

Imports DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V74toV66s
Imports DRADEVIO.bt.psa.v4.DataObjectV74
Imports DRADEVIO.bt.psa.v4.DataObjectV66s


Namespace V74toV66s.Common
Public Class CCommon

    ''' <summary>
    ''' Each listed V74 flag maps to the V66s member of the same name. Any other value falls through
    ''' and returns the uninitialised EditFlag, which is the enum's zero value.
    ''' </summary>
    Public Shared Function GetEditFlag(objEditFlag As DataObjectV74.Device.Common.CEnumDefine.EEditFlag) As DataObjectV66s.Device.Common.CEnumDefine.EEditFlag
        Dim EditFlag As DataObjectV66s.Device.Common.CEnumDefine.EEditFlag

        Select Case objEditFlag
            Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Modified
                Return DataObjectV66s.Device.Common.CEnumDefine.EEditFlag.Modified
            Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Appended
                Return DataObjectV66s.Device.Common.CEnumDefine.EEditFlag.Appended
            Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Deleted
                Return DataObjectV66s.Device.Common.CEnumDefine.EEditFlag.Deleted
            Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Registered
                Return DataObjectV66s.Device.Common.CEnumDefine.EEditFlag.Registered
            Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Return DataObjectV66s.Device.Common.CEnumDefine.EEditFlag.NotRegistered
            Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.OnError
                Return DataObjectV66s.Device.Common.CEnumDefine.EEditFlag.OnError
            Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                Return DataObjectV66s.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
        End Select

        Return EditFlag
    End Function

    Public Shared Function ConvertFunctionLimitV74toV66sforPrint(ByVal source As String, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As String
        Dim strPrintColor As String

        ' Only the exact, case-sensitive string Off stays Off; any other value, including Nothing,
        ' counts as allowed. For example, On gives All when BulkFunctionConvertTrueIsColor is set
        ' and BlackOnly when it is cleared.
        If "Off".Equals(source) Then

            strPrintColor = "Off"
        Else
            If oAppOption.BulkFunctionConvertTrueIsColor Then
                strPrintColor = "All"
            Else
                strPrintColor = "BlackOnly"
            End If
        End If

        Return strPrintColor
    End Function
End Class
End Namespace
