Imports DRADEVIO.bt.psa.v4.DataObjectV421
Imports DRADEVIO.bt.psa.v4.DataObjectV421.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV53
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device

Namespace V421toV53.Common
    Public Class CCommon
        ''' <summary>
        ''' Maps each v4.2.1 edit flag to the v5.3 flag of the same name.
        ''' </summary>
        Public Shared Function GetEditFlag(ByVal objEditFlag As DataObjectV421.Device.Common.CEnumDefine.EEditFlag) As DataObjectV53.Device.Common.CEnumDefine.EEditFlag

            ' Matching by name means the two enums need not share numeric values. A value not
            ' listed here falls through, and the function returns the enum's zero value.
            Select Case objEditFlag
                Case DataObjectV421.Device.Common.CEnumDefine.EEditFlag.APP
                    Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.APP

                Case DataObjectV421.Device.Common.CEnumDefine.EEditFlag.UNKNOWN
                    Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.UNKNOWN

                Case DataObjectV421.Device.Common.CEnumDefine.EEditFlag.WSD
                    Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.WSD

                Case DataObjectV421.Device.Common.CEnumDefine.EEditFlag.LDAP
                    Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.LDAP

                Case DataObjectV421.Device.Common.CEnumDefine.EEditFlag.LOCAL_USER_AUTH
                    Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.LOCAL_USER_AUTH

                Case DataObjectV421.Device.Common.CEnumDefine.EEditFlag.EXTERNAL_USER_AUTH
                    Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.EXTERNAL_USER_AUTH

                Case DataObjectV421.Device.Common.CEnumDefine.EEditFlag.OTHER
                    Return DataObjectV53.Device.Common.CEnumDefine.EEditFlag.OTHER

            End Select

        End Function

    End Class
End Namespace
