Option Strict Off
Option Explicit On

Namespace V52toV611.Common

    Public Class CCommon

        ''' <summary>
        ''' Maps each V52 EEditFlag to the V611 member of the same name. The match is by name, so
        ''' the two enums may use different numeric values.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV52.Device.Common.CEnumDefine.EEditFlag) As DataObjectV611.Device.Common.CEnumDefine.EEditFlag

            Select Case objEditFlag

                Case DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Off
                    Return DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Off

                Case DataObjectV52.Device.Common.CEnumDefine.EEditFlag.[On]
                    Return DataObjectV611.Device.Common.CEnumDefine.EEditFlag.[On]

                Case DataObjectV52.Device.Common.CEnumDefine.EEditFlag.OnAtCustomize
                    Return DataObjectV611.Device.Common.CEnumDefine.EEditFlag.OnAtCustomize

                Case DataObjectV52.Device.Common.CEnumDefine.EEditFlag.OnAtPurchase
                    Return DataObjectV611.Device.Common.CEnumDefine.EEditFlag.OnAtPurchase

                Case DataObjectV52.Device.Common.CEnumDefine.EEditFlag.OnInOnlyCustomizeIsOff
                    Return DataObjectV611.Device.Common.CEnumDefine.EEditFlag.OnInOnlyCustomizeIsOff

                Case DataObjectV52.Device.Common.CEnumDefine.EEditFlag.OnInOnlyPurchaseIsOff
                    Return DataObjectV611.Device.Common.CEnumDefine.EEditFlag.OnInOnlyPurchaseIsOff

                Case DataObjectV52.Device.Common.CEnumDefine.EEditFlag.OnInOnlyThisModelSupport
                    Return DataObjectV611.Device.Common.CEnumDefine.EEditFlag.OnInOnlyThisModelSupport

            End Select

            ' A value not listed above returns Nothing, which for an enum is its zero value, not
            ' an error. A member added to the V52 enum without a matching case ends up here.
            Return Nothing
        End Function

    End Class

End Namespace
