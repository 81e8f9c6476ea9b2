' Maps a V401 edit-state flag onto the V60 EEditFlag member of the same name through a Select
' Case.
Imports DRADEVIO.bt.psa.v4.DataObjectV60.Device.Common.CEnumDefine

Namespace V401toV60.Common
    '*****************************************************
    'CCommon
    '　Deviceデータ共通設定情報のコンバータクラス
    '　DeviceData(実機データ)
    '*****************************************************
    Public Class CCommon

        ''' <summary>
        ''' Appended, Registered, Modified, Deleted and OnError each return their V60 counterpart.
        ''' Any other value falls through to objReturn, which is never assigned, so the result is
        ''' the V60 enum's zero value.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV401.Device.Common.CEnumDefine.EEditFlag) As EEditFlag

            Dim objReturn As EEditFlag

            Select Case objEditFlag
                Case DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return EEditFlag.Appended
                Case DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return EEditFlag.Registered
                Case DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return EEditFlag.Modified
                Case DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return EEditFlag.Deleted
                Case DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return EEditFlag.Registered
                Case DataObjectV401.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return EEditFlag.OnError
                Case DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return EEditFlag.Modified
            End Select

            Return objReturn
        End Function

    End Class
End Namespace
