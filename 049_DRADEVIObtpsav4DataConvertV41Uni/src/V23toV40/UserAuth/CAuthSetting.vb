' Converts V23 user authentication settings and their Active Directory domain info to V40. Each
' method chains two converters: the DataConvertV41 V23-to-V30 converter runs first, and its V30
' result goes to the UnityToUnity.V30toV40 converter of the same name. The V30 object exists only
' inside the call.
Imports DataObjectV23 = DRADEVIO.bt.psa.v2.DataObjectV23
Imports DataObjectV34 = DRADEVIO.bt.psa.v3.DataObjectV34
Imports DataObjectV40 = DRADEVIO.bt.psa.v4.DataObjectV40
Imports DataObjectV41 = DRADEVIO.bt.psa.v4.DataObjectV41
Imports DataObjectCommon = DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common
Imports DataConvertV41 = DRADEVIO.bt.psa.v4.DataConvertV41
Imports DataObjectV30 = DRADEVIO.bt.psa.v3.DataObjectV30


Namespace V23toV40.UserAuth

    ''' --------------------------------------------------------------
    ''' <summary>
    ''' ユーザー認証設定のオブジェクトを変換するクラス
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    ''' <history>
    ''' 	[Administrator]	2011/03/24	V41 Create
    ''' </history>
    ''' --------------------------------------------------------------
    Public Class CAuthSetting

        ''' --------------------------------------------------------------
        ''' <summary>
        ''' オブジェクトからオブジェクトへコンバートするメソッド
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">設定（戻り値）</param>
        ''' <remarks>
        ''' </remarks>
        ''' <history>
        '''     [Administrator]	2011/03/24	V41 Create
        ''' </history>
        ''' --------------------------------------------------------------
        Public Shared Function ConvertItem(ByVal source As DataObjectV23.Device.UserAuth.CAuthSetting, _
                ByRef dest As DataObjectV40.Device.UserAuth.CAuthSetting) As DataObjectV40.Device.UserAuth.CAuthSetting

            ' The inner call receives Nothing as its destination, so the V30 setting it returns is
            ' the only thing passed on. The caller's ByRef dest is passed only to the V30-to-V40
            ' converter, whose result is returned.
            Return UnityToUnity.V30toV40.UserAuth.CAuthSetting.ConvertItem(DataConvertV41.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertItem(source, Nothing), dest)

        End Function

        ''' --------------------------------------------------------------
        ''' <summary>
        ''' オブジェクトからオブジェクトへコンバートするメソッド
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">設定（戻り値）</param>
        ''' <remarks>
        ''' </remarks>
        ''' <history>
        '''     [Administrator]	2011/09/13	Create
        ''' </history>
        ''' --------------------------------------------------------------
        Public Shared Function ConvertList(ByVal source As DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, _
                ByRef dest As DataObjectV40.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As _
                DataObjectV40.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            ' Despite its name, ConvertList converts a single domain-info object with a
            ' destination, using the same chain as ConvertItem. Nothing goes to the first stage,
            ' and dest goes to the second.
            Return UnityToUnity.V30toV40.UserAuth.CAuthSetting.ConvertList( _
                    DataConvertV41.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertList(source, Nothing), dest)

        End Function
    End Class
End Namespace
