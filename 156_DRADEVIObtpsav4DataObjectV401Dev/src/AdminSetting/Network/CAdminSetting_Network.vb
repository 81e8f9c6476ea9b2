' Holds a device's network administration settings as XML-serializable objects, one class per
' service section, with most values kept as strings so serialization writes them as text exactly
' as held. In each class the nested Parameter objects are created at declaration, and where a
' constructor has scalars to set it gives them non-Nothing defaults. Copy builds a fresh instance
' field by field and calls Copy on every nested object. Equals walks the same fields and returns
' False at the first mismatch. The Is-prefixed Boolean properties are all marked XmlIgnore, so
' they only convert the stored string for callers and add nothing to the XML. Because Copy and
' Equals name every field by hand, a new field has to be added to the declarations, constructor,
' Copy and Equals together.
Namespace AdminSetting.Network
#Region "CFtpClient"
    ''' <seealso cref="CFtpClient"/>
    <System.Xml.Serialization.XmlTypeAttribute(TypeName:="FtpClient")> _
    Public Class CFtpClient

#Region "Declare"
        ''' <summary>
        ''' FTP client section made of four strings plus a proxy object. Enable holds VB Boolean
        ''' text, "False" from the constructor, and IsEnable converts it in both directions.
        ''' </summary>
        Private myEnable As String                                      'FTP_EN
        ''' <summary>
        ''' Built here so that Copy and Equals can call into it on a brand-new instance. If a caller
        ''' sets Proxy to Nothing, both of those calls throw.
        ''' </summary>
        Private myProxy As New Parameter.CFtpClientProxy                'FTP_PX
        ''' <summary>
        ''' TimeOut, PassiveMode and PortNo stay as the caller's text, empty by default, and are
        ''' never parsed here. They are compared as text, so "21" and "021" count as different.
        ''' </summary>
        Private myTimeOut As String                                     'FTPT_TO
        Private myPassiveMode As String                                 'FTP_PM
        Private myPortNo As String                                      'FTPT_PN
#End Region

#Region "Property"
        Public Property Enable() As String
            Get
                Return Me.myEnable
            End Get
            Set(ByVal value As String)
                Me.myEnable = value
            End Set
        End Property
        Public Property Proxy() As Parameter.CFtpClientProxy
            Get
                Return Me.myProxy
            End Get
            Set(ByVal value As Parameter.CFtpClientProxy)
                Me.myProxy = value
            End Set
        End Property
        Public Property TimeOut() As String
            Get
                Return Me.myTimeOut
            End Get
            Set(ByVal value As String)
                Me.myTimeOut = value
            End Set
        End Property
        Public Property PassiveMode() As String
            Get
                Return Me.myPassiveMode
            End Get
            Set(ByVal value As String)
                Me.myPassiveMode = value
            End Set
        End Property
        Public Property PortNo() As String
            Get
                Return Me.myPortNo
            End Get
            Set(ByVal value As String)
                Me.myPortNo = value
            End Set
        End Property
#End Region

#Region "Constructor"
        ''' <summary>
        ''' Enable starts as "False" and the other scalars as empty strings, never Nothing, so the
        ''' string Equals calls in Equals have a receiver on a fresh instance.
        ''' </summary>
        Public Sub New()
            Me.myEnable = FALSE.ToString            'FTP_EN
            Me.myTimeOut = ""                       'FTPT_TO
            Me.myPassiveMode = ""                   'FTP_PM
            Me.myPortNo = ""                        'FTPT_PN
        End Sub
#End Region

#Region "Method"
        ''' <summary>
        ''' Creates a new instance through the constructor, then overwrites every field. Strings are
        ''' assigned directly, since they are immutable. The proxy is replaced by the result of its
        ''' own Copy, so the two objects do not share one proxy reference.
        ''' </summary>
        Public Function Copy() As CFtpClient

            Dim result As New CFtpClient

            With result
                .Enable = Me.Enable                     'FTP_EN
                .Proxy = Me.Proxy.Copy()                'FTP_PX
                .TimeOut = Me.TimeOut                   'FTPT_TO
                .PassiveMode = Me.PassiveMode           'FTP_PM
                .PortNo = Me.PortNo                     'FTPT_PN
            End With

            Return result

        End Function

        ''' <summary>
        ''' Overloads rather than overrides Object.Equals, so it is picked only when the argument is
        ''' typed CFtpClient. A call through an Object-typed reference still uses reference
        ''' equality. String comparison is ordinal and case-sensitive, so Enable "True" and "true"
        ''' differ. A Nothing argument fails when its first member is read.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CFtpClient) As Boolean

            With objInfo

                ' Fields are checked in declaration order and the first difference returns False.
                ' A Nothing field on Me throws here, while a Nothing field on the argument simply
                ' compares unequal.
                If (Me.Enable.Equals(.Enable) = False) Then                     'FTP_EN
                    Return False
                End If
                ' Delegates to the proxy's own Equals, so what counts as a matching proxy is
                ' decided there.
                If (Me.Proxy.Equals(.Proxy) = False) Then                       'FTP_PX
                    Return False
                End If
                If (Me.TimeOut.Equals(.TimeOut) = False) Then                   'FTPT_TO
                    Return False
                End If
                If (Me.PassiveMode.Equals(.PassiveMode) = False) Then           'FTP_PM
                    Return False
                End If
                If (Me.PortNo.Equals(.PortNo) = False) Then                     'FTPT_PN
                    Return False
                End If

            End With

            ' Reached only when all five fields matched.
            Return True

        End Function
#End Region

#Region "Original Property"
        ''' <summary>
        ''' Boolean view of Enable, kept out of the XML by XmlIgnore so that only the string form is
        ''' serialized. Reading uses VB conversion: "False" gives False, "True" or "true" gives
        ''' True, numeric text such as "1" gives True, and text such as "On" raises
        ''' InvalidCastException.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property IsEnable() As Boolean
            Get
                Return CType(Me.myEnable, Boolean)
            End Get
            Set(ByVal value As Boolean)
                ' Assigning a Boolean to the string field stores "True" or "False", the same
                ' spelling as the constructor default. A value written here therefore reads back
                ' unchanged through the getter.
                Me.myEnable = value
            End Set
        End Property
