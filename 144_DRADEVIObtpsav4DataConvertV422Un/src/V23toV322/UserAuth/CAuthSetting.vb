' Converts user authentication settings and Active Directory domain information from the V23 model
' to V322. Each method passes the V23 value through the V23toV40 converter with Nothing as its
' destination. It then gives the resulting V40 value, together with the caller's dest, to the
' V40toV322 converter.
Namespace V23toV322.UserAuth
	Public Class CAuthSetting

#Region "項目　変更"

		''' ******************************************************************
		''' <summary>
		'''  認証設定を変換する
		''' </summary>
		''' <param name="source"></param>
		''' <param name="dest"></param>
		''' <returns></returns>
		''' <remarks></remarks>
		''' ******************************************************************
		Public Overloads Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CAuthSetting, _
		  ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.CAuthSetting) As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.CAuthSetting

			Dim rsust As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.CAuthSetting

			' The second stage's return value is the result. Nothing here checks either stage for
			' a Nothing result.
			rsust = DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V40toV322.UserAuth.CAuthSetting.ConvertItem( _
			DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V23toV40.UserAuth.CAuthSetting.ConvertItem(source, Nothing), dest)

			Return rsust

		End Function

		''' ******************************************************************
		''' <summary>
		'''  認証設定を変換する
		''' </summary>
		''' <param name="source"></param>
		''' <param name="dest"></param>
		''' <returns></returns>
		''' <remarks></remarks>
		''' ******************************************************************
  Public Overloads Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, _
        ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            Dim rsust As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            ' Despite its name, this method converts a single domain info object. Unlike the list
            ' methods in other classes, it takes a dest, which is forwarded to the second stage
            ' just as in ConvertItem.
            rsust = DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V40toV322.UserAuth.CAuthSetting.ConvertList( _
            DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V23toV40.UserAuth.CAuthSetting.ConvertList(source, Nothing), dest)

            Return rsust

        End Function


#End Region

	End Class
End Namespace
