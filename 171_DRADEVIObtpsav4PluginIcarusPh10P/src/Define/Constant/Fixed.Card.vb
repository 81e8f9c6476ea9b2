Namespace Define.Constant

    ''' <summary>
    ''' What this plug-in's user checks (CUser) read beside the numbered items of Fixed (173's
    ''' Fixed.vb, compiled here): the device's card authentication and server names as the device
    ''' data spells them, the card kinds, the lengths of a card ID in hex characters per card kind
    ''' (no file of the product gives them; an 8-byte ID, 16 characters, is taken for each
    ''' fixed-length kind, up to 128 characters where several IDs stand together), and the resource
    ''' keys of the checks' messages.
    ''' </summary>
    Partial Public Class Fixed

        Public Const CONTEXT_AUTHENTICATION As String = "CardAuth"
        Public Const CONTEXT_AUTHENTICATION_SERVER As String = "Server"
        Public Const ICCARD_ID_TYPE_FELICA As String = "Felica"
        Public Const ExtraCardType_117 As String = "ExtraCardType_117"

        Public Const ICCARD_ID_INPUT_LENGTH As Integer = 16
        Public Const ICCARD_ID_FELICA_INPUT_LENGTH As Integer = 16
        Public Const ICCARD_ID_FELICAPRIVATE_INPUT_LENGTH As Integer = 16
        Public Const ICCARD_ID_HID_INPUT_LENGTH As Integer = 16
        Public Const ICCARD_ID_HIDICLASS_INPUT_LENGTH As Integer = 16
        Public Const ICCARD_ID_FCF_INPUT_LENGTH As Integer = 16
        Public Const ICCARD_ID_SSFC_INPUT_LENGTH As Integer = 16
        Public Const ICCARD_ID_LEGIC_PID_INPUT_LENGTH As Integer = 16
        Public Const ICCARD_ID_MIFARE_PID_INPUT_LENGTH As Integer = 16
        Public Const ICCARD_ID_ANDROID_INPUT_LENGTH As Integer = 16
        Public Const ICCARD_ID_EXTRA117_INPUT_LENGTH As Integer = 128
        Public Const ICCARD_ID_MULTIPLE_INPUT_MIN_LENGTH As Integer = 0
        Public Const ICCARD_ID_MULTIPLE_INPUT_MAX_LENGTH As Integer = 128

        ''' <summary>The resource keys of the user checks' messages ("ValidateError_" and the check).</summary>
        Public Class ERR_RESOURCE
            Public Const PasswordAgreementCheck As String = "ValidateError_PasswordAgreementCheck"
            Public Const TrackNameNoEntry As String = "ValidateError_TrackNameNoEntry"
            Public Const UserNameDuplicated As String = "ValidateError_UserNameDuplicated"
            Public Const Validate_Format As String = "ValidateError_Format"
            Public Const Validate_HexFormat As String = "ValidateError_HexFormat"
        End Class

    End Class
End Namespace
