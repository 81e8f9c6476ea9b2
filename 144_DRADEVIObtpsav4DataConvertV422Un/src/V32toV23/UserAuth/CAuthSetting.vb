' Converts personal-authentication settings from V32 to V23 through the V32toV30 and V30toV23
' converters of DataConvertV422. ConvertItem converts the whole setting and gives the caller's
' dest only to the second hop. ConvertList converts the Active Directory domain information
' parameter by itself.
Imports DataObjectV32=DRADEVIO.bt.psa.v3.DataObjectV32
Imports DataObjectV30=DRADEVIO.bt.psa.v3.DataObjectV30
Imports DataObjectV23=DRADEVIO.bt.psa.v2.DataObjectV23
Imports DataObjectV20=DRADEVIO.bt.psa.v2.DataObject
Imports DataConvertV422=DRADEVIO.bt.psa.v4.DataConvertV422

Namespace V32toV23.UserAuth
''' <summary>
''' 個人認証設定
''' </summary>
''' <remarks></remarks>
Public Class CAuthSetting

    ''' <summary>
    ''' 個人認証設定
    ''' </summary>
    ''' <param name="source"></param>
    ''' <param name="dest"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem( _
        ByVal source As DataObjectV32.Device.UserAuth.CAuthSetting, _
        ByRef dest As DataObjectV23.Device.UserAuth.CAuthSetting) _
        As DataObjectV23.Device.UserAuth.CAuthSetting

        '１．V30の構造に変換する
        Dim V30AuthSetting As DataObjectV30.Device.UserAuth.CAuthSetting = _
                DataConvertV422.UnityToUnity.V32toV30.UserAuth.CAuthSetting.ConvertItem(source, Nothing)
        '2.V23の構造に変換する
        Return DataConvertV422.UnityToUnity.V30toV23.UserAuth.CAuthSetting.ConvertItem(V30AuthSetting, dest)

    End Function

    ''' <summary>
    ''' No destination is accepted. The V30 intermediate goes straight into the V30toV23
    ''' ConvertList, and that converter's return value is the result.
    ''' </summary>
    Public Shared Function ConvertList( _
            ByVal source As DataObjectV32.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) _
            As DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

        '１．V30の構造に変換する
        Dim V30Item As DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = _
                DataConvertV422.UnityToUnity.V32toV30.UserAuth.CAuthSetting.ConvertList(source)
        Return DataConvertV422.UnityToUnity.V30toV23.UserAuth.CAuthSetting.ConvertList(V30Item)

    End Function

End Class
End Namespace
