' Three device operations for user and track data, each sending XML requests over m_Req and
' checking every reply with CMessageUtility.IsAck. DeleteUserAll removes every user authentication
' setting in one call and chooses how user boxes are handled. GetTrackSetting reads the private
' track list page by page into the target device's TrackCollection. RegistTrackSetting writes
' tracks one at a time and stops at the first rejection. Each method first checks support for its
' service and returns True when it is absent; each stores the raw reply in m_Response and, on
' rejection, fills m_Fault and calls GetOpenApiError before returning False.
#Region "Imports"
Imports DRADEVIO.bt.psa.v4.DataObjectV64s.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV64s.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.SdkLibV64s.Logger
Imports DRADEVIO.bt.psa.v4.Data
Imports DRADEVIO.bt.psa.v4.DataObjectV64s
Imports DRADEVIO.bt.psa.v4.Utility
Imports DRADEVIO.bt.psa.v4.Utility.Message
Imports DRADEVIO.bt.psa.v4.DataObjectV64s.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV64s.Device.UserAuth
Imports System.IO
Imports DRADEVIO.OpenAPISDK.BaseLayer.DataModels
Imports OAPVer = DRADEVIO.bt.psa.v4.DataObjectV64s.Device.Common.CEnumDefine.GetOapVer
Imports DRADEVIO.OpenAPISDK.BaseLayer.AppRequest
#End Region

Namespace SdkLibV64s.ComSequence

#Region "Class Definition"
	Partial Public MustInherit Class CSdkSequence

#Region "Const Declare"
#End Region

#Region "Variable Declare"
#End Region

#Region "Event Declare"

#End Region

#Region "Function Declare"

#Region "WriteAbbrSmimeByPackage"
#End Region

#Region "WriteProgramKeySmimeByPackage"
#End Region

#Region "DeleteUserAuthSetting"

		''' <summary>
		''' Delete All User Auth Setting
		''' </summary>
		''' <param name="IsBoxDelete"></param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Function DeleteUserAll(Optional ByVal IsBoxDelete As Boolean = False) As Boolean

			' A device without the user service is treated as having nothing to delete, not as a
			' failure.
			If Me.isSupportUser = False Then
				Return True
			End If

			Dim requestcode As Integer = 0
			Dim timeout As Integer = 1000

			Try
				Dim xmlBody As String
				Dim xmlRes As String

				'Init xml body
				If IsBoxDelete Then
					' The two bodies differ only in BoxOperation: "Delete" when IsBoxDelete is
					' set, "Public" otherwise. AllItem true targets every user.
					xmlBody = String.Format("<AppReqDeleteUserAuthSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" _
										& "<LockKey>{1}</LockKey><AllItem>true</AllItem>" _
										& "<BoxOperation>{2}</BoxOperation></AppReqDeleteUserAuthSetting>" _
										, Me.m_AuthKey, Me.m_LockKey, "Delete")
				Else
					xmlBody = String.Format("<AppReqDeleteUserAuthSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" _
											 & "<LockKey>{1}</LockKey><AllItem>true</AllItem>" _
											 & "<BoxOperation>{2}</BoxOperation></AppReqDeleteUserAuthSetting>" _
											 , Me.m_AuthKey, Me.m_LockKey, "Public")
				End If

				Me.myLogger.XmlLog("DeleteUserAll_In", xmlBody)
				xmlRes = Me.m_Req.Request("AppReqDeleteUserAuthSetting", requestcode, timeout, xmlBody)
				Me.myLogger.XmlLog("DeleteUserAll_Out", xmlRes)
				Me.m_Response = xmlRes

				If CMessageUtility.IsAck(xmlRes, Me.m_MessageNamespace) Then
					' Case Success
					Me.log("DeleteUserAll", True)

				Else
					' Here GetFault is not wrapped in its own Try, so an exception from it falls
					' to the outer Catch, which also returns False.
					Me.m_Fault = CMessageUtility.GetFault(xmlRes, Me.m_MessageNamespace)
					Me.GetOpenApiError()
					' Case failure
					Me.log("DeleteUserAll", False)
					Return False
				End If

				Return True

			Catch ex As Exception
				' Any exception, including one from the request, yields False without a log line.
				Return False
			Finally
				'Perform before finishing
			End Try

		End Function
