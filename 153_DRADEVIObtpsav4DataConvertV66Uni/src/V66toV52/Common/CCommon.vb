Imports DRADEVIO.bt.psa.v4.DataObjectV52.Device.Common
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Namespace V66toV52.Common
    Public Class CCommon

        ''' <summary>
        ''' Maps each V66 edit flag to the V52 flag of the same name.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV66.Device.Common.CEnumDefine.EEditFlag) As DataObjectV52.Device.Common.CEnumDefine.EEditFlag

            Select Case objEditFlag
                Case DataObjectV66.Device.Common.CEnumDefine.EEditFlag.eNew
                    Return DataObjectV52.Device.Common.CEnumDefine.EEditFlag.eNew
                Case DataObjectV66.Device.Common.CEnumDefine.EEditFlag.eUpdate
                    Return DataObjectV52.Device.Common.CEnumDefine.EEditFlag.eUpdate
                Case DataObjectV66.Device.Common.CEnumDefine.EEditFlag.eDelete
                    Return DataObjectV52.Device.Common.CEnumDefine.EEditFlag.eDelete
                Case DataObjectV66.Device.Common.CEnumDefine.EEditFlag.eLoad

                    Return DataObjectV52.Device.Common.CEnumDefine.EEditFlag.eLoad
                Case DataObjectV66.Device.Common.CEnumDefine.EEditFlag.eGroup

                    Return DataObjectV52.Device.Common.CEnumDefine.EEditFlag.eGroup
                Case DataObjectV66.Device.Common.CEnumDefine.EEditFlag.eForward

                    Return DataObjectV52.Device.Common.CEnumDefine.EEditFlag.eForward
                Case DataObjectV66.Device.Common.CEnumDefine.EEditFlag.eCopy

                    Return DataObjectV52.Device.Common.CEnumDefine.EEditFlag.eCopy
                Case Else
                    ' For an enum return type, Nothing is the value 0, so an unknown flag returns
                    ' 0 instead of raising an error.
                    Return Nothing
            End Select
        End Function

        ''' <summary>
        ''' 制限機能設定のV70→V62以前の変換（印刷のみ）
        ''' </summary>
        ''' <param name="source">変換前設定</param>
        ''' <param name="oAppOption">AppOption</param>
        ''' <returns>変換後設定</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertFunctionLimitV66toV52forPrint(ByVal source As String, _
                                                ByVal oAppOption As CAppOption) _
                                                As String

            ' Only the exact string "Off" is kept. Any other value, including Nothing, becomes
            ' "All" or "BlackOnly", depending on the option. oAppOption must not be Nothing.
            If "Off".Equals(source) Then
                Return "Off"
            End If

            If oAppOption.BulkFunctionConvertTrueIsColor Then
                Return "All"
            Else
                Return "BlackOnly"
            End If

        End Function


    End Class
End Namespace
