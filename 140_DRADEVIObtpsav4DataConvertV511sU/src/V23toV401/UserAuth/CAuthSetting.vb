' Converts authentication settings and their Active Directory domain info parameter from
' DataObjectV23 to DataObjectV401. Each call and its dest go to the same-named method of
' DataConvertV401.UnityToUnity.V23toV401.UserAuth.CAuthSetting. No conversion logic or state lives
' here.
Namespace V23toV401.UserAuth

    '*********************************************************************************
    ' * 
    ' * Class for Convert
    ' * 
    ' * [4.0.0.0]  '13/08/12
    ' * 
    ' *********************************************************************************/
    Public Class CAuthSetting

#Region "ConvertItem "

        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CAuthSetting, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.CAuthSetting) As DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.CAuthSetting

            Return DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V23toV401.UserAuth.CAuthSetting.ConvertItem(source, dest)

        End Function

#End Region

#Region "ConvertList "

        ''' <summary>
        ''' Takes a single CActiveDirectoryDomainInfo and its destination, with dest passed ByRef as
        ''' in ConvertItem.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            Return DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V23toV401.UserAuth.CAuthSetting.ConvertList(source, dest)

        End Function

#End Region

    End Class

End Namespace
