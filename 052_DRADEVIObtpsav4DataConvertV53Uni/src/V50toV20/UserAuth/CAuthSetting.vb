Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter
Imports DatObj = DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth
Imports DatObjP = DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter
Imports DatObjV23 = DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth
Imports DatObjV23P = DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter
Namespace V50toV20.UserAuth
Public Class CAuthSetting

#Region "<< Declare >>"
#Region "From V5.0"
    ''' Control<summary>
    ''' V2.0変換
    ''' </summary>
    ''' <param name="source">変換元</param>
    ''' <param name="dest">変換先</param>
    ''' <returns>変換先(戻り)</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CAuthSetting, ByRef dest As DatObj.CAuthSetting, ByVal IsNeedTrack As Boolean) As DatObj.CAuthSetting
        ' Nothing is given as the destination here and in the next step, so the V3.0 and V2.3
        ' results exist only as locals. IsNeedTrack is passed to this first stage only.
        Dim V30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CAuthSetting = DRADEVIO.bt.psa.v4.DataConvertV53.UnityToUnity.V50toV30.UserAuth.CAuthSetting.ConvertItem(source, Nothing, IsNeedTrack)
        Dim V23 As DatObjV23.CAuthSetting = DRADEVIO.bt.psa.v4.DataConvertV53.UnityToUnity.V30toV23.UserAuth.CAuthSetting.ConvertItem(V30, Nothing)

        ' Only the caller's dest reaches the final V2.3 to V2.0 stage, and that stage's result is
        ' what is returned.
        Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CAuthSetting.ConvertItem(V23, dest)
    End Function

    ''' Control<summary>
    ''' V2.0変換
    ''' </summary>
    ''' <param name="source">変換元</param>
    ''' <returns>変換先(戻り)</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertList(ByVal source As CActiveDirectoryDomainInfo) As DatObjP.CActiveDirectoryDomainInfo
        ' The two first stages are nested, so the V3.0 domain entry is never kept in a variable
        ' before becoming V2.3.
        Dim V23 As DatObjV23P.CActiveDirectoryDomainInfo = DRADEVIO.bt.psa.v4.DataConvertV53.UnityToUnity.V30toV23.UserAuth.CAuthSetting.ConvertList(DRADEVIO.bt.psa.v4.DataConvertV53.UnityToUnity.V50toV30.UserAuth.CAuthSetting.ConvertList(source))

        Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CAuthSetting.ConvertList(V23)
    End Function

#End Region
#End Region

End Class
End Namespace
