' Translates an edit-state flag from the V512s enum to the V54 enum of the same name.
Imports ACWC = DRADEVIO.bt.psa.v4.DataObjectV512s
Imports V54 = DRADEVIO.bt.psa.v4.DataObjectV54

Namespace V512stoV54.Common
	Public Class CCommon

        ''' <summary>
        ''' Each of the seven members is matched by name, so the mapping holds even if the two enums
        ''' number their members differently. A value that matches no case falls out of the Select,
        ''' and the function then returns the default value of the V54 enum type.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As ACWC.Device.Common.CEnumDefine.EEditFlag) As V54.Device.Common.CEnumDefine.EEditFlag
            Select Case objEditFlag
                Case ACWC.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return V54.Device.Common.CEnumDefine.EEditFlag.Modified
                Case ACWC.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return V54.Device.Common.CEnumDefine.EEditFlag.Appended
                Case ACWC.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return V54.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case ACWC.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return V54.Device.Common.CEnumDefine.EEditFlag.Registered
                Case ACWC.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return V54.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case ACWC.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return V54.Device.Common.CEnumDefine.EEditFlag.OnError
                Case ACWC.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return V54.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select
        End Function

    End Class
End Namespace
