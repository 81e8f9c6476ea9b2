' Maps the V64 edit-state enum to the V69 one.
Imports DataObjectV64 = DRADEVIO.bt.psa.v4.DataObjectV64
Imports DataObjectV69 = DRADEVIO.bt.psa.v4.DataObjectV69

Namespace V64toV69.Common

    Public Class CCommon
        ''' <summary>
        ''' Each of the seven V64 EEditFlag members listed maps to the V69 member of the same name.
        ''' A value that no case matches falls out of the function without a Return, so the caller
        ''' gets the default value of the V69 enum type, which is zero.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV64.Device.Common.CEnumDefine.EEditFlag) As DataObjectV69.Device.Common.CEnumDefine.EEditFlag
            Select Case objEditFlag
                Case DataObjectV64.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Modified
                Case DataObjectV64.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Appended
                Case DataObjectV64.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DataObjectV64.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DataObjectV64.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return DataObjectV69.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case DataObjectV64.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return DataObjectV69.Device.Common.CEnumDefine.EEditFlag.OnError
                Case DataObjectV64.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return DataObjectV69.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select
        End Function
    End Class
End Namespace
