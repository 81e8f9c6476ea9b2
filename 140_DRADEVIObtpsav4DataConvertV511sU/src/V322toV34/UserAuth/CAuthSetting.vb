Imports DataObjectV32 = DRADEVIO.bt.psa.v3.DataObjectV32
Imports DataObjectV34 = DRADEVIO.bt.psa.v4.DataObjectV34
Imports DataObjectV322 = DRADEVIO.bt.psa.v4.DataObjectV322
Imports DataObjectV41 = DRADEVIO.bt.psa.v4.DataObjectV41


Namespace V322toV34.UserAuth

    ''' <summary>
    ''' User authentication settings from V322 to V34. Public methods forward to DataConvertV34's
    ''' CAuthSetting.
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
            ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.CAuthSetting _
            ) As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.CAuthSetting

            Return DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V322toV34.UserAuth.CAuthSetting.ConvertItem(source, dest)

        End Function

        ''' <summary>
        ''' Convert the item.
        ''' </summary>
        ''' <param name="source">Source item.</param>
        ''' <param name="dest">Destination item.</param>
        ''' <returns>Destinaion item if it's converted.</returns>
        Public Shared Function ConvertList( _
            ByVal source As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, _
            ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo _
            ) As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            ' The ConvertList overload is chosen by argument count and type. With dest it returns
            ' a CActiveDirectoryDomainInfo, and without dest it returns a
            ' CAuthenticationServerInfo.
            Return DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V322toV34.UserAuth.CAuthSetting.ConvertList(source, dest)

        End Function

        ''' <summary>
        ''' Convert the item.
        ''' </summary>
        ''' <param name="source">Source item.</param>
        ''' <returns>Destinaion item if it's converted.</returns>
        Public Shared Function ConvertList( _
            ByVal source As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CServerSetting _
            ) As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter.CAuthenticationServerInfo

            ' A CServerSetting also converts to CAuthenticationServerInfo, so server settings and
            ' domain info end up as one V34 type.
            Return DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V322toV34.UserAuth.CAuthSetting.ConvertList(source)

        End Function

        ''' <summary>
        ''' Convert the item.
        ''' </summary>
        ''' <param name="source">Source item.</param>
        ''' <returns>Destinaion item if it's converted.</returns>
        Public Shared Function ConvertList( _
            ByVal source As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo _
            ) As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter.CAuthenticationServerInfo

            Return DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V322toV34.UserAuth.CAuthSetting.ConvertList(source)

        End Function


        ''' <summary>
        ''' Set EditFlag.
        ''' </summary>
        ''' <param name="enmEditFlag">EditFlag.</param>
        ''' <remarks></remarks>
        Private Shared Sub SetEditFlag(ByRef enmEditFlag As DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common.CEnumDefine.EEditFlag)
            '取込後の編集区分を変換
            Select Case enmEditFlag
                ' Only Delete changes, and it becomes Create. Every other flag stays as passed in.
                ' Because the argument is ByRef, the caller's variable is overwritten.
                Case DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Deleted
                    enmEditFlag = DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Appended
            End Select

        End Sub

#End Region

    End Class

End Namespace
