' Holds shared helpers that turn V74 values into V66 ones. GetEditFlag maps the edit-flag enum
' member by member by name. ConvertFunctionLimitV74toV66forPrint turns a function-limit string
' into a colour-priority string, using an app option to choose between colour and black-and-white
' output.
Option Explicit On

Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device

Imports DRADEVIO.bt.psa.v4.DataObjectV66.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV66.Device

Imports DRADEVIO.bt.psa.v4.DataObjectV74.Administrator
Imports DRADEVIO.bt.psa.v4.DataObjectV66.Administrator

Namespace V74toV66.Common
Public Class CCommon

    Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV74.Device.Common.CEnumDefine.EEditFlag) As DataObjectV66.Device.Common.CEnumDefine.EEditFlag

        ' This variable is never assigned, so a V74 flag that matches no Case below returns the
        ' enum's default value, which is 0.
        Dim ConvertFlagV66 As CEnumDefine.EEditFlag

        ' Each V74 member maps to the V66 member of the same name, so the mapping holds even if
        ' the two enums number their members differently.
        Select Case objEditFlag
            Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Modified
                Return CEnumDefine.EEditFlag.Modified
            Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Appended
                Return CEnumDefine.EEditFlag.Appended
            Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Deleted
                Return CEnumDefine.EEditFlag.Deleted
            Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Registered
                Return CEnumDefine.EEditFlag.Registered
            Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Return CEnumDefine.EEditFlag.NotRegistered
            Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.OnError
                Return CEnumDefine.EEditFlag.OnError
            Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                Return CEnumDefine.EEditFlag.OnErrorDuplicate
        End Select

        Return ConvertFlagV66

    End Function

    '2011.06.21 Edit for Redmine #3459 Print button disabled but still print from device panel
    'convert string for FunctionLimit
    Public Shared Function ConvertFunctionLimitV74toV66forPrint(ByVal source As String, _
                                                                ByVal oAppOption As Plugin.InterfaceDefine.AppOption.CAppOption) As String

        Dim bwCP As String                          'Color Priority B&W
        bwCP = "BlackOnly"

        ' The comparison is exact and case-sensitive. "Off" gives "Off". Any other value,
        ' including "off" or Nothing, gives "BlackOnly", or "All" when
        ' BulkFunctionConvertTrueIsColor is True.
        If Not "Off".Equals(source) Then
            If oAppOption.BulkFunctionConvertTrueIsColor Then    'Convert Color ON
                bwCP = "All"
            End If
        Else
            bwCP = "Off"
        End If

        Return bwCP
    End Function

End Class
End Namespace
