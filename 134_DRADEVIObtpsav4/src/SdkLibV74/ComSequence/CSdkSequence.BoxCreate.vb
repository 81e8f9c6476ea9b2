' Sends box-management requests to the device through m_Req: moving group-owned boxes to the
' public owner, creating one private box per user, and creating public boxes with a name, format
' setting, SMB encryption flag and password. The three box operations walk a CUserBoxList in index
' order and raise NowExcutingStatus with "n/total" progress text. For each box they fill an XML
' request with the shared m_AuthKey and m_LockKey, log it, send it, keep the reply in m_Response
' and test it with CMessageUtility.IsAck. A reply that fails that test is parsed into m_Fault and
' ends the loop. The creation methods write the box ID read from the reply back onto the list
' entry. The small helpers at the end check IDs and keys and map a user's auth data type onto a
' device auth data type.
Imports DRADEVIO.OpenAPISDK
Imports DRADEVIO.OpenAPISDK.DeviceMgt.Response
Imports DRADEVIO.OpenAPISDK.BoxMgt.Response
Imports DRADEVIO.OpenAPISDK.FunctionMgt.Response
Imports DRADEVIO.OpenAPISDK.AccountMgt.Response
Imports DRADEVIO.bt.psa.v4.DataObjectV74
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.Box
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminSetting
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.Utility
Imports DRADEVIO.bt.psa.v4.Data
Imports DRADEVIO.bt.psa.v4.DataConvertV74
Imports DRADEVIO.bt.psa.v4.SdkLibV74.Logger
Imports DRADEVIO.OpenAPISDK.BaseLayer.AppRequest
Imports DRADEVIO.OpenAPISDK.BaseLayer.XmlParser
Imports System.Text.RegularExpressions

Namespace SdkLibV74.ComSequence
	Partial Public MustInherit Class CSdkSequence

#Region "Local variable"

#End Region

#Region "Public Method"


