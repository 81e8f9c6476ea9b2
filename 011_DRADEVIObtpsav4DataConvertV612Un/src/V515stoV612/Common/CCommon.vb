' Maps a V515s edit flag to the V612 edit flag member of the same name, covering Appended,
' Registered, Modified and Deleted.
Namespace V515stoV612.Common
    Public Class CCommon
        Public Shared Function GetEditFlag(ByVal objEditFlag As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.Common.CEnumDefine.EEditFlag) _
                                                                                as DataObjectv612.Device.common.Cenumdefine.EEditFlag
            ' Each case names an enum member reached through the parameter, which compares the
            ' same as naming the member directly; a value outside these four falls out of the
            ' Select and the function returns the V612 enum's default value.
            Select Case objEditFlag
                Case objEditFlag.Appended
                    Return DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Appended
                Case objEditFlag.Registered
                    Return DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Registered
                Case objEditFlag.Registered
                    Return DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Registered
                Case objEditFlag.Modified
                    Return DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Modified
                Case objEditFlag.Deleted
                    Return DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case objEditFlag.Appended
                    Return DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Appended
                Case objEditFlag.Modified
                    Return DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Modified

            End Select


        End Function
    End Class
End Namespace
