Imports DataObjectV32 = DRADEVIO.bt.psa.v3.DataObjectV32
Imports DataObjectV322 = DRADEVIO.bt.psa.v4.DataObjectV322


Namespace V322toV32.UserAuth

    ''' <summary>
    ''' Thin wrapper. Every call passes straight to the V322-to-V32 user authentication converter in
    ''' DataConvertV322, so behaviour changes belong there.
    ''' </summary>
    Public Class CAuthSetting

#Region "Instance"

        ''' <summary>
        ''' Convert the item.
        ''' </summary>
        ''' <param name="source">Source item.</param>
        ''' <param name="dest">Destination item.</param>
        ''' <returns>Destinaion item if it's converted.</returns>
        Public Shared Function ConvertItem( _
            ByVal source As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.CAuthSetting, _
            ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CAuthSetting _
            ) As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CAuthSetting

            Return DRADEVIO.bt.psa.v4.DataConvertV322.UnityToUnity.V322toV32.UserAuth.CAuthSetting.ConvertItem(source, dest)

        End Function

        ''' <summary>
        ''' Convert the item.
        ''' </summary>
        ''' <param name="source">Source item.</param>
        ''' <returns>Destinaion item if it's converted.</returns>
        Public Shared Function ConvertList( _
            ByVal source As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo _
            ) As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            ' This one-argument form returns a V32 CActiveDirectoryDomainInfo, not the
            ' CAuthenticationServerInfo that the V322-to-V34 overload returns.
            Return DRADEVIO.bt.psa.v4.DataConvertV322.UnityToUnity.V322toV32.UserAuth.CAuthSetting.ConvertList(source)

        End Function

#End Region

    End Class

End Namespace
