' Converts V53 authentication settings and Active Directory domain info into their V23 forms in
' two hops: each method first calls the V53toV30 converter, then passes that V30 result to the
' V30toV23 converter and returns what it gives back.
Imports DRADEVIO.bt.psa
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v3

Namespace V53toV23.UserAuth
''' <summary>
''' 認証情報設定クラス
''' </summary>
Public Class CAuthSetting

#Region "ConvertItem"

    Public Shared Function ConvertItem(ByVal source As DataObjectV53.Device.UserAuth.CAuthSetting, ByRef dest As DataObjectV23.Device.UserAuth.CAuthSetting, ByVal IsNeedTrack As Boolean) As DataObjectV23.Device.UserAuth.CAuthSetting

        Dim destV30 As DataObjectV30.Device.UserAuth.CAuthSetting = Nothing
        ' IsNeedTrack reaches only this first hop; the V30toV23 step is not given it.
        destV30 = V53toV30.UserAuth.CAuthSetting.ConvertItem(source, destV30, IsNeedTrack)

        Return DataConvertV30.UnityToUnity.V30toV23.UserAuth.CAuthSetting.ConvertItem(destV30, dest)

    End Function

#End Region

#Region "ConvertList"

    Public Shared Function ConvertList(ByVal source As DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        Dim destV30 As DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = V53toV30.UserAuth.CAuthSetting.ConvertList(source)
        Return DataConvertV30.UnityToUnity.V30toV23.UserAuth.CAuthSetting.ConvertList(destV30)
    End Function

#End Region

End Class
End Namespace
