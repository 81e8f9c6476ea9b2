' Maps a V63 edit flag to the V66 flag of the same name.
Namespace V63toV66.Common

    Public Class CCommon

        ''' <summary>
        ''' Each of the seven known flags maps to its namesake, by name rather than by numeric
        ''' value, so the mapping holds even if the two enums number their members differently. Any
        ''' other value falls to Case Else, which returns objV66EditFlag; that variable is never
        ''' assigned, so it holds the enum's default value of zero.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV63.Device.Common.CEnumDefine.EEditFlag) As DataObjectV66.Device.Common.CEnumDefine.EEditFlag

            Dim objV66EditFlag As DataObjectV66.Device.Common.CEnumDefine.EEditFlag

            Select Case objEditFlag
                Case DataObjectV63.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Modified
                Case DataObjectV63.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Appended
                Case DataObjectV63.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DataObjectV63.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DataObjectV63.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return DataObjectV66.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case DataObjectV63.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return DataObjectV66.Device.Common.CEnumDefine.EEditFlag.OnError
                Case DataObjectV63.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return DataObjectV66.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                Case Else
                    Return objV66EditFlag
            End Select

        End Function

    End Class

End Namespace
