' Holds five independent on/off flags, one per send mode (email, fax, IFAX, SMB, FTP). Each is a
' plain get/set property, and no rule ties the flags together, so any combination can be stored,
' including all off. Copy gives a separate instance with the same flag values.
Namespace Data.Info.Parameter

Public Class CSendModeOptions

#Region "変数"

    'メール
    Private myEmail As Boolean
    'FAX
    Private myFax As Boolean
    'IFAX
    Private myIFax As Boolean
    'SMB
    Private mySmb As Boolean
    'FTP
    Private myFtp As Boolean

#End Region

#Region "プロパティ"

    Public Property Email() As Boolean
        Get
            Return myEmail
        End Get
        Set(ByVal value As Boolean)
            myEmail = value
        End Set
    End Property

    Public Property Fax() As Boolean
        Get
            Return myFax
        End Get
        Set(ByVal value As Boolean)
            myFax = value
        End Set
    End Property

    Public Property IFax() As Boolean
        Get
            Return myIFax
        End Get
        Set(ByVal value As Boolean)
            myIFax = value
        End Set
    End Property

    Public Property Smb() As Boolean
        Get
            Return mySmb
        End Get
        Set(ByVal value As Boolean)
            mySmb = value
        End Set
    End Property

    Public Property Ftp() As Boolean
        Get
            Return myFtp
        End Get
        Set(ByVal value As Boolean)
            myFtp = value
        End Set
    End Property

#End Region

#Region "Copy"

    ''' <summary>オブジェクトコピー</summary>
    ''' <returns>オブジェクトをクローンして返す。</returns>
    ''' <remarks>オブジェクトをクローンする。</remarks>
    Friend Function Copy() As CSendModeOptions

        ' Every field is a Boolean, so the assignments below copy values and the new object shares
        ' nothing with Me; changing either object afterwards leaves the other as it was.
        Dim objSendModeOptions As New CSendModeOptions

        With objSendModeOptions
            .Email = Me.Email
            .Fax = Me.Fax
            .IFax = Me.IFax
            .Smb = Me.Smb
            .Ftp = Me.Ftp
        End With

        Return objSendModeOptions

    End Function

#End Region

End Class
End Namespace
