Imports V61 = DRADEVIO.bt.psa.v4.DataObjectV61
Imports V612 = DRADEVIO.bt.psa.v4.DataObjectV612

Namespace V61toV612.Common
    Public Class CCommon
        ''' <summary>
        ''' Maps each flag by member name, not numeric value. A value not listed falls through and
        ''' returns the enum's default value, 0.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DRADEVIO.bt.psa.v4.DataObjectV61.Device.Common.CEnumDefine.EEditFlag) As DRADEVIO.bt.psa.v4.DataObjectV612.Device.Common.CEnumDefine.EEditFlag
            Select Case objEditFlag 'ToDestEnumObj
                Case V61.Device.Common.CEnumDefine.EEditFlag.Created
                    Return V612.Device.Common.CEnumDefine.EEditFlag.Created
                Case V61.Device.Common.CEnumDefine.EEditFlag.Unedited
                    Return V612.Device.Common.CEnumDefine.EEditFlag.Unedited
                Case V61.Device.Common.CEnumDefine.EEditFlag.Edited
                    Return V612.Device.Common.CEnumDefine.EEditFlag.Edited
                Case V61.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return V612.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case V61.Device.Common.CEnumDefine.EEditFlag.Moved
                    Return V612.Device.Common.CEnumDefine.EEditFlag.Moved
                Case V61.Device.Common.CEnumDefine.EEditFlag.NotFound
                    Return V612.Device.Common.CEnumDefine.EEditFlag.NotFound
                Case V61.Device.Common.CEnumDefine.EEditFlag.Restore
                    Return V612.Device.Common.CEnumDefine.EEditFlag.Restore
            End Select
        End Function
    End Class
End Namespace