#End Region

    End Class
#End Region

#Region "CFtpd"
    ''' <seealso cref="CFtpd"/>
    <System.Xml.Serialization.XmlTypeAttribute(TypeName:="Ftpd")> _
    Public Class CFtpd

#Region "Declare"

        ''' <summary>
        ''' FTP server section with a single flag, stored and converted the same way as in
        ''' CFtpClient. It defaults to "False" and has a Boolean view through IsEnable.
        ''' </summary>
        Private myEnable As String             'FTPD_EN

#End Region

#Region "Property"
        Public Property Enable() As String
            Get
                Return Me.myEnable
            End Get
            Set(ByVal value As String)
                Me.myEnable = value
            End Set
        End Property
#End Region

#Region "Constructor"
        Public Sub New()
            Me.myEnable = FALSE.ToString                'FTPD_EN
        End Sub
#End Region

#Region "Method"
        ''' <summary>
        ''' Copies the one field into a separate instance holding the same text.
        ''' </summary>
        Public Function Copy() As CFtpd
            Dim result As New CFtpd

            With result
                .Enable = Me.Enable                     'FTPD_EN
            End With

            Return result
        End Function

        ''' <summary>
        ''' Same overload rules as CFtpClient.Equals: the Enable text is compared ordinally, and a
        ''' Nothing argument throws.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CFtpd) As Boolean

            With objInfo
                If (Me.Enable.Equals(.Enable) = False) Then                     'FTPD_EN
                    Return False
                End If

            End With

            Return True
        End Function
#End Region

#Region "Original Property"
        ''' <summary>
        ''' The getter throws for text that is neither a Boolean spelling nor a number. The setter
        ''' writes "True" or "False", which keeps the getter working.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property IsEnable() As Boolean
            Get
                Return CType(Me.myEnable, Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me.myEnable = value
            End Set
        End Property
#End Region
    End Class
#End Region

#Region "CHttp"
    ''' <seealso cref="CHttp"/>
    <System.Xml.Serialization.XmlTypeAttribute(TypeName:="Http")> _
    Public Class CHttp

#Region "Declare"
        ''' <summary>
        ''' HTTP section made of Enable text plus two nested objects built at declaration. Only
        ''' Enable gets a constructor default, "False", and there is no Boolean view, so callers
        ''' work with the text.
        ''' </summary>
        Private myEnable As String                                               'HTT_EN
        ''' <summary>
        ''' This object and the WebDAV setting must stay non-Nothing, because Copy and Equals call
        ''' their members without a check.
        ''' </summary>
        Private myPortList As New Parameter.CPortList()                          'HTT_PT
        Private myWebDavServerSetting As New Parameter.CWebDavServerSetting()    'HTT_AS

#End Region

#Region "Property"
        Public Property Enable() As String
            Get
                Return Me.myEnable
            End Get
            Set(ByVal value As String)
                Me.myEnable = value
            End Set
        End Property
        Public Property PortList() As Parameter.CPortList
            Get
                Return Me.myPortList
            End Get
            Set(ByVal value As Parameter.CPortList)
                Me.myPortList = value
            End Set
        End Property
        Public Property WebDavServerSetting() As Parameter.CWebDavServerSetting
            Get
                Return Me.myWebDavServerSetting
            End Get
            Set(ByVal value As Parameter.CWebDavServerSetting)
                Me.myWebDavServerSetting = value
            End Set
        End Property

#End Region

#Region "Constructor"
        Public Sub New()
            Me.myEnable = FALSE.ToString         'HTT_EN

        End Sub
#End Region

#Region "Method"
        ''' <summary>
        ''' Both nested objects are replaced by their own Copy results rather than shared. Edits to
        ''' the copy's port list or WebDAV setting therefore do not touch the source, to the depth
        ''' those Copy methods go.
        ''' </summary>
        Public Function Copy() As CHttp

            Dim result As New CHttp

            With result
                .Enable = Me.Enable                                       'HTT_EN
                .PortList = Me.PortList.Copy()                            'HTT_PT
                .WebDavServerSetting = Me.WebDavServerSetting.Copy()      'HTT_AS
            End With

            Return result

        End Function

        ''' <summary>
        ''' Compares Enable as ordinal text, then hands the port list and WebDAV setting to their
        ''' own Equals. It returns False at the first mismatch.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CHttp) As Boolean

            With objInfo

                If (Me.Enable.Equals(.Enable) = False) Then                                     'HTT_EN
                    Return False
                End If
                If (Me.PortList.Equals(.PortList) = False) Then                                 'HTT_PT
                    Return False
                End If
                If (Me.WebDavServerSetting.Equals(.WebDavServerSetting) = False) Then           'HTT_AS
                    Return False
                End If

            End With

            Return True

        End Function
#End Region
    End Class
#End Region

