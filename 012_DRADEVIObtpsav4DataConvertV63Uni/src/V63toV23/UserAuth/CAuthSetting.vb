' Converts user authentication settings, and single Active Directory domain info objects, from the
' V63 model to V23 in two stages. The first stage converts V63 to V30 with the V4 converter, and
' the second converts V30 to V23 with the V3 converter.
Imports System
Namespace V63toV23.UserAuth
Public Class CAuthSetting
    Public Shared Function ConvertItem(ByVal source As V4.DataObjectV63.Device.UserAuth.CAuthSetting, ByRef dest As V2.DataObjectV23.Device.UserAuth.CAuthSetting, ByVal IsNeedTrack As Boolean) As V2.DataObjectV23.Device.UserAuth.CAuthSetting
        Dim oObjectV63 As V4.DataObjectV63.Device.UserAuth.CAuthSetting = source
        Dim oObjectV30 As V3.DataObjectV30.Device.UserAuth.CAuthSetting
        ' IsNeedTrack goes only to the first stage, and Nothing is its destination, so the V30
        ' object is whatever that call returns.
        oObjectV30 = V4.DataConvertV63.UnityToUnity.V63toV30.UserAuth.CAuthSetting.ConvertItem(oObjectV63, Nothing, IsNeedTrack)
        ' Assigning to the ByRef dest lets the caller's variable see the result as well.
        dest = V3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CAuthSetting.ConvertItem(oObjectV30, dest)
        Return dest
    End Function

    ''' <param name="source">変換元</param>
    Public Shared Function ConvertList(ByVal source As V4.DataObjectV63.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As V2.DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        Dim oObjectV30 As V3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        Dim oObjectV23 As V2.DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        oObjectV30 = V4.DataConvertV63.UnityToUnity.V63toV30.UserAuth.CAuthSetting.ConvertList(source)
        oObjectV23 = V3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CAuthSetting.ConvertList(oObjectV30)
        Return oObjectV23
    End Function
End Class
End Namespace
