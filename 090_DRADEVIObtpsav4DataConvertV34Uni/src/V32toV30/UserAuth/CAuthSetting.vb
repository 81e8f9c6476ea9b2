' Supplies V3.2-to-V3.0 conversion for authentication settings, CTrackInfo records and CUserInfo
' records in this assembly's V32toV30.UserAuth namespace. Each of the three classes has a
' same-named class in DataConvertV32.UnityToUnity.V32toV30.UserAuth. Each method passes its
' arguments unchanged to the matching method there and returns what it gets back. All mapping,
' iteration, checks and errors therefore come from the library. No state is held and no call order
' is needed. The type names here repeat those of the imported data-object namespaces, which is why
' every type and call is written with its full path.
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter

Imports DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth
Imports DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter

Imports DRADEVIO.bt.psa.v3.DataConvertV32.UnityToUnity.V32toV30.UserAuth


Namespace V32toV30.UserAuth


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
        ''' <param name="dest">データコンバート先(V3.0)データオブジェクト</param>
        ''' <returns>データコンバート先(V3.0)データオブジェクト</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function ConvertItem( _
                            ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CAuthSetting, _
                            ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CAuthSetting) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CAuthSetting
            ' The long path is what leaves this class. Written as CAuthSetting.ConvertItem, the
            ' call would bind to this enclosing method and recurse. Use the returned V3.0 object
            ' as the result, because the library method decides whether the ByRef dest is filled
            ' or replaced.
            Return DRADEVIO.bt.psa.v3.DataConvertV32.UnityToUnity.V32toV30.UserAuth.CAuthSetting.ConvertItem(source, dest)
        End Function


        ''' <summary>
        ''' ２つのデータオブジェクト間でアクティブドメイン情報 データリストコンバートを実行する、
        ''' クラスメソッドです。
        ''' </summary>
        ''' <param name="source">データコンバート元(V3.2)データオブジェクト</param>
        ''' <returns>データコンバート先(V3.0)データオブジェクト</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function ConvertList( _
                            ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            ' Single-argument conversion of domain info. The library produces the V3.0 object, and
            ' this method touches nothing the caller already holds. Nothing is checked here, so a
            ' Nothing source reaches the library as is.
            Return DRADEVIO.bt.psa.v3.DataConvertV32.UnityToUnity.V32toV30.UserAuth.CAuthSetting.ConvertList(source)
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
        ''' <returns>データコンバート先(V3.0)データオブジェクト</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection( _
                            ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CTrackInfoCollection) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection
            ' Turns a whole V3.2 track collection into a V3.0 collection in one library call. An
            ' unqualified CTrack would name this class, whose CreateCollection has the same
            ' parameter type and would call itself.
            Return DRADEVIO.bt.psa.v3.DataConvertV32.UnityToUnity.V32toV30.UserAuth.CTrack.CreateCollection(sourceList)
        End Function

        ''' <summary>
        ''' ２つのデータオブジェクト間でユーザー情報 データコレクションコンバートを実行する、
        ''' クラスメソッドです。
        ''' </summary>
        ''' <param name="sourceList">データコレクションコンバート元(V3.2)データオブジェクト</param>
        ''' <param name="destList">データコレクションコンバート先(V3.0)データオブジェクト</param>
        ''' <param name="intStartIndex">
        ''' データコレクションコンバート先(V3.0)データオブジェクトのコレクション開始インデックス
        ''' </param>
        ''' <returns>データコレクションコンバート先(V3.0)データオブジェクトのコレクション長</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function MoveCollection( _
                            ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CTrackInfoCollection, _
                            ByRef destList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection, _
                            ByVal intStartIndex As Integer) As Integer
            ' intStartIndex is passed unchanged, and the library's Integer result, documented as
            ' the destination collection length, is returned unchanged. No bounds or null checks
            ' happen at this level. destList is ByRef, so a replacement made by a ByRef library
            ' parameter reaches the caller.
            Return DRADEVIO.bt.psa.v3.DataConvertV32.UnityToUnity.V32toV30.UserAuth.CTrack.MoveCollection(sourceList, destList, intStartIndex)
        End Function

        ''' <summary>
        ''' ２つのデータオブジェクト間でユーザー情報 アイテム データコンバートを実行する、
        ''' クラスメソッドです。
        ''' </summary>
        ''' <param name="source">データコンバート元(V3.2)データオブジェクト</param>
        ''' <param name="dest">データコンバート先(V3.0)データオブジェクト</param>
        ''' <returns>データコンバート先(V3.0)データオブジェクト</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function ConvertItem( _
                            ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CTrackInfo, _
                            ByVal dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfo) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfo
            ' dest is ByVal, unlike the ByRef destinations elsewhere in this file. Reassigning it
            ' inside the library cannot change the caller's variable, so the returned CTrackInfo
            ' is the item to keep.
            Return DRADEVIO.bt.psa.v3.DataConvertV32.UnityToUnity.V32toV30.UserAuth.CTrack.ConvertItem(source, dest)
        End Function

        ''' <summary>
        ''' ２つのデータオブジェクト間でユーザー情報 設定 データコンバートを実行する、
        ''' クラスメソッドです。
        ''' </summary>
        ''' <param name="objV32TrackSetting">データコンバート元(V3.2)データオブジェクト</param>
        ''' <param name="objV30TrackSetting">データコンバート先(V3.0)データオブジェクト</param>
        ''' <returns>データコンバート先(V3.0)データオブジェクト</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function ConvertTrackSetting( _
                            ByVal objV32TrackSetting As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CTrackSetting, _
                            ByRef objV30TrackSetting As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting
            ' Sends the V3.2 track setting and the caller's ByRef V3.0 setting to the library's
            ' CTrack.ConvertTrackSetting. The setting it returns is the result, and no defaults
            ' are added here.
            Return DRADEVIO.bt.psa.v3.DataConvertV32.UnityToUnity.V32toV30.UserAuth.CTrack.ConvertTrackSetting(objV32TrackSetting, objV30TrackSetting)
        End Function

        ''' <summary>
        ''' ２つのデータオブジェクト間でユーザー情報 プリント累積管理集計 データコンバートを実行する、
        ''' クラスメソッドです。
        ''' </summary>
        ''' <param name="objV32TrackTypeCounter">データコンバート元(V3.2)データオブジェクト</param>
        ''' <param name="objV30TrackTypeCounter">データコンバート先(V3.0)データオブジェクト</param>
        ''' <returns>データコンバート先(V3.0)データオブジェクト</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function ConvertTypeCounter( _
                             ByVal objV32TrackTypeCounter As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CTypeCounter, _
                             ByRef objV30TrackTypeCounter As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter
            ' CUser has a ConvertTypeCounter with the same parameter types. Which library mapping
            ' runs depends only on whether the caller writes CTrack or CUser.
            Return DRADEVIO.bt.psa.v3.DataConvertV32.UnityToUnity.V32toV30.UserAuth.CTrack.ConvertTypeCounter(objV32TrackTypeCounter, objV30TrackTypeCounter)
        End Function


        ''' <summary>
        ''' ２つのデータオブジェクト間でユーザー情報 印刷サイズ一覧 データコンバートを実行する、
        ''' クラスメソッドです。
        ''' </summary>
        ''' <param name="objV32TrackSizeCounter">データコンバート元(V3.2)データオブジェクト</param>
        ''' <param name="objV30TrackSizeCounter">データコンバート先(V3.0)データオブジェクト</param>
        ''' <returns>データコンバート先(V3.0)データオブジェクト</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function ConvertSizeCounter( _
                            ByVal objV32TrackSizeCounter As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CSizeCounter, _
                            ByRef objV30TrackSizeCounter As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter
            ' Has the same signature as CUser.ConvertSizeCounter. Calling it through CTrack routes
            ' the counter to the track-side library method, and the values are not changed on the
            ' way.
            Return DRADEVIO.bt.psa.v3.DataConvertV32.UnityToUnity.V32toV30.UserAuth.CTrack.ConvertSizeCounter(objV32TrackSizeCounter, objV30TrackSizeCounter)
        End Function

    End Class


    ''' <summary>
    ''' ２つのデータオブジェクト間でデータのやり取りを実行する、ユーティリティクラス。
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CUser

        ''' <summary>
        ''' ２つのデータオブジェクト間でユーザー情報 データリストコンバートを実行する、
        ''' クラスメソッドです。
        ''' </summary>
        ''' <param name="sourceList">データコンバート元(V3.2)データオブジェクト</param>
        ''' <returns>データコンバート先(V3.0)データオブジェクト</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection( _
                            ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CUserInfoCollection) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfoCollection
            ' The user collection is converted by the library's CUser.CreateCollection. The
            ' explicit path prevents the call from resolving to this method itself.
            Return DRADEVIO.bt.psa.v3.DataConvertV32.UnityToUnity.V32toV30.UserAuth.CUser.CreateCollection(sourceList)
        End Function

        ''' <summary>
        ''' ２つのデータオブジェクト間でユーザー情報 データコレクションコンバートを実行する、
        ''' クラスメソッドです。
        ''' </summary>
        ''' <param name="sourceList">データコレクションコンバート元(V3.2)データオブジェクト</param>
        ''' <param name="destList">データコレクションコンバート先(V3.0)データオブジェクト</param>
        ''' <param name="intStartIndex">
        ''' データコレクションコンバート先(V3.0)データオブジェクトのコレクション開始インデックス
        ''' </param>
        ''' <returns>データコレクションコンバート先(V3.0)データオブジェクトのコレクション長</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function MoveCollection( _
                            ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CUserInfoCollection, _
                            ByRef destList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfoCollection, _
                            ByVal intStartIndex As Integer) As Integer
            ' The start index and the returned length pass straight through, so any offset
            ' bookkeeping across several calls into one destination falls to the caller. destList
            ' is handed on by reference.
            Return DRADEVIO.bt.psa.v3.DataConvertV32.UnityToUnity.V32toV30.UserAuth.CUser.MoveCollection(sourceList, destList, intStartIndex)
        End Function

        ''' <summary>
        ''' ２つのデータオブジェクト間でユーザー情報 アイテム データコンバートを実行する、
        ''' クラスメソッドです。
        ''' </summary>
        ''' <param name="source">データコンバート元(V3.2)データオブジェクト</param>
        ''' <param name="dest">データコンバート先(V3.0)データオブジェクト</param>
        ''' <returns>データコンバート先(V3.0)データオブジェクト</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function ConvertItem( _
                            ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CUserInfo, _
                            ByVal dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfo) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfo
            ' Here dest is ByVal, so if the library swapped in a new object the caller would not
            ' see it. Keep the returned CUserInfo.
            Return DRADEVIO.bt.psa.v3.DataConvertV32.UnityToUnity.V32toV30.UserAuth.CUser.ConvertItem(source, dest)
        End Function

        ''' <summary>
        ''' ２つのデータオブジェトクト間でユーザー情報 設定 データコンバートを実行する、
        ''' クラスメソッドです。
        ''' </summary>
        ''' <param name="objV32AuthUserSetting">データコンバート元(V3.2)データオブジェクト</param>
        ''' <param name="objV30AuthUserSetting">データコンバート先(V3.0)データオブジェクト</param>
        ''' <returns>データコンバート先(V3.0)データオブジェクト</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function ConvertAuthUserSetting( _
                             ByVal objV32AuthUserSetting As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CAuthUserSetting, _
                             ByRef objV30AuthUserSetting As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting
            ' The V3.2 authenticated-user setting and the caller's ByRef V3.0 setting go to the
            ' library's CUser method, and its return value comes back untouched.
            Return DRADEVIO.bt.psa.v3.DataConvertV32.UnityToUnity.V32toV30.UserAuth.CUser.ConvertAuthUserSetting(objV32AuthUserSetting, objV30AuthUserSetting)
        End Function

        ''' <summary>
        ''' ２つのデータオブジェクト間でユーザー情報 使用量リミット一覧 プリント回数 データコンバートを実行する、
        ''' クラスメソッドです。
        ''' </summary>
        ''' <param name="objV32UserTypeCounter">データコンバート元(V3.2)データオブジェクト</param>
        ''' <param name="objV30UserTypeCounter">データコンバート先(V3.0)データオブジェクト</param>
        ''' <returns>データコンバート先(V3.0)データオブジェクト</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function ConvertTypeCounter( _
                             ByVal objV32UserTypeCounter As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CTypeCounter, _
                             ByRef objV30UserTypeCounter As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter
            ' The parameter types are identical to CTrack.ConvertTypeCounter. Writing CUser is
            ' what selects the user-side library mapping, and no values are inspected here.
            Return DRADEVIO.bt.psa.v3.DataConvertV32.UnityToUnity.V32toV30.UserAuth.CUser.ConvertTypeCounter(objV32UserTypeCounter, objV30UserTypeCounter)
        End Function


        ''' <summary>
        ''' ２つのデータオブジェクト間でユーザー情報 使用量リミット一覧 プリントサイズ回数 データコンバートを実行する、
        ''' クラスメソッドです。
        ''' </summary>
        ''' <param name="objV32UserSizeCounter">データコンバート元(V3.2)データオブジェクト</param>
        ''' <param name="objV30UserSizeCounter">データコンバート先(V3.0)データオブジェクト</param>
        ''' <returns>データコンバート先(V3.0)データオブジェクト</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function ConvertSizeCounter( _
                            ByVal objV32UserSizeCounter As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CSizeCounter, _
                            ByRef objV30UserSizeCounter As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter
            ' User-side size counter conversion. Its signature matches CTrack's, so the class
            ' qualifier picks the mapping, and the library result is returned as is.
            Return DRADEVIO.bt.psa.v3.DataConvertV32.UnityToUnity.V32toV30.UserAuth.CUser.ConvertSizeCounter(objV32UserSizeCounter, objV30UserSizeCounter)
        End Function

    End Class

End Namespace
