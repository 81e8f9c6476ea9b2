' Maps V74 values onto their V55 equivalents. Edit flags are translated name for name between the
' two enums, and print function limits are collapsed to Off, All or BlackOnly.
Namespace V74toV55.Common
Public Class CCommon

    Public Shared Function GetEditFlag( _
                        ByVal objEditFlag As DataObjectV74.Device.Common.CEnumDefine.EEditFlag) _
                    As DataObjectV55.Device.Common.CEnumDefine.EEditFlag

        ' A value matching none of these cases leaves the function without a Return, so it yields
        ' the V55 enum's default, the value 0.
        Select Case objEditFlag
            Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Modified
                Return DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Modified
            Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Appended
                Return DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Appended
            Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Deleted
                Return DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Deleted
            Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Registered
                Return DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Registered
            Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Return DataObjectV55.Device.Common.CEnumDefine.EEditFlag.NotRegistered
            Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.OnError
                Return DataObjectV55.Device.Common.CEnumDefine.EEditFlag.OnError
            Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                Return DataObjectV55.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
        End Select

    End Function

    Public Shared Function ConvertFunctionLimitV74toV55forPrint(ByVal source As String,
                                                                ByVal oAppOption As bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As String
        ' The comparison is case-sensitive, so "off" or Nothing counts as not Off.
        If "Off".Equals(source) Then
            Return "Off"
        End If
        ' Any non-Off value is mapped by the option alone: "On" gives "All" when
        ' BulkFunctionConvertTrueIsColor is set, and "BlackOnly" otherwise.
        If oAppOption.BulkFunctionConvertTrueIsColor Then
            Return "All"
        End If
        Return "BlackOnly"
    End Function

End Class
End Namespace
