' Translates edit-flag values from the V41 enum to the V70 enum of the same name.
Imports DRADEVIO.bt.psa.v4.DataObjectV70.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common
Namespace V41toV70.Common
    Public Class CCommon
        ''' <summary>
        ''' Each of the seven listed V41 members maps to the V70 member with the same name. Any
        ''' other value skips every Case and reaches the final Return.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine.EEditFlag) As DataObjectV70.Device.Common.CEnumDefine.EEditFlag
            Dim _resultEditFlag As DRADEVIO.bt.psa.v4.DataObjectV70.Device.Common.CEnumDefine.EEditFlag
            Select Case objEditFlag
                Case DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return DataObjectV70.Device.Common.CEnumDefine.EEditFlag.Modified
                Case DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return DataObjectV70.Device.Common.CEnumDefine.EEditFlag.Appended
                Case DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return DataObjectV70.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return DataObjectV70.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DataObjectV41.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return DataObjectV70.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case DataObjectV41.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return DataObjectV70.Device.Common.CEnumDefine.EEditFlag.OnError
                Case DataObjectV41.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return DataObjectV70.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select

            ' Reached only for an unlisted input. The variable is never assigned, so the result is
            ' the enum's default, numeric zero.
            Return _resultEditFlag
        End Function
    End Class
End Namespace
