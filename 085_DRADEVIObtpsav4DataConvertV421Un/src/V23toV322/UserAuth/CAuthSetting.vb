' Converts user authentication settings and Active Directory domain info from V23 to V322 by
' chaining the imported V23toV40 converter with the V40toV322 converter. Both methods keep the V40
' object local to the call and share no state.
Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataConvertV421.UnityToUnity.V23toV40.UserAuth
Namespace V23toV322.UserAuth
Public Class CAuthSetting

    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2. _
        DataObjectV23.Device.UserAuth.CAuthSetting, ByRef dest As DRADEVIO.bt. _
        psa.v4.DataObjectV322.Device.UserAuth.CAuthSetting) As DRADEVIO.bt. _
        psa.v4.DataObjectV322.Device.UserAuth.CAuthSetting

        Dim sv As v2.DataObjectV23.Device.UserAuth.CAuthSetting = source

        ' The first hop starts from a Nothing destination, so the V40 object used next is the one
        ' that hop returns.
        Dim desttmp As v4.DataObjectV40.Device.UserAuth.CAuthSetting = Nothing

        Dim result As v4.DataObjectV40.Device.UserAuth.CAuthSetting = _
            V23toV40.UserAuth.CAuthSetting.ConvertItem(sv, desttmp)

        ' Only the second hop receives the caller's dest, and its return value is what this method
        ' returns.
        Dim returnValue As v4.DataObjectV322.Device.UserAuth.CAuthSetting = _
            V40toV322.UserAuth.CAuthSetting.ConvertItem(result, dest)
      
        Return returnValue
    End Function

    Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v2. _
        DataObjectV23.Device.UserAuth.Parameter. _
        CActiveDirectoryDomainInfo, ByRef dest As DRADEVIO.bt. _
        psa.v4.DataObjectV322.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) _
        As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter. _
        CActiveDirectoryDomainInfo

        Dim sv As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter. _
            CActiveDirectoryDomainInfo = source
        Dim desttmp As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter. _
            CActiveDirectoryDomainInfo = Nothing
        ' ConvertList handles a single CActiveDirectoryDomainInfo object, not a collection. It
        ' uses the ConvertList methods of both stages with the same Nothing-then-dest pattern as
        ' ConvertItem.
        Dim result As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter. _
            CActiveDirectoryDomainInfo = V23toV40.UserAuth.CAuthSetting.ConvertList( _
            sv, desttmp)
        Dim returnValue As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth. _
            Parameter.CActiveDirectoryDomainInfo = V40toV322.UserAuth. _
            CAuthSetting.ConvertList(result, dest)
    
        Return returnValue

    End Function

End Class
End Namespace
