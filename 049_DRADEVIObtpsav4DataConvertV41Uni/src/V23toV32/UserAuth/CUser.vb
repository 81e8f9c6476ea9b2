' Converts v2.3 user data, from whole user collections down to per-user authentication settings
' and counters, to v3.2. Each conversion has two stages. The V23toV30 user converter builds a
' temporary v3.0 object or collection, and the V30toV32 user converter turns it into the v3.2
' result, working with the caller's destination where one is given. The class keeps no state, so
' calls are independent and may come in any order.
Imports DataObjectV2_V23 = DRADEVIO.bt.psa.v2.DataObjectV23
Imports DataObjectV3_V32 = DRADEVIO.bt.psa.v3.DataObjectV32
Imports DataObjectV3_V30 = DRADEVIO.bt.psa.v3.DataObjectV30

Namespace V23toV32.UserAuth

    ''' <summary>
    ''' User に関するコンバートを行います。 ( Ver.2 --> Ver.32 )
    ''' </summary>
    ''' <remarks>
    ''' v2.3 --> v3.30 コンバーターを利用し、コンバートを行っています。
    ''' </remarks>
    Public Class CUser

        ''' <summary>
        ''' コレクションを生成します。
        ''' </summary>
        ''' <param name="sourceList">ソースオブジェクト</param>
        ''' <returns>デスティネーションオブジェクト</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV2_V23.Device.UserAuth.CUserInfoCollection) As DataObjectV3_V32.Device.UserAuth.CUserInfoCollection

            ' Converts the entire v2.3 user collection to a new v3.0 collection, then converts
            ' that to the returned v3.2 collection. Both passes cover every entry, and the v3.0
            ' collection is not kept.
            Return V30toV32.UserAuth.CUser.CreateCollection(V23toV30.UserAuth.CUser.CreateCollection(sourceList))

        End Function

        ''' <summary>
        ''' CUserInfoCollectionにデータをコピーする。(コンバート付き)
        ''' </summary>
        ''' <param name="sourceList">ソースコレクション</param>
        ''' <param name="destList">デスティネーションコレクション</param>
        ''' <param name="intStartIndex">コピー元コレクションの開始インデックス</param>
        ''' <returns>デスティネーションコレクションに追加された件数</returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV2_V23.Device.UserAuth.CUserInfoCollection, ByRef destList As DataObjectV3_V32.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer) As Integer

            ' コピー処理(コンバートしながら)
            Return CType(V30toV32.UserAuth.CUser.MoveCollection(V23toV30.UserAuth.CUser.CreateCollection(sourceList), destList, intStartIndex), Integer)

        End Function


        ''' <summary>
        ''' User情報の変換を行います。
        ''' </summary>
        ''' <param name="source">変換元オブジェクト</param>
        ''' <param name="dest">変換先オブジェクト</param>
        ''' <returns>変換先オブジェクト</returns>
        ''' <remarks>出力パラメータは変換先オブジェクトと同一のオブジェクトが返却されます</remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV2_V23.Device.UserAuth.CUserInfo, ByVal dest As DataObjectV3_V32.Device.UserAuth.CUserInfo) As DataObjectV3_V32.Device.UserAuth.CUserInfo

            ' dest is ByVal here, unlike the ByRef destinations of the other converters. A
            ' replacement object made by the v3.0-to-v3.2 step reaches the caller only through the
            ' return value. The first stage starts from a Nothing destination.
            Return V30toV32.UserAuth.CUser.ConvertItem(V23toV30.UserAuth.CUser.ConvertItem(source, Nothing), dest)
        End Function

        ''' <summary>
        ''' ユーザー単位認証設定の変換を行います。
        ''' </summary>
        ''' <param name="source">変換元オブジェクト</param>
        ''' <param name="dest">変換先オブジェクト</param>
        ''' <returns>変換先オブジェクト</returns>
        ''' <remarks>出力パラメータは変換先オブジェクトと同一のオブジェクトが返却されます</remarks>
        Public Shared Function ConvertAuthUserSetting(ByVal source As DataObjectV2_V23.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As DataObjectV3_V32.Device.UserAuth.Parameter.CAuthUserSetting) As DataObjectV3_V32.Device.UserAuth.Parameter.CAuthUserSetting
            Dim sourceV23 As DataObjectV2_V23.Device.UserAuth.Parameter.CAuthUserSetting = source

            Dim destV32 As DataObjectV3_V32.Device.UserAuth.Parameter.CAuthUserSetting
            Dim tempListV30 As DataObjectV3_V30.Device.UserAuth.Parameter.CAuthUserSetting
            ' No existing v3.0 object is supplied, so the first stage builds the intermediate
            ' authentication settings on its own.
            Dim initListV30 As DataObjectV3_V30.Device.UserAuth.Parameter.CAuthUserSetting = Nothing
            ' Stage one turns the v2.3 per-user authentication settings into v3.0 settings.
            tempListV30 = V23toV30.UserAuth.CUser.ConvertAuthUserSetting(sourceV23, initListV30)

            ' Stage two receives the caller's dest along with the v3.0 settings and produces the
            ' v3.2 result.
            destV32 = V30toV32.UserAuth.CUser.ConvertAuthUserSetting(tempListV30, dest)

            ' Callers should take this value as the converted settings, not only the dest they
            ' passed in.
            Return destV32
        End Function

        ''' <summary>
        ''' カウンタ(タイプ)の変換を行います。
        ''' </summary>
        ''' <param name="source">変換元オブジェクト</param>
        ''' <param name="dest">変換先オブジェクト</param>
        ''' <returns>変換先オブジェクト</returns>
        ''' <remarks>出力パラメータは変換先オブジェクトと同一のオブジェクトが返却されます</remarks>
        Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV2_V23.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DataObjectV3_V32.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV3_V32.Device.UserAuth.Parameter.CTypeCounter
            Dim sourceV23 As DataObjectV2_V23.Device.UserAuth.Parameter.CTypeCounter = source

            Dim destV32 As DataObjectV3_V32.Device.UserAuth.Parameter.CTypeCounter
            Dim tempListV30 As DataObjectV3_V30.Device.UserAuth.Parameter.CTypeCounter
            ' Same Nothing-destination start as ConvertAuthUserSetting.
            Dim initListV30 As DataObjectV3_V30.Device.UserAuth.Parameter.CTypeCounter = Nothing
            ' Type counters for users go through the user converters' ConvertTypeCounter, not the
            ' track converters' method of the same name.
            tempListV30 = V23toV30.UserAuth.CUser.ConvertTypeCounter(sourceV23, initListV30)

            ' The caller's v3.2 counter is handed on at this second stage only.
            destV32 = V30toV32.UserAuth.CUser.ConvertTypeCounter(tempListV30, dest)

            Return destV32
        End Function

        ''' <summary>
        ''' カウンタ(部数)の変換を行います。
        ''' </summary>
        ''' <param name="source">変換元オブジェクト</param>
        ''' <param name="dest">変換先オブジェクト</param>
        ''' <returns>変換先オブジェクト</returns>
        ''' <remarks>出力パラメータは変換先オブジェクトと同一のオブジェクトが返却されます</remarks>
        Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV2_V23.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DataObjectV3_V32.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV3_V32.Device.UserAuth.Parameter.CSizeCounter
            Dim sourceV23 As DataObjectV2_V23.Device.UserAuth.Parameter.CSizeCounter = source

            Dim destV32 As DataObjectV3_V32.Device.UserAuth.Parameter.CSizeCounter
            Dim tempListV30 As DataObjectV3_V30.Device.UserAuth.Parameter.CSizeCounter
            Dim initListV30 As DataObjectV3_V30.Device.UserAuth.Parameter.CSizeCounter = Nothing
            ' Size counters for users follow the same two stages, starting from a Nothing v3.0
            ' destination.
            tempListV30 = V23toV30.UserAuth.CUser.ConvertSizeCounter(sourceV23, initListV30)

            ' Converts the intermediate v3.0 size counter into the caller's v3.2 dest.
            destV32 = V30toV32.UserAuth.CUser.ConvertSizeCounter(tempListV30, dest)

            ' The v3.2 size counter returned by the second stage.
            Return destV32
        End Function

    End Class

End Namespace
