' Translates the V53 edit-flag enum into the V612 enum by matching members by name, so the mapping
' does not rely on the two enums sharing numeric values.
Imports DRADEVIO.bt.psa.v4.DataObjectV612

Namespace V53toV612.Common
    Public Class CCommon

        ''' <summary>
        ''' EEditFlag
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag) As bt.psa.v4.DataObjectV612.Device.Common.CEnumDefine.EEditFlag
            ' Seven named members are mapped one to one. Any other value falls out of the Select
            ' with no Return, so VB returns the enum's default value, 0 cast to the V612 type, and
            ' raises no error.
            Select Case objEditFlag
                Case bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return bt.psa.v4.DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Modified
                Case bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return bt.psa.v4.DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Appended
                Case bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return bt.psa.v4.DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return bt.psa.v4.DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Registered
                Case bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return bt.psa.v4.DataObjectV612.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return bt.psa.v4.DataObjectV612.Device.Common.CEnumDefine.EEditFlag.OnError
                Case bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return bt.psa.v4.DataObjectV612.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select
        End Function
    End Class
End Namespace
