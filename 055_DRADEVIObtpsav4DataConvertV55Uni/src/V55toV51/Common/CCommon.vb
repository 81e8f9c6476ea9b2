Imports DRADEVIO.bt.psa.v4.DataObjectV51.Device.Common

Namespace V55toV51.Common
    ''' <summary>
    ''' Shared helpers for the V55 to V51 conversion.
    ''' </summary>
    Public Class CCommon

        'General
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV55.Device.Common.CEnumDefine.EEditFlag) As CEnumDefine.EEditFlag
            ' Any value outside these seven cases falls through and returns the zero value of the
            ' V51 enum.
            Select Case objEditFlag
                Case DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Add
                    Return CEnumDefine.EEditFlag.Add
                Case DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Delete
                    Return CEnumDefine.EEditFlag.Delete
                Case DataObjectV55.Device.Common.CEnumDefine.EEditFlag.None
                    Return CEnumDefine.EEditFlag.None
                Case DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Update
                    Return CEnumDefine.EEditFlag.Update
                Case DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Cancel
                    Return CEnumDefine.EEditFlag.Cancel
                Case DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Ignore
                    Return CEnumDefine.EEditFlag.Ignore
                Case DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Register
                    Return CEnumDefine.EEditFlag.Register
            End Select
        End Function

        ''' <summary>
        ''' Only an exact "Off" stays "Off". Every other input, including Nothing, is decided by the
        ''' option alone. For example, "BlackOnly" with BulkFunctionConvertTrueIsColor True becomes
        ''' "All".
        ''' </summary>
        Public Shared Function ConvertFunctionLimitV55toV51forPrint(ByVal source As String, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As String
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
