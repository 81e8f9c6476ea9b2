' Maps the V74 edit-state enumeration onto the V421 one.
Imports DRADEVIO.bt.psa.v4.DataObjectV421.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device

Namespace V74toV421.Common
    Public Class CCommon
        ''' <summary>
        ''' Each of the seven known states maps to the member of the same name, e.g. V74 Deleted
        ''' returns V421 Deleted. Any other value falls through the Select and returns returnValue,
        ''' which is never assigned, so the caller gets the enum's default zero value.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV74.Device.Common.CEnumDefine.EEditFlag) As DataObjectV421.Device.Common.CEnumDefine.EEditFlag
            Dim returnValue As DataObjectV421.Device.Common.CEnumDefine.EEditFlag

            ' Matching is by member rather than numeric value, so the two enumerations need not
            ' share underlying numbers.
            Select Case objEditFlag
                Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Modified
                Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Appended
                Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Registered
                Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return DataObjectV421.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return DataObjectV421.Device.Common.CEnumDefine.EEditFlag.OnError
                Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return DataObjectV421.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select

            Return returnValue
        End Function

    End Class
End Namespace
