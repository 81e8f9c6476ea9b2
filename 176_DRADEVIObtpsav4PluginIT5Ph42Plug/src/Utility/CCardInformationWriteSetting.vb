' Shared helpers for a card-information write setting. Edit and error state come straight from the
' setting object itself. Validation runs Define.Validater over the setting held by a
' CAuthDataSearch, with the search object passed in too. A failure is turned into an error
' resource ID through CValidateError.
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.Library
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.Define
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.Define.Constant

Namespace Utility
    Public Class CCardInformationWriteSetting


        Public Shared Function IsEdited(ByVal objCardInformationWriteSetting As DataObjectV613.Device.UserAuth.Parameter.CCardInformationWriteSetting) As Boolean
            Return objCardInformationWriteSetting.IsEdited()
        End Function

        Public Shared Function IsError(ByVal objCardInformationWriteSetting As DataObjectV613.Device.UserAuth.Parameter.CCardInformationWriteSetting) As Boolean
            Return objCardInformationWriteSetting.IsError()
        End Function


        ''' <summary>
        ''' 入力チェック
        ''' </summary>
        ''' <param name="objCAuthDataSearch">オブジェクト(CAuthDataSearch)</param>
        ''' <param name="strErrorResource">エラーメッセージ ID</param>
        Public Shared Function Validator(ByVal objCAuthDataSearch As DataObjectV613.Device.UserAuth.Parameter.CAuthDataSearch, ByRef strErrorResource As String) As Boolean
            ' Cleared first, so a caller that gets True always reads an empty resource ID.
            strErrorResource = ""

            If Not Define.Validater.Executes(objCAuthDataSearch.CardInformationWriteSetting, objCAuthDataSearch) Then
                ' The status and pattern value are read from Define.Validater right after the
                ' failed Executes call, so they describe this run.
                strErrorResource = CValidateError.ToResource(Define.Validater.ErrorStatus, Define.Validater.ErrorFormatPatternValue)
                Return False
            End If

            Return True

        End Function

    End Class
End Namespace
