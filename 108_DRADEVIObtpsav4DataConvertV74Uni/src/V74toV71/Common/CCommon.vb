Option Strict On
Option Explicit On
Option Infer Off

Imports DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V74toV71

Namespace V74toV71.Common
    Public Class CCommon

        ''' <summary>
        ''' Each V74 flag maps to the V71 member of the same name. A value not listed leaves Result
        ''' at the V71 enum's zero value.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV74.Device.Common.CEnumDefine.EEditFlag) As DataObjectV71.Device.Common.CEnumDefine.EEditFlag
            Dim Result As DataObjectV71.Device.Common.CEnumDefine.EEditFlag

            Select Case objEditFlag
                Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Update
                    Result = DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Update
                Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.None
                    Result = DataObjectV71.Device.Common.CEnumDefine.EEditFlag.None
                Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Insert
                    Result = DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Insert
                Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Delete
                    Result = DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Delete
                Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Reference
                    Result = DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Reference
                Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Copy
                    Result = DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Copy
                Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Undefined
                    Result = DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Undefined
            End Select

            Return Result
        End Function

        ''' <summary>
        ''' FuctionLimit For BulkExport
        ''' </summary>
        Public Shared Function ConvertFunctionLimitV74toV71forPrint(ByVal source As String, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As String
            Dim destValue As String


            ' Calling Equals on the literal means a Nothing source returns False instead of
            ' throwing.
            If "Off".Equals(source) Then
                destValue = "Off"
            ElseIf oAppOption.BulkFunctionConvertTrueIsColor Then
                destValue = "All"
            Else
                destValue = "BlackOnly"
            End If

            Return destValue
        End Function

    End Class

End Namespace
