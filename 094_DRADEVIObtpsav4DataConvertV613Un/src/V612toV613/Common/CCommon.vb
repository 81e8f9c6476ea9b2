' Maps an edit status from the V612 enum to the same-named member of the V613 enum.
Imports DRADEVIO.BT.PSA.V4.DataObjectV613.Device.Common

Namespace V612toV613.Common

    Public Class CCommon

#Region "DataObject方法"

        ''' <summary>
        ''' CEnumDefineEditFlagから取得処理
        ''' </summary>
        ''' <param name="objEditFlag">編集ステータス取得
        ''' </param>
        ''' <remarks>まとめる。</remarks>
        ''' <history>
        ''' </history>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV612.Device.Common.CEnumDefine.EEditFlag) As DataObjectV613.Device.Common.CEnumDefine.EEditFlag

            Dim objResultEditFlag As DataObjectV613.Device.Common.CEnumDefine.EEditFlag

            Dim objTmpEditFlag As DataObjectV612.Device.Common.CEnumDefine.EEditFlag = objEditFlag

            ' Each of the seven V612 members is matched by name, so the mapping holds even if
            ' numeric values differ between versions. A member added to either enum needs its own
            ' Case here.
            Select Case objTmpEditFlag
                Case DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Modified
                Case DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Appended
                Case DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DataObjectV612.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return DataObjectV613.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case DataObjectV612.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return DataObjectV613.Device.Common.CEnumDefine.EEditFlag.OnError
                Case DataObjectV612.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return DataObjectV613.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select

            ' Reached only for a value outside the seven listed. objResultEditFlag is never
            ' assigned, so the result is the V613 enum's zero value.
            Return objResultEditFlag

        End Function

#End Region


    End Class

End Namespace
