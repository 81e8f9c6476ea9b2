' Converts V23 user and track data to EmPPh10 by way of V30. Each method runs the V23-to-V30
' converter, passes its result to the V30-to-EmPPh10 converter of the same class name, and returns
' that object. The mapping rules all sit in the two converters it chains.
Imports DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth

Namespace UnityToEmP.V23toEmPPh10.UserAuth

    Public Class CTrack

        Public Shared Function CreateCollection(ByVal srcList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection, ByVal strMyAuthType As String) As DataObjectEmPPh10.Device.UserAuth.CTrackInfoCollection

            Dim iV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection(srcList)
            ' strMyAuthType skips the V23-to-V30 step and is used only in V30toEmPPh10, where the
            ' exact value "Pass" picks TrackInfo as each track's name.
            Dim iEmPPh10 As DRADEVIO.bt.psa.v3.DataObjectEmPPh10.Device.UserAuth.CTrackInfoCollection = V30toEmPPh10.UserAuth.CTrack.CreateCollection(iV30, strMyAuthType)

            Return iEmPPh10

        End Function

    End Class

    Public Class CUser

        Public Shared Function CreateCollection(ByVal srcList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfoCollection) As DataObjectEmPPh10.Device.UserAuth.CUserInfoCollection

            Dim iV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfoCollection = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection(srcList)
            Dim iEmPPh10 As DRADEVIO.bt.psa.v3.DataObjectEmPPh10.Device.UserAuth.CUserInfoCollection = V30toEmPPh10.UserAuth.CUser.CreateCollection(iV30)

            Return iEmPPh10

        End Function

        Public Shared Function ConvertItem(ByVal src As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfo, ByVal dst As DataObjectEmPPh10.Device.UserAuth.CUserInfo) As DataObjectEmPPh10.Device.UserAuth.CUserInfo

            Dim iV30 As CUserInfo = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertItem(src, Nothing)
            ' dst is ByVal, so a Nothing dst is not updated for the caller; the converted user is
            ' only reachable through the return value.
            Dim iEmPPh10 As DataObjectEmPPh10.Device.UserAuth.CUserInfo = V30toEmPPh10.UserAuth.CUser.ConvertItem(iV30, dst)

            Return iEmPPh10

        End Function

    End Class

End Namespace
