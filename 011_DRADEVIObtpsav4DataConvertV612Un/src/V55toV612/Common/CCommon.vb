' Maps a V55 edit flag to the V612 edit flag of the same name.
Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV612.Device

Namespace V55toV612.Common
    ''' <summary>
    ''' Class CCommon
    ''' </summary>
    Public Class CCommon
#Region "FUNCTION"

        ''' <summary>
        ''' Get EditFlag
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV55.Device.Common.CEnumDefine.EEditFlag) As DataObjectV612.Device.Common.CEnumDefine.EEditFlag
            Dim str As DataObjectV612.Device.Common.CEnumDefine.EEditFlag
            ' Each of the seven listed V55 members returns the V612 member with the same name. The
            ' mapping therefore goes by member name rather than by numeric value, and stays
            ' correct even if the two enums assign different underlying numbers. For example, a
            ' V55 Deleted value returns V612 Deleted whatever number each enum gives it, and
            ' OnErrorDuplicate likewise maps to its own counterpart.
            Select Case objEditFlag
                Case DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Modified
                Case DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Appended
                Case DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DataObjectV55.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return DataObjectV612.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case DataObjectV55.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return DataObjectV612.Device.Common.CEnumDefine.EEditFlag.OnError
                Case DataObjectV55.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return DataObjectV612.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select
        End Function

#End Region

    End Class
End Namespace
