' Converts v2 user-authentication settings and Active Directory domain information to V611 by
' passing each object through the V20-to-V23, V23-to-V30 and V30-to-V611 converters in that order.
' Intermediate V23 and V30 objects are created per call, and only the final stage receives the
' caller's destination.
Imports System
Imports DRADEVIO.bt.psa.v4.DataObjectV611.Device.UserAuth

Namespace V20toV611.UserAuth
''' <summary>
''' ユーザー認証設定変換
''' </summary>
Public Class CAuthSetting
#Region "Publicメソッド"
    ''' <summary>
    ''' ユーザー認証設定を変換する。
    ''' </summary>
    ''' <param name="source">変換前データ</param>
    ''' <param name="dest">変換後データ</param>
    ''' <returns>変換後データ</returns>
    Public Shared Function ConvertItem(ByVal source As v2.DataObject.Device.UserAuth.CAuthSetting, _
                                        ByRef dest As DataObjectV611.Device.UserAuth.CAuthSetting, ByVal IsMonochrome As Boolean) As DataObjectV611.Device.UserAuth.CAuthSetting
        Dim tmpSorce = CType(source, v2.DataObject.Device.UserAuth.CAuthSetting)
        Dim tmpV23 = CType(Nothing, v2.DataObjectV23.Device.UserAuth.CAuthSetting)

        tmpV23 = v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CAuthSetting.ConvertItem(tmpSorce, tmpV23)

        Dim tmpV30 = CType(Nothing, v3.DataObjectV30.Device.UserAuth.CAuthSetting)
        tmpV30 = v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertItem(tmpV23, tmpV30)

        ' IsMonochrome reaches only the V30-to-V611 stage; the earlier hops take no such flag.
        Return DataConvertV611.UnityToUnity.V30toV611.UserAuth.CAuthSetting.ConvertItem(tmpV30, dest, IsMonochrome)
    End Function

    ''' <summary>
    ''' Despite its name, this converts a single domain-info object rather than a collection, using
    ''' the same three-hop chain as ConvertItem and returning the final stage's result.
    ''' </summary>
    Public Shared Function ConvertList(ByVal source As v2.DataObject.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, ByRef dest As DataObjectV611.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV611.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        Dim tmpSorce = CType(source, v2.DataObject.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo)
        Dim tmpV23 = CType(Nothing, v2.DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo)

        ' The V23 holder is Nothing going in; the hop's return value is what carries on to the
        ' next stage.
        tmpV23 = v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CAuthSetting.ConvertList(tmpSorce, tmpV23)

        Dim tmpV30 = CType(Nothing, v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo)
        tmpV30 = v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertList(tmpV23, tmpV30)

        Return DataConvertV611.UnityToUnity.V30toV611.UserAuth.CAuthSetting.ConvertList(tmpV30, dest)
    End Function
#End Region

End Class
End Namespace
