' Maps an edit flag to the same edit flag value, with Registered as the fallback.
Imports DRADEVIO.BulkFunctionConvert.Common
Imports DRADEVIO.BulkFunctionConvert.BulkSettingConverter.Common

Namespace V52toV401.Common
Public Class CCommon

    ''' <summary>
    ''' Each of the seven listed flags returns itself. Any other value, such as an undefined number
    ''' cast to EEditFlag, falls through every Case and returns the Registered default already held
    ''' in retFlag, so the result is always one of the seven.
    ''' </summary>
    Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV521.Device.Common.CEnumDefine.EEditFlag _
    ) As DataObjectV521.Device.Common.CEnumDefine.EEditFlag

        Dim retFlag As DataObjectV521.Device.Common.CEnumDefine.EEditFlag = _
                               DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Registered

        Select Case objEditFlag
            Case DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Modified
                retFlag = DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Modified
            Case DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Appended
                retFlag = DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Appended
            Case DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Deleted
                retFlag = DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Deleted
            Case DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Registered
                retFlag = DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Registered
            Case DataObjectV521.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                retFlag = DataObjectV521.Device.Common.CEnumDefine.EEditFlag.NotRegistered
            Case DataObjectV521.Device.Common.CEnumDefine.EEditFlag.OnError
                retFlag = DataObjectV521.Device.Common.CEnumDefine.EEditFlag.OnError
            Case DataObjectV521.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                retFlag = DataObjectV521.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
        End Select

        Return retFlag

    End Function


End Class
End Namespace
