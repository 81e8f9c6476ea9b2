Imports V2 = DRADEVIO.bt.psa.v2
Imports V67 = DRADEVIO.bt.psa.v4.DataObjectV67
Imports V72 = DRADEVIO.bt.psa.v4.DataObjectV72

Namespace V72toV67.Common
Public Class CCommon
    ''' <summary>
    ''' EditFlag
    ''' </summary>
    Public Shared Function GetEditFlag(ByVal objEditFlag As V72.Device.Common.CEnumDefine.EEditFlag) As V67.Device.Common.CEnumDefine.EEditFlag
        Dim result As V67.Device.Common.CEnumDefine.EEditFlag

        ' Any value not listed leaves result at the enum's zero value, because result is never
        ' initialised.
        Select Case objEditFlag
            Case V72.Device.Common.CEnumDefine.EEditFlag.Normal
                result = V67.Device.Common.CEnumDefine.EEditFlag.Normal
            Case V72.Device.Common.CEnumDefine.EEditFlag.None
                result = V67.Device.Common.CEnumDefine.EEditFlag.None
            Case V72.Device.Common.CEnumDefine.EEditFlag.Clear
                result = V67.Device.Common.CEnumDefine.EEditFlag.Clear
            Case V72.Device.Common.CEnumDefine.EEditFlag.UIDChange
                result = V67.Device.Common.CEnumDefine.EEditFlag.UIDChange
            Case V72.Device.Common.CEnumDefine.EEditFlag.GroupChange
                result = V67.Device.Common.CEnumDefine.EEditFlag.GroupChange
            Case V72.Device.Common.CEnumDefine.EEditFlag.UIDAndGroupChange
                result = V67.Device.Common.CEnumDefine.EEditFlag.UIDAndGroupChange
            Case V72.Device.Common.CEnumDefine.EEditFlag.TargetNone
                result = V67.Device.Common.CEnumDefine.EEditFlag.TargetNone
        End Select

        Return result
    End Function

    ''' <summary>
    ''' Functionlimit convert
    ''' </summary>
    Public Shared Function ConvertFunctionLimitV72toV67forPrint(ByVal source As String, ByVal oAppOption As V2.Plugin.InterfaceDefine.AppOption.CAppOption) As String
        ' Only the exact string "Off" stays "Off". Any other value, including Nothing, is treated
        ' as enabled.
        If "Off".Equals(source) Then
            Return "Off"
        ElseIf oAppOption.BulkFunctionConvertTrueIsColor Then
            Return "All"
        End If
        Return "BlackOnly"
    End Function
End Class
End Namespace
