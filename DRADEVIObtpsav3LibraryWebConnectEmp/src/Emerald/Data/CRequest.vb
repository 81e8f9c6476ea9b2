Imports DRADEVIO.bt.psa.v3.Library.WebConnectEmp.Emerald.Constant

Namespace Emerald.Data

    ''' <summary>
    ''' What every request to the device carries.
    ''' </summary>
    Public MustInherit Class CRequest
        ''' <summary>The device's address: a name, an IP address, or "address:port".</summary>
        Public Property IPAddress As String = ""
        ''' <summary>True: the request goes over HTTPS.</summary>
        Public Property SSL As Boolean
        ''' <summary>Time-out in milliseconds.</summary>
        Public Property TimeOut As Integer = 60000
        ''' <summary>The page of the device's web interface the request is sent to.</summary>
        Friend MustOverride ReadOnly Property Page As String
        ''' <summary>The form sent with the request; Nothing for a read (GET).</summary>
        Friend MustOverride Function Body() As String
    End Class

    ''' <summary>The administrator's login for a function.</summary>
    Public Class CRequestLogin
        Inherits CRequest
        Public Property FunctionItem As EFunctionItem
        Public Property Password As String = ""
        Friend Overrides ReadOnly Property Page As String
            Get
                Return "login"
            End Get
        End Property
        Friend Overrides Function Body() As String
            Return "function=" & FunctionItem.ToString() & "&password=" & Uri.EscapeDataString(Password)
        End Function
    End Class

    ''' <summary>Reads a function's data as text.</summary>
    Public Class CRequestRead
        Inherits CRequest
        Public Property FunctionItem As EFunctionItem
        Friend Overrides ReadOnly Property Page As String
            Get
                Return "read?function=" & FunctionItem.ToString()
            End Get
        End Property
        Friend Overrides Function Body() As String
            Return Nothing
        End Function
    End Class

    ''' <summary>Writes data text to the device.</summary>
    Public Class CRequestWrite
        Inherits CRequest
        Public Property Data As String = ""
        Friend Overrides ReadOnly Property Page As String
            Get
                Return "write"
            End Get
        End Property
        Friend Overrides Function Body() As String
            Return Data
        End Function
    End Class

    ''' <summary>Ends the login.</summary>
    Public Class CRequestLogout
        Inherits CRequest
        Friend Overrides ReadOnly Property Page As String
            Get
                Return "logout"
            End Get
        End Property
        Friend Overrides Function Body() As String
            Return ""
        End Function
    End Class

    ''' <summary>Asks whether the device answers over HTTPS, and for its certificate.</summary>
    Public Class CRequestSSL
        Public Property IPAddress As String = ""
        Public Property TimeOut As Integer = 10000
    End Class

    ''' <summary>The device's answer: its status and, for a read, the text read.</summary>
    Public Class CResponse
        Public Property Status As EStatus = EStatus.OtherError
        Public Property Data As String = ""
    End Class

    ''' <summary>The answer to the SSL check: the certificate the device showed.</summary>
    Public Class CResponseSSL
        Public Property Status As EStatus = EStatus.OtherError
        Public Property Certificate As X509Certificate
    End Class

End Namespace
