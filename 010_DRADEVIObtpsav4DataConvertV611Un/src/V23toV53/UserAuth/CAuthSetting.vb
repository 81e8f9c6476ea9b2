Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common

Namespace V23toV53.UserAuth

    Public Class CAuthSetting

        ''' <summary>
        ''' AuthSetting
        ''' </summary>
        ''' <param name="source">取得元</param>
        ''' <param name="dest">取得先</param>
        ''' <returns></returns>
        ''' <remarks></remarks>

        Public Shared Function ConvertItem(ByVal source As v2.DataObjectV23.Device.UserAuth.CAuthSetting, ByRef dest As v4.DataObjectV53.Device.UserAuth.CAuthSetting, _
                                           ByVal IsMonochrom As Boolean) As v4.DataObjectV53.Device.UserAuth.CAuthSetting


            ' IsMonochrom is not passed to stage one; only the v4 ConvertItem receives it.
            Dim temp = v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertItem(source, Nothing)

            Return v4.DataConvertV611.UnityToUnity.V30toV53.UserAuth.CAuthSetting.ConvertItem(temp, dest, IsMonochrom)

        End Function


        ''' <summary>
        ''' ActiveDirectoryDomainInfoCollection
        ''' </summary>
        ''' <param name="source">取得元</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal source As v2.DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, ByRef dest As v4.DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As v4.DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo


            ' Works like ConvertItem but has no monochrome flag, and it handles one domain info
            ' object rather than a collection.
            Dim temp = v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertList(source, Nothing)

            Return v4.DataConvertV611.UnityToUnity.V30toV53.UserAuth.CAuthSetting.ConvertList(temp, dest)

        End Function


    End Class

End Namespace
