' Provides shared mapping helpers for the V74-to-V65 conversion. One translates edit-state flags
' between the two enum types. The other turns a V74 print function-limit string into a V65 value,
' chosen by an application option.
Option Strict On
Namespace V74toV65.Common
    Public Class CCommon
        ''' <summary>
        ''' Maps each listed V74 flag to the V65 member of the same name. A value that matches no
        ''' case falls out of the Select, and the function then returns the V65 enum type's default
        ''' value.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV74.Device.Common.CEnumDefine.EEditFlag) As DataObjectV65.Device.Common.CEnumDefine.EEditFlag
            Select Case objEditFlag
                Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return DataObjectV65.Device.Common.CEnumDefine.EEditFlag.Modified
                Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return DataObjectV65.Device.Common.CEnumDefine.EEditFlag.Appended
                Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return DataObjectV65.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return DataObjectV65.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return DataObjectV65.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return DataObjectV65.Device.Common.CEnumDefine.EEditFlag.OnError
                Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return DataObjectV65.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select
        End Function

        ''' <summary>
        ''' Only "Off" is kept as it is. Any other input, including Nothing, becomes "All" when
        ''' BulkFunctionConvertTrueIsColor is set and "BlackOnly" otherwise. For example,
        ''' "BlackOnly" with the option set gives "All".
        ''' </summary>
        Public Shared Function ConvertFunctionLimitV74toV65forPrint(ByVal source As String, ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As String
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
