Namespace V63toV612.Common
Public Class CCommon
    '----------------------------------------------------------
    '関数名     ：CCommon
    '機能       ：コンストラクタ
    '----------------------------------------------------------
    Public Sub New()

    End Sub

    '----------------------------------------------------------
    '関数名     ：GetEditFlag
    '----------------------------------------------------------
    Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV63.Device.Common.CEnumDefine.EEditFlag) As DataObjectV612.Device.Common.CEnumDefine.EEditFlag

        ' Each value is mapped by name, not by number, so the two enums may use different
        ' underlying values.
        Select Case objEditFlag
            Case DataObjectV63.Device.Common.CEnumDefine.EEditFlag.Add
                Return DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Add
            Case DataObjectV63.Device.Common.CEnumDefine.EEditFlag.NONE
                Return DataObjectV612.Device.Common.CEnumDefine.EEditFlag.NONE
            Case DataObjectV63.Device.Common.CEnumDefine.EEditFlag.Hold
                Return DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Hold
            Case DataObjectV63.Device.Common.CEnumDefine.EEditFlag.UnHold
                Return DataObjectV612.Device.Common.CEnumDefine.EEditFlag.UnHold
            Case DataObjectV63.Device.Common.CEnumDefine.EEditFlag.Delete
                Return DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Delete
            Case DataObjectV63.Device.Common.CEnumDefine.EEditFlag.Edit
                Return DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Edit
            Case DataObjectV63.Device.Common.CEnumDefine.EEditFlag.Grant
                ' A value not listed here reaches End Function without a Return and yields the
                ' default (zero) value of the V612 enum.
                Return DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Grant
        End Select

    End Function

End Class
End Namespace
