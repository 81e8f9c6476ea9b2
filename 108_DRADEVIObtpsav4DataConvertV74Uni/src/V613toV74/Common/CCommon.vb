' Maps a V613 edit flag to the V74 enum member of the same name, with one case per member.
Namespace V613toV74.Common
    ''' <summary>共通項目変換クラス</summary>
    Public Class CCommon
        ''' <summary>編集フラグをコンバートする</summary>
        ''' <param name="objEditFlag">編集フラグ</param>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV613.Device.Common.CEnumDefine.EEditFlag) As DataObjectV74.Device.Common.CEnumDefine.EEditFlag

            ' Any input not matched below falls through and returns this unassigned variable,
            ' which holds the default value of the V74 enum type.
            Dim result As DataObjectV74.Device.Common.CEnumDefine.EEditFlag

            ' Each case returns at once by member name, so the mapping does not depend on the two
            ' enums sharing numeric values.
            Select Case objEditFlag
                Case DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Modified
                Case DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Appended
                Case DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DataObjectV613.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return DataObjectV74.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case DataObjectV613.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return DataObjectV74.Device.Common.CEnumDefine.EEditFlag.OnError
                Case DataObjectV613.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return DataObjectV74.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select
            Return result

        End Function

    End Class
End Namespace
