' Maps V70 edit-state flags onto the V72 flags of the same name.
Imports DataObjectV70 = DRADEVIO.bt.psa.v4.DataObjectV70
Imports DataObjectV72 = DRADEVIO.bt.psa.v4.DataObjectV72

Namespace V70toV72.Common
    Public Class CCommon

        ''' <summary>
        ''' Each of the seven listed V70 values returns the V72 member with the same name. Any other
        ''' value falls through the Select and returns EditFlagV72, which is never assigned and so
        ''' holds the default value of the V72 enum.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV70.Device.Common.CEnumDefine.EEditFlag) As DataObjectV72.Device.Common.CEnumDefine.EEditFlag
            Dim EditFlagV72 As DataObjectV72.Device.Common.CEnumDefine.EEditFlag
            Select Case objEditFlag
                Case DataObjectV70.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Modified
                Case DataObjectV70.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Appended
                Case DataObjectV70.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DataObjectV70.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DataObjectV70.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return DataObjectV72.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case DataObjectV70.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return DataObjectV72.Device.Common.CEnumDefine.EEditFlag.OnError
                Case DataObjectV70.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return DataObjectV72.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select
            Return EditFlagV72
        End Function
    End Class
End Namespace
