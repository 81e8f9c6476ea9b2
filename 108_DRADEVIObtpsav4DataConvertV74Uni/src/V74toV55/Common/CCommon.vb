Namespace V74toV55.Common
Public Class CCommon

    ''' <summary>
    ''' A value outside the listed cases falls through and returns the default value of the enum
    ''' type.
    ''' </summary>
    Public Shared Function GetEditFlag( _
                        ByVal objEditFlag As DataObjectV74.Device.Common.CEnumDefine.EEditFlag) _
                    As DataObjectV55.Device.Common.CEnumDefine.EEditFlag

        Select Case objEditFlag
            Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Add
                Return DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Add
            Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Delete
                Return DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Delete
            Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Edit
                Return DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Edit
            Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Modify
                Return DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Modify
            Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.None
                Return DataObjectV55.Device.Common.CEnumDefine.EEditFlag.None
            Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.NotSpecified
                Return DataObjectV55.Device.Common.CEnumDefine.EEditFlag.NotSpecified
            Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Overwrite
                Return DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Overwrite
        End Select

    End Function

    ''' <summary>
    ''' Only an exact, case-sensitive "Off" is kept. Every other value, including Nothing, becomes
    ''' "All" when the option is set and "BlackOnly" otherwise; for example, "On" gives "All" or
    ''' "BlackOnly".
    ''' </summary>
    Public Shared Function ConvertFunctionLimitV74toV55forPrint(ByVal source As String,
                                                                ByVal oAppOption As bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As String
        If "Off".Equals(source) Then
            Return "Off"
        End If
        If oAppOption.BulkFunctionConvertTrueIsColor Then
            Return "All"
        End If
        Return "BlackOnly"
    End Function

End Class
End Namespace
