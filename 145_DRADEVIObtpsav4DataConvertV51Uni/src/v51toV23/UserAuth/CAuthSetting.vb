' Converts user authentication settings and Active Directory domain info from V51 to V23 by
' chaining the V51-to-V30 and V30-to-V23 converters.
Imports Marvin = DRADEVIO.bt.psa
Imports v2V23 = DRADEVIO.bt.psa.v2.DataObjectV23
Imports v2Plugin = DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Namespace v51toV23.UserAuth

    Public Class CAuthSetting

        Public Shared Function ConvertItem(ByVal source As v4.DataObjectV51.Device.UserAuth.CAuthSetting, ByRef dest As v2V23.Device.UserAuth.CAuthSetting, ByVal IsNeedTrack As Boolean) As v2V23.Device.UserAuth.CAuthSetting
            Dim R As v2V23.Device.UserAuth.CAuthSetting
            Dim T As v3.DataObjectV30.Device.UserAuth.CAuthSetting

            ' IsNeedTrack is used only by this first stage, and that stage gets Nothing as its
            ' destination, so T is a V30 intermediate separate from the caller's dest.
            T = v4.DataConvertV51.UnityToUnity.v51toV30.UserAuth.CAuthSetting.ConvertItem(source, Nothing, IsNeedTrack)

            ' dest is passed to the second stage exactly as received; unlike the weekly timer
            ' converter, this method creates no default object when dest is Nothing.
            R = v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CAuthSetting.ConvertItem(T, dest)

            Return R
        End Function

        Public Shared Function ConvertList(ByVal source As v4.DataObjectV51.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As v2V23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            Dim R As v2V23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            Dim T As v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            T = v4.DataConvertV51.UnityToUnity.v51toV30.UserAuth.CAuthSetting.ConvertList(source)
            R = v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CAuthSetting.ConvertList(T)

            Return R
        End Function

    End Class


End Namespace
