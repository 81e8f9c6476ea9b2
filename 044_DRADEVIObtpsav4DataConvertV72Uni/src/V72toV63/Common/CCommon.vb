' Shared helpers for the V72-to-V63 conversion: mapping edit flags between the two enum types, and
' turning a V72 print function-limit string into the value set used by V63.
Namespace V72toV63.Common
Public Class CCommon

    Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV72.Device.Common.CEnumDefine.EEditFlag) _
    As DataObjectV63.Device.Common.CEnumDefine.EEditFlag
        Dim E_EditFlag As DataObjectV63.Device.Common.CEnumDefine.EEditFlag
        ' Each of the seven listed V72 flags maps to the V63 member of the same name.
        Select Case objEditFlag
            Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Modified
                Return DataObjectV63.Device.Common.CEnumDefine.EEditFlag.Modified
            Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Appended
                Return DataObjectV63.Device.Common.CEnumDefine.EEditFlag.Appended
            Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Deleted
                Return DataObjectV63.Device.Common.CEnumDefine.EEditFlag.Deleted
            Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Registered
                Return DataObjectV63.Device.Common.CEnumDefine.EEditFlag.Registered
            Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Return DataObjectV63.Device.Common.CEnumDefine.EEditFlag.NotRegistered
            Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.OnError
                Return DataObjectV63.Device.Common.CEnumDefine.EEditFlag.OnError
            Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                Return DataObjectV63.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
        End Select
        ' Any other value falls through to E_EditFlag, which is never assigned, so it returns the
        ' enum's default (zero) value.
        Return E_EditFlag
    End Function

    ' Converts the new FunctionLimit values to the old ones.
    Public Shared Function ConvertFunctionLimitV72toV63forPrint(ByVal source As String, ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) _
    As String
        Dim result As String

        ' "Off".Equals compares ordinally and returns False for Nothing, so a missing source falls
        ' to the option branches instead of throwing. For example, "Off" stays "Off", and any
        ' other value becomes "All" when BulkFunctionConvertTrueIsColor is set, otherwise
        ' "BlackOnly".
        If "Off".Equals(source) Then
            result = "Off"
        ElseIf oAppOption.BulkFunctionConvertTrueIsColor Then
            result = "All"
        Else
            result = "BlackOnly"
        End If
        Return result
    End Function
End Class
End Namespace
