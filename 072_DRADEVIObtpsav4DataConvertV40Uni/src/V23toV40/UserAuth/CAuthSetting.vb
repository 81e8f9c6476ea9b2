' Converts authentication settings and Active Directory domain info from V23 to V40. Each method
' runs the value through the matching V23toV30 CAuthSetting converter, then hands that V30 result
' to the V30toV40 one and returns its output.
Option Strict On
Option Explicit On 

Namespace V23toV40.UserAuth
Public Class CAuthSetting

    ''' -------------------------------------------------------------------------------
    ''' <summary>
    '''   認証・認証の拡張のUserAuthSettingを変換する
    ''' 
    ''' </summary>
    ''' <param name="source">変換元のデータ格納先のオブジェクト</param>
    ''' <param name="dest">変換後のデータ格納先のオブジェクト</param>
    ''' <returns>変換結果</returns>
    '''-------------------------------------------------------------------------------
    Public Overloads Shared Function ConvertItem(ByVal source As v2.DataObjectV23.Device.UserAuth.CAuthSetting, ByRef dest As v4.DataObjectV40.Device.UserAuth.CAuthSetting) As v4.DataObjectV40.Device.UserAuth.CAuthSetting

        Dim sourceTable As v2.DataObjectV23.Device.UserAuth.CAuthSetting = source
        Dim destTable As v3.DataObjectV30.Device.UserAuth.CAuthSetting = Nothing

        ' destTable is Nothing when passed, so the V30 auth setting is whatever the first stage
        ' returns.
        destTable = v4.DataConvertV40.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertItem(sourceTable, destTable)

        Return v4.DataConvertV40.UnityToUnity.V30toV40.UserAuth.CAuthSetting.ConvertItem(destTable, dest)

    End Function

    ''' -------------------------------------------------------------------------------
    ''' <summary>
    '''   ActiveDirectoryのドメイン情報を変換する
    ''' </summary>
    ''' <param name="source">変換元データソース</param>
    ''' <param name="dest">変換先データソース</param>
    ''' <returns>変換結果</returns>
    '''-------------------------------------------------------------------------------
    Public Overloads Shared Function ConvertList(ByVal source As v2.DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, ByRef dest As v4.DataObjectV40.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As v4.DataObjectV40.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

        Dim destTable As v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = Nothing

        ' The V23 domain info is converted to V30 with no existing target. The caller's ByRef dest
        ' is used only in the next step.
        destTable = v4.DataConvertV40.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertList(source, destTable)

        ' The V40 stage receives the V30 domain info and the caller's dest, and its return value
        ' becomes the method's result.
        Return v4.DataConvertV40.UnityToUnity.V30toV40.UserAuth.CAuthSetting.ConvertList(destTable, dest)

    End Function

End Class
End Namespace
