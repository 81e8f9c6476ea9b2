' Static helpers for a card-information write setting. Two pass the setting's IsEdited and IsError
' flags straight through. Validator checks the setting held in a CAuthDataSearch and returns
' False, with a resource key in strErrorResource, when that check fails.
Namespace Utility
    Public Class CCardInformationWriteSetting

#Region "Is Edited"

        Public Shared Function IsEdited(ByVal objCardInformationWriteSetting As DataObjectV71.Device.UserAuth.Parameter.CCardInformationWriteSetting) As Boolean
            Return objCardInformationWriteSetting.IsEdited
        End Function

#End Region

#Region "Is Error"

        Public Shared Function IsError(ByVal objCardInformationWriteSetting As DataObjectV71.Device.UserAuth.Parameter.CCardInformationWriteSetting) As Boolean
            Return objCardInformationWriteSetting.IsError
        End Function

#End Region

#Region "Validator"

        Public Shared Function Validator(ByVal objCAuthDataSearch As DataObjectV71.Device.UserAuth.Parameter.CAuthDataSearch, _
                            ByRef strErrorResource As String) As Boolean

            strErrorResource = ""

            ' Executes receives both the setting and its owning search object. On failure, the
            ' validator's status and format pattern become a resource key. On success,
            ' strErrorResource stays empty.
            If Not Define.Validater.Executes(objCAuthDataSearch.CardInformationWriteSetting, objCAuthDataSearch) Then

                strErrorResource = CValidateError.ToResource(Define.Validater.ErrorStatus, Define.Validater.ErrorFormatPatternValue)
                Return False

            Else

                Return True
            End If

        End Function

#End Region

    End Class
End Namespace
