' Reports the edited and error flags of a card information write setting and validates that
' setting as held by an auth data search. Validator gives Validater both the setting and the
' search object that holds it. On failure it turns Validater's error status and format value into
' a resource key and returns that key through the ByRef argument.
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.Define

Namespace Utility
    Public Class CCardInformationWriteSetting
        ''' <summary>
        ''' カード情報書込み設定情報が変更されたかどうかを返す
        ''' </summary>
        ''' <param name="objCardInformationWriteSetting">カード情報書込み設定情報</param>
        ''' <returns>変更の有無</returns>
        Public Shared Function IsEdited(objCardInformationWriteSetting As DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth.Parameter.CCardInformationWriteSetting) As Boolean
            Return objCardInformationWriteSetting.IsEdited
        End Function

        ''' <summary>
        ''' カード情報書込み設定情報にエラーが存在するか返す
        ''' </summary>
        ''' <param name="objCardInformationWriteSetting">カード情報書込み設定情報</param>
        ''' <returns>エラー有無</returns>
        Public Shared Function IsError(objCardInformationWriteSetting As DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth.Parameter.CCardInformationWriteSetting) As Boolean
            Return objCardInformationWriteSetting.IsError
        End Function

        ''' <summary>
        ''' 設定値チェック
        ''' </summary>
        Public Shared Function Validator(objCAuthDataSearch As DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth.Parameter.CAuthDataSearch, ByRef strErrorResource As String) As Boolean

            ' Cleared first so that a passing check leaves an empty string rather than a value
            ' from an earlier call.
            strErrorResource = ""

            If Not Validater.Executes(objCAuthDataSearch.CardInformationWriteSetting, objCAuthDataSearch) Then
                ' Reads the status that Validater holds after Executes, so this must run right
                ' after the failing call and before any other validation.
                strErrorResource = CValidateError.ToResource(Validater.ErrorStatus, Validater.ErrorFormatPatternValue)
                Return False
            End If

            Return True

        End Function
    End Class
End Namespace