#Region "CIeee8021x"
    ''' <seealso cref="CIeee8021x"/>
    <System.Xml.Serialization.XmlTypeAttribute(TypeName:="Ieee8021x")> _
    Public Class CIeee8021x

#Region "Declare"
        ''' <summary>
        ''' Unlike the other sections, Enable here holds "On" or "Off" (the public constants below)
        ''' and starts empty. For that reason IsEnable decides by matching text instead of using VB
        ''' Boolean conversion.
        ''' </summary>
        Private myEnable As String                                                   'IEE_E1
        Private mySupplicant As New Parameter.CSupplicant                 'IEE_SP
        ''' <summary>
        ''' Free text with no field tag, empty by default. Copy and Equals include it in the same
        ''' way as the tagged fields.
        ''' </summary>
        Private myLanStop As String

        ''' <summary>
        ''' Public so that callers who write Enable directly can use the exact spelling IsEnable
        ''' matches. IsEnable's test is an ordinal String.Equals, so "on" reads as False.
        ''' </summary>
        Public Const COMMON_ON As String = "On"
        Public Const COMMON_OFF As String = "Off"

#End Region

#Region "#Property"
        Public Property Enable() As String
            Get
                Return Me.myEnable
            End Get
            Set(ByVal value As String)
                Me.myEnable = value
            End Set
        End Property
        Public Property Supplicant() As Parameter.CSupplicant
            Get
                Return Me.mySupplicant
            End Get
            Set(ByVal value As Parameter.CSupplicant)
                Me.mySupplicant = value
            End Set
        End Property
        Public Property LanStop() As String
            Get
                Return Me.myLanStop
            End Get
            Set(ByVal value As String)
                Me.myLanStop = value
            End Set
        End Property
#End Region

#Region "Constructor"
        ''' <summary>
        ''' Both scalars start empty rather than "Off". A fresh instance reads IsEnable as False,
        ''' yet it still differs from one whose IsEnable was set to False, because Equals compares
        ''' "" with "Off".
        ''' </summary>
        Public Sub New()
            Me.myEnable = ""               'IEE_E1

            Me.myLanStop = ""
        End Sub
#End Region

#Region "Method"
        ''' <summary>
        ''' Copies the scalars as text and the supplicant through its own Copy, so an empty Enable
        ''' stays empty in the copy.
        ''' </summary>
        Public Function Copy() As CIeee8021x
            Dim result As New CIeee8021x()

            With result
                .Enable = Me.Enable                                       'IEE_E1
                .Supplicant = Me.Supplicant.Copy()              'IEE_SP
                .LanStop = Me.LanStop
            End With
            Return result

        End Function

        ''' <summary>
        ''' Compares Enable and LanStop as ordinal text and delegates the supplicant to its own
        ''' Equals. The first mismatch ends the check.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CIeee8021x) As Boolean

            With objInfo
                If (Me.Enable.Equals(.Enable) = False) Then                     'IEE_E1
                    Return False
                End If

                If (Me.Supplicant.Equals(.Supplicant) = False) Then
                    Return False
                End If

                If (Me.LanStop.Equals(.LanStop) = False) Then
                    Return False
                End If
            End With

            Return True

        End Function

#End Region

#Region "Original Property"

        ''' <summary>
        ''' Boolean view over the On/Off text, excluded from the XML by XmlIgnore. Any text other
        ''' than "On", including "True", reads as False, and no value makes the getter throw.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property IsEnable() As Boolean
            Get
                ' An empty Enable reads as Off and is left as it is.
                If ((Me.myEnable Is Nothing) OrElse (Me.myEnable.Length = 0)) Then
                    Return False
                End If

                If (Me.myEnable.Equals(COMMON_ON) = True) Then
                    Return True
                Else
                    Return False
                End If

            End Get

            Set(ByVal value As Boolean)

                ' The setter always writes one of the two constants. After any assignment Enable
                ' is non-empty, and IsEnable reads back the value that was set.
                If (value = True) Then
                    Me.myEnable = COMMON_ON
                Else
                    Me.myEnable = COMMON_OFF
                End If

            End Set

        End Property

#End Region

    End Class
#End Region

#Region "CIPFiltering"
    ''' <seealso cref="CIPFiltering"/>
    <System.Xml.Serialization.XmlTypeAttribute(TypeName:="Filtering")> _
    Public Class CIPFiltering

#Region "Declare"
        ''' <summary>
        ''' Filtering section made only of these two nested objects, both created here. The
        ''' constructor has nothing left to set.
        ''' </summary>
        Private myAdmission As New Parameter.CAdmission()       'FIR_ADMISSION
        Private myRejection As New Parameter.CRejection()       'FIL_REJECTION
#End Region

#Region "#Property"
        Public Property Admission() As Parameter.CAdmission
            Get
                Return Me.myAdmission
            End Get
            Set(ByVal value As Parameter.CAdmission)
                Me.myAdmission = value
            End Set
        End Property
        Public Property Rejection() As Parameter.CRejection
            Get
                Return Me.myRejection
            End Get
            Set(ByVal value As Parameter.CRejection)
                Me.myRejection = value
            End Set
        End Property
#End Region

#Region "Constructor"
        Public Sub New()

        End Sub
#End Region

