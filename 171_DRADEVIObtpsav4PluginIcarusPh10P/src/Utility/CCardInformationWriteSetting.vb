' Wraps a card-information write setting. IsEdited and IsError pass the setting's own flags
' through. Validator runs the validator on the setting together with its search context and turns
' a failure into a resource ID for the error message.
#Region " Option・Import "

Option Explicit On
Option Strict On

Imports DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin.Define
Imports DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin.Define.Constant

Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.Parameter
 
#End Region

Namespace Utility

    Public Class CCardInformationWriteSetting

        Public Shared Function IsEdited(ByVal objCardInformationWriteSetting As DataObjectV65.Device.UserAuth.Parameter.CCardInformationWriteSetting) As Boolean

            Return objCardInformationWriteSetting.IsEdited

        End Function

        Public Shared Function IsError(ByVal objCardInformationWriteSetting As DataObjectV65.Device.UserAuth.Parameter.CCardInformationWriteSetting) As Boolean

            Return objCardInformationWriteSetting.IsError

        End Function

        'Updateのバリデータ
        Public Shared Function Validator(ByVal objCAuthDataSearch As CAuthDataSearch, ByRef strErrorResource As String) As Boolean

            'エラーメッセージ取得用のResourceID（仮エラーコード）を取得して返す
            strErrorResource = ""

            ' Because the error resource is cleared first, a True result always leaves it empty.
            If Not Validater.Executes(objCAuthDataSearch.CardInformationWriteSetting, objCAuthDataSearch) Then
                ' ErrorStatus and ErrorFormatPatternValue are read right after the failed Executes
                ' call and are combined into one resource ID.
                strErrorResource = CValidateError.ToResource(Validater.ErrorStatus, Validater.ErrorFormatPatternValue)

                Return False
            End If
            Return True

        End Function

    End Class
End Namespace
