' Maps a V345 edit flag onto the V63 enum member of the same name, one case per flag.
Imports CDV63 = DRADEVIO.bt.psa.v4.DataObjectV63
Imports CDV334 = DRADEVIO.bt.psa.v4.DataObjectV345
Namespace V345toV63.Common
    Public Class CCommon
        ''' <summary>
        ''' Each of the seven listed flags returns its same-named V63 member, so Deleted becomes
        ''' Deleted. A value outside these cases leaves the Select with no Return, and the function
        ''' then yields the V63 enum's default value, whichever member has the value zero.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As CDV334.Device.Common.CEnumDefine.EEditFlag) As CDV63.Device.Common.CEnumDefine.EEditFlag
            Select Case objEditFlag
                Case CDV334.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return CDV63.Device.Common.CEnumDefine.EEditFlag.Modified
                Case CDV334.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return CDV63.Device.Common.CEnumDefine.EEditFlag.Appended
                Case CDV334.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return CDV63.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case CDV334.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return CDV63.Device.Common.CEnumDefine.EEditFlag.Registered
                Case CDV334.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return CDV63.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case CDV334.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return CDV63.Device.Common.CEnumDefine.EEditFlag.OnError
                Case CDV334.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return CDV63.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select
        End Function
    End Class
End Namespace
