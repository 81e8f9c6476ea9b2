' Holds shared helpers for the V67-to-V54 conversion. GetEditFlag maps a V67 edit flag to the V54
' flag of the same name. ConvertFunctionLimitV67toV54forPrint rewrites a print limit string
' according to an application option.
Option Strict On

Imports DRADEVIO.bt.psa.v4.DataObjectV54.Device.Common.CEnumDefine


Namespace V67toV54.Common
    Public Class CCommon
        Public Shared Function GetEditFlag(ByVal objEditFlag As DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag) As EEditFlag

            ' Each of the seven V67 flags is matched by name, so adding a member to either
            ' enumeration needs a matching Case here.
            Select Case objEditFlag
                Case DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return EEditFlag.Modified
                Case DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return EEditFlag.Appended
                Case DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return EEditFlag.Deleted
                Case DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return EEditFlag.Registered
                Case DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return EEditFlag.NotRegistered
                Case DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return EEditFlag.OnError
                Case DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return EEditFlag.OnErrorDuplicate
            End Select

        End Function


        Public Shared Function ConvertFunctionLimitV67toV54forPrint(ByVal source As String, ByVal oAppOption As psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As String

            ' Only the exact string "Off" comes back unchanged. Any other value, such as
            ' "BlackOnly", becomes "All" when BulkFunctionConvertTrueIsColor is set and
            ' "BlackOnly" when it is not. The option object is therefore read only for values
            ' other than "Off".
            If String.Equals("Off", source) Then
                Return "Off"
            End If
            If oAppOption.BulkFunctionConvertTrueIsColor Then
                Return "All"
            End If

            Return "BlackOnly"

        End Function

    End Class
End Namespace
