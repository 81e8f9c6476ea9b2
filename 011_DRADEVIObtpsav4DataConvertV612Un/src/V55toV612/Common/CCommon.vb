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
            ' str is never assigned. Any value not listed falls to Case Else and returns the V612
            ' enum's default value (numeric 0).
            Dim str As DataObjectV612.Device.Common.CEnumDefine.EEditFlag
            ' Members are mapped by name, not by numeric value, so the result stays correct if the
            ' two enums number their members differently.
            Select Case objEditFlag
                Case DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Add
                    Return DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Add
                Case DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Delete
                    Return DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Delete
                Case DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Edit
                    Return DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Edit
                Case DataObjectV55.Device.Common.CEnumDefine.EEditFlag.NoOperation
                    Return DataObjectV612.Device.Common.CEnumDefine.EEditFlag.NoOperation
                Case DataObjectV55.Device.Common.CEnumDefine.EEditFlag.NoOperationWithChildren
                    Return DataObjectV612.Device.Common.CEnumDefine.EEditFlag.NoOperationWithChildren
                Case DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Resume
                    Return DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Resume
                Case DataObjectV55.Device.Common.CEnumDefine.EEditFlag.TemporalAdd
                    Return DataObjectV612.Device.Common.CEnumDefine.EEditFlag.TemporalAdd
                Case Else
                    Return str
            End Select
        End Function

#End Region

    End Class
End Namespace
