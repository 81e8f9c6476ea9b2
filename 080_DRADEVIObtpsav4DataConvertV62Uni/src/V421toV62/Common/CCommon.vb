' Maps a V421 edit flag to the V62 edit flag of the same name, so that V421 data can be moved into
' the V62 model.
Imports CommonCSVDataV421 = DRADEVIO.bt.psa.v4.DataObjectV421
Imports CommonCSVDataV62 = DRADEVIO.bt.psa.v4.DataObjectV62

Namespace V421toV62.Common
    Public Class CCommon
        Public Shared Function GetEditFlag(ByVal objEditFlag As CommonCSVDataV421.Device.Common.CEnumDefine.EEditFlag) As CommonCSVDataV62.Device.Common.CEnumDefine.EEditFlag

            ' The seven named flags each have their own case. Any other value falls through to End
            ' Function and returns the V62 enum's zero value, not an error.
            Select Case objEditFlag

                Case CommonCSVDataV421.Device.Common.CEnumDefine.EEditFlag.Modified
                    Return CommonCSVDataV62.Device.Common.CEnumDefine.EEditFlag.Modified
                Case CommonCSVDataV421.Device.Common.CEnumDefine.EEditFlag.Appended
                    Return CommonCSVDataV62.Device.Common.CEnumDefine.EEditFlag.Appended
                Case CommonCSVDataV421.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Return CommonCSVDataV62.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case CommonCSVDataV421.Device.Common.CEnumDefine.EEditFlag.Registered
                    Return CommonCSVDataV62.Device.Common.CEnumDefine.EEditFlag.Registered
                Case CommonCSVDataV421.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                    Return CommonCSVDataV62.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case CommonCSVDataV421.Device.Common.CEnumDefine.EEditFlag.OnError
                    Return CommonCSVDataV62.Device.Common.CEnumDefine.EEditFlag.OnError
                Case CommonCSVDataV421.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return CommonCSVDataV62.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select
        End Function

    End Class
End Namespace
