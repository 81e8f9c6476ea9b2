' Converts V23 user authentication settings, track records and local user records into V34 form.
' Each call chains an existing V23-to-V30 converter into the matching V30-to-V34 converter. The
' three classes keep no state, and each method builds a V30 intermediate that it drops once the
' second stage returns. Collection moves first rebuild the whole V23 list as a new V30 collection,
' then pass the caller's destination list and start index to the V30-to-V34 stage. Destination
' objects reach only the second stage, because the first stage is always called with Nothing.
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v3

Namespace V23toV34.UserAuth


	''' <summary>
	''' CAuthSetting
	''' </summary>
	Public Class CAuthSetting

		''' <summary>
		''' 認証動作設定 を全て移送する
		''' </summary>
		''' <param name="source">移送元データ</param>
		''' <param name="dest">移送先データ</param>
		''' <returns>変換後のインスタンス</returns>
		Public Shared Function ConvertItem(ByVal source As DataObjectV23.Device.UserAuth.CAuthSetting _
				, ByRef dest As DataObjectV34.Device.UserAuth.CAuthSetting) As DataObjectV34.Device.UserAuth.CAuthSetting
			' The caller's dest is withheld from the V23-to-V30 stage, so the V30 object built
			' here is independent of it.
			Dim conv As DataObjectV30.Device.UserAuth.CAuthSetting = V23toV30.UserAuth.CAuthSetting.ConvertItem(source, Nothing)
			' dest stays ByRef, so if the V30-to-V34 converter assigns a new instance, the
			' caller's variable sees it. Whatever that converter returns is passed straight back.
			Return V30toV34.UserAuth.CAuthSetting.ConvertItem(conv, dest)
		End Function

		''' <summary>
		''' CActiveDirectoryDomainInfo
		''' </summary>
		Public Shared Function ConvertList(ByVal source As DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo _
				, ByRef dest As DataObjectV34.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV34.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
			' This converts one domain info object despite the method name, and the V23 stage
			' again gets Nothing as its destination.
			Dim conv As DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = V23toV30.UserAuth.CAuthSetting.ConvertList(source, Nothing)
			Return V30toV34.UserAuth.CAuthSetting.ConvertList(conv, dest)
		End Function

	End Class

	''' <summary>
	''' CTrack
	''' </summary>
	Public Class CTrack

        ''' <summary>
        ''' TrackList(部門管理)
        ''' </summary>
        ''' <param name="sourceList">Track情報のリスト</param>
        ''' <returns>コレクション</returns>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV23.Device.UserAuth.CTrackInfoCollection) _
        As DataObjectV34.Device.UserAuth.CTrackInfoCollection
			' Builds a complete V30 collection from the V23 list, and this intermediate is what
			' the V34 stage reads.
			Dim _List As DataObjectV30.Device.UserAuth.CTrackInfoCollection = V23toV30.UserAuth.CTrack.CreateCollection(sourceList)
			' Returns the new V34 collection produced from the intermediate, with no destination
			' list involved.
			Return V30toV34.UserAuth.CTrack.CreateCollection(_List)
        End Function

        ''' <summary>
        ''' Track情報を全て移送する
        ''' </summary>
        ''' <param name="sourceList">移送元データ</param>
        ''' <param name="destList">移送先データ</param>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV23.Device.UserAuth.CTrackInfoCollection _
                , ByRef destList As DataObjectV34.Device.UserAuth.CTrackInfoCollection _
                , ByVal intStartIndex As Integer) As Integer
			' The V23 list goes through CreateCollection rather than a move, so the intermediate
			' is a fresh V30 collection that holds no caller data.
			Dim tmpList As DataObjectV30.Device.UserAuth.CTrackInfoCollection = V23toV30.UserAuth.CTrack.CreateCollection(sourceList)
			' destList and intStartIndex go only to the V30-to-V34 move. The Integer it returns is
			' passed back unchanged, so that stage decides its meaning.
			Return V30toV34.UserAuth.CTrack.MoveCollection(tmpList, destList, intStartIndex)
        End Function

        ''' <summary>
        ''' インスタンス変数の値を変換する
        ''' </summary>
        ''' <param name="source">コンバート元のインスタンス</param>
        ''' <param name="dest">コンバート先のインスタンス(指定された場合)</param>
        ''' <returns>変換後のインスタンス</returns>
        Public Shared Function ConvertItem(ByVal source As DataObjectV23.Device.UserAuth.CTrackInfo _
                , ByVal dest As DataObjectV34.Device.UserAuth.CTrackInfo) As DataObjectV34.Device.UserAuth.CTrackInfo
			' Unlike most converters here, dest is ByVal. A replacement instance made by the
			' second stage does not reach the caller's variable and comes back only through the
			' return value.
			Dim tmpItem As DataObjectV30.Device.UserAuth.CTrackInfo = V23toV30.UserAuth.CTrack.ConvertItem(source, Nothing)
			Return V30toV34.UserAuth.CTrack.ConvertItem(tmpItem, dest)
        End Function

        ''' <summary>
        ''' Track動作設定 を全て移送する
        ''' </summary>
        ''' <param name="source">移送元データ</param>
        ''' <param name="dest">移送先データ</param>
        ''' <returns>変換後のインスタンス</returns>
        Public Shared Function ConvertTrackSetting(ByVal source As DataObjectV23.Device.UserAuth.Parameter.CTrackSetting _
                , ByRef dest As DataObjectV34.Device.UserAuth.Parameter.CTrackSetting) As DataObjectV34.Device.UserAuth.Parameter.CTrackSetting
			' Track settings use the same two-stage route, and the caller's dest is kept for the
			' second stage.
			Dim conv As DataObjectV30.Device.UserAuth.Parameter.CTrackSetting = V23toV30.UserAuth.CTrack.ConvertTrackSetting(source, Nothing)

			Return V30toV34.UserAuth.CTrack.ConvertTrackSetting(conv, dest)
        End Function

		''' <summary>
		''' CTypeCounter
		''' </summary>
		Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV23.Device.UserAuth.Parameter.CTypeCounter _
				, ByRef dest As DataObjectV34.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV34.Device.UserAuth.Parameter.CTypeCounter
			' Track type counters use CTrack's converters in both stages, while CUser has its own
			' pair for the same counter types.
			Dim conv As DataObjectV30.Device.UserAuth.Parameter.CTypeCounter = V23toV30.UserAuth.CTrack.ConvertTypeCounter(source, Nothing)
			Return V30toV34.UserAuth.CTrack.ConvertTypeCounter(conv, dest)
		End Function

		''' <summary>
		''' CSizeCounter
		''' </summary>
		Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV23.Device.UserAuth.Parameter.CSizeCounter _
				, ByRef dest As DataObjectV34.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV34.Device.UserAuth.Parameter.CSizeCounter
			' Size counters follow the same pattern as type counters, with dest reaching only the
			' V30-to-V34 step.
			Dim conv As DataObjectV30.Device.UserAuth.Parameter.CSizeCounter = V23toV30.UserAuth.CTrack.ConvertSizeCounter(source, Nothing)
			Return V30toV34.UserAuth.CTrack.ConvertSizeCounter(conv, dest)
		End Function

	End Class

	''' <summary>
	''' CUser
	''' </summary>
	Public Class CUser

        ''' <summary>
        ''' 認証ユーザー(ローカル)
        ''' </summary>
        ''' <param name="sourceList">ユーザー情報のリスト</param>
        ''' <returns>コレクション</returns>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV23.Device.UserAuth.CUserInfoCollection) _
	    As DataObjectV34.Device.UserAuth.CUserInfoCollection
			' Local user list conversion mirrors CTrack.CreateCollection and goes through a V30
			' user collection.
			Dim _List As DataObjectV30.Device.UserAuth.CUserInfoCollection = V23toV30.UserAuth.CUser.CreateCollection(sourceList)
			Return V30toV34.UserAuth.CUser.CreateCollection(_List)
		End Function

		''' <summary>
		''' ユーザー情報を全て移送する
		''' </summary>
		''' <param name="sourceList">移送元データ</param>
		''' <param name="destList">移送先データ</param>
		Public Shared Function MoveCollection(ByVal sourceList As DataObjectV23.Device.UserAuth.CUserInfoCollection _
				, ByRef destList As DataObjectV34.Device.UserAuth.CUserInfoCollection _
				, ByVal intStartIndex As Integer) As Integer
			' As in CTrack.MoveCollection, the V23 users first become a new V30 collection, and
			' only the second stage touches destList.
			Dim tmpList As DataObjectV30.Device.UserAuth.CUserInfoCollection = V23toV30.UserAuth.CUser.CreateCollection(sourceList)
			Return V30toV34.UserAuth.CUser.MoveCollection(tmpList, destList, intStartIndex)
		End Function

		''' <summary>
		''' インスタンス変数の値を変換する
		''' </summary>
		''' <param name="source">コンバート元のインスタンス</param>
		''' <param name="dest">コンバート先のインスタンス(指定された場合)</param>
		''' <returns>変換後のインスタンス</returns>
		Public Shared Function ConvertItem(ByVal source As DataObjectV23.Device.UserAuth.CUserInfo _
				, ByVal dest As DataObjectV34.Device.UserAuth.CUserInfo) As DataObjectV34.Device.UserAuth.CUserInfo

			' dest is ByVal here, as in CTrack.ConvertItem, so the converted user reaches the
			' caller through the return value.
			Dim tmpItem As DataObjectV30.Device.UserAuth.CUserInfo = V23toV30.UserAuth.CUser.ConvertItem(source, Nothing)
			Return V30toV34.UserAuth.CUser.ConvertItem(tmpItem, dest)

		End Function

		''' <summary>
		''' 認証ユーザー動作設定 を全て移送する
		''' </summary>
		''' <param name="source">移送元データ</param>
		''' <param name="dest">移送先データ</param>
		''' <returns>変換後のインスタンス</returns>
		Public Shared Function ConvertAuthUserSetting(ByVal source As DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting _
				, ByRef dest As DataObjectV34.Device.UserAuth.Parameter.CAuthUserSetting) As DataObjectV34.Device.UserAuth.Parameter.CAuthUserSetting

			' Auth user settings follow the V23-to-V30-to-V34 chain, with dest reserved for the
			' last step.
			Dim conv As DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting = V23toV30.UserAuth.CUser.ConvertAuthUserSetting(source, Nothing)
			Return V30toV34.UserAuth.CUser.ConvertAuthUserSetting(conv, dest)

		End Function


		''' <summary>
		''' CTypeCounter
		''' </summary>
		Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV23.Device.UserAuth.Parameter.CTypeCounter _
				, ByRef dest As DataObjectV34.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV34.Device.UserAuth.Parameter.CTypeCounter
			' Counters are converted by CUser's own stage converters, not CTrack's, even though
			' the parameter types are the same.
			Dim conv As DataObjectV30.Device.UserAuth.Parameter.CTypeCounter = V23toV30.UserAuth.CUser.ConvertTypeCounter(source, Nothing)
			Return V30toV34.UserAuth.CUser.ConvertTypeCounter(conv, dest)
		End Function

		''' <summary>
		''' CSizeCounter
		''' </summary>
		Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV23.Device.UserAuth.Parameter.CSizeCounter _
				, ByRef dest As DataObjectV34.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV34.Device.UserAuth.Parameter.CSizeCounter
			' Size counters likewise go through CUser's converters in both stages.
			Dim conv As DataObjectV30.Device.UserAuth.Parameter.CSizeCounter = V23toV30.UserAuth.CUser.ConvertSizeCounter(source, Nothing)
			Return V30toV34.UserAuth.CUser.ConvertSizeCounter(conv, dest)
		End Function


	End Class

End Namespace
