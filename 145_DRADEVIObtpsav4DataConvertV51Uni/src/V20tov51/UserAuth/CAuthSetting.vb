' Converts user authentication settings and Active Directory domain info from v2.0 to v5.1 by
' calling the v2.0 to v2.3, v2.3 to v3.0 and v3.0 to v5.1 converters one after another, keeping
' each intermediate result in a local. Each inner stage gets its own working variable set to
' Nothing, and only the caller's dest reaches the v5.1 stage. ConvertItem then applies UpdateItem
' from the AllToV51Monochrom converter to the finished result.
Namespace V20tov51.UserAuth
Public Class CAuthSetting

#Region "Convert"

    ''' <summary>
    ''' 認証設定情報に対する、データの変換を行います。
    ''' </summary>
    ''' <param name="source">認証設定情報</param>
    ''' <param name="dest">作業用認証設定情報</param>
    ''' <returns>変換された認証設定情報</returns>
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CAuthSetting, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV51.Device.UserAuth.CAuthSetting) As DRADEVIO.bt.psa.v4.DataObjectV51.Device.UserAuth.CAuthSetting

        ' recvV23 is only the working argument of the v2.3 stage. retV23, the stage's return, is
        ' what the v3.0 stage receives.
        Dim recvV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CAuthSetting = Nothing
        Dim retV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CAuthSetting = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CAuthSetting.ConvertItem(source, recvV23)

        Dim recvV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CAuthSetting = Nothing
        Dim retV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CAuthSetting = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertItem(retV23, recvV30)

        ' The return value of this call is ignored and the method returns dest, so the result is
        ' whatever this stage leaves in dest.
        Call DRADEVIO.bt.psa.v4.DataConvertV51.UnityToUnity.V30tov51.UserAuth.CAuthSetting.ConvertItem(retV30, dest)

        ' Runs after the v5.1 stage so that it acts on the converted dest.
        Call v4.DataConvertV51.UnityToUnity.AllToV51Monochrom.UserAuth.CAuthSetting.UpdateItem(dest)

        Return dest
    End Function

    ''' <summary>
    ''' Active Directoryドメイン情報に対する、データの変換を行います。
    ''' </summary>
    ''' <param name="source">Active Directoryドメイン情報</param>
    ''' <param name="dest">作業用Active Directoryドメイン情報</param>
    ''' <returns>変換されたActive Directoryドメイン情報</returns>
    Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV51.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DRADEVIO.bt.psa.v4.DataObjectV51.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

        Dim recvV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = Nothing
        Dim retV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CAuthSetting.ConvertList(source, recvV23)

        Dim recvV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = Nothing
        Dim retV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertList(retV23, recvV30)

        ' Unlike ConvertItem, no UpdateItem step follows, and the return value of the v5.1 stage
        ' is returned directly.
        Return DRADEVIO.bt.psa.v4.DataConvertV51.UnityToUnity.V30tov51.UserAuth.CAuthSetting.ConvertList(retV30, dest)
    End Function

#End Region

End Class
End Namespace
