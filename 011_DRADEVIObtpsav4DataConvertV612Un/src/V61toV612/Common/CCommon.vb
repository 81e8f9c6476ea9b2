' Maps a V61 edit flag to the V612 member of the same name.
Imports V61 = DRADEVIO.bt.psa.v4.DataObjectV61
Imports V612 = DRADEVIO.bt.psa.v4.DataObjectV612

Namespace V61toV612.Common
    Public Class CCommon
        Public Shared Function GetEditFlag(ByVal objEditFlag As DRADEVIO.bt.psa.v4.DataObjectV61.Device.Common.CEnumDefine.EEditFlag) As DRADEVIO.bt.psa.v4.DataObjectV612.Device.Common.CEnumDefine.EEditFlag
            ' Each of the seven listed members maps to its namesake; any other value falls out of
            ' the Select, and the function then returns the enum's default value, zero.
            Select Case objEditFlag 'ToDestEnumObj
                Case V61.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return V612.Device.Common.CEnumDefine.EEditFlag.Modified
                Case V61.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return V612.Device.Common.CEnumDefine.EEditFlag.Appended
                Case V61.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return V612.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case V61.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return V612.Device.Common.CEnumDefine.EEditFlag.Registered
                Case V61.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return V612.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case V61.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return V612.Device.Common.CEnumDefine.EEditFlag.OnError
                Case V61.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return V612.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select
        End Function
    End Class
End Namespace
