' Converts user-authentication settings from the V53 data objects to the V23 data objects in two
' hops through V30. The V53-to-V30 converter first builds an intermediate object, and the
' V30-to-V23 converter then fills and returns the final one. Neither method maps fields itself, so
' any change to what gets copied belongs in the two underlying converters.
Imports CTDataObj = DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth
Imports CPDataConv = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth
Imports CPDataObj = DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth
Imports CDataConv = DRADEVIO.bt.psa.v4.DataConvertV64.UnityToUnity.V53toV30.UserAuth
Imports CDataObj = DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth

Namespace V53toV23.UserAuth
''' <summary>
''' 認証設定クラス
''' </summary>
''' <remarks></remarks>
Public Class CAuthSetting

    ''' <summary>
    ''' 認証設定をコピーする
    ''' </summary>
    ''' <param name="source">コピー元</param>
    ''' <param name="dest">コピー先</param>
    ''' <param name="IsNeedTrack">値の変更履歴を保持するか？</param>
    ''' <returns>コピー先</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem(ByVal source As CDataObj.CAuthSetting, ByRef dest As CTDataObj.CAuthSetting, ByVal IsNeedTrack As Boolean) As CTDataObj.CAuthSetting
        Dim wDest As CPDataObj.CAuthSetting
        ' Nothing is passed as the V30 destination, so the intermediate is whatever this hop
        ' returns. IsNeedTrack takes effect only in this hop, because the second call does not
        ' receive it.
        wDest = CDataConv.CAuthSetting.ConvertItem(source, Nothing, IsNeedTrack)
        Return CPDataConv.CAuthSetting.ConvertItem(wDest, dest)
    End Function

    ''' <summary>
    ''' Active Directoryドメイン情報の設定をコピーする
    ''' </summary>
    ''' <param name="source">コピー元</param>
    ''' <returns>コピー先</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertList(ByVal source As CDataObj.Parameter.CActiveDirectoryDomainInfo) As CTDataObj.Parameter.CActiveDirectoryDomainInfo
        Dim wDest As CPDataObj.Parameter.CActiveDirectoryDomainInfo
        ' The domain info goes through the same two hops without a destination argument, so the
        ' caller gets only the second hop's returned object.
        wDest = CDataConv.CAuthSetting.ConvertList(source)
        Return CPDataConv.CAuthSetting.ConvertList(wDest)
    End Function

End Class
End Namespace
