Imports DRADEVIO.BT.PSA.V4.DataObjectV613.Device.Common

Namespace V612toV613.Common

    ''' <summary>
    ''' Maps each V612 edit-state value to the V613 member with the same name. Matching by name
    ''' means the two enumerations do not need the same numeric values.
    ''' </summary>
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

            ' A value outside these seven members matches no Case and returns objResultEditFlag's
            ' default, which is zero in the V613 enumeration. A member added to V612 needs its own
            ' Case here.
            Select Case objTmpEditFlag

                Case DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Add

                    objResultEditFlag = DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Add

                Case DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Delete

                    objResultEditFlag = DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Delete

                Case DataObjectV612.Device.Common.CEnumDefine.EEditFlag.NoChange

                    objResultEditFlag = DataObjectV613.Device.Common.CEnumDefine.EEditFlag.NoChange

                Case DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Overwrite

                    objResultEditFlag = DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Overwrite

                Case DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Undefine

                    objResultEditFlag = DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Undefine

                Case DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Update

                    objResultEditFlag = DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Update

                Case DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Rename

                    objResultEditFlag = DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Rename

            End Select

            Return objResultEditFlag

        End Function

#End Region


    End Class

End Namespace
