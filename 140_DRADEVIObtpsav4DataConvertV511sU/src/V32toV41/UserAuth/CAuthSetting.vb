' Lets callers convert V32 user-authentication settings to their V41 counterparts through one
' class. Each public method hands its arguments unchanged to the same-named method of
' DataConvertV41.UnityToUnity.V32toV41.UserAuth.CAuthSetting and returns that result as is. The
' three ConvertList overloads differ only in the declared type of source, so the compiler, not a
' runtime check, decides which conversion runs. SetEditFlag is a private helper that rewrites an
' edit flag in place, and the class keeps no state between calls.
Imports com_v5 = DRADEVIO.bt.psa.v4.DataObjectV41.Device
Imports com_v2 = DRADEVIO.bt.psa.v3.DataObjectV32.Device

Namespace V32toV41.UserAuth
    Public Class CAuthSetting

        ''' <summary>
        ''' Copies a whole V32 authentication setting into dest. Nothing is checked here, so a
        ''' Nothing source or dest is handled entirely by the called method.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As com_v2.UserAuth.CAuthSetting, _
                                           ByRef dest As com_v5.UserAuth.CAuthSetting) As com_v5.UserAuth.CAuthSetting
            Dim obj As com_v5.UserAuth.CAuthSetting = DataConvertV41.UnityToUnity.V32toV41.UserAuth.CAuthSetting.ConvertItem(source, dest)

            Return obj
        End Function

        ''' -----------------------------------------------------------------------------
        '''     CActiveDirectoryDomainInfoクラスの値をコピーする
        ''' <summary>
        '''     CActiveDirectoryDomainInfoクラスの値をコピーする
        ''' </summary>
        ''' <param name="source">コピー元オブジェクト</param>
        ''' <param name="dest">コピー先オブジェクト</param>
        ''' <returns>dest</returns>
        ''' <remarks></remarks>
        ''' <history>
        '''     2011/10/19  Create
        ''' </history>
        ''' -----------------------------------------------------------------------------
        Public Shared Function ConvertList(ByVal source As com_v2.UserAuth.Parameter.CActiveDirectoryDomainInfo, _
                                           ByRef dest As com_v5.UserAuth.Parameter.CActiveDirectoryDomainInfo) As com_v5.UserAuth.Parameter.CActiveDirectoryDomainInfo

            ' dest is declared ByRef here, so if the called method replaces its reference, the
            ' caller's variable follows. Use the return value either way.
            Dim obj As com_v5.UserAuth.Parameter.CActiveDirectoryDomainInfo = DataConvertV41.UnityToUnity.V32toV41.UserAuth.CAuthSetting.ConvertList(source, dest)

            Return obj
        End Function

        ''' -----------------------------------------------------------------------------
        '''     CServerSettingクラスの値から CAuthenticationServerInfoクラスの値をコピーする
        ''' <summary>
        '''     CServerSettingクラスの値から CAuthenticationServerInfoクラスの値をコピーする
        ''' </summary>
        ''' <param name="source">コピー元オブジェクト</param>
        ''' <returns>dest</returns>
        ''' <remarks></remarks>
        ''' <history>
        '''     2011/10/03  Create
        ''' </history>
        ''' -----------------------------------------------------------------------------
        Public Shared Function ConvertList(ByVal source As com_v2.UserAuth.Parameter.CServerSetting) As com_v5.UserAuth.Parameter.CAuthenticationServerInfo

            ' Builds a server-info object from a CServerSetting. There is no destination argument,
            ' so the converted object can only be reached through the return value.
            Dim wDest As com_v5.UserAuth.Parameter.CAuthenticationServerInfo = DataConvertV41.UnityToUnity.V32toV41.UserAuth.CAuthSetting.ConvertList(source)

            Return wDest
        End Function

        ''' -----------------------------------------------------------------------------
        '''     CActiveDirectoryDomainInfoクラスの値から CAuthenticationServerInfoクラスの値をコピーする
        ''' <summary>
        '''     CActiveDirectoryDomainInfoクラスの値から CAuthenticationServerInfoクラスの値をコピーする
        ''' </summary>
        ''' <param name="source">コピー元オブジェクト</param>
        ''' <returns>dest</returns>
        ''' <remarks></remarks>
        ''' <history>
        '''     2011/10/20  Create
        ''' </history>
        ''' -----------------------------------------------------------------------------
        Public Shared Function ConvertList(ByVal source As com_v2.UserAuth.Parameter.CActiveDirectoryDomainInfo) As com_v5.UserAuth.Parameter.CAuthenticationServerInfo

            ' Has the same result type as the CServerSetting overload but is fed from an Active
            ' Directory domain entry, so both kinds of V32 source end up as
            ' CAuthenticationServerInfo.
            Dim wDest As com_v5.UserAuth.Parameter.CAuthenticationServerInfo = DataConvertV41.UnityToUnity.V32toV41.UserAuth.CAuthSetting.ConvertList(source)

            Return wDest
        End Function

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        '''     同期方法チェック
        ''' </summary>
        ''' <param name="enmEditFlag"></param>
        ''' <remarks></remarks>
        ''' <history>
        '''  2011/03/18    Create
        ''' </history>
        ''' -----------------------------------------------------------------------------
        Private Shared Sub SetEditFlag(ByRef enmEditFlag As com_v5.Common.CEnumDefine.EEditFlag)

            ' Rewrites the flag through ByRef. OnErrorDuplicate becomes Appended, so a duplicated
            ' entry is treated as a new one; any other value, e.g. Modified, comes back unchanged.
            Select Case enmEditFlag
                Case com_v5.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    '   複製を追加に
                    enmEditFlag = com_v5.Common.CEnumDefine.EEditFlag.Appended

                    '   デフォルト Nop 
                Case Else
            End Select
        End Sub

    End Class
End Namespace
