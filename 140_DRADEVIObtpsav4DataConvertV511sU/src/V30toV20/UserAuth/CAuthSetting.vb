Imports DRADEVIO.bt.psa.v2.DataObject

Namespace V30toV20.UserAuth

''' <summary>
''' Provides methods to convert CAuthSetting data objects to V2.0 format.
''' </summary>
Public Class CAuthSetting

#Region "AuthSetting"
    ''' <summary>Converts the data from V3.0 to V2.0 format of a single CAuthSetting item.</summary>
    ''' <param name="source">The V3.0 item to convert.</param>
    ''' <param name="dest">The converted V2.0 item</param>
    ''' <returns>The converted V2.0 item</returns>
    Public Shared Function ConvertItem(ByVal source As v3.DataObjectV30.Device.UserAuth.CAuthSetting, ByRef dest As Device.UserAuth.CAuthSetting) As Device.UserAuth.CAuthSetting
        Dim destParam As v2.DataObjectV23.Device.UserAuth.CAuthSetting

        ' The V2.3 step gets Nothing. dest is a V2.0 object, passed only to the final step, whose
        ' return value is the result.
        destParam = V30toV23.UserAuth.CAuthSetting.ConvertItem(source, Nothing)
        Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CAuthSetting.ConvertItem(destParam, dest)
    End Function
#End Region

#Region "List"
    ''' <summary>Converts the data from V3.0 to V2.0 format of a single CActiveDirectoryDomainInfo item.</summary>
    ''' <param name="source">The V3.0 item to convert.</param>
    ''' <returns>The converted V2.0 item</returns>
    Public Shared Function ConvertList(ByVal source As v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        ' Despite the name, this takes one domain info item, not a list, and converts it V3.0 to
        ' V2.3 to V2.0.
        Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CAuthSetting.ConvertList(V30toV23.UserAuth.CAuthSetting.ConvertList(source))
    End Function
#End Region

End Class
End Namespace
