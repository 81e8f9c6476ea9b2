' Holds small mapping helpers shared by the V67-to-V51 converters: an edit-flag translation used
' when track entries are converted, and a mapping of a V67 function-limit string to the V51 print
' limit string. Both are shared functions that read only their arguments.
Imports DRADEVIO.bt.psa.v4.DataObjectV51.Device.Common


Namespace V67toV51.Common
    Public Class CCommon

        ''' <summary>
        ''' Maps each V67 edit flag to the V51 flag of the same name. A value not listed falls
        ''' through and returns the enum's zero value instead of raising an error.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag) As v4.DataObjectV51.Device.Common.CEnumDefine.EEditFlag
            Select Case objEditFlag
                Case v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return v4.DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Modified
                Case v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return v4.DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Appended
                Case v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return v4.DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return v4.DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Registered
                Case v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return v4.DataObjectV51.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return v4.DataObjectV51.Device.Common.CEnumDefine.EEditFlag.OnError
                Case v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return v4.DataObjectV51.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select
        End Function
        ''Update by 20150710 For Setup List Function Modify(PDL->ALL) For Task 15227
        Public Shared Function ConvertFunctionLimitV67toV51forPrint(ByVal source As String, ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As String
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
