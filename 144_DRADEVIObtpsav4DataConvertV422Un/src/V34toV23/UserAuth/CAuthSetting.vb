' Converts V34 authentication settings and Active Directory domain info down to V23, first through
' the V34-to-V30 converter of DataConvertV422 and then through the V30-to-V23 one. No state is
' kept between calls.
Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter

Namespace V34toV23.UserAuth

    Public Class CAuthSetting

        Public Shared Function ConvertItem( _
                ByVal source As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.CAuthSetting, _
                ByRef dest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CAuthSetting) _
            As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CAuthSetting

            Dim sourceTemp As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.CAuthSetting = source
            Dim destTemp As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CAuthSetting

            Dim sourceInternal As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CAuthSetting = Nothing
            Dim destInternal As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CAuthSetting = Nothing

            ' destInternal is Nothing, so the V30 object used next is the one this stage returns.
            sourceInternal = DataConvertV422.UnityToUnity.V34toV30.UserAuth.CAuthSetting.ConvertItem(sourceTemp, destInternal)
            ' The caller's ByRef dest goes only to this last stage, and a Nothing dest is passed
            ' on as it is.
            destTemp = DataConvertV422.UnityToUnity.V30toV23.UserAuth.CAuthSetting.ConvertItem(sourceInternal, dest)

            Return destTemp

        End Function

        ''' <summary>
        ''' Converts a single domain info value, not a collection, in two stages. The V30 value in
        ''' between is not kept.
        ''' </summary>
        Public Shared Function ConvertList( _
                ByVal source As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) _
                           As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            Dim destList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            Dim intermediate As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            intermediate = DataConvertV422.UnityToUnity.V34toV30.UserAuth.CAuthSetting.ConvertList(source)
            destList = DataConvertV422.UnityToUnity.V30toV23.UserAuth.CAuthSetting.ConvertList(intermediate)

            Return destList

        End Function

    End Class

End Namespace
