' Maps a V41 edit flag onto the V521 edit-flag enumeration. Each of the seven known members is
' matched to the member with the same name.
Imports V41 = DRADEVIO.bt.psa.v4.DataObjectV41
Imports V521 = DRADEVIO.bt.psa.v4.DataObjectV521

Namespace V41toV521.Common

    ''' <summary>
    ''' コンポーネント「CondeverArgs」に対応する変換機能を提供する静的クラスです。
    ''' 機能リストして、
    ''' コンポーネント「V41-CDevice」→コンポーネント「V521-CDevice」
    ''' </summary>
    Public Class CCommon

        ''' <summary>
        ''' 編集フラグを取得します。
        ''' </summary>
        ''' <param name="objEditFlag">変換元の編集フラグ</param>
        ''' <returns>変換先の編集フラグ</returns>
        Public Overloads Shared Function GetEditFlag(ByVal objEditFlag As V41.Device.Common.CEnumDefine.EEditFlag) As V521.Device.Common.CEnumDefine.EEditFlag
            'EEditFlagから変換
            Select Case objEditFlag
                Case V41.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return V521.Device.Common.CEnumDefine.EEditFlag.Modified
                Case V41.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return V521.Device.Common.CEnumDefine.EEditFlag.Appended
                Case V41.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return V521.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case V41.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return V521.Device.Common.CEnumDefine.EEditFlag.Registered
                Case V41.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return V521.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case V41.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return V521.Device.Common.CEnumDefine.EEditFlag.OnError
                Case V41.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return V521.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select


        End Function


    End Class

End Namespace
