' Maps the v41 edit flag enumeration onto the v421 one, member by member.
Imports DRADEVIO.bt.psa.v4
Imports DRADEVIO.bt.psa.v4.DataObjectV421

Namespace V41toV421.Common
    Public Class CCommon

        ''' <summary>
        ''' Parse to enum type from v41 to v421
        ''' </summary>
        ''' <param name="objEditFlag">enum from v41</param>
        ''' <returns>enum type of v421</returns>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV41.Device.Common.CEnumDefine.EEditFlag) As DataObjectV421.Device.Common.CEnumDefine.EEditFlag

            Dim eConvEditFlag As DataObjectV421.Device.Common.CEnumDefine.EEditFlag

            ' Each case maps by member rather than casting the number, so the result does not
            ' depend on how either enum numbers its members.
            Select Case objEditFlag
                Case DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Modified
                    eConvEditFlag = DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Modified
                Case DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Appended
                    eConvEditFlag = DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Appended
                Case DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Deleted
                    eConvEditFlag = DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Registered
                    eConvEditFlag = DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DataObjectV41.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    eConvEditFlag = DataObjectV421.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case DataObjectV41.Device.Common.CEnumDefine.EEditFlag.OnError
                    eConvEditFlag = DataObjectV421.Device.Common.CEnumDefine.EEditFlag.OnError
                Case DataObjectV41.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    eConvEditFlag = DataObjectV421.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select
            ' A value outside the seven handled members matches no case, and the function then
            ' returns the default of the v421 enum, which is 0 converted to that type.
            Return eConvEditFlag
        End Function

    End Class
End Namespace
