' Maps shared V65 values onto their V50 equivalents: edit-flag enum members one to one, and
' function-limit strings to the print-limit values V50 uses, chosen by an app option.
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device

Namespace V65toV50.Common
Public Class CCommon

    ''' <summary>
    ''' Maps seven V65 members to the V50 members of the same name; any other value falls out of the
    ''' Select and the function returns the V50 enum's default value.
    ''' </summary>
    Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV65.Device.Common.CEnumDefine.EEditFlag) As DataObjectV50.Device.Common.CEnumDefine.EEditFlag
        Select Case objEditFlag
            Case DataObjectV65.Device.Common.CEnumDefine.EEditFlag.Modified
                Return DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Modified
            Case DataObjectV65.Device.Common.CEnumDefine.EEditFlag.Appended
                Return DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Appended
            Case DataObjectV65.Device.Common.CEnumDefine.EEditFlag.Deleted
                Return DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Deleted
            Case DataObjectV65.Device.Common.CEnumDefine.EEditFlag.Registered
                Return DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Registered
            Case DataObjectV65.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Return DataObjectV50.Device.Common.CEnumDefine.EEditFlag.NotRegistered
            Case DataObjectV65.Device.Common.CEnumDefine.EEditFlag.OnError
                Return DataObjectV50.Device.Common.CEnumDefine.EEditFlag.OnError
            Case DataObjectV65.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                Return DataObjectV50.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
        End Select
    End Function

#Region " Convert V65 to V50 "

    ''' <summary>
    ''' String.Equals is ordinal, so only exactly "Off" is kept, and "off" or Nothing fall through;
    ''' any other value, such as "On", becomes "All" when BulkFunctionConvertTrueIsColor is set and
    ''' "BlackOnly" otherwise.
    ''' </summary>
    Public Shared Function ConvertFunctionLimitV65toV50forPrint(ByVal source As String, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As String
        If "Off".Equals(source) Then
            Return "Off"
        ElseIf oAppOption.BulkFunctionConvertTrueIsColor Then
            Return "All"
        Else
            Return "BlackOnly"
        End If
    End Function

#End Region


End Class
End Namespace
