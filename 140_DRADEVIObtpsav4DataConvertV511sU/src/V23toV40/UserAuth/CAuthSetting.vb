' Converts user authentication settings and Active Directory domain information from DataObjectV23
' to DataObjectV40 in two stages through the DataObjectV30 types. Both methods call the
' DataConvertV511s V23toV30 converter with a fresh Nothing V30 target. They then pass its result,
' together with the caller's dest, to the V30toV40 converter and return what that stage returns.
' Nothing is stored between calls, and each call depends only on its own arguments.
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v3

Namespace V23toV40.UserAuth
#Region "UNITY_CONVERT"
    ''' -----------------------------------------------------------------------------
    ''' Project	 : V2
    ''' Class	 : CAuthSetting
    ''' 
    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' 	ユーザー認証情報関連の変換
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    ''' <history>
    ''' 	2008/12/04	Created
    ''' </history>
    ''' -----------------------------------------------------------------------------    
#End Region
    Public Class CAuthSetting

#Region "メソッド"

#Region "ユーザー認証情報クラス新旧変換"

        ''' -----------------------------------------------------------------------------
        ''' <overloads>
        ''' </overloads>
        ''' <summary>
        '''     ユーザー認証情報クラス(CAuthSetting)の新旧変換処理
        ''' </summary>
        ''' <param name="source">変換前ユーザー認証情報クラス(CAuthSetting)</param>
        ''' <returns>
        '''     変換後のユーザー認証情報クラス(CAuthSetting)
        ''' </returns>
        ''' <remarks>
        '''     ユーザー認証情報クラス(CAuthSetting)①の新旧を変換する
        ''' </remarks>
        ''' <history>
        ''' </history>
        ''' -----------------------------------------------------------------------------
        Public Shared Function ConvertItem(ByVal source As DataObjectV23.Device.UserAuth.CAuthSetting, ByRef dest As DataObjectV40.Device.UserAuth.CAuthSetting) As DataObjectV40.Device.UserAuth.CAuthSetting

            Dim objSource As DataObjectV23.Device.UserAuth.CAuthSetting = source
            Dim objRetAuthSetting As DataObjectV40.Device.UserAuth.CAuthSetting
            Dim objV30AuthSetting As DataObjectV30.Device.UserAuth.CAuthSetting
            ' The V30 target starts as Nothing, so the first stage has no existing V30 object to
            ' fill, and the V30 object itself is not returned to the caller.
            Dim objV30Dest As DataObjectV30.Device.UserAuth.CAuthSetting = Nothing
            objV30AuthSetting = DataConvertV511s.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertItem(objSource, objV30Dest)
            ' Only the second stage receives the caller's dest; this method never assigns dest
            ' itself, so the return value is the result to use.
            objRetAuthSetting = DataConvertV511s.UnityToUnity.V30toV40.UserAuth.CAuthSetting.ConvertItem(objV30AuthSetting, dest)
            Return objRetAuthSetting
        End Function

        ''' <summary>
        '''     アクティブディレクトリ情報変換を行います。
        ''' </summary>
        ''' <param name="source">アクティブディレクトリ情報</param>
        ''' <param name="dest">変換後のアクティブディレクトリ情報</param>
        ''' <returns name="objRetDomainInfo">
        '''     変換後のアクティブディレクトリ情報クラス
        ''' </returns>
        ''' <remarks>
        '''     ユーザー認証情報クラス(CAuthSetting)②の新旧を変換する
        ''' </remarks>
        ''' <history>  
        ''' </history>
        Public Shared Function ConvertList(ByVal source As DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, ByRef dest As DataObjectV40.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV40.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            Dim objSource As DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = source
            Dim objRetDomainInfo As DataObjectV40.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            Dim objV30DomainInfo As DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            ' ConvertList follows the same pattern for the domain information: a Nothing V30
            ' target here, and the caller's dest only in the second stage.
            Dim objV30Dest As DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = Nothing
            objV30DomainInfo = DataConvertV511s.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertList(objSource, objV30Dest)
            ' No check is made between the stages, so a Nothing from the first stage is passed
            ' straight into the V30toV40 conversion.
            objRetDomainInfo = DataConvertV511s.UnityToUnity.V30toV40.UserAuth.CAuthSetting.ConvertList(objV30DomainInfo, dest)
            Return objRetDomainInfo

        End Function


#End Region

#End Region


    End Class
End Namespace
