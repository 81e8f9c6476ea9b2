' Converts V23 authentication settings and Active Directory domain info to V53 by passing each
' through the V23-to-V30 converter and then the V30-to-V53 converter. The monochrome flag given to
' ConvertItem is used only in the second stage, since the V23-to-V30 conversion takes no such
' argument. In both methods the first stage starts from a Nothing destination, and only the
' caller's dest goes to the V30-to-V53 call.
Imports DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth

Namespace V23toV53.UserAuth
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
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CAuthSetting, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CAuthSetting, ByVal IsMonochrom As Boolean) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CAuthSetting

            Dim sourceObj As v23.Device.UserAuth.CAuthSetting
            Dim destObj As v30.Device.UserAuth.CAuthSetting
            Dim objectnull As v30.Device.UserAuth.CAuthSetting = Nothing
            sourceObj = source
            ' Apart from dest and IsMonochrom, the V30 settings returned here are the only input
            ' to the second stage.
            destObj = v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertItem(sourceObj, objectnull)

            Return v4.DataConvertV63.UnityToUnity.V30toV53.UserAuth.CAuthSetting.ConvertItem(destObj, dest, IsMonochrom)

        End Function
        ''' <summary>
        ''' convert List
        ''' </summary>
        ''' <param name="source">object source</param>
        ''' <param name="dest">object</param>
        ''' <returns>object </returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            Dim sourceObj As v23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            Dim destObj As v30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            Dim objectnull As v30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = Nothing
            sourceObj = source
            ' Domain info follows the same order: the V30 result is built from source first, then
            ' the V53 object returned by the V30-to-V53 ConvertList is passed back.
            destObj = v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertList(sourceObj, objectnull)

            Return v4.DataConvertV63.UnityToUnity.V30toV53.UserAuth.CAuthSetting.ConvertList(destObj, dest)

        End Function
    End Class

End Namespace
