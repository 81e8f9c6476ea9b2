' Converts user-authentication settings and Active Directory domain information from the v2 model
' to V401. Each conversion is a single call to the V20toV401 CAuthSetting converter of
' DataConvertV401. Both methods take a ByRef destination and return the converter's result
' unchanged, and the class keeps no state between calls.
Imports DRADEVIO.bt.psa.v4.DataObjectV401
Imports DRADEVIO.bt.psa.v2.DataObject


Namespace V20toV401.UserAuth
    Public Class CAuthSetting

        ''' <summary>AuthSetting項目</summary>
        ''' <param name="source">DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CAuthSetting</param>
        ''' <param name="dest">更新後項目</param>
        ''' <returns>DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.CAuthSetting</returns>
        ''' <remarks></remarks>
        ''' <history>        
        ''' No.    日付          Name   Comment 
        ''' --------------------------------------------------------------------
        ''' 001    2011-01-05    PSA    CH21対応
        ''' </history>
        Public Overloads Shared Function ConvertItem(source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CAuthSetting,
                                                ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.CAuthSetting _
                                                ) As DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.CAuthSetting
            ' dest is forwarded as is, so any object the converter assigns to it is seen by the
            ' caller. The same result is also the return value, Nothing included.
            Dim result As DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.CAuthSetting _
            = DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V20toV401.UserAuth.CAuthSetting.ConvertItem(source, dest)
            Return result
        End Function


        ''' <summary>
        ''' ActiveDirectoryドメイン情報変換
        ''' </summary>
        ''' <param name="source">更新前</param>
        ''' <param name="dest">更新後項目</param>
        ''' <returns>更新後（ActiveDirectoryドメイン情報）</returns>
        ''' <history>
        ''' No.    日付         Name   Comment
        ''' --------------------------------------------------------------------
        ''' 001    2011-01-05    PSA    CH21対応
        ''' </history>
        Public Overloads Shared Function ConvertList(source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            ' Although this is a list method, it takes a destination. That destination is ByRef
            ' and is forwarded the same way as in ConvertItem, and the converter's result is
            ' returned without checks.
            Dim res As DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V20toV401.UserAuth.CAuthSetting.ConvertList(source, dest)
            Return res
        End Function

    End Class
End Namespace
