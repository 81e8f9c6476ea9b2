Imports DRADEVIO.bt.psa.v4.DataObjectV60.Device.Common.CEnumDefine

Namespace V401toV60.Common
    '*****************************************************
    'CCommon
    '　Deviceデータ共通設定情報のコンバータクラス
    '　DeviceData(実機データ)
    '*****************************************************
    Public Class CCommon

        ''' <summary>
        ''' Maps each old edit flag to the new flag of the same name.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV401.Device.Common.CEnumDefine.EEditFlag) As EEditFlag

            Dim objReturn As EEditFlag

            Select Case objEditFlag
                Case DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Add
                    Return EEditFlag.Add
                Case DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Unedited
                    Return EEditFlag.Unedited
                Case DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Update
                    Return EEditFlag.Update
                Case DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Delete
                    Return EEditFlag.Delete
                Case DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Swap
                    Return EEditFlag.Swap
                Case DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Override
                    Return EEditFlag.Override
                Case DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Rename
                    Return EEditFlag.Rename
            End Select

            ' A value matching no case falls through to objReturn, which is never assigned. That
            ' yields the zero value of EEditFlag rather than an error.
            Return objReturn
        End Function

    End Class
End Namespace
