' Converts authentication settings and Active Directory domain info from V30 to V20 in two stages,
' V30 to V23 and then V23 to V20. Each call builds its own intermediate object.
Imports DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V30toV23.UserAuth
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter

Namespace V30toV20.UserAuth
    Public Class CAuthSetting

        ''' <summary>
        ''' Convert item
        ''' </summary>
        ''' <param name="source">Source</param>
        ''' <param name="dest">Destination</param>
        ''' <returns>Destination</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CAuthSetting _
                                            , ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CAuthSetting _
                                            ) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CAuthSetting

            ' Nothing is passed as the first stage's destination, so the V23 object is the one
            ' that stage returns. It is used once and then dropped.
            Dim objSource As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CAuthSetting
            objSource = DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V30toV23.UserAuth.CAuthSetting.ConvertItem(source, Nothing)
            ' The caller's ByRef dest reaches only the second stage, and the method returns what
            ' that stage returns.
            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CAuthSetting.ConvertItem(objSource, dest)

        End Function

        ''' <summary>
        ''' Convert list
        ''' </summary>
        ''' <param name="source">Source</param>
        ''' <returns>Converted object</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo _
                                           ) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            ' The domain info goes through the same two stages with no destination at either, so
            ' both objects come from the converters' return values.
            Dim objSource As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            objSource = DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V30toV23.UserAuth.CAuthSetting.ConvertList(source)
            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CAuthSetting.ConvertList(objSource)

        End Function

    End Class
End Namespace
