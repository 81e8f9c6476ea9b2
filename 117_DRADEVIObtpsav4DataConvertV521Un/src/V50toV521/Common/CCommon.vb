' Maps V50 record edit-state flags to the matching V521 flags by name, one case at a time.
Imports V50Common = DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common
Imports V521Common = DRADEVIO.bt.psa.v4.DataObjectV521.Device.Common

Namespace V50toV521.Common
    Public Class CCommon
        ''' <summary>
        ''' Each of the seven V50 members returns the V521 member of the same name, so the result
        ''' does not depend on the numeric values matching between versions. A value outside these
        ''' cases falls through to End Function and returns the V521 enum's default (zero) value.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As V50Common.CEnumDefine.EEditFlag) As V521Common.CEnumDefine.EEditFlag
            Select Case objEditFlag
                Case V50Common.CEnumDefine.EEditFlag.Modified
                    Return DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Modified
                Case V50Common.CEnumDefine.EEditFlag.Appended
                    Return DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Appended
                Case V50Common.CEnumDefine.EEditFlag.Deleted
                    Return DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Deleted
                Case V50Common.CEnumDefine.EEditFlag.Registered
                    Return DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Registered
                Case V50Common.CEnumDefine.EEditFlag.NotRegistered
                    Return DataObjectV521.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                Case V50Common.CEnumDefine.EEditFlag.OnError
                    Return DataObjectV521.Device.Common.CEnumDefine.EEditFlag.OnError
                Case V50Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return DataObjectV521.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
            End Select
        End Function


    End Class
End Namespace