#Region "end of file operation"
		''' <summary>
		''' Sends a request only for boxes whose attribute is exactly "Group" and skips every other
		''' entry. Returns False at the first rejected reply or exception, and boxes already moved
		''' stay public. An empty list sends nothing and returns True.
		''' </summary>
		Public Function ChangeBoxTypeGroupToPublic(ByVal oUserBoxList As CUserBoxList) As Boolean
			Dim xmlOutStr As String
			Dim xmlInStr As String
			Dim timeOut As Integer = 0
			' The zero timeout and the retry count of 1000 are passed unchanged to m_Req.Request
			' with every request in this method.
			Dim Retry As Integer = 1000
			Dim retBool As Boolean = True

			Dim oBoxInfo As CBoxInfo
			Dim NowCount As String = CResourceUtility.GetResourceMessage("ChangeUserBoxOwnerGroupMsg")
			' With 5 boxes this is "/5", so the progress text for the fourth box is the resource
			' message followed by "4/5".
			Dim MaxCount As String = "/" + oUserBoxList.Count.ToString

			Try
				For i As Integer = 0 To oUserBoxList.Count - 1
					oBoxInfo = oUserBoxList(i)
					If oBoxInfo.ComInf.BoxAttribute.Attribute = "Group" Then
						' Progress is only raised for Group boxes but numbered by list index, so
						' with Group boxes at indexes 0 and 3 the text jumps from "1/5" to "4/5".
						RaiseEvent NowExcutingStatus(NowCount & (i + 1).ToString & MaxCount)

						' Only the box ID changes between requests; the new owner is always the
						' Public user with ServerIndex 1 and TrackID 1.
						xmlInStr = String.Format("<AppReqChangeUserBoxOwner>" & _
									"<OperatorInfo>" & _
								"<AuthKey>{0}</AuthKey>" & _
							"</OperatorInfo>" & _
							"<LockKey>{1}</LockKey>" & _
							"<NewOwnerInfo>" & _
								"<UserType>Public</UserType>" & _
								"<UserName>Public</UserName>" & _
								"<ServerIndex>1</ServerIndex>" & _
								"<TrackID>1</TrackID>" & _
							"</NewOwnerInfo>" & _
							"<BoxInfo>" & _
								"<BoxID>{2}</BoxID>" & _
							"</BoxInfo>" & _
							"</AppReqChangeUserBoxOwner>", m_AuthKey, m_LockKey, oBoxInfo.BoxID)

						myLogger.XmlLog("ChangeBoxTypeGroupToPublic_In", xmlInStr)

						xmlOutStr = m_Req.Request("AppReqChangeUserBoxOwner", timeOut, Retry, xmlInStr)

						myLogger.XmlLog("ChangeBoxTypeGroupToPublic_Out", xmlOutStr)
						' m_Response keeps the last raw reply, so it is still available to the
						' caller after a failure.
						m_Response = xmlOutStr

						If CMessageUtility.IsAck(xmlOutStr, m_MessageNamespace) = False Then
							m_Fault = CMessageUtility.GetFault(xmlOutStr, m_MessageNamespace)
							GetOpenApiError()
							retBool = False
							Call log("ChangeBoxTypeToPublic", False, oBoxInfo.BoxID, "Public")
							' Ends the loop at the first rejected box, so later Group boxes in the
							' list are never sent.
							Exit For
						End If
						Call log("ChangeBoxTypeToPublic", True, oBoxInfo.BoxID, "Public")
					End If

				Next
			Catch ex As Exception
				retBool = False
				' The exception text is not kept; the log records "Exception" where a box ID would
				' go.
				Call log("ChangeBoxTypeToPublic", False, "Exception", "Public")
			End Try

			Return retBool
		End Function

		''' <summary>
		''' Returns True without sending anything for the two Sparrow device checks or when
		''' isSupportBox is False, so True alone does not show that boxes were created.
		''' _BoxNameToUserName selects the box name: a name built from the user name by
		''' GetBoxNameToUserName, or the entry's current BoxID.
		''' </summary>
		Public Function CreatePrivateBox(ByVal _UserBoxList As CUserBoxList, ByVal _BoxNameToUserName As Boolean) As Boolean

			' Or is not short-circuiting in VB, so both device checks are always called.
			If m_targetDevice.IsSparrow_1_2_SFP_Device() Or m_targetDevice.IsSparrow_2_AIO_Device() Then
				Return True
			End If

			If Not isSupportBox() Then
				Return True
			End If

			Dim retBool As Boolean = True
			Dim timeOut As Integer = 0
			Dim Retry As Integer = 1000

			Dim xmlInStr As String
			Dim xmlOutStr As String
			Dim oBoxInfo As CBoxInfo
			Dim strBoxId As String
			Dim NowCount As String = CResourceUtility.GetResourceMessage("CreateUserBoxMsg")
			Dim MaxCount As String = "/" + _UserBoxList.Count.ToString

			Try
				'初期化
				Dim BoxName As String

				For i As Integer = 0 To _UserBoxList.Count - 1
					' Unlike the group change, progress is raised for every entry in the list.
					RaiseEvent NowExcutingStatus(NowCount & (i + 1).ToString & MaxCount)

					oBoxInfo = _UserBoxList(i)

					If _BoxNameToUserName Then
						BoxName = Me.GetBoxNameToUserName(oBoxInfo.CreateInf.UserName)

						' The request always carries BoxID 1 with Auto true and OverWrite false;
						' the ID the method keeps afterwards is the one extracted from the reply.
						' The user name is passed through ToSafeHtml before it goes into the XML.
						xmlInStr = String.Format("<AppReqCreateUserBox>" & _
										"<OperatorInfo>" & _
									"<AuthKey>{0}</AuthKey>" & _
								"</OperatorInfo>" & _
								"<LockKey>{1}</LockKey>" & _
								"<OwnerInfo>" & _
									"<UserType>User</UserType>" & _
									"<UserName>{2}</UserName>" & _
									"<TrackID>1</TrackID>" & _
								"</OwnerInfo>" & _
								"<CreateCondition>" & _
									"<Auto>true</Auto>" & _
									"<OverWrite>false</OverWrite>" & _
								"</CreateCondition>" & _
								"<BoxInfo>" & _
									"<BoxID>1</BoxID>" & _
									"<BoxAttribute>" & _
										"<Category>Functional</Category>" & _
										"<Type>User</Type>" & _
										"<Attribute>Private</Attribute>" & _
									"</BoxAttribute>" & _
									"<Name>{3}</Name>" & _
									"<SearchKey>Other</SearchKey>" & _
									"<WellUse>false</WellUse>" & _
								"</BoxInfo>" & _
								"</AppReqCreateUserBox>", m_AuthKey, m_LockKey, CMessageUtility.ToSafeHtml(oBoxInfo.CreateInf.UserName), BoxName)
					Else
						' In this branch the entry's existing BoxID becomes the box name, so an
						' entry with BoxID "12" asks for a private box named "12".
						xmlInStr = String.Format("<AppReqCreateUserBox>" & _
										"<OperatorInfo>" & _
									"<AuthKey>{0}</AuthKey>" & _
								"</OperatorInfo>" & _
								"<LockKey>{1}</LockKey>" & _
								"<OwnerInfo>" & _
									"<UserType>User</UserType>" & _
									"<UserName>{2}</UserName>" & _
									"<TrackID>1</TrackID>" & _
								"</OwnerInfo>" & _
								"<CreateCondition>" & _
									"<Auto>true</Auto>" & _
									"<OverWrite>false</OverWrite>" & _
								"</CreateCondition>" & _
								"<BoxInfo>" & _
									"<BoxID>1</BoxID>" & _
									"<BoxAttribute>" & _
										"<Category>Functional</Category>" & _
										"<Type>User</Type>" & _
										"<Attribute>Private</Attribute>" & _
									"</BoxAttribute>" & _
									"<Name>{3}</Name>" & _
									"<SearchKey>Other</SearchKey>" & _
									"<WellUse>false</WellUse>" & _
								"</BoxInfo>" & _
								"</AppReqCreateUserBox>", m_AuthKey, m_LockKey, CMessageUtility.ToSafeHtml(oBoxInfo.CreateInf.UserName), oBoxInfo.BoxID)
					End If


					myLogger.XmlLog("CreatePrivateBox_In", xmlInStr)

					xmlOutStr = m_Req.Request("AppReqCreateUserBox", timeOut, Retry, xmlInStr)

					myLogger.XmlLog("CreatePrivateBox_Out", xmlOutStr)
					m_Response = xmlOutStr

					If CMessageUtility.IsAck(xmlOutStr, m_MessageNamespace) Then
						' After a successful create, the entry's BoxID is replaced by the ID read
						' from the reply.
						strBoxId = CMessageUtility.ExtractBoxID(xmlOutStr, m_MessageNamespace)
						oBoxInfo.BoxID = strBoxId
						Call log("CreatePrivateBox", True, oBoxInfo.CreateInf.UserName)
					Else
						' Errors while reading the fault are swallowed, so the failure is still
						' logged and False is still returned.
						Try
							m_Fault = CMessageUtility.GetFault(xmlOutStr, m_MessageNamespace)
							GetOpenApiError()
						Catch ex As Exception
						End Try
						If Not m_Fault Is Nothing Then
							Dim Err = m_Fault.detail.Result.ErrorDetails
						End If
						Call log("CreatePrivateBox", False, oBoxInfo.CreateInf.UserName)
						retBool = False
						' Stops at the first rejected create, so later users in the list get no
						' box.
						Exit For
					End If

					' True when i is 0, 20, 40 and so on, so the method pauses 500 ms after the
					' first box and after every twentieth one.
					If i Mod 20 = 0 Then
						System.Threading.Thread.Sleep(500)
					End If
				Next

			Catch ex As Exception
				Call log("CreatePrivateBox", False, "Exception")
				retBool = False
			Finally
				' Runs on success, failure and exception alike, and only clears the local
				' reference.
				oBoxInfo = Nothing
			End Try

			Return retBool

		End Function

		''' <summary>
		''' Besides the checks CreatePrivateBox makes, this also returns True without sending
		''' anything when isSupportAbbr is False. The box name is used for both the owner user name
		''' and the box name.
		''' </summary>
		Public Function CreatePublicBox(ByVal _UserBoxList As CUserBoxList) As Boolean

			If m_targetDevice.IsSparrow_1_2_SFP_Device() Or m_targetDevice.IsSparrow_2_AIO_Device() Then
				Return True
			End If

			If isSupportAbbr() = False Then
				Return True
			ElseIf isSupportBox() = False Then
				Return True
			End If

			Dim retBool As Boolean = True
			Dim timeOut As Integer = 0
			Dim Retry As Integer = 1000

			Dim xmlInStr As String
			Dim xmlOutStr As String
			Dim oBoxInfo As CBoxInfo
			Dim strBoxId As String
			Dim NowCount As String = CResourceUtility.GetResourceMessage("CreateUserBoxPublicMsg")
			Dim MaxCount As String = "/" + _UserBoxList.Count.ToString

			Try
				For i As Integer = 0 To _UserBoxList.Count - 1
					RaiseEvent NowExcutingStatus(NowCount & (i + 1).ToString & MaxCount)

					oBoxInfo = _UserBoxList(i)

					' The box name goes through ToSafeHtml and the password through
					' SecurityElement.Escape, so XML special characters such as & or < are
					' escaped. GenFormatAutoCnv and SmbEncryption are inserted as String.Format
					' renders them.
					xmlInStr = String.Format("<AppReqCreateUserBox>" & _
									"<OperatorInfo>" & _
								"<AuthKey>{0}</AuthKey>" & _
							"</OperatorInfo>" & _
							"<LockKey>{1}</LockKey>" & _
							"<OwnerInfo>" & _
								"<UserType>Public</UserType>" & _
								"<UserName>{2}</UserName>" & _
								"<TrackID>1</TrackID>" & _
							"</OwnerInfo>" & _
							"<CreateCondition>" & _
								"<Auto>true</Auto>" & _
								"<OverWrite>false</OverWrite>" & _
							"</CreateCondition>" & _
							"<BoxInfo>" & _
								"<BoxID>1</BoxID>" & _
								"<BoxAttribute>" & _
									"<Category>Functional</Category>" & _
									"<Type>User</Type>" & _
									"<Attribute>Public</Attribute>" & _
								"</BoxAttribute>" & _
								"<Name>{3}</Name>" & _
								"<SearchKey>Other</SearchKey>" & _
								"<GenFormatAutoCnv>{4}</GenFormatAutoCnv>" & _
								"<SmbEncryption>{5}</SmbEncryption>" & _
								"<Password>{6}</Password>" & _
							"</BoxInfo>" & _
							"</AppReqCreateUserBox>", m_AuthKey, m_LockKey, CMessageUtility.ToSafeHtml(oBoxInfo.ComInf.BoxName), CMessageUtility.ToSafeHtml(oBoxInfo.ComInf.BoxName), _
							oBoxInfo.GenFormatAutoCnv, _
							oBoxInfo.SmbEncryption, _
							System.Security.SecurityElement.Escape(oBoxInfo.Password))

					' Masks the password before logging. The lazy .*? stops at the first closing
					' tag, and Singleline lets it match a password that contains line breaks; the
					' unmasked request is still the one sent.
					myLogger.XmlLog("CreatePublicBox_In", Regex.Replace(xmlInStr, "<Password>.*?</Password>", "<Password>****</Password>", RegexOptions.Singleline))

					xmlOutStr = m_Req.Request("AppReqCreateUserBox", timeOut, Retry, xmlInStr)

					myLogger.XmlLog("CreatePublicBox_Out", xmlOutStr)
					m_Response = xmlOutStr

					If CMessageUtility.IsAck(xmlOutStr, m_MessageNamespace) Then
						strBoxId = CMessageUtility.ExtractBoxID(xmlOutStr, m_MessageNamespace)
						oBoxInfo.BoxID = strBoxId
						Call log("CreatePublicBox", True, oBoxInfo.ComInf.BoxName)
					Else
						Try
							m_Fault = CMessageUtility.GetFault(xmlOutStr, m_MessageNamespace)
							GetOpenApiError()
						Catch ex As Exception
						End Try
						If Not m_Fault Is Nothing Then
							Dim Err = m_Fault.detail.Result.ErrorDetails
						End If
						Call log("CreatePublicBox", False, oBoxInfo.ComInf.BoxName)
						retBool = False
						' Exit Try leaves the loop and the Try block together; nothing follows
						' except the return, so it has the same effect as Exit For.
						Exit Try
					End If

					' Same pacing as the private create: a 500 ms pause when i is 0, 20, 40 and so
					' on.
					If i Mod 20 = 0 Then
						Threading.Thread.Sleep(500)
					End If
				Next
			Catch ex As Exception
				Call log("CreatePublicBox", False, "Exception")
				retBool = False
			End Try

			Return retBool
		End Function

		' 2012.09.07
		Public Function CreatePublicBox(ByVal _UserBoxList As CUserBoxList, ByRef _UserBoxId As String) As Boolean

			' Works like the overload without _UserBoxId, and also hands the created box ID back
			' through it. When the method returns early, or nothing is created, _UserBoxId keeps
			' whatever value the caller passed in.
			If m_targetDevice.IsSparrow_1_2_SFP_Device() Or m_targetDevice.IsSparrow_2_AIO_Device() Then
				Return True
			End If

			If isSupportAbbr() = False Then
				Return True
			ElseIf isSupportBox() = False Then
				Return True
			End If

			Dim retBool As Boolean = True
			Dim timeOut As Integer = 0
			Dim Retry As Integer = 1000

			Dim xmlInStr As String
			Dim xmlOutStr As String
			Dim oBoxInfo As CBoxInfo
			Dim strBoxId As String
			Dim NowCount As String = CResourceUtility.GetResourceMessage("CreateUserBoxPublicMsg")
			Dim MaxCount As String = "/" + _UserBoxList.Count.ToString

			Try
				For i As Integer = 0 To _UserBoxList.Count - 1
					RaiseEvent NowExcutingStatus(NowCount & (i + 1).ToString & MaxCount)

					oBoxInfo = _UserBoxList(i)

					xmlInStr = String.Format("<AppReqCreateUserBox>" & _
									"<OperatorInfo>" & _
								"<AuthKey>{0}</AuthKey>" & _
							"</OperatorInfo>" & _
							"<LockKey>{1}</LockKey>" & _
							"<OwnerInfo>" & _
								"<UserType>Public</UserType>" & _
								"<UserName>{2}</UserName>" & _
								"<TrackID>1</TrackID>" & _
							"</OwnerInfo>" & _
							"<CreateCondition>" & _
								"<Auto>true</Auto>" & _
								"<OverWrite>false</OverWrite>" & _
							"</CreateCondition>" & _
							"<BoxInfo>" & _
								"<BoxID>1</BoxID>" & _
								"<BoxAttribute>" & _
									"<Category>Functional</Category>" & _
									"<Type>User</Type>" & _
									"<Attribute>Public</Attribute>" & _
								"</BoxAttribute>" & _
								"<Name>{3}</Name>" & _
								"<SearchKey>Other</SearchKey>" & _
								"<GenFormatAutoCnv>{4}</GenFormatAutoCnv>" & _
								"<SmbEncryption>{5}</SmbEncryption>" & _
								"<Password>{6}</Password>" & _
							"</BoxInfo>" & _
							"</AppReqCreateUserBox>", m_AuthKey, m_LockKey, CMessageUtility.ToSafeHtml(oBoxInfo.ComInf.BoxName), CMessageUtility.ToSafeHtml(oBoxInfo.ComInf.BoxName), _
							oBoxInfo.GenFormatAutoCnv, _
							oBoxInfo.SmbEncryption, _
							System.Security.SecurityElement.Escape(oBoxInfo.Password))

					myLogger.XmlLog("CreatePublicBox_In", Regex.Replace(xmlInStr, "<Password>.*?</Password>", "<Password>****</Password>", RegexOptions.Singleline))

					xmlOutStr = m_Req.Request("AppReqCreateUserBox", timeOut, Retry, xmlInStr)

					myLogger.XmlLog("CreatePublicBox_Out", xmlOutStr)
					m_Response = xmlOutStr

					If CMessageUtility.IsAck(xmlOutStr, m_MessageNamespace) Then
						strBoxId = CMessageUtility.ExtractBoxID(xmlOutStr, m_MessageNamespace)
						oBoxInfo.BoxID = strBoxId
						' Overwritten on each success, so with several entries it ends up holding
						' the ID of the last box created before the loop stopped.
						_UserBoxId = strBoxId
						Call log("CreatePublicBox", True, oBoxInfo.ComInf.BoxName)
					Else
						Try
							m_Fault = CMessageUtility.GetFault(xmlOutStr, m_MessageNamespace)
							GetOpenApiError()
						Catch ex As Exception
						End Try
						If Not m_Fault Is Nothing Then
							Dim Err = m_Fault.detail.Result.ErrorDetails
						End If
						Call log("CreatePublicBox", False, oBoxInfo.ComInf.BoxName)
						retBool = False
						Exit Try
					End If

					If i Mod 20 = 0 Then
						Threading.Thread.Sleep(500)
					End If
				Next
			Catch ex As Exception
				Call log("CreatePublicBox", False, "Exception")
				retBool = False
			End Try

			Return retBool
		End Function

