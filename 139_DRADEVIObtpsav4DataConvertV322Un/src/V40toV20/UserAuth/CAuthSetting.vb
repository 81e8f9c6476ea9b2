Option Strict On

Imports v2Object = DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth
Imports v4Object = DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth
Imports v4Convert = DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V40toV20.UserAuth

Namespace V40toV20.UserAuth
    Public Class CAuthSetting

#Region "Shared Function"
        ''' <summary>
        ''' 	Convert Item
        ''' </summary>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As v4Object.CAuthSetting, ByRef dest As v2Object.CAuthSetting) As v2Object.CAuthSetting

            ' dest is ByRef, so the call may replace the caller's variable.
            Return v4Convert.CAuthSetting.ConvertItem(source, dest)
        End Function

        ''' <summary>
        ''' 	Convert List
        ''' </summary>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal source As v4Object.Parameter.CActiveDirectoryDomainInfo) As v2Object.Parameter.CActiveDirectoryDomainInfo

            ' Despite the name, this method takes and returns a single domain-info object, not a
            ' list.
            Return v4Convert.CAuthSetting.ConvertList(source)
        End Function

#End Region

    End Class
End Namespace
