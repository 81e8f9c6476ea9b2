' Converts user-authentication settings held in the v2 data objects into the V32 data objects by
' chaining three one-step converters: V20 to V23, V23 to V30, then V30 to V32. ConvertItem takes a
' whole authentication setting down that chain, and ConvertList takes a single Active Directory
' domain entry down the matching list converters. Neither method keeps state of its own. Each
' step's result is the next step's input, and only the last step is given the caller's dest.
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v3

Namespace V20toV32.UserAuth
''' <summary>
''' 認証設定に関するコンバーター
''' </summary>
''' <remarks>
''' <para>Update history</para>
''' <para>Version      Date          Comment</para>
''' <para>3.2.0        2012/04/01    新規作成</para>
''' </remarks>
Public Class CAuthSetting

    ''' <summary>
    ''' CAuthSettingの変換を行う
    ''' </summary>
    ''' <param name="source">コピー元変換前CAuthSettingデータ</param>
    ''' <returns>コピー先変換後CAuthSettingデータ</returns>
    ''' <remarks>
    ''' <para>Update History</para>
    ''' Version Date       UpdateContents
    ''' 3.2.0   2012/04/01 新規作成
    ''' </remarks>
    Public Shared Function ConvertItem(source As DataObject.Device.UserAuth.CAuthSetting, ByRef dest As DataObjectV32.Device.UserAuth.CAuthSetting) As DataObjectV32.Device.UserAuth.CAuthSetting
        ' One local per data-model version holds each step's result, and each call consumes the
        ' previous result, so the three calls must run in this order. The first step comes from
        ' DataConvertV23 and the other two from DataConvertV34. The two earlier steps get Nothing
        ' as their destination, and dest is handed only to the V30-to-V32 step.
        Dim AuthSettingV23 As DataObjectV23.Device.UserAuth.CAuthSetting = Nothing
        Dim AuthSettingV30 As DataObjectV30.Device.UserAuth.CAuthSetting = Nothing
        Dim AuthSettingV32 As DataObjectV32.Device.UserAuth.CAuthSetting = Nothing
        ' まず変換元のデータをV2からV23へと変換する
        AuthSettingV23 = DataConvertV23.UnityToUnity.V20toV23.UserAuth.CAuthSetting.ConvertItem(source, Nothing)
        ' データをV23からV30へと変換する
        AuthSettingV30 = DataConvertV34.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertItem(AuthSettingV23, Nothing)
        ' データをV30からV32へと変換する
        AuthSettingV32 = DataConvertV34.UnityToUnity.V30toV32.UserAuth.CAuthSetting.ConvertItem(AuthSettingV30, dest)

        ' The value returned is exactly what the V30-to-V32 converter produced; this method adds
        ' no check or copy of its own.
        Return AuthSettingV32

    End Function


    ''' <summary>
    ''' CActiveDirectoryDomainInfoの変換を行う
    ''' </summary>
    ''' <param name="source">コピー元変換前CActiveDirectoryDomainInfoデータ</param>
    ''' <returns>コピー先変換後CActiveDirectoryDomainInfoデータ</returns>
    ''' <remarks>
    ''' <para>Update History</para>
    ''' Version Date       UpdateContents
    ''' 3.2.0   2012/04/01 新規作成
    ''' </remarks>
    Public Shared Function ConvertList(source As DataObject.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, ByRef dest As DataObjectV32.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV32.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        ' This is the same three-step chain as ConvertItem, applied to one
        ' CActiveDirectoryDomainInfo through the ConvertList members of the CAuthSetting
        ' converters at each version step. Only the final step receives dest; the V23 and V30
        ' intermediates are built with Nothing as their destination.
        Dim DomainInfoV23 As DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = Nothing
        Dim DomainInfoV30 As DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = Nothing
        Dim DomainInfoV32 As DataObjectV32.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = Nothing
        ' まず変換元のデータをV2からV23へと変換する
        DomainInfoV23 = DataConvertV23.UnityToUnity.V20toV23.UserAuth.CAuthSetting.ConvertList(source, Nothing)
        ' データをV23からV30へと変換する
        DomainInfoV30 = DataConvertV34.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertList(DomainInfoV23, Nothing)
        ' データをV30からV32へと変換する
        DomainInfoV32 = DataConvertV34.UnityToUnity.V30toV32.UserAuth.CAuthSetting.ConvertList(DomainInfoV30, dest)

        Return DomainInfoV32

    End Function

End Class
End Namespace