#Region "Method"
        ''' <summary>
        ''' Replaces each list with its own Copy result. If a caller has set either property to
        ''' Nothing, this call throws.
        ''' </summary>
        Public Function Copy() As CIPFiltering
            Dim result As New CIPFiltering()

            With result
                .Admission = Me.Admission.Copy()                   'FIR_ADMISSION
                .Rejection = Me.Rejection.Copy()                   'FIL_REJECTION
            End With

            Return result

        End Function

        ''' <summary>
        ''' Admission is checked before Rejection, and each one decides its own equality.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CIPFiltering) As Boolean

            With objInfo
                If (Me.Admission.Equals(.Admission) = False) Then                      'FIR_ADMISSION
                    Return False
                End If
                If (Me.Rejection.Equals(.Rejection) = False) Then                      'FIL_REJECTION
                    Return False
                End If
            End With
            Return True
        End Function

#End Region

    End Class
#End Region

#Region "CIpp"
    ''' <seealso cref="CIpp"/>
    <System.Xml.Serialization.XmlTypeAttribute(TypeName:="Ipp")> _
    Public Class CIpp

#Region "Declare"
        ''' <summary>
        ''' IPP section. Enable and AcceptingJob hold "True"/"False" text read through IsEnable and
        ''' IsAcceptingJob. The three descriptive strings default to empty, and three nested objects
        ''' are built at declaration.
        ''' </summary>
        Private myEnable As String                                             'IPP_EN
        Private myPrinterName As String                                        'IPP_PR
        Private myLocation As String                                           'IPP_LO
        Private myInfo As String                                               'IPP_IN
        Private myAcceptingJob As String                                       'IPP_JO

        Private myIppAuthentication As New Parameter.CIppAuthentication()      'IPP_IA
        Private myPrinterUriList As New Parameter.CPrinterUriList()            'IPP_PUAS
        Private myOperationList As New Parameter.COperationList()              'IPPTONE_1

        ''' <summary>
        ''' Public size values of 6 for the URI and operation lists. Copy and Equals here pass the
        ''' lists whole and do not compare them against these values.
        ''' </summary>
        Public Const PrinterUriList_MAX As Integer = 6                         'the number of DataArray
        Public Const OperationList_MAX As Integer = 6                          'the number of DataArray

#End Region

#Region "Property"

        Public Property Enable() As String
            Get
                Return Me.myEnable
            End Get
            Set(ByVal value As String)
                Me.myEnable = value
            End Set
        End Property
        Public Property PrinterName() As String
            Get
                Return Me.myPrinterName
            End Get
            Set(ByVal value As String)
                Me.myPrinterName = value
            End Set
        End Property
        Public Property Location() As String
            Get
                Return Me.myLocation
            End Get
            Set(ByVal value As String)
                Me.myLocation = value
            End Set
        End Property
        Public Property Info() As String
            Get
                Return Me.myInfo
            End Get
            Set(ByVal value As String)
                Me.myInfo = value
            End Set
        End Property
        Public Property AcceptingJob() As String
            Get
                Return Me.myAcceptingJob
            End Get
            Set(ByVal value As String)
                Me.myAcceptingJob = value
            End Set
        End Property
        Public Property IppAuthentication() As Parameter.CIppAuthentication
            Get
                Return Me.myIppAuthentication
            End Get
            Set(ByVal value As Parameter.CIppAuthentication)
                Me.myIppAuthentication = value
            End Set
        End Property
        Public Property PrinterUriList() As Parameter.CPrinterUriList
            Get
                Return Me.myPrinterUriList
            End Get
            Set(ByVal value As Parameter.CPrinterUriList)
                Me.myPrinterUriList = value
            End Set
        End Property
        Public Property OperationList() As Parameter.COperationList
            Get
                Return Me.myOperationList
            End Get
            Set(ByVal value As Parameter.COperationList)
                Me.myOperationList = value
            End Set
        End Property
#End Region

#Region "Constructor"
        ''' <summary>
        ''' Sets only the scalars. Both flags start as "False", so a new instance reads IsEnable and
        ''' IsAcceptingJob as False without a conversion error.
        ''' </summary>
        Public Sub New()
            Me.myEnable = FALSE.ToString            'IPP_EN
            Me.myPrinterName = ""                   'IPP_PR
            Me.myLocation = ""                      'IPP_LO
            Me.myInfo = ""                          'IPP_IN
            Me.myAcceptingJob = FALSE.ToString      'IPP_JO
        End Sub
#End Region

