' Converts user authentication settings and Active Directory domain info from V32 data objects to
' V23 ones in two steps, V32 to V30 and then V30 to V23, handing each step to the matching
' converter class. The class keeps no state; the V30 object lives only as a local passed from the
' first step to the second.
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v3


Namespace V32toV23.UserAuth
Public Class CAuthSetting

    ''' <summary>
    ''' アイテムを変換
    ''' </summary>
    Public Overloads Shared Function ConvertItem(ByVal source As DataObjectV32.Device.UserAuth.CAuthSetting, ByRef dest As DataObjectV23.Device.UserAuth.CAuthSetting) As DataObjectV23.Device.UserAuth.CAuthSetting
        Dim workV30 As DataObjectV30.Device.UserAuth.CAuthSetting = Nothing
        Dim destV30 As DataObjectV30.Device.UserAuth.CAuthSetting
        ' The value returned by the first step, not workV30, is what the V30toV23 step receives
        ' along with the caller's dest.
        destV30 = V32toV30.UserAuth.CAuthSetting.ConvertItem(source, workV30)
        ConvertItem = V30toV23.UserAuth.CAuthSetting.ConvertItem(destV30, dest)
    End Function

    ''' <summary>
    ''' アイテムを変換
    ''' </summary>
    Public Overloads Shared Function ConvertList(ByVal source As DataObjectV32.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

        Dim v30 As DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        v30 = V32toV30.UserAuth.CAuthSetting.ConvertList(source)
        ConvertList = V30toV23.UserAuth.CAuthSetting.ConvertList(v30)
    End Function

End Class

End Namespace
