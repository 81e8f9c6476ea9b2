' Converts user-authentication settings and Active Directory domain info from 4.1 to 2.3 by
' feeding the result of the 4.1-to-3.0 converter into the 3.0-to-2.3 converter. The 3.0 object in
' between exists only inside each call.
Imports DRADEVIO.bt.psa.v4.DataObjectV41
Imports CUserAuth41 = DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth
Imports CUserAuth41Param = DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.Parameter
Imports CUserAuth23 = DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth
Imports CUserAuth23Param = DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter
Imports CConv41to30 = DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V41toV30.UserAuth
Imports CConv30to23 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth


Namespace V41toV23.UserAuth
    ''' <summary>
    ''' 認証情報設定転送
    ''' </summary>
    Public Class CAuthSetting

        ' 認証情報設定
        Public Overloads Shared Function ConvertItem(ByVal source As CUserAuth41.CAuthSetting _
                                                  , ByRef dest As CUserAuth23.CAuthSetting) As CUserAuth23.CAuthSetting
            ' The first stage gets Nothing as its destination, so it has no existing object to
            ' fill; the caller's dest is handed only to the second stage.
            Return CConv30to23.CAuthSetting.ConvertItem(CConv41to30.CAuthSetting.ConvertItem(source, Nothing), dest)
        End Function


        ''' <summary>
        ''' ドメイン情報転送
        ''' </summary>
        ''' <param name="source">転送元</param>
        ''' <returns></returns>
        Public Overloads Shared Function ConvertList(ByVal source As CUserAuth41Param.CActiveDirectoryDomainInfo) As CUserAuth23Param.CActiveDirectoryDomainInfo
            Return CConv30to23.CAuthSetting.ConvertList(CConv41to30.CAuthSetting.ConvertList(source))
        End Function

    End Class
End Namespace
