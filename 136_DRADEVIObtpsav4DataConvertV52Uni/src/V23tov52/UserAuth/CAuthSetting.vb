' Converts user-authentication settings and Active Directory domain information from V23 to V52.
' Each method sends the V23 object through the V23-to-V30 converter with no V30 destination. It
' then passes that result and the caller's V52 destination to the V30-to-V52 converter and returns
' what that converter returns. Nothing is kept between calls.
Namespace V23tov52.UserAuth
    ''' <summary>
    ''' ユーザー認証関連を変換するクラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CAuthSetting

        ''' <summary>
        ''' ユーザー認証関連をコピーする
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換先</param>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CAuthSetting, _
                                           ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.CAuthSetting) _
                                        As DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.CAuthSetting

            Dim d As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CAuthSetting = source
            Dim tmpAuthSetting As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CAuthSetting
            Dim ReturnList As DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.CAuthSetting
            ' Nothing here means the first stage starts from no existing V30 object; its return
            ' value is what gets converted onward.
            Dim tmpParam As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CAuthSetting = Nothing

            tmpAuthSetting = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertItem(d, tmpParam)
            ' dest is forwarded as given. This method does not read it, so whether it is filled or
            ' replaced depends only on the V52 stage.
            ReturnList = DRADEVIO.bt.psa.v4.DataConvertV52.UnityToUnity.V30tov52.UserAuth.CAuthSetting.ConvertItem(tmpAuthSetting, dest)

            Return (ReturnList)

        End Function

        ''' <summary>
        ''' リストコピー
        ''' </summary>
        ''' <param name="source">変換元リストデータ</param>
        ''' <param name="dest">変換先リストデータ</param>
        ''' <returns>変換先リストデータ</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, _
                                           ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) _
                                           As DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            Dim d As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = source
            Dim tmpAuthSetting As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            Dim ReturnList As DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            ' Despite the method's name, the value converted is a single domain-info object, and
            ' the first stage again gets no V30 destination.
            Dim tmpParam As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = Nothing

            tmpAuthSetting = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertList(d, tmpParam)
            ' The V52 domain info returned by the second stage is returned unchanged.
            ReturnList = DRADEVIO.bt.psa.v4.DataConvertV52.UnityToUnity.V30tov52.UserAuth.CAuthSetting.ConvertList(tmpAuthSetting, dest)

            Return (ReturnList)

        End Function

    End Class
End Namespace
