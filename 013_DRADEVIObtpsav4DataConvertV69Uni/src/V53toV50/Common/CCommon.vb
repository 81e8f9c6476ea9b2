Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common
Imports V50 = DRADEVIO.bt.psa.v4.DataObjectV50

Namespace V53toV50.Common
Public Class CCommon

    ''' <summary>
    ''' Maps each V53 flag to the V50 flag with the same name. Any other value falls through, and
    ''' the function then returns the enum's zero value.
    ''' </summary>
    Public Shared Function GetEditFlag(ByVal objEditFlag As CEnumDefine.EEditFlag) As V50.Device.Common.CEnumDefine.EEditFlag
        Select Case objEditFlag
            Case CEnumDefine.EEditFlag.Add
                Return V50.Device.Common.CEnumDefine.EEditFlag.Add
            Case CEnumDefine.EEditFlag.Delete
                Return V50.Device.Common.CEnumDefine.EEditFlag.Delete
            Case CEnumDefine.EEditFlag.Insert
                Return V50.Device.Common.CEnumDefine.EEditFlag.Insert
            Case CEnumDefine.EEditFlag.Permit_AdminEdit
                Return V50.Device.Common.CEnumDefine.EEditFlag.Permit_AdminEdit
            Case CEnumDefine.EEditFlag.Permit_UserEdit
                Return V50.Device.Common.CEnumDefine.EEditFlag.Permit_UserEdit
            Case CEnumDefine.EEditFlag.Update
                Return V50.Device.Common.CEnumDefine.EEditFlag.Update
            Case CEnumDefine.EEditFlag.Invalid
                Return V50.Device.Common.CEnumDefine.EEditFlag.Invalid
        End Select
    End Function

    ''' <summary>
    ''' Only the exact, case-sensitive "Off" is preserved. Anything else, including Nothing, becomes
    ''' "All" or "BlackOnly" depending on the color option.
    ''' </summary>
    Public Shared Function ConvertFunctionLimitV53toV50forPrint(ByVal source As String, ByVal oAppOption As V2.Plugin.InterfaceDefine.AppOption.CAppOption) As String
        '選択なしの場合
        If "Off".Equals(source) Then
            Return "Off"
        End If
        If oAppOption.BulkFunctionConvertTrueIsColor = True Then
            Return "All"
        End If
        Return "BlackOnly"
    End Function
End Class
End Namespace