#Region "Method"
        ''' <summary>
        ''' Copies the five strings directly and replaces the authentication, URI list and operation
        ''' list with their own Copy results.
        ''' </summary>
        Public Function Copy() As CIpp
            Dim result = New CIpp

            With result
                .Enable = Me.Enable                                  'IPP_EN
                .PrinterName = Me.PrinterName                        'IPP_PR
                .Location = Me.Location                              'IPP_LO
                .Info = Me.Info                                      'IPP_IN
                .AcceptingJob = Me.AcceptingJob                      'IPP_JO
                .IppAuthentication = Me.IppAuthentication.Copy()     'IPP_IA
                .PrinterUriList = Me.PrinterUriList.Copy()           'IPP_PUAS
                .OperationList = Me.OperationList.Copy()             'IPPTONE_1
            End With
            Return result

        End Function

        ''' <summary>
        ''' Compares the five strings as ordinal text, then the three nested objects by their own
        ''' Equals, stopping at the first difference.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CIpp) As Boolean

            With objInfo

                If (Me.Enable.Equals(.Enable) = False) Then                              'IPP_EN
                    Return False
                End If
                If (Me.PrinterName.Equals(.PrinterName) = False) Then                    'IPP_PR
                    Return False
                End If
                If (Me.Location.Equals(.Location) = False) Then                          'IPP_LO
                    Return False
                End If
                If (Me.Info.Equals(.Info) = False) Then                                  'IPP_IN
                    Return False
                End If
                If (Me.AcceptingJob.Equals(.AcceptingJob) = False) Then                  'IPP_JO
                    Return False
                End If

                If (Me.IppAuthentication.Equals(.IppAuthentication) = False) Then        'IPP_IA
                    Return False
                End If

                If (Me.PrinterUriList.Equals(.PrinterUriList) = False) Then              'IPP_PUAS
                    Return False
                End If

                If (Me.OperationList.Equals(.OperationList) = False) Then                'IPPTONE_1
                    Return False
                End If

            End With

            Return True

        End Function
#End Region

#Region "Original Property"
        ''' <summary>
        ''' Both Boolean views use VB conversion over text that should stay "True" or "False". Text
        ''' such as "On" makes the getter throw InvalidCastException.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property IsEnable() As Boolean
            Get
                Return CType(Me.myEnable, Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me.myEnable = value
            End Set
        End Property
        ''' <summary>
        ''' The setter stores "True" or "False" in AcceptingJob, which is the text the serialized
        ''' AcceptingJob property then carries.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property IsAcceptingJob() As Boolean
            Get
                Return CType(Me.myAcceptingJob, Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me.myAcceptingJob = value
            End Set
        End Property
#End Region

    End Class
#End Region

#Region "CLdap"
    ''' <seealso cref="CLdap"/>
    <System.Xml.Serialization.XmlTypeAttribute(TypeName:="Ldap")> _
    Public Class CLdap

#Region "Declare"
        ''' <summary>
        ''' LDAP section holding three things. Enable is Boolean text, DefaultServer is one of the
        ''' selector strings "1" to "5", and the last field is a list of server entries.
        ''' </summary>
        Private myEnable As String                                               'LDP_EN
        Private myDefaultServer As String                                        'LDP_DS
        Private myServerList As New Parameter.CLDAPServerList()                  'LDP_0

        ''' <summary>
        ''' Five server slots, one for each of the five selector constants below.
        ''' </summary>
        Public Const LDAPServerList_MAX = 5

        ''' <summary>
        ''' Selectors stored in DefaultServer as text, with "1" as the constructor default. Nothing
        ''' in this class checks that DefaultServer holds one of them or that the list has an entry
        ''' for it.
        ''' </summary>
        Public Const LdapServer1 = "1"
        Public Const LdapServer2 = "2"
        Public Const LdapServer3 = "3"
        Public Const LdapServer4 = "4"
        Public Const LdapServer5 = "5"
#End Region

#Region "Property"

        Public Property Enable() As String
            Get
                Return Me.myEnable
            End Get
            Set(ByVal value As String)
                Me.myEnable = value
            End Set
        End Property
        Public Property DefaultServer() As String
            Get
                Return Me.myDefaultServer
            End Get
            Set(ByVal value As String)
                Me.myDefaultServer = value
            End Set
        End Property

        ''' <summary>
        ''' Serializes as a ServerList array element whose items are each written as a Server
        ''' element of the LDAP server type. The Unqualified form keeps both out of the target
        ''' namespace.
        ''' </summary>
        <System.Xml.Serialization.XmlArrayAttribute(Form:=Xml.Schema.XmlSchemaForm.Unqualified), _
         System.Xml.Serialization.XmlArrayItemAttribute(ElementName:="Server", Type:=GetType(DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.Network.Parameter.CLdapServer), Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public Property ServerList() As Parameter.CLDAPServerList
            Get
                Return Me.myServerList
            End Get
            Set(ByVal value As Parameter.CLDAPServerList)
                Me.myServerList = value
            End Set
        End Property
#End Region

#Region "Constructor"
        ''' <summary>
        ''' Enable starts as "False" and DefaultServer as "1". The server list is whatever its own
        ''' constructor builds.
        ''' </summary>
        Public Sub New()
            Me.myEnable = FALSE.ToString                'LDP_EN
            Me.myDefaultServer = LdapServer1            'LDP_DS
        End Sub
#End Region

#Region "Method"
        ''' <summary>
        ''' Copies the two strings and replaces the server list with its own Copy result.
        ''' </summary>
        Public Function Copy() As CLdap
            Dim result = New CLdap

            With result
                .Enable = Me.Enable                                  'LDP_EN
                .DefaultServer = Me.DefaultServer                    'LDP_DS
                .ServerList = Me.ServerList.Copy()                   'LDP_0
            End With
            Return result

        End Function
        ''' <summary>
        ''' Text fields are compared ordinally, so a DefaultServer of "01" is not equal to "1". The
        ''' server list decides its own equality.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CLdap) As Boolean

            With objInfo
                If (Me.Enable.Equals(.Enable) = False) Then                              'LDP_EN
                    Return False
                End If
                If (Me.DefaultServer.Equals(.DefaultServer) = False) Then                'LDP_DS
                    Return False
                End If
                If (Me.ServerList.Equals(.ServerList) = False) Then                      'LDP_0
                    Return False
                End If
            End With
            Return True
        End Function
#End Region

#Region "Original Property"
        ''' <summary>
        ''' Same VB Boolean conversion as the other sections that store "True"/"False". "1" reads
        ''' True, and "On" raises InvalidCastException.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property IsEnable() As Boolean
            Get
                Return CType(Me.myEnable, Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me.myEnable = value
            End Set
        End Property
#End Region

    End Class
#End Region

#Region "CLpr"
    ''' <seealso cref="CLpr"/>
    <System.Xml.Serialization.XmlTypeAttribute(TypeName:="Lpr")> _
    Public Class CLpr

#Region "Declare"
        ''' <summary>
        ''' LPR section holding Enable as Boolean text, PortNo as free text and a nested queue list.
        ''' There is no Boolean view, so callers read and write the Enable text directly.
        ''' </summary>
        Private myEnable As String                                            'LPD_E1
        Private myPortNo As String                                            'LPD_PN
        Private myQueueList As New Parameter.CLprQueueList()                  'LPD_AS
#End Region

#Region "Property"
        Public Property Enable() As String
            Get
                Return Me.myEnable
            End Get
            Set(ByVal value As String)
                Me.myEnable = value
            End Set
        End Property
        Public Property PortNo() As String
            Get
                Return Me.myPortNo
            End Get
            Set(ByVal value As String)
                Me.myPortNo = value
            End Set
        End Property
        Public Property QueueList() As Parameter.CLprQueueList
            Get
                Return Me.myQueueList
            End Get
            Set(ByVal value As Parameter.CLprQueueList)
                Me.myQueueList = value
            End Set
        End Property
#End Region

#Region "Constructor"
        ''' <summary>
        ''' Only the scalars are set: Enable to "False" and PortNo to empty. This keeps Equals from
        ''' meeting Nothing on a new instance.
        ''' </summary>
        Public Sub New()
            Me.myEnable = FALSE.ToString
            Me.myPortNo = ""
        End Sub
#End Region

#Region "Method"
        ''' <summary>
        ''' Copies both strings and replaces the queue list with its own Copy result.
        ''' </summary>
        Public Function Copy() As CLpr
            Dim result As New CLpr

            With result
                .Enable = Me.Enable                              'LPD_E1
                .PortNo = Me.PortNo                              'LPD_PN
                .QueueList = Me.QueueList.Copy()                 'LPD_AS
            End With

            Return result

        End Function

        ''' <summary>
        ''' Checks Enable, then PortNo, then the queue list, and stops at the first difference.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CLpr) As Boolean

            With objInfo
                If (Me.Enable.Equals(.Enable) = False) Then                              'LPD_E1
                    Return False
                End If
                If (Me.PortNo.Equals(.PortNo) = False) Then                              'LPD_PN
                    Return False
                End If
                If (Me.QueueList.Equals(.QueueList) = False) Then                  'LPD_AS
                    Return False
                End If
            End With
            Return True

        End Function
#End Region

    End Class

#End Region

#Region "CMailReceive"
    ''' <seealso cref="CMailReceive"/>
    <System.Xml.Serialization.XmlTypeAttribute(TypeName:="MailReceive")> _
    Public Class CMailReceive

#Region "Declare"
        ''' <summary>
        ''' Mail-receive section in which every scalar is text, several of them flags read through
        ''' the Is-properties below. Two nested objects are built at declaration.
        ''' </summary>
        Private myEnable As String                                                            'MAL_EN
        Private myServerType As String                                                        'FM1_SRT
        Private myServerAddress As String                                                     'MAI_SAD
        Private myPortNo As String                                                            'FM1_PTN
        Private myUser As String                                                              'MAL_USR
        Private myPassword As String                                                          'MAL_PAS
        ''' <summary>
        ''' VB Boolean text, "True" by default, so automatic receiving is on in a new instance and
        ''' IsAutoReceive reads True.
        ''' </summary>
        Private myAutoReceive As String                                                       'FO__SVR
        ''' <summary>
        ''' Text with a default of "15". Nothing in this class converts or range-checks it.
        ''' </summary>
        Private myPollingInterval As String                                                   'FM1_PLT
        ''' <summary>
        ''' Holds "On" or "Off" rather than "True"/"False". That is why IsReplayMdn compares text
        ''' instead of converting, and MdnResult works the same way.
        ''' </summary>
        Private myReplayMdn As String                                                         'FM1_MDN
        Private myTimeOut As String                                                           'FM1_TO
        Private myApop As String                                                              'FM1_APO
        Private myUserSslTsl As String                                                        'FM1__SL
        Private myVerificationStrength As New Parameter.CVerificationStrength                 'CVerificationStrength
        Private mySslTslPortNo As String                                                      'FM1_STN
        Private myPasswordEnable As String                                                    'FM1_PED
        Private myMdnResult As String                                                         'FM1_MDR
        Private myAutoReceiveCheck As New Parameter.CAutoReceiveCheck                         'CAutoReceiveCheck

        ''' <summary>
        ''' Ten text values from "30" to "300" in steps of 30. The constructor uses the first one
        ''' for TimeOut, and nothing in this class limits TimeOut to this set.
        ''' </summary>
        Public Const ReceiveMode_30sec As String = "30"
        Public Const ReceiveMode_60sec As String = "60"
        Public Const ReceiveMode_90sec As String = "90"
        Public Const ReceiveMode_120sec As String = "120"
        Public Const ReceiveMode_150sec As String = "150"
        Public Const ReceiveMode_180sec As String = "180"
        Public Const ReceiveMode_210sec As String = "210"
        Public Const ReceiveMode_240sec As String = "240"
        Public Const ReceiveMode_270sec As String = "270"
        Public Const ReceiveMode_300sec As String = "300"

        ''' <summary>
        ''' Kept private, so outside code keeps ReplayMdn and MdnResult to these spellings by going
        ''' through IsReplayMdn and IsMdnResult.
        ''' </summary>
        Private Const ReplayMdn_On As String = "On"
        Private Const ReplayMdn_Off As String = "Off"

        Private Const MdnResult_On As String = "On"
        Private Const MdnResult_Off As String = "Off"
#End Region

#Region "Property"

        Public Property Enable() As String
            Get
                Return Me.myEnable
            End Get
            Set(ByVal value As String)
                Me.myEnable = value
            End Set
        End Property

        Public Property ServerType() As String
            Get
                Return Me.myServerType
            End Get
            Set(ByVal value As String)
                Me.myServerType = value
            End Set
        End Property
        Public Property ServerAddress() As String
            Get
                Return Me.myServerAddress
            End Get
            Set(ByVal value As String)
                Me.myServerAddress = value
            End Set
        End Property
        Public Property PortNo() As String
            Get
                Return Me.myPortNo
            End Get
            Set(ByVal value As String)
                Me.myPortNo = value
            End Set
        End Property
        Public Property User() As String
            Get
                Return Me.myUser
            End Get
            Set(ByVal value As String)
                Me.myUser = value
            End Set
        End Property

        Public Property Password() As String
            Get
                Return Me.myPassword
            End Get
            Set(ByVal value As String)
                Me.myPassword = value
            End Set
        End Property
        Public Property AutoReceive() As String
            Get
                Return Me.myAutoReceive
            End Get
            Set(ByVal value As String)
                Me.myAutoReceive = value
            End Set
        End Property

        Public Property PollingInterval() As String
            Get
                Return Me.myPollingInterval
            End Get
            Set(ByVal value As String)
                Me.myPollingInterval = value
            End Set
        End Property
        Public Property ReplayMdn() As String
            Get
                Return Me.myReplayMdn
            End Get
            Set(ByVal value As String)
                Me.myReplayMdn = value
            End Set
        End Property
        Public Property TimeOut() As String
            Get
                Return Me.myTimeOut
            End Get
            Set(ByVal value As String)
                Me.myTimeOut = value
            End Set
        End Property
        Public Property Apop() As String
            Get
                Return Me.myApop
            End Get
            Set(ByVal value As String)
                Me.myApop = value
            End Set
        End Property

        Public Property UserSslTsl() As String
            Get
                Return Me.myUserSslTsl
            End Get
            Set(ByVal value As String)
                Me.myUserSslTsl = value
            End Set
        End Property
        Public Property VerificationStrength() As Parameter.CVerificationStrength
            Get
                Return Me.myVerificationStrength
            End Get
            Set(ByVal value As Parameter.CVerificationStrength)
                Me.myVerificationStrength = value
            End Set
        End Property
        Public Property SslTslPortNo() As String
            Get
                Return Me.mySslTslPortNo
            End Get
            Set(ByVal value As String)
                Me.mySslTslPortNo = value
            End Set
        End Property
        Public Property PasswordEnable() As String
            Get
                Return Me.myPasswordEnable
            End Get
            Set(ByVal value As String)
                Me.myPasswordEnable = value
            End Set
        End Property
        Public Property MdnResult() As String
            Get
                Return Me.myMdnResult
            End Get
            Set(ByVal value As String)
                Me.myMdnResult = value
            End Set
        End Property
        Public Property AutoReceiveCheck() As Parameter.CAutoReceiveCheck
            Get
                Return Me.myAutoReceiveCheck
            End Get
            Set(ByVal value As Parameter.CAutoReceiveCheck)
                Me.myAutoReceiveCheck = value
            End Set
        End Property
#End Region

#Region "Constructor"
        ''' <summary>
        ''' Every scalar gets a non-Nothing default, so Equals on a new instance never calls Equals
        ''' on Nothing. The flags use two encodings. AutoReceive, Apop, UserSslTsl and
        ''' PasswordEnable hold VB Boolean text, while ReplayMdn and MdnResult hold "Off" and "On".
        ''' </summary>
        Public Sub New()

            Me.myEnable = FALSE.ToString                'MAL_EN
            Me.myServerType = ""                        'FM1_SRT
            Me.myServerAddress = ""                     'MAI_SAD
            Me.myPortNo = ""                            'FM1_PTN
            Me.myUser = ""                              'MAL_USR
            Me.myPassword = ""                          'MAL_PAS
            ' CType(True, String) yields "True", the same spelling the Is-property setters write.
            Me.myAutoReceive = CType(True, String)      'FO__SVR
            ' A literal value, not one of the ReceiveMode constants, which are used only for
            ' TimeOut.
            Me.myPollingInterval = "15"                 'FM1_PLT
            Me.myReplayMdn = ReplayMdn_Off              'FM1_MDN
            Me.myTimeOut = ReceiveMode_30sec            'FM1_TO
            Me.myApop = CType(False, String)            'FM1_APO
            Me.myUserSslTsl = CType(False, String)      'FM1__SL
            Me.mySslTslPortNo = ""                      'FM1_STN
            Me.myPasswordEnable = CType(False, String)  'FM1_PED
            Me.myMdnResult = MdnResult_On               'FM1_MDR
        End Sub
#End Region

#Region "Method"
        ''' <summary>
        ''' Copies all fifteen strings directly and replaces the two nested objects with their own
        ''' Copy results. The fields appear in declaration order, and Equals follows the same order.
        ''' </summary>
        Public Function Copy() As CMailReceive
            Dim result As New CMailReceive

            With result
                .Enable = Me.Enable                                                 'MAL_EN
                .ServerType = Me.ServerType                                         'FM1_SRT
                .ServerAddress = Me.ServerAddress                                   'MAI_SAD
                .PortNo = Me.PortNo                                                 'FM1_PTN
                .User = Me.User                                                     'MAL_USR
                .Password = Me.Password                                             'MAL_PAS
                .AutoReceive = Me.AutoReceive                                       'FO__SVR
                .PollingInterval = Me.PollingInterval                               'FM1_PLT
                .ReplayMdn = Me.ReplayMdn                                           'FM1_MDN
                .TimeOut = Me.TimeOut                                               'FM1_TO
                .Apop = Me.Apop                                                     'FM1_APO
                .UserSslTsl = Me.UserSslTsl                                         'FM1__SL
                .VerificationStrength = Me.VerificationStrength.Copy()              'CVerificationStrength
                .SslTslPortNo = Me.SslTslPortNo                                     'FM1_STN
                .PasswordEnable = Me.PasswordEnable                                 'FM1_PED
                .MdnResult = Me.MdnResult                                           'FM1_MDR
                .AutoReceiveCheck = Me.AutoReceiveCheck.Copy()                      'CAutoReceiveCheck
            End With

            Return result
        End Function
        ''' <summary>
        ''' Walks the seventeen fields in Copy's order, using ordinal text for strings and the
        ''' nested objects' own Equals, and returns False at the first difference. Flags are
        ''' compared as text, so AutoReceive "True" and "true" count as different even though both
        ''' read True through IsAutoReceive.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CMailReceive) As Boolean

            With objInfo
                If (Me.Enable.Equals(.Enable) = False) Then                             'MAL_EN

                    Return False
                End If
                If (Me.ServerType.Equals(.ServerType) = False) Then                     'FM1_SRT

                    Return False
                End If
                If (Me.ServerAddress.Equals(.ServerAddress) = False) Then               'MAI_SAD

                    Return False
                End If
                If (Me.PortNo.Equals(.PortNo) = False) Then                             'FM1_PTN

                    Return False
                End If
                If (Me.User.Equals(.User) = False) Then                                 'MAL_USR

                    Return False
                End If

                If (Me.Password.Equals(.Password) = False) Then                         'MAL_PAS
                    Return False
                End If

                If (Me.AutoReceive.Equals(.AutoReceive) = False) Then                                 'FO__SVR

                    Return False
                End If
                If (Me.PollingInterval.Equals(.PollingInterval) = False) Then                         'FM1_PLT

                    Return False
                End If
                If (Me.ReplayMdn.Equals(.ReplayMdn) = False) Then                                     'FM1_MDN

                    Return False
                End If
                If (Me.TimeOut.Equals(.TimeOut) = False) Then                                         'FM1_TO

                    Return False
                End If
                If (Me.Apop.Equals(.Apop) = False) Then                                               'FM1_APO

                    Return False
                End If
                If (Me.UserSslTsl.Equals(.UserSslTsl) = False) Then                                   'FM1__SL

                    Return False
                End If
                ' The nested settings decide their own equality. The call is made on Me's object,
                ' so that object must not be Nothing.
                If (Me.VerificationStrength.Equals(.VerificationStrength) = False) Then               'CVerificationStrength
                    Return False
                End If
                If (Me.SslTslPortNo.Equals(.SslTslPortNo) = False) Then                               'FM1_STN

                    Return False
                End If
                If (Me.PasswordEnable.Equals(.PasswordEnable) = False) Then                           'FM1_PED

                    Return False
                End If
                If (Me.MdnResult.Equals(.MdnResult) = False) Then                                     'FM1_MDR

                    Return False
                End If
                If (Me.AutoReceiveCheck.Equals(.AutoReceiveCheck) = False) Then                       'CAutoReceiveCheck
                    Return False
                End If

            End With

            Return True
        End Function
