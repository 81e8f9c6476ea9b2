Namespace V23toV30.UserAuth
    ''' <summary>
    ''' CAuthSetting class
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CAuthSetting
        ''' <summary>
        ''' convert object
        ''' </summary>
        ''' <param name="source">object source</param>
        ''' <param name="dest">object</param>
        ''' <returns>object</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CAuthSetting, ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CAuthSetting) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CAuthSetting
            ' Unlike the V53 path, no monochrome flag is taken. The V23 to V30 step does not use
            ' one.
            Return v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertItem(source, dest)
        End Function
        ''' <summary>
        ''' convert List
        ''' </summary>
        ''' <param name="source">object source</param>
        ''' <param name="dest">object</param>
        ''' <returns>object </returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            ' Takes one Active Directory domain info object, not a collection. dest is by
            ' reference, so a replaced object reaches the caller.
            Return v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertList(source, dest)
        End Function
    End Class

End Namespace
