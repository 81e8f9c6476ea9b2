' Converts V20 user-authentication data to EmPPh10 in two steps. Each method passes the V20 object
' to the matching V20-to-V30 converter, then gives the V30 result to the V30-to-EmPPh10 converter
' of the same class name and returns that. All field mappings, defaults and collection handling
' come from those two converters, so a change to either one changes this output.
Imports DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V20toV30.UserAuth
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth

Namespace UnityToEmP.V20toEmPPh10.UserAuth

    ''' <summary>
    ''' 認証設定変換クラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CAuthSetting

        ''' <summary>
        ''' 認証設定変換処理
        ''' </summary>
        ''' <param name="src">変換元認証設定V20</param>
        ''' <param name="dst">変換先認証設定EmPPh10</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal src As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CAuthSetting, ByRef dst As DRADEVIO.bt.psa.v3.DataObjectEmPPh10.Device.UserAuth.CAuthSetting) As DRADEVIO.bt.psa.v3.DataObjectEmPPh10.Device.UserAuth.CAuthSetting

            ' dst is ByRef here and in V30toEmPPh10.CAuthSetting.ConvertItem. When the caller
            ' passes Nothing, the settings object created there is written back to the caller's
            ' variable as well as returned.
            Dim iEmPPh10 As DRADEVIO.bt.psa.v3.DataObjectEmPPh10.Device.UserAuth.CAuthSetting
            ' Nothing is given as the V30 target, so no V30 object from the caller is reused; the
            ' V30 value only exists between the two steps.
            Dim iV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CAuthSetting = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V20toV30.UserAuth.CAuthSetting.ConvertItem(src, Nothing)

            iEmPPh10 = V30toEmPPh10.UserAuth.CAuthSetting.ConvertItem(iV30, dst)

            Return iEmPPh10

        End Function

    End Class


    Public Class CTrack

        Public Shared Function CreateCollection(ByVal srcList As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfoCollection, ByVal strMyAuthType As String) As DataObjectEmPPh10.Device.UserAuth.CTrackInfoCollection

            Dim iV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V20toV30.UserAuth.CTrack.CreateCollection(srcList)
            ' strMyAuthType is not used in the first step and only reaches the V30-to-EmPPh10
            ' step, where "Pass" takes each track's Name from TrackInfo.
            Dim iEmPPh10 As DRADEVIO.bt.psa.v3.DataObjectEmPPh10.Device.UserAuth.CTrackInfoCollection = V30toEmPPh10.UserAuth.CTrack.CreateCollection(iV30, strMyAuthType)

            Return iEmPPh10

        End Function

    End Class

    Public Class CUser

        Public Shared Function CreateCollection(ByVal srcList As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfoCollection) As DataObjectEmPPh10.Device.UserAuth.CUserInfoCollection

            Dim iV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfoCollection = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V20toV30.UserAuth.CUser.CreateCollection(srcList)
            Dim iEmPPh10 As DRADEVIO.bt.psa.v3.DataObjectEmPPh10.Device.UserAuth.CUserInfoCollection = V30toEmPPh10.UserAuth.CUser.CreateCollection(iV30)

            Return iEmPPh10

        End Function

        Public Shared Function ConvertItem(ByVal src As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfo, ByVal dst As DataObjectEmPPh10.Device.UserAuth.CUserInfo) As DataObjectEmPPh10.Device.UserAuth.CUserInfo

            Dim iV30 As CUserInfo = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V20toV30.UserAuth.CUser.ConvertItem(src, Nothing)
            ' Here dst is ByVal. A supplied object is filled in place, but a Nothing dst stays
            ' Nothing for the caller, so the new user is only reachable through the return value.
            Dim iEmPPh10 As DataObjectEmPPh10.Device.UserAuth.CUserInfo = V30toEmPPh10.UserAuth.CUser.ConvertItem(iV30, dst)

            Return iEmPPh10

        End Function

    End Class

End Namespace
