' Converts V32 user-authentication settings and Active Directory domain lists to the V20 format.
' Each object passes through the V32→V30, V30→V23 and V23→V20 converters in that order. Only the
' last step receives the caller's destination; the first two work on intermediate objects that are
' not kept.
Imports DataObject = DRADEVIO.bt.psa.v2.DataObject
Imports DataObjectV23 = DRADEVIO.bt.psa.v2.DataObjectV23
Imports DataObjectV30 = DRADEVIO.bt.psa.v3.DataObjectV30
Imports DataObjectV32 = DRADEVIO.bt.psa.v3.DataObjectV32
Imports V23toV20 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20

Namespace V32toV20.UserAuth
    ''' <summary>
    ''' 認証設定クラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CAuthSetting
        ''' <summary>
        ''' 機器情報の認証設定クラスをSC3020の機器情報の認証設定クラスの形式のデータに変換する
        ''' </summary>
        ''' <param name="source">変換元(DataObjectV32)</param>
        ''' <param name="dest">変換先(DataObject)</param>
        ''' <returns>変換先(DataObject)</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function ConvertItem( _
        ByVal source As DataObjectV32.Device.UserAuth.CAuthSetting, _
        ByRef dest As DataObject.Device.UserAuth.CAuthSetting) As DataObject.Device.UserAuth.CAuthSetting

            ' This starts as Nothing, so the V32→V30 converter supplies the intermediate object;
            ' the code then carries forward the returned value, not this variable.
            Dim destV30 As DataObjectV30.Device.UserAuth.CAuthSetting = Nothing
            Dim messageV32ToV30 As DataObjectV30.Device.UserAuth.CAuthSetting = _
            V32toV30.UserAuth.CAuthSetting.ConvertItem(source, destV30)
            Dim destV23 As DataObjectV23.Device.UserAuth.CAuthSetting = Nothing
            Dim messageV30ToV23 As DataObjectV23.Device.UserAuth.CAuthSetting = _
            V30toV23.UserAuth.CAuthSetting.ConvertItem(messageV32ToV30, destV23)

            ' The caller's dest goes only to this last step, and whatever the V23→V20 converter
            ' returns is handed back as it is.
            Return V23toV20.UserAuth.CAuthSetting.ConvertItem(messageV30ToV23, dest)

        End Function


        ''' <summary>
        ''' ActiveDirectoryドメイン情報リストをSC3020の機器情報の認証設定クラスのActiveDirectoryドメイン情報リストの形式のデータに変換する
        ''' </summary>
        ''' <param name="source">変換元(DataObjectV32)</param>
        ''' <returns>ActiveDirectoryドメイン情報リスト</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function ConvertList( _
        ByVal source As DataObjectV32.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo _
        ) As DataObject.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo


            ' Read inside out: V32→V30, then V30→V23, then V23→V20, with each stage's return value
            ' feeding the next.
            Return V23toV20.UserAuth.CAuthSetting.ConvertList( _
            V30toV23.UserAuth.CAuthSetting.ConvertList(V32toV30.UserAuth.CAuthSetting.ConvertList(source)))

        End Function

    End Class
End Namespace
