
' Holds nine independent on/off flags, one per send mode named by its property. Each is a Boolean
' property over a private field. Copy builds a new instance and assigns every flag from the
' source, so the two share nothing afterwards.
Namespace Data.Info.Parameter
    Public Class CSendModeOptions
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
        Public Property IPAddressFax() As Boolean
            Get
                Return myIPAddressFax
            End Get
            Set(ByVal value As Boolean)
                myIPAddressFax = value
            End Set
        End Property
        Public Property SipFax() As Boolean
            Get
                Return mySipFax
            End Get
            Set(ByVal value As Boolean)
                mySipFax = value
            End Set
        End Property
        Public Property WebDav() As Boolean
            Get
                Return myWebDav
            End Get
            Set(ByVal value As Boolean)
                myWebDav = value
            End Set
        End Property
        Public Property IPFaxT38() As Boolean
            Get
                Return myIPFaxT38
            End Get
            Set(ByVal value As Boolean)
                myIPFaxT38 = value
            End Set
        End Property

        ''' <summary>
        ''' Assigns all nine flags one by one. A flag added to the class must also be added here, or
        ''' the copy will always leave it False.
        ''' </summary>
        Friend Function Copy() As Data.Info.Parameter.CSendModeOptions
            ' A fresh instance starts with every flag False. Each line below overwrites one flag
            ' with the source's value.
            Dim objSendModeOptions As New Data.Info.Parameter.CSendModeOptions
            With objSendModeOptions
                .Email = Me.Email
                .Fax = Me.Fax
                .IFax = Me.IFax
                .Smb = Me.Smb
                .Ftp = Me.Ftp
                .IPAddressFax = Me.IPAddressFax
                .SipFax = Me.SipFax
                .WebDav = Me.WebDav
                .IPFaxT38 = Me.IPFaxT38
            End With

            Return objSendModeOptions
        End Function


        ''' <summary>
        ''' Every field defaults to False, so a new instance has every mode switched off until
        ''' something is set.
        ''' </summary>
        Private myEmail As Boolean
        Private myFax As Boolean
        Private myIFax As Boolean
        Private mySmb As Boolean
        Private myFtp As Boolean
        Private myIPAddressFax As Boolean
        Private mySipFax As Boolean
        Private myWebDav As Boolean
        Private myIPFaxT38 As Boolean

    End Class
End Namespace
