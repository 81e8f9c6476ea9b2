Imports DRADEVIO.bt.psa.v4.DataObjectV612

Namespace V53toV612.Common
    ''' <summary>
    ''' Shared helpers that translate V53 common values to their V612 equivalents.
    ''' </summary>
    Public Class CCommon

        ''' <summary>
        ''' EEditFlag
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag) As bt.psa.v4.DataObjectV612.Device.Common.CEnumDefine.EEditFlag
            ' Each flag is matched by member name rather than by numeric value, so the mapping
            ' holds even if the two enums number their members differently.
            Select Case objEditFlag
                Case bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.eDeleted
                    Return bt.psa.v4.DataObjectV612.Device.Common.CEnumDefine.EEditFlag.eDeleted
                Case bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.eNoEdit
                    Return bt.psa.v4.DataObjectV612.Device.Common.CEnumDefine.EEditFlag.eNoEdit
                Case bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.eModified
                    Return bt.psa.v4.DataObjectV612.Device.Common.CEnumDefine.EEditFlag.eModified
                Case bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.eAdded
                    Return bt.psa.v4.DataObjectV612.Device.Common.CEnumDefine.EEditFlag.eAdded
                Case bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.ePublicUser
                    Return bt.psa.v4.DataObjectV612.Device.Common.CEnumDefine.EEditFlag.ePublicUser
                Case bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.eTargeted
                    Return bt.psa.v4.DataObjectV612.Device.Common.CEnumDefine.EEditFlag.eTargeted
                Case bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.eCopied
                    Return bt.psa.v4.DataObjectV612.Device.Common.CEnumDefine.EEditFlag.eCopied
                Case Else

            End Select
        End Function
    End Class
End Namespace
