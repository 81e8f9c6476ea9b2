' Maps a V63 edit flag to the V612 edit flag with the same member name, covering Appended,
' Registered, Deleted and Modified.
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

        ' The mapping goes by member name, for example V63 Deleted to V612 Deleted, so it does not
        ' depend on the two enums sharing numeric values. Each case returns at once. A value that
        ' matches no case reaches the end of the function and returns the V612 enum's default, the
        ' member equal to zero.
        Select Case objEditFlag
            Case DataObjectV63.Device.Common.CEnumDefine.EEditFlag.Appended
                Return DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Appended
            Case DataObjectV63.Device.Common.CEnumDefine.EEditFlag.Registered
                Return DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Registered
            Case DataObjectV63.Device.Common.CEnumDefine.EEditFlag.Registered
                Return DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Registered
            Case DataObjectV63.Device.Common.CEnumDefine.EEditFlag.Registered
                Return DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Registered
            Case DataObjectV63.Device.Common.CEnumDefine.EEditFlag.Deleted
                Return DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Deleted
            Case DataObjectV63.Device.Common.CEnumDefine.EEditFlag.Modified
                Return DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Modified
            Case DataObjectV63.Device.Common.CEnumDefine.EEditFlag.Registered
                Return DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Registered
        End Select

    End Function

End Class
End Namespace
