' Converts user authentication settings, and the Active Directory domain information they hold,
' from V20 to V401. Both methods forward the source and the ByRef dest to the same-named methods
' of the V20-to-V401 authentication setting converter in DataConvertV401, then return that
' converter's result.
Imports CONV2 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity
Imports DRADEVIO.bt.psa.v4.DataObjectV401

Namespace V20toV401.UserAuth
    ''' <summary>
    ''' PrivilegeSetクラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CAuthSetting

        ''' <summary>
        ''' 特権者設定データを変換する
        ''' </summary>
        ''' <param name="source">変換元の特権者設定データのリスト</param>
        ''' <param name="dest">変換先の特権者設定データのリスト</param>
        ''' <returns>変換後の特権者設定データのリスト</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CAuthSetting, _
                                                ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.CAuthSetting) _
                                                As DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.CAuthSetting

            ' Since dest is ByRef here and passed through, a reassignment inside the converter
            ' reaches the caller's variable.
            ConvertItem = DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V20toV401.UserAuth.CAuthSetting.ConvertItem(source, dest)

            ' The caller gets the converter's return value, which need not be the dest object.
            Return ConvertItem
        End Function

        ''' <summary>
        ''' ドメイン設定情報のリストのデータを変換する
        ''' </summary>
        ''' <param name="source">変換元のドメイン設定情報名称</param>
        ''' <param name="dest">変換先のドメイン設定情報名称</param>
        ''' <returns>戻り値(変換後のドメイン設定情報のリスト)</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, _
                                                ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) _
                                                As DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            ' This takes a single domain info object, not a collection, and forwards it together
            ' with dest to the converter's ConvertList.
            ConvertList = DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V20toV401.UserAuth.CAuthSetting.ConvertList(source, dest)

            Return ConvertList
        End Function

    End Class

End Namespace
