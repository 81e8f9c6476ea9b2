' Converts user-authentication settings and Active Directory domain info from v2.0 to v6.1.2. Each
' object runs through the v2.0 to v2.3, v2.3 to v3.0 and v3.0 to v6.1.2 converters in turn. Each
' stage's return value feeds the next, and the intermediate targets start as Nothing. The caller's
' dest and the monochrome flag are given only to the final stage.
Namespace V20toV612.UserAuth
    Public Class CAuthSetting

#Region "ログイン情報変換処理"

#Region "変換メソッド"

        ''' <summary>
        ''' 項目のコピー
        ''' </summary>
        Public Shared Function ConvertItem(source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CAuthSetting, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV612.Device.UserAuth.CAuthSetting, ByVal IsMonochrome As Boolean) As DRADEVIO.bt.psa.v4.DataObjectV612.Device.UserAuth.CAuthSetting
            Dim oSource As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CAuthSetting = source
            ' This local is a v2.3 object despite its name. It is Nothing so the first stage
            ' starts without an existing target.
            Dim oSourceInter As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CAuthSetting = Nothing
            Dim oMidResult As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CAuthSetting = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CAuthSetting.ConvertItem(oSource, oSourceInter)

            ' The v3.0 target starts as Nothing. The v2.3 to v3.0 result is taken from the return
            ' value.
            Dim oDestInter As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CAuthSetting = Nothing
            Dim oMidResult30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CAuthSetting = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertItem(oMidResult, oDestInter)
            ' IsMonochrome is passed only to this v3.0 to v6.1.2 stage. The caller's ByRef dest is
            ' also forwarded here and nowhere earlier.
            Return DRADEVIO.bt.psa.v4.DataConvertV612.UnityToUnity.V30toV612.UserAuth.CAuthSetting.ConvertItem(oMidResult30, dest, IsMonochrome)
        End Function


        ''' <summary>
        ''' v2.0  --> v6.1.2　変換
        ''' </summary>
        ''' <param name="source">コピー元（ADドメイン情報）</param>
        ''' <param name="dest">コピー先（ADドメイン情報）</param>
        ''' <returns>コピー先（ADドメイン情報）</returns>
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV612.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DRADEVIO.bt.psa.v4.DataObjectV612.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            ' This method converts a single CActiveDirectoryDomainInfo object, not a collection.
            ' It follows the same three-stage chain as ConvertItem.
            Dim oDomain As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = source
            Dim oDomainInter As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = Nothing
            Dim oMidResult As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CAuthSetting.ConvertList(oDomain, oDomainInter)

            Dim oDestInter As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = Nothing
            Dim oMidResult30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertList(oMidResult, oDestInter)
            ' The final stage gets the caller's dest, and its return value is passed back
            ' unchanged.
            Return DRADEVIO.bt.psa.v4.DataConvertV612.UnityToUnity.V30toV612.UserAuth.CAuthSetting.ConvertList(oMidResult30, dest)
        End Function

#End Region

#End Region
    End Class
End Namespace
