' Forwards V3.4-to-V4.2 user-authentication conversions to the same-named CAuthSetting class under
' DataConvertV42.UnityToUnity.V34toV42.UserAuth, reached through the CONVERTV42_V34_Auth alias.
' Each public method passes its arguments unchanged and returns that class's result. Mapping rules
' and null handling therefore come from that class. ConvertList is overloaded, and the argument
' list a caller passes decides which result type comes back. No state is kept, so calls need no
' particular order.
Imports DRADEVIO.bt.psa.v4
Imports CONVERTV42_V34_Auth = DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V34toV42.UserAuth

Namespace V34toV42.UserAuth

#Region "CAuthSetting"

    ''' <summary>
    ''' Has no fields and only Shared members, so it is used without an instance.
    ''' </summary>
    Public Class CAuthSetting

#Region "ConvertItem"
        '----------------------------------------------------------------------------------------------
        'メソッド名 : CAuthSetting.ConvertItem()
        '機能：正規化データクラスから正規化データクラスへの変換
        'メソッド
        'パラメータ：CAuthSetting source 変換元
        '            CAuthSetting dest    変換先
        '戻り値　：CAuthSetting  変換後データ
        '例　　　: dist = CAuthSetting.ConvertItem(Data,dist)
        '特記事項：
        '----------------------------------------------------------------------------------------------
        Public Shared Function ConvertItem(ByVal source As DataObjectV34.Device.UserAuth.CAuthSetting, ByRef dest As DataObjectV42.Device.UserAuth.CAuthSetting) As DataObjectV42.Device.UserAuth.CAuthSetting
            ' dest is ByRef, so the caller's variable itself is handed on. The value returned is
            ' the delegate's return value, not something this method reads back from dest.
            Return CONVERTV42_V34_Auth.CAuthSetting.ConvertItem(source, dest)
        End Function

#End Region

#Region "ConvertList"
        '----------------------------------------------------------------------------------------------
        'メソッド名 : CAuthSetting.ConvertList()
        '機能：正規化データクラスから正規化データクラスへの変換
        'メソッド
        'パラメータ：CActiveDirectoryDomainInfo source 変換元
        '            CActiveDirectoryDomainInfo dest    変換先
        '戻り値　：CActiveDirectoryDomainInfo  変換後データ
        '例　　　: dist = CAuthSetting.ConvertList(Data,dist)
        '特記事項：
        '----------------------------------------------------------------------------------------------
        Public Shared Function ConvertList(ByVal source As DataObjectV34.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, ByRef dest As DataObjectV42.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV42.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            ' This is the only overload that takes a destination object. Its result type matches
            ' the source type, CActiveDirectoryDomainInfo.
            Return CONVERTV42_V34_Auth.CAuthSetting.ConvertList(source, dest)
        End Function


        '----------------------------------------------------------------------------------------------
        'メソッド名 : CAuthSetting.ConvertList()
        '機能：正規化データクラスから正規化データクラスへの変換
        'メソッド
        'パラメータ：CServerSetting source 変換元
        '戻り値　：CAuthenticationServerInfo  変換後データ
        '例　　　: dist = CAuthSetting.ConvertList(Data)
        '特記事項：
        '----------------------------------------------------------------------------------------------
        Public Shared Function ConvertList(ByVal source As DataObjectV34.Device.UserAuth.Parameter.CServerSetting) As DataObjectV42.Device.UserAuth.Parameter.CAuthenticationServerInfo
            ' With a single CServerSetting argument, the result is a new-shape
            ' CAuthenticationServerInfo rather than a filled-in destination.
            Return CONVERTV42_V34_Auth.CAuthSetting.ConvertList(source)
        End Function
        ''' <summary>
        ''' Same source type as the two-argument overload above. Calling with one
        ''' CActiveDirectoryDomainInfo argument selects this overload, which yields a
        ''' CAuthenticationServerInfo instead of a CActiveDirectoryDomainInfo.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DataObjectV34.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV42.Device.UserAuth.Parameter.CAuthenticationServerInfo
            Return CONVERTV42_V34_Auth.CAuthSetting.ConvertList(source)
        End Function
#End Region

        ''' <summary>
        ''' enmEditFlag is ByRef, so any assignment here changes the caller's variable.
        ''' </summary>
        Private Shared Sub SetEditFlag(ByRef enmEditFlag As DataObjectV42.Device.Common.CEnumDefine.EEditFlag)
            ' Only the Modified value has a case. Every other value falls through the Select and
            ' leaves the flag as it came in.
            Select Case enmEditFlag
                Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Modified
                    ' Assigns Modified to a flag that already holds Modified, so on this path the
                    ' value also leaves unchanged.
                    enmEditFlag = DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Modified
            End Select

        End Sub
    End Class

#End Region

End Namespace
