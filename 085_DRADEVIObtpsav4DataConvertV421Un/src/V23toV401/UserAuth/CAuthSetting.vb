' Adapts V23 user authentication settings to V401 in one step. Each object is passed straight to
' DataConvertV401.UnityToUnity.V23toV401.UserAuth.CAuthSetting, with no intermediate version. The
' class keeps no state, and its two Shared methods cover the auth setting and the Active Directory
' domain info.
Imports DRADEVIO.bt.psa.v2

Namespace V23toV401.UserAuth
    ''' <summary>
    ''' FؐݒIuWFNg̃A_v^[
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CAuthSetting

#Region "O[vݒpXNx̐ݒ"

        ''' <summary>
        ''' O[vݒpXNx̐ݒ
        ''' </summary>
        ''' <param name="Source">񎟃IuWFNg</param>
        ''' <param name="Dest">Ńp[^</param> 
        ''' <returns>IuWFNgAnull̏ꍇ́ATZ</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal Source As DataObjectV23.Device.UserAuth.CAuthSetting, ByRef Dest As DataObjectV401.Device.UserAuth.CAuthSetting) As DataObjectV401.Device.UserAuth.CAuthSetting

            ' Source and the ByRef Dest both go to the V401 converter. The returned object, not
            ' Dest, is what this method gives back.
            Dim ConvertWork As DataObjectV401.Device.UserAuth.CAuthSetting = DataConvertV401.UnityToUnity.V23toV401.UserAuth.CAuthSetting.ConvertItem(Source, Dest)

            Return ConvertWork
        End Function


#End Region

#Region "AhfBNg"

        ''' <summary>
        ''' AhfBNg
        ''' </summary>
        ''' <param name="Source">񎟃IuWFNg</param>
        ''' <param name="Dest">Ńp[^</param>
        ''' <returns>IuWFNgAnull̏ꍇ́ATZ</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal Source As DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, ByRef Dest As DataObjectV401.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV401.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            ' ConvertList takes and returns a single CActiveDirectoryDomainInfo object, not a
            ' collection. It forwards Source and Dest the same way as ConvertItem.
            Dim ConvertWork As DataObjectV401.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = DataConvertV401.UnityToUnity.V23toV401.UserAuth.CAuthSetting.ConvertList(Source, Dest)

            Return ConvertWork
        End Function

#End Region


    End Class
End Namespace