#End Region

#Region "Original Property"
        ''' <summary>
        ''' Enable and the four Is-properties that follow (UserSslTsl, Apop, AutoReceive and
        ''' PasswordEnable) use VB Boolean conversion. "True"/"False" in any case and numeric text
        ''' convert, while text such as "On" raises InvalidCastException.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property IsEnable() As Boolean
            Get
                Return CType(Me.myEnable, Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me.myEnable = value
            End Set
        End Property

        ''' <summary>
        ''' UserSslTsl starts as "False". The setter writes "True" or "False", which keeps the
        ''' getter's conversion valid.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property IsUserSslTsl() As Boolean
            Get
                Return CType(Me.myUserSslTsl, Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me.myUserSslTsl = value
            End Set
        End Property
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property IsApop() As Boolean
            Get
                Return CType(Me.myApop, Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me.myApop = value
            End Set
        End Property
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property IsAutoReceive() As Boolean
            Get
                Return CType(Me.myAutoReceive, Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me.myAutoReceive = value
            End Set
        End Property
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property IsPasswordEnable() As Boolean
            Get
                Return CType(Me.myPasswordEnable, Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me.myPasswordEnable = value
            End Set
        End Property
        ''' <summary>
        ''' Reads through VB's = operator, which treats Nothing as empty text. A Nothing value, or
        ''' any value other than "On", gives False without throwing. The setter writes only "On" or
        ''' "Off".
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property IsReplayMdn() As Boolean
            Get
                If (myReplayMdn = ReplayMdn_On) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                If (value = True) Then
                    Me.myReplayMdn = ReplayMdn_On
                Else
                    Me.myReplayMdn = ReplayMdn_Off
                End If

            End Set
        End Property
        ''' <summary>
        ''' Same pattern for MdnResult, whose default "On" reads as True. Setting False stores
        ''' "Off", and the instance then differs under Equals from a fresh one.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property IsMdnResult() As Boolean
            Get
                If (Me.myMdnResult = MdnResult_On) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                If (value = True) Then
                    Me.myMdnResult = MdnResult_On
                Else
                    Me.myMdnResult = MdnResult_Off
                End If
            End Set
        End Property
#End Region

    End Class
#End Region

End Namespace