#End Region

#End Region

#Region "Private Method"

		''' <summary>
		''' Rejects Nothing, the empty string and exactly "0". The comparison is ordinal and exact,
		''' so "00" or " 0" still count as good.
		''' </summary>
		Protected Function isGoodId(ByVal id As String) As Boolean
			If id Is Nothing Then
				Return False
			End If
			If "".Equals(id) Then
				Return False
			End If
			If "0".Equals(id) Then
				Return False
			End If
			Return True
		End Function

		''' <summary>
		''' Rejects only Nothing and the empty string; "0" and a string of spaces are both accepted.
		''' </summary>
		Protected Function isGoodKey(ByVal key As String) As Boolean
			If key Is Nothing Then
				Return False
			End If
			If "".Equals(key) Then
				Return False
			End If
			Return True
		End Function

		''' <summary>
		''' Select Case runs only the first Case whose value matches, so for any user type listed
		''' more than once, the earliest arm decides the result.
		''' </summary>
		Private Function ConvertAuthDataType(ByVal oDeviceType As CAuthDeviceSetting.AuthDataTypeEnum, ByVal oUserDeviceType As CUserAuthData.AuthDataTypeEnum) As CAuthDeviceSetting.AuthDataTypeEnum
			' 認証デバイス 種別
			Dim retType As CAuthDeviceSetting.AuthDataTypeEnum = CAuthDeviceSetting.AuthDataTypeEnum.none

			' A device set to ExtraCardType wins over whatever type the user record holds.
			If oDeviceType = CAuthDeviceSetting.AuthDataTypeEnum.ExtraCardType Then
				Return CAuthDeviceSetting.AuthDataTypeEnum.ExtraCardType
			End If

			Select Case oUserDeviceType
				' SPIカード
				Case CUserAuthData.AuthDataTypeEnum.ExtraCardType
					' User type ExtraCardType always takes this arm and returns ExtraCardType.
					retType = CAuthDeviceSetting.AuthDataTypeEnum.ExtraCardType
				' Felica
				Case CUserAuthData.AuthDataTypeEnum.Felica
					retType = CAuthDeviceSetting.AuthDataTypeEnum.Felica
				' Mifare
				Case CUserAuthData.AuthDataTypeEnum.Mifare
					retType = CAuthDeviceSetting.AuthDataTypeEnum.Mifare
				' バーコードリーダ
				Case CUserAuthData.AuthDataTypeEnum.ExtraCardType
					retType = CAuthDeviceSetting.AuthDataTypeEnum.ExtraCardType
				' USBキーボード
				Case CUserAuthData.AuthDataTypeEnum.ExtraCardType
					retType = CAuthDeviceSetting.AuthDataTypeEnum.ExtraCardType
				'Special
				Case CUserAuthData.AuthDataTypeEnum.None
					' The first None arm decides, so user type None yields ExtraCardType rather
					' than None.
					retType = CAuthDeviceSetting.AuthDataTypeEnum.ExtraCardType
				' Biometric, TouchCardCac and Android map to the device members with the same
				' names.
				Case CUserAuthData.AuthDataTypeEnum.Biometric
					retType = CAuthDeviceSetting.AuthDataTypeEnum.Biometric
				Case CUserAuthData.AuthDataTypeEnum.ExtraCardType
					retType = CAuthDeviceSetting.AuthDataTypeEnum.None
				Case CUserAuthData.AuthDataTypeEnum.TouchCardCac
					retType = CAuthDeviceSetting.AuthDataTypeEnum.TouchCardCac
				Case CUserAuthData.AuthDataTypeEnum.ExtraCardType
					retType = CAuthDeviceSetting.AuthDataTypeEnum.ExtraCardType
				Case CUserAuthData.AuthDataTypeEnum.ExtraCardType
					retType = CAuthDeviceSetting.AuthDataTypeEnum.ExtraCardType
				Case CUserAuthData.AuthDataTypeEnum.None
					retType = CAuthDeviceSetting.AuthDataTypeEnum.None
				Case CUserAuthData.AuthDataTypeEnum.Felica
					retType = CAuthDeviceSetting.AuthDataTypeEnum.Felica
				Case CUserAuthData.AuthDataTypeEnum.Android
					retType = CAuthDeviceSetting.AuthDataTypeEnum.Android
				Case Else
					' Any user type not listed above gives the none value that retType started
					' with.
					retType = CAuthDeviceSetting.AuthDataTypeEnum.none

			End Select

			Return retType
		End Function

#End Region
	End Class
End Namespace
