' Provides V3.2-to-V3.1 converters for authentication settings and CTrackInfo records in this
' assembly's V32toV31.UserAuth namespace. The two classes match classes of the same names in
' DataConvertV32.UnityToUnity.V32toV31.UserAuth. Each method passes its arguments unchanged there
' and returns the result, so field mapping, iteration and input handling are all decided in the
' library. Nothing here keeps state or needs a call order. The imported data-object namespaces
' reuse these type names, so every signature and call is fully qualified.
Imports DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth
Imports DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter

Imports DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth
Imports DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter

Imports DRADEVIO.bt.psa.v3.DataConvertV32.UnityToUnity.V32toV31.UserAuth


Namespace V32toV31.UserAuth


    ''' <summary>
    ''' ２つのデータオブジェクト間でデータのやり取りを実行する、ユーティリティクラス。
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CAuthSetting

        ''' <summary>
        ''' ２つのデータオブジェクト間で認証ユーザー設定 アイテム情報 データコンバートを実行する、
        ''' クラスメソッドです。
        ''' </summary>
        ''' <param name="source">データコンバート元(V3.2)データオブジェクト</param>
        ''' <param name="dest">データコンバート先(V3.1)データオブジェクト</param>
        ''' <returns>データコンバート先(V3.1)データオブジェクト</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function ConvertItem( _
                            ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CAuthSetting, _
                            ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.CAuthSetting) As DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.CAuthSetting
            ' An unqualified CAuthSetting would bind to this class and recurse, so the full path
            ' is what reaches the library. Use the returned V3.1 object, because what happens to
            ' the ByRef dest is up to the library.
            Return DRADEVIO.bt.psa.v3.DataConvertV32.UnityToUnity.V32toV31.UserAuth.CAuthSetting.ConvertItem(source, dest)
        End Function


        ''' <summary>
        ''' ２つのデータオブジェクト間でアクティブドメイン情報 データリストコンバートを実行する、
        ''' クラスメソッドです。
        ''' </summary>
        ''' <param name="source">データコンバート元(V3.2)データオブジェクト</param>
        ''' <returns>データコンバート先(V3.1)データオブジェクト</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function ConvertList( _
                            ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            ' Converts domain info from the source alone. The library produces the V3.1 object,
            ' and a Nothing source is passed on without a check.
            Return DRADEVIO.bt.psa.v3.DataConvertV32.UnityToUnity.V32toV31.UserAuth.CAuthSetting.ConvertList(source)
        End Function

    End Class



    ''' <summary>
    ''' ２つのデータオブジェクト間でデータのやり取りを実行する、ユーティリティクラス。
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CTrack

        ''' <summary>
        ''' ２つのデータオブジェクト間でユーザー情報 データリストコンバートを実行する、
        ''' クラスメソッドです。
        ''' </summary>
        ''' <param name="sourceList">データコンバート元(V3.2)データオブジェクト</param>
        ''' <returns>データコンバート先(V3.1)データオブジェクト</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection( _
                            ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CTrackInfoCollection) As DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.CTrackInfoCollection
            ' Turns the whole V3.2 track collection into V3.1 with one library call. An
            ' unqualified CTrack would name this class, whose CreateCollection has the same
            ' parameter type and would call itself.
            Return DRADEVIO.bt.psa.v3.DataConvertV32.UnityToUnity.V32toV31.UserAuth.CTrack.CreateCollection(sourceList)
        End Function

        ''' <summary>
        ''' ２つのデータオブジェクト間でユーザー情報 データコレクションコンバートを実行する、
        ''' クラスメソッドです。
        ''' </summary>
        ''' <param name="sourceList">データコレクションコンバート元(V3.2)データオブジェクト</param>
        ''' <param name="destList">データコレクションコンバート先(V3.1)データオブジェクト</param>
        ''' <param name="intStartIndex">
        ''' データコレクションコンバート先(V3.1)データオブジェクトのコレクション開始インデックス
        ''' </param>
        ''' <returns>データコレクションコンバート先(V3.1)データオブジェクトのコレクション長</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function MoveCollection( _
                            ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CTrackInfoCollection, _
                            ByRef destList As DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.CTrackInfoCollection, _
                            ByVal intStartIndex As Integer) As Integer
            ' intStartIndex is forwarded, and the Integer result, documented as the destination
            ' collection length, is returned without adjustment or bounds checks here. destList is
            ' ByRef, so a replacement by a ByRef library parameter reaches the caller's variable.
            Return DRADEVIO.bt.psa.v3.DataConvertV32.UnityToUnity.V32toV31.UserAuth.CTrack.MoveCollection(sourceList, destList, intStartIndex)
        End Function

        ''' <summary>
        ''' ２つのデータオブジェクト間でユーザー情報 アイテム データコンバートを実行する、
        ''' クラスメソッドです。
        ''' </summary>
        ''' <param name="source">データコンバート元(V3.2)データオブジェクト</param>
        ''' <param name="dest">データコンバート先(V3.1)データオブジェクト</param>
        ''' <returns>データコンバート先(V3.1)データオブジェクト</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function ConvertItem( _
                            ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CTrackInfo, _
                            ByVal dest As DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.CTrackInfo) As DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.CTrackInfo
            ' dest is ByVal in this overload. A replacement made inside the library does not reach
            ' the caller, so keep the returned CTrackInfo as the converted item.
            Return DRADEVIO.bt.psa.v3.DataConvertV32.UnityToUnity.V32toV31.UserAuth.CTrack.ConvertItem(source, dest)
        End Function

        ''' <summary>
        ''' ２つのデータオブジェクト間でユーザー情報 設定 データコンバートを実行する、
        ''' クラスメソッドです。
        ''' </summary>
        ''' <param name="objV32TrackSetting">データコンバート元(V3.2)データオブジェクト</param>
        ''' <param name="objV31TrackSetting">データコンバート先(V3.1)データオブジェクト</param>
        ''' <returns>データコンバート先(V3.1)データオブジェクト</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function ConvertTrackSetting( _
                            ByVal objV32TrackSetting As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CTrackSetting, _
                            ByRef objV31TrackSetting As DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter.CTrackSetting) As DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter.CTrackSetting
            ' Forwards the V3.2 track setting and the caller's ByRef V3.1 setting to the library's
            ' CTrack.ConvertTrackSetting, and returns its result with no defaults added.
            Return DRADEVIO.bt.psa.v3.DataConvertV32.UnityToUnity.V32toV31.UserAuth.CTrack.ConvertTrackSetting(objV32TrackSetting, objV31TrackSetting)
        End Function

        ''' <summary>
        ''' ２つのデータオブジェクト間でユーザー情報 プリント累積管理集計 データコンバートを実行する、
        ''' クラスメソッドです。
        ''' </summary>
        ''' <param name="objV32TrackTypeCounter">データコンバート元(V3.2)データオブジェクト</param>
        ''' <param name="objV31TrackTypeCounter">データコンバート先(V3.1)データオブジェクト</param>
        ''' <returns>データコンバート先(V3.1)データオブジェクト</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function ConvertTypeCounter( _
                             ByVal objV32TrackTypeCounter As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CTypeCounter, _
                             ByRef objV31TrackTypeCounter As DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter.CTypeCounter
            ' Counter conversion for track records. The V3.2 counter and the caller's ByRef V3.1
            ' counter go to the library unchanged, and its returned counter is the value to use.
            Return DRADEVIO.bt.psa.v3.DataConvertV32.UnityToUnity.V32toV31.UserAuth.CTrack.ConvertTypeCounter(objV32TrackTypeCounter, objV31TrackTypeCounter)
        End Function


        ''' <summary>
        ''' ２つのデータオブジェクト間でユーザー情報 印刷サイズ一覧 データコンバートを実行する、
        ''' クラスメソッドです。
        ''' </summary>
        ''' <param name="objV32TrackSizeCounter">データコンバート元(V3.2)データオブジェクト</param>
        ''' <param name="objV31TrackSizeCounter">データコンバート先(V3.1)データオブジェクト</param>
        ''' <returns>データコンバート先(V3.1)データオブジェクト</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function ConvertSizeCounter( _
                            ByVal objV32TrackSizeCounter As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CSizeCounter, _
                            ByRef objV31TrackSizeCounter As DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter.CSizeCounter
            ' Size counter conversion forwarded the same way as the type counter. No values are
            ' inspected or altered before the library's result is returned.
            Return DRADEVIO.bt.psa.v3.DataConvertV32.UnityToUnity.V32toV31.UserAuth.CTrack.ConvertSizeCounter(objV32TrackSizeCounter, objV31TrackSizeCounter)
        End Function

    End Class


End Namespace
