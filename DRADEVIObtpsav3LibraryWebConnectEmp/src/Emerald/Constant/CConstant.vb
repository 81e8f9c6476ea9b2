Namespace Emerald.Constant

    ''' <summary>
    ''' The result of one request to the device.
    ''' </summary>
    Public Enum EStatus
        ''' <summary>The device answered the request.</summary>
        NoError
        ''' <summary>The device refused the administrator password.</summary>
        AdminPasswordError
        ''' <summary>The device does not hold the requested function (its authentication data).</summary>
        NoAuthType
        ''' <summary>The device is busy: it answered 503 (too many logins).</summary>
        HTTP_503
        ''' <summary>No answer, or any other failure.</summary>
        OtherError
    End Enum

    ''' <summary>
    ''' The device function that a login or read is for.
    ''' </summary>
    Public Enum EFunctionItem
        ''' <summary>The authentication data: settings, users and groups.</summary>
        AuthAdd
    End Enum

End Namespace
