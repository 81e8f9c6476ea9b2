' Maps each edit flag of the V4.21 data model to the V69 flag of the same name, so converted
' records keep their edited, appended, deleted, registered or error state.
Imports CommonCSVDataV421 = DRADEVIO.bt.psa.v4.DataObjectV421
Imports CommonCSVDataV69 = DRADEVIO.bt.psa.v4.DataObjectV69

Namespace V421toV69.Common
    Public Class CCommon
        ''' <summary>
        ''' Seven values are mapped one to one. Any other value matches no Case, so the function
        ''' ends without a Return and yields the default value of the V69 enum, which is zero.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As CommonCSVDataV421.Device.Common.CEnumDefine.EEditFlag) As CommonCSVDataV69.Device.Common.CEnumDefine.EEditFlag

            Select Case objEditFlag

                Case CommonCSVDataV421.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return CommonCSVDataV69.Device.Common.CEnumDefine.EEditFlag.Modified
                Case CommonCSVDataV421.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return CommonCSVDataV69.Device.Common.CEnumDefine.EEditFlag.Appended
                Case CommonCSVDataV421.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return CommonCSVDataV69.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case CommonCSVDataV421.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return CommonCSVDataV69.Device.Common.CEnumDefine.EEditFlag.Registered
                Case CommonCSVDataV421.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return CommonCSVDataV69.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case CommonCSVDataV421.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return CommonCSVDataV69.Device.Common.CEnumDefine.EEditFlag.OnError
                Case CommonCSVDataV421.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return CommonCSVDataV69.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select
        End Function

    End Class
End Namespace
