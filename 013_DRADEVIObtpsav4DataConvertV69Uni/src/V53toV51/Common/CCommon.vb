' Shared mapping helpers for the V53 to V51 conversion: one translates edit-state enum values, and
' the other turns a V53 print function-limit string into its V51 form based on an application
' option.
Imports V51 = DRADEVIO.bt.psa.v4.DataObjectV51
Imports V53 = DRADEVIO.bt.psa.v4.DataObjectV53
Imports V2 = DRADEVIO.bt.psa.v2

Namespace V53toV51.Common
Public Class CCommon
    ''' <summary>
    ''' Each of the seven listed V53 values maps to the V51 member of the same name. Any other value
    ''' falls out of the Select, and the function then returns the default of the V51 enum, the
    ''' value zero.
    ''' </summary>
    Public Shared Function GetEditFlag(ByVal objEditFlag As V53.Device.Common.CEnumDefine.EEditFlag) As V51.Device.Common.CEnumDefine.EEditFlag
        Select Case objEditFlag
            Case V53.Device.Common.CEnumDefine.EEditFlag.Modified
                Return V51.Device.Common.CEnumDefine.EEditFlag.Modified
            Case V53.Device.Common.CEnumDefine.EEditFlag.Appended
                Return V51.Device.Common.CEnumDefine.EEditFlag.Appended
            Case V53.Device.Common.CEnumDefine.EEditFlag.Deleted
                Return V51.Device.Common.CEnumDefine.EEditFlag.Deleted
            Case V53.Device.Common.CEnumDefine.EEditFlag.Registered
                Return V51.Device.Common.CEnumDefine.EEditFlag.Registered
            Case V53.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Return V51.Device.Common.CEnumDefine.EEditFlag.NotRegistered
            Case V53.Device.Common.CEnumDefine.EEditFlag.OnError
                Return V51.Device.Common.CEnumDefine.EEditFlag.OnError
            Case V53.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                Return V51.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
        End Select
    End Function

    Public Shared Function ConvertFunctionLimitV53toV51forPrint(ByVal source As String, ByVal oAppOption As V2.Plugin.InterfaceDefine.AppOption.CAppOption) As String
        ' Only the exact string "Off" is kept. Any other value, including Nothing, becomes "All"
        ' when the option is set and "BlackOnly" otherwise, so "BlackOnly" turns into "All" when
        ' BulkFunctionConvertTrueIsColor is True.
        If "Off".Equals(source) Then
            Return "Off"
        Else
            If oAppOption.BulkFunctionConvertTrueIsColor Then
                Return "All"
            Else
                Return "BlackOnly"
            End If
        End If
    End Function

End Class
End Namespace
