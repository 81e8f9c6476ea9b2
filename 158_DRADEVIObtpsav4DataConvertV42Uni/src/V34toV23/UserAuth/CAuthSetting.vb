' Converts CyberOffice authentication settings and Active Directory domain info from V34 to V23 in
' two hops: first to the V30 model, then from V30 to V23, reusing the existing converter for each
' step. The V30 object is only an intermediate and is never returned.
Imports DataObjectV34 = DRADEVIO.bt.psa.v4.DataObjectV34
Imports Version30 = DRADEVIO.bt.psa.v3
Imports Version23 = DRADEVIO.bt.psa.v2

Namespace V34toV23.UserAuth
''' <summary>
''' CyberOffice用のAuthSettingクラスをV34からV23に変換する
''' </summary>
''' <remarks></remarks>
Public Class CAuthSetting
    ''' <summary>
    ''' AuthSettingクラスの生成
    ''' </summary>
    ''' <remarks></remarks>
    Public Overloads Shared Function ConvertItem(ByVal source As DataObjectV34.Device.UserAuth.CAuthSetting, _
                                        ByRef dest As Version23.DataObjectV23.Device.UserAuth.CAuthSetting _
                                       ) As Version23.DataObjectV23.Device.UserAuth.CAuthSetting

        ' Passing Nothing gives the first hop no existing V30 object to fill; only the second hop
        ' receives the caller's dest.
        Dim v30 As Version30.DataObjectV30.Device.UserAuth.CAuthSetting = V34toV30.UserAuth.CAuthSetting.ConvertItem(source, Nothing)
        ConvertItem = V30toV23.UserAuth.CAuthSetting.ConvertItem(v30, dest)
    End Function
    Public Shared Function ConvertList(ByVal source As DataObjectV34.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo _
                                      ) As Version23.DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

        Dim v30 As Version30.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        v30 = V34toV30.UserAuth.CAuthSetting.ConvertList(source)

        ConvertList = V30toV23.UserAuth.CAuthSetting.ConvertList(v30)
    End Function
End Class
End Namespace
