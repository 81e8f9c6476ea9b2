Imports CommonCSVDataV421 = DRADEVIO.bt.psa.v4.DataObjectV421
Imports CommonCSVDataV69 = DRADEVIO.bt.psa.v4.DataObjectV69

Namespace V421toV69.Common
    Public Class CCommon
        ''' <summary>
        ''' Maps each old edit flag to the same-named flag of the newer enum. A value that matches
        ''' no case falls through and returns the new enum's zero value, so any flag added to the
        ''' old enum needs its own case here.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As CommonCSVDataV421.Device.Common.CEnumDefine.EEditFlag) As CommonCSVDataV69.Device.Common.CEnumDefine.EEditFlag

            Select Case objEditFlag

                Case CommonCSVDataV421.Device.Common.CEnumDefine.EEditFlag.Add
                    Return CommonCSVDataV69.Device.Common.CEnumDefine.EEditFlag.Add

                Case CommonCSVDataV421.Device.Common.CEnumDefine.EEditFlag.Edit
                    Return CommonCSVDataV69.Device.Common.CEnumDefine.EEditFlag.Edit

                Case CommonCSVDataV421.Device.Common.CEnumDefine.EEditFlag.Event
                    Return CommonCSVDataV69.Device.Common.CEnumDefine.EEditFlag.Event

                Case CommonCSVDataV421.Device.Common.CEnumDefine.EEditFlag.EventCustomize
                    Return CommonCSVDataV69.Device.Common.CEnumDefine.EEditFlag.EventCustomize

                Case CommonCSVDataV421.Device.Common.CEnumDefine.EEditFlag.EventNewCreate
                    Return CommonCSVDataV69.Device.Common.CEnumDefine.EEditFlag.EventNewCreate

                Case CommonCSVDataV421.Device.Common.CEnumDefine.EEditFlag.False
                    Return CommonCSVDataV69.Device.Common.CEnumDefine.EEditFlag.False

                Case CommonCSVDataV421.Device.Common.CEnumDefine.EEditFlag.None
                    Return CommonCSVDataV69.Device.Common.CEnumDefine.EEditFlag.None

            End Select
        End Function

    End Class
End Namespace