#End Region

#Region "GetTrackSetting"
		''' <summary>
		''' Executes AppReqGetTrackSetting request
		''' </summary>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Function GetTrackSetting() As Boolean
			If isSupportTrack() = False Then
				Return True
			End If
			Dim hdid As Integer = 0
			Dim timeout As Integer = 1000
			' Pages hold 100 items and the loop allows 10 passes, so at most 1000 tracks are read.
			Dim maxNumOfItems As Integer = 100
			Dim countOfReadItems As Integer

			Dim xmlBody As String
			Dim xmlRes As String
			Try
				Dim i As Integer
				' Start is 1-based: pass 1 asks for items 1 to 100, and pass 3 asks for items 201
				' to 300.
				For i = 1 To 10
					xmlBody = "<AppReqGetTrackSetting><OperatorInfo><AuthKey>" & Me.m_AuthKey & "</AuthKey></OperatorInfo>" & _
								  "<TrackListCondition><TrackType>Private</TrackType>" & _
									  "<ObtainCondition>" & _
											"<Type>OffsetList</Type>" & _
											  "<OffsetRange>" & _
												 "<Start>" & ((i - 1) * maxNumOfItems + 1) & "</Start>" & _
												 "<Length>" & maxNumOfItems & "</Length>" & _
											  "</OffsetRange>" & _
										"</ObtainCondition>" & _
										"<BackUp>true</BackUp><BackUpPassword>YOUR_BACKUP_PASSWORD</BackUpPassword></TrackListCondition></AppReqGetTrackSetting>"
					Me.myLogger.XmlLog("GetTrackSetting_In", xmlBody)
					xmlRes = Me.m_Req.Request("AppReqGetTrackSetting", hdid, timeout, xmlBody)
					Me.myLogger.XmlLog("GetTrackSetting_Out", xmlRes)
					Me.m_Response = xmlRes

					If CMessageUtility.IsAck(xmlRes, Me.m_MessageNamespace) Then
						' Case Success
						countOfReadItems = CMessageUtility.SetTrackList(xmlRes, Me.m_MessageNamespace, Me.m_targetDevice.DeviceDataB02.Authentication.TrackCollection)
						' SetTrackList fills the device's TrackCollection from this page and
						' returns the number of items it held. A short page means the list has
						' ended. A page of exactly 100 triggers one more request, which may return
						' no items.
						If countOfReadItems < maxNumOfItems Then
							Exit For
						End If
					Else
						Me.m_Fault = CMessageUtility.GetFault(xmlRes, Me.m_MessageNamespace)
						Me.GetOpenApiError()
						' Case failure
						Return False
					End If
				Next
				' Ten full pages also end in True, and any tracks past item 1000 are not read.
				Return True
			Catch ex As Exception
				Return False

			End Try

		End Function
#End Region

#Region "WriteTrackSettingForUpdate"
#End Region


#Region "RegistTrackSetting"
		''' <summary>
		''' Sets track settings
		''' </summary>
		''' <param name="_TrackInfoCollection"></param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Function RegistTrackSetting(ByVal _TrackInfoCollection As CTrackInfoCollection) As Boolean

			' When the service is not supported, or the collection is missing or empty, the method
			' counts as a success.
			If isSupportTrack() = False Then
				Return True
			End If
			If _TrackInfoCollection Is Nothing OrElse _TrackInfoCollection.Count = 0 Then
				Return True
			End If

			Dim _blnTrack As Boolean = False
			Dim _Add As Boolean = True
			Dim hdid As Integer = 0
			Dim requestcode As Integer = 0
			Dim timeout As Integer = 1000
			Dim _UserInfo As CUserInfo
			Dim _TrackInfo As CTrackInfo
			Dim i As Integer
			Dim intTrackID As Integer = 0

			' This is read once before the loop and decides whether log lines name a track by its
			' ID or by its name.
			Dim blnPasswordOnly As Boolean = isTrackTypePasswordOnly()

			Try
				Dim strBody As String
				Dim strFrame As String
				Dim xmlBody As String
				Dim xmlRes As String
				Dim _strErrorDetails As String
				For i = 0 To _TrackInfoCollection.Count - 1
					_TrackInfo = _TrackInfoCollection.Item(i)
					' Nothing, "0" and "" all mean there is no usable ID. In that case Auto is
					' true, OverWrite is false, and the ID is set to "1" before the message is
					' built. Any other ID is sent with Auto false and OverWrite true.
					If _TrackInfo.TrackSetting.TrackID IsNot Nothing Then
						If Not _TrackInfo.TrackSetting.TrackID.Equals("0") Then
							If Not _TrackInfo.TrackSetting.TrackID.Equals("") Then
								_blnTrack = False
								_Add = True
							Else
								_blnTrack = True
								_Add = False
								_TrackInfo.TrackSetting.TrackID = "1"
							End If
						Else
							_blnTrack = True
							_Add = False
							_TrackInfo.TrackSetting.TrackID = "1"
						End If
					Else
						_blnTrack = True
						_Add = False
						_TrackInfo.TrackSetting.TrackID = "1"
					End If
					strBody = CMessageUtility.GetTrackSettingMessage(_TrackInfo.TrackSetting, Me.m_MessageNamespace)
					'Init xml body
					strFrame = "<AppReqSetTrackSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" & _
							   "<CreateCondition><Auto>{1}</Auto><OverWrite>{2}</OverWrite></CreateCondition>" & _
							   "<LockKey>{3}</LockKey>{4}" & _
							   "</AppReqSetTrackSetting>"

					' _blnTrack fills Auto and _Add fills OverWrite, both lowercased to match XML
					' boolean text.
					xmlBody = String.Format(strFrame, Me.m_AuthKey, _blnTrack.ToString().ToLower(), _Add.ToString().ToLower(), Me.m_LockKey, strBody)
					Me.myLogger.XmlLog("RegistTrackSetting_In", xmlBody)
					xmlRes = Me.m_Req.Request("AppReqSetTrackSetting", hdid, timeout, xmlBody)
					Me.myLogger.XmlLog("RegistTrackSetting_Out", xmlRes)
					Me.m_Response = xmlRes

					If CMessageUtility.IsAck(xmlRes, Me.m_MessageNamespace) Then
						intTrackID += 1
						' Case Success
						If blnPasswordOnly = True Then
							Me.log("RegistTrackSetting", True, _TrackInfo.TrackSetting.TrackID)
						Else
							Me.log("RegistTrackSetting", True, _TrackInfo.TrackSetting.TrackName)
						End If
					Else
						_strErrorDetails = ""
						' Fault parsing is best effort; this branch returns False whatever it
						' yields.
						Try
							Me.m_Fault = CMessageUtility.GetFault(xmlRes, Me.m_MessageNamespace)
							Me.GetOpenApiError()
						Catch ex As Exception
						End Try
						If Not Me.m_Fault Is Nothing Then
							_strErrorDetails = Me.m_Fault.detail.Result.ErrorDetails
						End If
						' Case failure
						If blnPasswordOnly = True Then
							Me.log("RegistTrackSetting", False, _TrackInfo.TrackSetting.TrackID)
						Else
							Me.log("RegistTrackSetting", False, _TrackInfo.TrackSetting.TrackName)
						End If
						' Tracks before this one remain registered, and later ones are not sent.
						Return False
					End If
				Next
				Return True   '引数でもらったコレクションの要素すべてを登録完了で True
			Catch ex As Exception
				' Unlike the other methods here, an exception is logged before False is returned.
				Me.log("RegistTrackSetting", False, "Exception")
				Return False
			Finally
				'Perform before finishing
			End Try

		End Function
#End Region

#End Region

	End Class

#End Region

End Namespace
