#Region " Option & Import "

Imports System.Collections
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin.Library
Imports DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin.Define
Imports DRADEVIO.bt.psa.v2.Library.Combo

#End Region


Namespace Utility

	''' <summary>
	''' Print easy authentication server setting class.
	''' </summary>
	''' <remarks></remarks>
	Public Class CPrintEasyAuthServerSetting


		'==============================inner function====================================
		''' <summary>
		''' Get the item list of authentication method
		''' </summary>
		''' <returns>Authentication method item list</returns>
		''' <remarks></remarks>
		Public Shared Function GetAuthenticationMethodItemList(ByVal IsFipsMode As Boolean) As ArrayList
			' Returns a new list on every call, with each item pairing a stored value with the
			' resource text shown for it.
			Dim arrResult As New ArrayList()

			With arrResult
				'//Create Item with special value
				If Not IsFipsMode Then
					' These three methods are offered only when IsFipsMode is False. In FIPS mode
					' the list holds two items, otherwise five.
					.Add(New CComboBoxListItem("DigestMd5", CResource.GetResource("AuthDataSearch_AuthenticationMethod_DigestMd5")))
					.Add(New CComboBoxListItem("Ntlmv1", CResource.GetResource("AuthDataSearch_AuthenticationMethod_Ntlmv1")))
					.Add(New CComboBoxListItem("Ntlmv2", CResource.GetResource("AuthDataSearch_AuthenticationMethod_Ntlmv2")))
				End If
				' Simple and GssSpnego are added in every mode, so the list is never empty and
				' these two always come last.
				.Add(New CComboBoxListItem("Simple", CResource.GetResource("AuthDataSearch_AuthenticationMethod_Simple")))
				.Add(New CComboBoxListItem("GssSpnego", CResource.GetResource("AuthDataSearch_AuthenticationMethod_GssSpnego")))
			End With

			Return arrResult
		End Function

		''' <summary>
		''' Get the item list of synchronized time for server.
		''' </summary>
		''' <returns>Synchronized time for server item list</returns>
		''' <remarks></remarks>
		Public Shared Function GetSynchronizedServerItemList() As ArrayList
			Dim arrResult As New ArrayList()
			Dim intIndex As Integer

			With arrResult
				' Both bounds are inclusive, giving 21 items from "0" to "20". Each item's value
				' and display text are the same string.
				For intIndex = 0 To 20
					.Add(New CComboBoxListItem(CStr(intIndex), CStr(intIndex)))
				Next
			End With

			Return arrResult
		End Function

		''' <summary>
		''' This function is used for user auth, print easy authentication information object.
		''' </summary>
		''' <param name="objPrintEasyAuth">CPrintEasyAuthentication type.</param>
		''' <returns>Boolean type.</returns>
		''' <remarks></remarks>
		Public Shared Function IsEdited(ByVal objPrintEasyAuth As CPrintEasyAuthentication) As Boolean
			'//Check "Add/Edit print easy server setting dialog" is edited.
			Return objPrintEasyAuth.IsEdited()
		End Function

		''' <summary>
		''' This function is used for user auth, print easy authentication information object.
		''' </summary>
		''' <param name="objPrintEasyAuth">CPrintEasyAuthentication type.</param>
		''' <returns>Boolean type.</returns>
		''' <remarks></remarks>
		Public Shared Function IsError(ByVal objPrintEasyAuth As CPrintEasyAuthentication) As Boolean
			'//Check the "Add/Edit print easy server setting dialog" has error.
			Return objPrintEasyAuth.IsError()
		End Function

		''' <summary>
		''' This is validator for local product.
		''' </summary>
		''' <param name="objPrintEasyAuth">CPrintEasyAuthentication type</param>
		''' <param name="strErrorResource">return error resource</param>
		''' <returns>Boolean type</returns>
		''' <remarks></remarks>
		Public Shared Function Validator(ByVal objPrintEasyAuth As CPrintEasyAuthentication, ByRef strErrorResource As String) As Boolean
			' Cleared first so a caller sees an empty string whenever True is returned.
			strErrorResource = ""
			'@@@@@@@@@@@@@@@validate on the specific local product@@@@@@@@@@@@@@@@@@
			'//Validate Print easy authentication information object.
			If Not Validater.Executes(objPrintEasyAuth) Then
				' Built from the ErrorStatus and ErrorFormatPatternValue that Validater reports
				' for this failed call.
				strErrorResource = CValidateError.ToResource(Validater.ErrorStatus, Validater.ErrorFormatPatternValue)
				Return False
			End If

			Return True
		End Function

	End Class
End Namespace
