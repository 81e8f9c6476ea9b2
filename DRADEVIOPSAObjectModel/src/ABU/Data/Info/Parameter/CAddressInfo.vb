' Holds where an address book entry or program key sends to, one block per send mode; Abbr and
' ProgramKey each own a CAddressInfo. CAbbrDefault and CProgramKeyDefault.Detail replace that
' CAddressInfo with a fresh instance, so a new entry starts with every address field empty. Every
' field starts as "" and each block is created with its owner, so reading a new instance never
' returns Nothing.
Namespace ABU.Data.Info.Parameter

    ''' <summary>
    ''' Destination of an entry, one block per send mode.
    ''' </summary>
    Public Class CAddressInfo
        Public Property Email As New CEmailAddress
        Public Property Ftp As New CFtpAddress
        Public Property Smb As New CSmbAddress
        Public Property Box As New CBoxAddress
        Public Property Fax As New CFaxAddress
    End Class

    Public Class CEmailAddress
        Public Property ToMailAddress As String = ""
    End Class

    ''' <summary>FTP destination; Proxy, Anonymous and Passive hold "True" or "False".</summary>
    Public Class CFtpAddress
        Public Property Address As String = ""
        Public Property Folder As String = ""
        Public Property User As String = ""
        Public Property Password As String = ""
        ''' <summary>
        ''' Like every field here, the port is kept as text, so no number format or range is
        ''' checked.
        ''' </summary>
        Public Property PortNo As String = ""
        Public Property Proxy As String = ""
        Public Property Anonymous As String = ""
        Public Property Passive As String = ""
    End Class

    Public Class CSmbAddress
        Public Property Address As String = ""
        Public Property Folder As String = ""
        Public Property User As String = ""
        Public Property Password As String = ""
    End Class

    Public Class CBoxAddress
        Public Property BoxID As String = ""
        Public Property BoxName As String = ""
    End Class

    Public Class CFaxAddress
        Public Property PhoneNumber As String = ""
    End Class

    ''' <summary>E-mail subject and body numbers.</summary>
    Public Class CEmailSendMode
        ''' <summary>
        ''' The same type is used for an Abbr's EmailInfo and for CSendDetailMode.Email on program
        ''' keys.
        ''' </summary>
        Public Property SubjectNo As String = ""
        Public Property ContentNo As String = ""
    End Class

End Namespace
