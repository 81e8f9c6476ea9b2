Imports KMv4 = DRADEVIO.bt.psa.v4

Namespace V422toV421.Common

    ''' <summary>
    ''' Translates enum values between the two formats.
    ''' </summary>
    Public Class CCommon

        '''<summary>
        '''GetEditFlag
        '''</summary>
        '''<param name="objEditFlag">DRADEVIO.bt.psa.v4.DataObjectV422.Device.Common.CEnumDefine.EEditFlag</param>
        '''<returns></returns>
        Public Shared Function GetEditFlag( _
            ByVal objEditFlag As KMv4.DataObjectV422.Device.Common.CEnumDefine.EEditFlag) _
        As KMv4.DataObjectV421.Device.Common.CEnumDefine.EEditFlag

            ' The mapping goes by meaning, not by name: SAVE_TO_DEVICE becomes SET, SAVE_CANCEL
            ' becomes UNSET, and REGIST_USERAUTH_SETTING becomes SET_USERAUTH_SETTING. A value not
            ' listed reaches End Function and returns the older enum's zero value.
            Select Case objEditFlag
                Case KMv4.DataObjectV422.Device.Common.CEnumDefine.EEditFlag.SAVE_TO_DEVICE
                    Return KMv4.DataObjectV421.Device.Common.CEnumDefine.EEditFlag.[SET]

                Case KMv4.DataObjectV422.Device.Common.CEnumDefine.EEditFlag.SAVE_CANCEL
                    Return KMv4.DataObjectV421.Device.Common.CEnumDefine.EEditFlag.UNSET

                Case KMv4.DataObjectV422.Device.Common.CEnumDefine.EEditFlag.EDIT_ITEM
                    Return KMv4.DataObjectV421.Device.Common.CEnumDefine.EEditFlag.DELETE


                Case KMv4.DataObjectV422.Device.Common.CEnumDefine.EEditFlag.REGIST_USERAUTH_SETTING
                    Return KMv4.DataObjectV421.Device.Common.CEnumDefine.EEditFlag.SET_USERAUTH_SETTING

                Case KMv4.DataObjectV422.Device.Common.CEnumDefine.EEditFlag.DELETE_ADDRESS
                    Return KMv4.DataObjectV421.Device.Common.CEnumDefine.EEditFlag.DELETE_ADDRESS

                Case KMv4.DataObjectV422.Device.Common.CEnumDefine.EEditFlag.DELETE_INFO_FROM_DEVICE
                    Return KMv4.DataObjectV421.Device.Common.CEnumDefine.EEditFlag.DELETE_INFO_FROM_DEVICE

                Case KMv4.DataObjectV422.Device.Common.CEnumDefine.EEditFlag.NOT_SET
                    Return KMv4.DataObjectV421.Device.Common.CEnumDefine.EEditFlag.NOT_SET

            End Select

        End Function

    End Class

End Namespace
