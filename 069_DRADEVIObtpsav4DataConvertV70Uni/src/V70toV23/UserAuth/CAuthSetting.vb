' Converts V70 authentication settings and Active Directory domain info to V23 by chaining the
' V70-to-V30 and V30-to-V23 converters.
Imports CAuthSettingv70 = DRADEVIO.bt.psa.v4.DataObjectV70.Device.UserAuth.CAuthSetting
Imports CAuthSettingv23 = DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CAuthSetting
Imports UserListv70 = DRADEVIO.bt.psa.v4.DataObjectV70.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
Imports UserListv23 = DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo


Namespace V70toV23.UserAuth
    Public Class CAuthSetting

#Region "ConvertItem"
        Public Overloads Shared Function ConvertItem(ByVal source As CAuthSettingv70, ByRef dest As CAuthSettingv23, ByVal IsNeedTrack As Boolean) As CAuthSettingv23

            ' IsNeedTrack reaches only the first stage. The intermediate V30 object is built fresh
            ' from Nothing, and dest is passed only to the second stage.
            Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CAuthSetting.ConvertItem(DRADEVIO.bt.psa.v4.DataConvertV70.UnityToUnity.V70toV30.UserAuth.CAuthSetting.ConvertItem(source, Nothing, IsNeedTrack), dest)

        End Function
#End Region

#Region "Convert UserList"
        Public Overloads Shared Function ConvertList(ByVal source As UserListv70) As UserListv23

            ' The domain info passes through both stages with no target object supplied at either
            ' stage.
            Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CAuthSetting.ConvertList(DRADEVIO.bt.psa.v4.DataConvertV70.UnityToUnity.V70toV30.UserAuth.CAuthSetting.ConvertList(source))

        End Function
#End Region

    End Class

End Namespace
