' Holds the IPP, LDAP, LPR, mail receive and SMTP mail receive parts of a device's network
' settings as objects that XmlSerializer maps to elements named by their XmlType attributes. Most
' values are kept as text, and nested settings come from the Parameter namespace. Each class works
' the same way. The parameterless constructor fills in defaults and creates the nested objects.
' Copy builds a new instance by assigning the strings and calling each nested object's Copy.
' Equals compares field by field and stops at the first difference. XmlIgnore Boolean properties
' give a Boolean view of the text flags without changing what is serialized.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminSetting.Network.Parameter

Namespace AdminSetting.Network

    '/***************************************************************************/
    '/* クラス    : CIpp                                                       */
    '/* 説  明    :                                                             */
    '/*         ネットワーク設定の中の「Ipp」タグに対応するクラス              */
    '/*									                                                     */
    '/***************************************************************************/
    <XmlType(TypeName:="Ipp")> _
    Public Class CIpp
        '/*-------------------------------------------------------------------------*/
        '/*  field                                                                  */
        '/*-------------------------------------------------------------------------*/
        Private myEnable As String '"False" or "True"

        ''' <summary>
        ''' Every CIpp field is reached through a public read/write property, and those properties
        ''' are what XmlSerializer writes and reads; the private fields are never serialized on
        ''' their own. The text fields start as "" or "False" in the constructor.
        ''' </summary>
        Private myPrinterName As String
        Private myLocation As String
        Private myInfo As String
        ''' <summary>
        ''' AcceptingJob uses the same "True"/"False" text as Enable, and IsAcceptingJob converts it
        ''' to and from Boolean.
        ''' </summary>
        Private myAcceptingJob As String

        ''' <summary>
        ''' The constructor creates the three nested parameter objects, so a new CIpp never holds
        ''' Nothing here. Copy and Equals call into them without a null check, so assigning Nothing
        ''' through a setter makes those calls throw NullReferenceException.
        ''' </summary>
        Private myIppAuthentication As CIppAuthentication

        Private myPrinterUriList As CPrinterUriList

        Private myOperationList As COperationList

        ''' <summary>
        ''' Holds one of the three SSL_ texts below, and the constructor picks SSL_ONLY. Nothing in
        ''' this class checks that a value assigned from outside or read from XML is one of them.
        ''' </summary>
        Private myIppSslSetting As String

        '/* Constants */
        Public Const PrinterUriList_MAX As Integer = 6
        ''' <summary>
        ''' These limits are published for the two lists, but CIpp does not apply them in its
        ''' setters, Copy or Equals.
        ''' </summary>
        Public Const OperationList_MAX As Integer = 6

        ''' <summary>
        ''' These are exact texts, and Equals compares them ordinally, so "sslonly" and "SslOnly"
        ''' count as different settings.
        ''' </summary>
        Public Const SSL_OFF As String = "Off"
        Public Const SSL_ONLY As String = "SslOnly"
        Public Const SSL_BOTH As String = "SslBoth"

        '/*-------------------------------------------------------------------------*/
        '/*  property                                                               */
        '/*-------------------------------------------------------------------------*/
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal value As String)
                myEnable = value
            End Set
        End Property

        Public Property PrinterName() As String
            Get
                Return myPrinterName
            End Get
            Set(ByVal value As String)
                myPrinterName = value
            End Set
        End Property

        Public Property Location() As String
            Get
                Return myLocation
            End Get
            Set(ByVal value As String)
                myLocation = value
            End Set
        End Property

        Public Property Info() As String
            Get
                Return myInfo
            End Get
            Set(ByVal value As String)
                myInfo = value
            End Set
        End Property

        Public Property AcceptingJob() As String
            Get
                Return myAcceptingJob
            End Get
            Set(ByVal value As String)
                myAcceptingJob = value
            End Set
        End Property

        Public Property IppAuthentication() As CIppAuthentication
            Get
                Return myIppAuthentication
            End Get
            Set(ByVal value As CIppAuthentication)
                myIppAuthentication = value
            End Set
        End Property

        Public Property PrinterUriList() As CPrinterUriList
            Get
                Return myPrinterUriList
            End Get
            Set(ByVal value As CPrinterUriList)
                myPrinterUriList = value
            End Set
        End Property

        Public Property OperationList() As COperationList
            Get
                Return myOperationList
            End Get
            Set(ByVal value As COperationList)
                myOperationList = value
            End Set
        End Property

        Public Property IppSslSetting() As String
            Get
                Return myIppSslSetting
            End Get
            Set(ByVal value As String)
                myIppSslSetting = value
            End Set
        End Property

        '/*-------------------------------------------------------------------------*/
        '/*   constructor                                                           */
        '/*-------------------------------------------------------------------------*/
        '/***************************************************************************/
        '/* <メソッド名> : CIpp		 												      */
        '/* <機能>       : コンストラクタ												  */
        '/* <注意事項>   : なし								    						  */
        '/* |NO|日  付   |変更内容		                                          |  */
        '/* |1 |        |初版作成	 											      |  */
        '/***************************************************************************/
        Public Sub New()
            ' These defaults also shape deserialization. XmlSerializer builds the object through
            ' this parameterless constructor and then assigns only the elements present in the
            ' input, so a missing PrinterName element leaves "" rather than Nothing.
            myEnable = "False"
            myPrinterName = ""
            myLocation = ""
            myInfo = ""
            myAcceptingJob = "False"

            '/*-----------------------*/
            '/* 変数初期化			     */
            '/*-----------------------*/
            myIppAuthentication = New CIppAuthentication()
            myPrinterUriList = New CPrinterUriList()
            myOperationList = New COperationList()
            ' The SSL default is SslOnly, not Off.
            myIppSslSetting = SSL_ONLY
        End Sub

        '/*-------------------------------------------------------------------------*/
        '/*   public method                                                         */
        '/*-------------------------------------------------------------------------*/
        '/***************************************************************************/
        '/* <メソッド名> : Copy		 												      */
        '/* <機能>       : コピー処理													  */
        '/* <注意事項>   : なし								    						  */
        '/* |NO|日  付   |変更内容		                                          |  */
        '/* |1 |        |初版作成	 											      |  */
        '/***************************************************************************/
        Public Function Copy() As CIpp
            ' The new CIpp first fills itself with constructor defaults and fresh nested objects,
            ' and every value is then overwritten. Direct assignment is enough for strings because
            ' .NET strings are immutable. The three nested settings go through their own Copy
            ' instead of having this instance's references assigned.
            Dim objCIpp As New CIpp
            objCIpp.Enable = Enable
            objCIpp.PrinterName = PrinterName
            objCIpp.Location = Location
            objCIpp.Info = Info
            objCIpp.AcceptingJob = AcceptingJob
            ' Me.IppAuthentication must not be Nothing here, or this call throws
            ' NullReferenceException.
            objCIpp.IppAuthentication = Me.IppAuthentication.Copy()
            objCIpp.PrinterUriList = Me.PrinterUriList.Copy()
            objCIpp.OperationList = Me.OperationList.Copy()
            objCIpp.IppSslSetting = IppSslSetting
            Return objCIpp
        End Function

        '/***************************************************************************/
        '/* <メソッド名> : Equals		 												      */
        '/* <機能>       : 同一性のチェック											  */
        '/* <注意事項>   : なし								    						  */
        '/* |NO|日  付   |変更内容		                                          |  */
        '/* |1 |        |初版作成	 											      |  */
        '/***************************************************************************/
        Public Overloads Function Equals(ByVal objInfo As CIpp) As Boolean
            ' Declared Overloads with a CIpp parameter, so it is chosen only when the argument's
            ' static type is CIpp. A call made through Object.Equals, as collections make, still
            ' uses the inherited reference comparison. objInfo must not be Nothing, because its
            ' members are read without a check.
            With objInfo
                ' String.Equals is ordinal and case-sensitive, so Enable "True" against "true"
                ' returns False. A Nothing string on the other side gives False, while a Nothing
                ' string on Me throws.
                If (Me.Enable.Equals(.Enable) = False) Then
                    Return False
                End If
                If (Me.PrinterName.Equals(.PrinterName) = False) Then
                    Return False
                End If
                If (Me.Location.Equals(.Location) = False) Then
                    Return False
                End If
                If (Me.Info.Equals(.Info) = False) Then
                    Return False
                End If
                If (Me.AcceptingJob.Equals(.AcceptingJob) = False) Then
                    Return False
                End If
                If (Me.IppAuthentication.Equals(.IppAuthentication) = False) Then
                    Return False
                End If
                If (Me.PrinterUriList.Equals(.PrinterUriList) = False) Then
                    Return False
                End If
                If (Me.OperationList.Equals(.OperationList) = False) Then
                    Return False
                End If
                If (Me.IppSslSetting.Equals(.IppSslSetting) = False) Then
                    Return False
                End If
            End With
            ' Reached only when all nine comparisons matched.
            Return True
        End Function

        ''追加部分

        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' CBool parses the stored text. "True" and "False" convert in any letter case, and
                ' numeric text converts by a nonzero test, so "0" gives False and "2" gives True.
                ' Other text, such as "", throws InvalidCastException.
                Return CBool(Me.myEnable)
            End Get
            Set(ByVal value As Boolean)
                ' CStr of a Boolean writes "True" or "False", the same spelling the constructor
                ' uses. A value set here therefore still matches the default under the ordinal
                ' comparison in Equals.
                Me.myEnable = CStr(value)
            End Set
        End Property

        ''' <summary>
        ''' XmlIgnore keeps these Boolean views out of the XML, so the file holds only the text form
        ''' in AcceptingJob.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsAcceptingJob() As Boolean
            Get
                ' With the constructor default "False" this returns False, and assigning True
                ' stores the text "True".
                Return CBool(Me.myAcceptingJob)
            End Get
            Set(ByVal value As Boolean)
                Me.myAcceptingJob = CStr(value)
            End Set
        End Property
    End Class

    '/***************************************************************************/
    '/* クラス    : CLdap                                                       */
    '/* 説  明    :                                                             */
    '/*         ネットワーク設定の中の「Ldap」タグに対応するクラス              */
    '/*									                                                     */
    '/***************************************************************************/
    <XmlType(TypeName:="Ldap")> _
    Public Class CLdap
        '/*-------------------------------------------------------------------------*/
        '/*  field                                                                  */
        '/*-------------------------------------------------------------------------*/
        Private myEnable As String '"False" or "True"

        ''' <summary>
        ''' DefaultServer holds one of the LdapServer texts "1" to "5", five values to match
        ''' LDAPServerList_MAX. The constructor picks LdapServer1, and nothing here checks that
        ''' ServerList holds a server for the chosen number.
        ''' </summary>
        Private myDefaultServer As String
        ''' <summary>
        ''' DefaultDisplay holds one of the three DefaultDisplay_ texts. The three IsDefaultDisp
        ''' properties read and write this single field, so it behaves as one choice among three.
        ''' </summary>
        Private myDefaultDisplay As String

        ''' <summary>
        ''' Created in the constructor; Copy and Equals dereference it without a null check.
        ''' </summary>
        Private myServerList As CLDAPServerList

        '/* Constants */
        Public Const LDAPServerList_MAX As Integer = 5

        Public Const LdapServer1 As String = "1"
        Public Const LdapServer2 As String = "2"
        Public Const LdapServer3 As String = "3"
        Public Const LdapServer4 As String = "4"
        Public Const LdapServer5 As String = "5"

        Public Const DefaultDisplay_Fax As String = "Fax"
        Public Const DefaultDisplay_Email As String = "Email"
        Public Const DefaultDisplay_Ifax As String = "Ifax"

        '/*-------------------------------------------------------------------------*/
        '/*  property                                                               */
        '/*-------------------------------------------------------------------------*/
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal value As String)
                myEnable = value
            End Set
        End Property

        Public Property DefaultServer() As String
            Get
                Return myDefaultServer
            End Get
            Set(ByVal value As String)
                myDefaultServer = value
            End Set
        End Property

        Public Property DefaultDisplay() As String
            Get
                Return myDefaultDisplay
            End Get
            Set(ByVal value As String)
                myDefaultDisplay = value
            End Set
        End Property

        ''' <summary>
        ''' Serialized as a ServerList element holding Server items typed as CLdapServer, both
        ''' without namespace qualification.
        ''' </summary>
        <System.Xml.Serialization.XmlArrayItem("Server", GetType(CLdapServer), Form:=System.Xml.Schema.XmlSchemaForm.Unqualified), _
             System.Xml.Serialization.XmlArrayAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> Public Property ServerList() As CLDAPServerList
            Get
                Return myServerList
            End Get
            Set(ByVal value As CLDAPServerList)
                myServerList = value
            End Set
        End Property

        '/*-------------------------------------------------------------------------*/
        '/*   constructor                                                           */
        '/*-------------------------------------------------------------------------*/
        '/***************************************************************************/
        '/* <メソッド名> : CLdap		 												      */
        '/* <機能>       : コンストラクタ												  */
        '/* <注意事項>   : なし								    						  */
        '/* |NO|日  付   |変更内容		                                          |  */
        '/* |1 |        |初版作成	 											      |  */
        '/***************************************************************************/
        Public Sub New()
            ' The defaults are disabled, server "1", display "Email" and an empty server list.
            ' They remain for any element the deserialized XML omits.
            myEnable = "False"

            '/*-----------------------*/
            '/* 変数初期化			     */
            '/*-----------------------*/
            myDefaultServer = LdapServer1
            myDefaultDisplay = DefaultDisplay_Email
            myServerList = New CLDAPServerList()
        End Sub

        '/*-------------------------------------------------------------------------*/
        '/*   public method                                                         */
        '/*-------------------------------------------------------------------------*/
        '/***************************************************************************/
        '/* <メソッド名> : Copy		 												      */
        '/* <機能>       : コピー処理													  */
        '/* <注意事項>   : なし								    						  */
        '/* |NO|日  付   |変更内容		                                          |  */
        '/* |1 |        |初版作成	 											      |  */
        '/***************************************************************************/
        Public Function Copy() As CLdap
            ' The three strings are assigned directly, and ServerList is copied through its own
            ' Copy rather than shared.
            Dim objCLdap As New CLdap
            objCLdap.Enable = Enable
            objCLdap.DefaultServer = DefaultServer
            objCLdap.DefaultDisplay = DefaultDisplay
            objCLdap.ServerList = Me.ServerList.Copy()
            Return objCLdap
        End Function

        '/***************************************************************************/
        '/* <メソッド名> : Equals		 												      */
        '/* <機能>       : 同一性のチェック											  */
        '/* <注意事項>   : なし								    						  */
        '/* |NO|日  付   |変更内容		                                          |  */
        '/* |1 |        |初版作成	 											      |  */
        '/***************************************************************************/
        Public Overloads Function Equals(ByVal objInfo As CLdap) As Boolean
            ' The order is Enable, DefaultServer, DefaultDisplay, then ServerList, and the method
            ' returns False at the first mismatch. The string checks are ordinal, so "email" does
            ' not equal "Email". objInfo must not be Nothing.
            With objInfo
                If (Me.Enable.Equals(.Enable) = False) Then
                    Return False
                End If

                If (Me.DefaultServer.Equals(.DefaultServer) = False) Then
                    Return False
                End If

                If (Me.DefaultDisplay.Equals(.DefaultDisplay) = False) Then
                    Return False
                End If

                If (Me.ServerList.Equals(.ServerList) = False) Then
                    Return False
                End If
            End With
            ' True only when all four checks passed.
            Return True
        End Function

        '追加部分

        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' This is the same CBool conversion as CIpp.IsEnable. It throws
                ' InvalidCastException if Enable holds text that is neither Boolean nor numeric.
                Return CBool(myEnable)
            End Get
            Set(ByVal value As Boolean)
                myEnable = CStr(value)
            End Set
        End Property

        ''' <summary>
        ''' XmlIgnore: these three views derive from DefaultDisplay and are never written to XML.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsDefaultDispFax() As Boolean
            Get
                ' True only for the exact text "Fax", so the constructor default "Email" gives
                ' False.
                Return myDefaultDisplay.Equals(DefaultDisplay_Fax)
            End Get
            Set(ByVal value As Boolean)
                ' Assigning True selects Fax, which makes IsDefaultDispEmail and IsDefaultDispIfax
                ' read False, because all three share one field. Assigning False changes nothing.
                ' For example, with "Email" stored, IsDefaultDispFax = True stores "Fax", and a
                ' later IsDefaultDispFax = False leaves "Fax" in place.
                If (value = True) Then
                    myDefaultDisplay = DefaultDisplay_Fax
                End If
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsDefaultDispEmail() As Boolean
            Get
                ' Exact ordinal match against "Email"; this reads True for a freshly constructed
                ' object.
                Return myDefaultDisplay.Equals(DefaultDisplay_Email)
            End Get
            Set(ByVal value As Boolean)
                ' Only True changes the field, here to "Email"; False keeps whichever display is
                ' already chosen.
                If (value = True) Then
                    myDefaultDisplay = DefaultDisplay_Email
                End If
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsDefaultDispIfax() As Boolean
            Get
                ' Exact ordinal match, so "IFax" or "ifax" read False here and in the other two
                ' views.
                Return myDefaultDisplay.Equals(DefaultDisplay_Ifax)
            End Get
            Set(ByVal value As Boolean)
                ' True stores "Ifax"; False leaves the current choice, as in the other two
                ' setters.
                If (value = True) Then
                    myDefaultDisplay = DefaultDisplay_Ifax
                End If
            End Set
        End Property

    End Class


    '/***************************************************************************/
    '/* クラス    : CLpr                                                       */
    '/* 説  明    :                                                             */
    '/*         ネットワーク設定の中の「Lpr」タグに対応するクラス              */
    '/*									                                                     */
    '/***************************************************************************/
    <XmlType(TypeName:="Lpr")> _
    Public Class CLpr
        '/*-------------------------------------------------------------------------*/
        '/*  field                                                                  */
        '/*-------------------------------------------------------------------------*/
        Private myEnable As String '"False" or "True"

        ''' <summary>
        ''' The port number is kept as text. The constructor sets "", and nothing in this class
        ''' parses or range-checks it.
        ''' </summary>
        Private myPortNo As String

        ''' <summary>
        ''' Created in the constructor; Copy and Equals call into it without a null check.
        ''' </summary>
        Private myQueueList As CLprQueueList

        '/*-------------------------------------------------------------------------*/
        '/*  property                                                               */
        '/*-------------------------------------------------------------------------*/
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal value As String)
                myEnable = value
            End Set
        End Property

        Public Property PortNo() As String
            Get
                Return myPortNo
            End Get
            Set(ByVal value As String)
                myPortNo = value
            End Set
        End Property

        Public Property QueueList() As CLprQueueList
            Get
                Return myQueueList
            End Get
            Set(ByVal value As CLprQueueList)
                myQueueList = value
            End Set
        End Property

        '/*-------------------------------------------------------------------------*/
        '/*   constructor                                                           */
        '/*-------------------------------------------------------------------------*/
        '/***************************************************************************/
        '/* <メソッド名> : CLpr		 												      */
        '/* <機能>       : コンストラクタ												  */
        '/* <注意事項>   : なし								    						  */
        '/* |NO|日  付   |変更内容		                                          |  */
        '/* |1 |        |初版作成	 											      |  */
        '/***************************************************************************/
        Public Sub New()
            ' The defaults are disabled, an empty port and an empty queue list. XmlSerializer
            ' keeps them for any element the input omits.
            myEnable = "False"

            '/*-----------------------*/
            '/* 変数初期化			     */
            '/*-----------------------*/
            myPortNo = ""
            myQueueList = New CLprQueueList()
        End Sub

        '/*-------------------------------------------------------------------------*/
        '/*   public method                                                         */
        '/*-------------------------------------------------------------------------*/
        '/***************************************************************************/
        '/* <メソッド名> : Copy		 												      */
        '/* <機能>       : コピー処理													  */
        '/* <注意事項>   : なし								    						  */
        '/* |NO|日  付   |変更内容		                                          |  */
        '/* |1 |        |初版作成	 											      |  */
        '/***************************************************************************/
        Public Function Copy() As CLpr
            ' The new CLpr receives the two strings directly and a QueueList produced by the
            ' list's own Copy.
            Dim objCLpr As New CLpr
            objCLpr.Enable = Enable
            objCLpr.PortNo = PortNo
            objCLpr.QueueList = Me.QueueList.Copy()
            Return objCLpr
        End Function

        '/***************************************************************************/
        '/* <メソッド名> : Equals		 												      */
        '/* <機能>       : 同一性のチェック											  */
        '/* <注意事項>   : なし								    						  */
        '/* |NO|日  付   |変更内容		                                          |  */
        '/* |1 |        |初版作成	 											      |  */
        '/***************************************************************************/
        Public Overloads Function Equals(ByVal objInfo As CLpr) As Boolean
            ' The order is Enable, PortNo, then QueueList, and the method returns False at the
            ' first mismatch. PortNo is compared as text, so "80" and "080" count as different.
            ' objInfo must not be Nothing.
            With objInfo
                If (Me.Enable.Equals(.Enable) = False) Then
                    Return False
                End If

                If (Me.PortNo.Equals(.PortNo) = False) Then
                    Return False
                End If

                If (Me.QueueList.Equals(.QueueList) = False) Then
                    Return False
                End If
            End With
            ' True only when all three checks passed.
            Return True
        End Function

    End Class


    '/***************************************************************************/
    '/* クラス    : CMailReceive                                                */
    '/* 説  明    :                                                             */
    '/*         ネットワーク設定の中の「MailReceive」タグに対応するクラス       */
    '/*									                                                     */
    '/***************************************************************************/
    <XmlType(TypeName:="MailReceive")> _
    Public Class CMailReceive
        '/*-------------------------------------------------------------------------*/
        '/*  field                                                                  */
        '/*-------------------------------------------------------------------------*/
        Private myEnable As String '"False" or "True"

        '* Constants */
        Public Const ReceiveMode_30sec As String = "30"
        ''' <summary>
        ''' The ReceiveMode_ texts run from "30" to "300" in steps of 30. They are the TimeOut
        ''' values listed on the field below, and the constructor uses the first.
        ''' </summary>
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
        ''' ServerType, ServerAddress, PortNo, User and Password are free text that start as "".
        ''' Nothing in this class validates them.
        ''' </summary>
        Private myServerType As String
        Private myServerAddress As String
        Private myPortNo As String
        Private myUser As String
        Private myPassword As String
        ''' <summary>
        ''' TimeOut is compared as text in Equals, so "30" and "030" count as different settings.
        ''' </summary>
        Private myTimeOut As String '"30", "60", "90", "120", "150", "180", "210", "240", "270", "300"
        ''' <summary>
        ''' The constructor fills Apop and UserSslTsl through CStr(False), which gives "False", the
        ''' same spelling as Enable's default.
        ''' </summary>
        Private myApop As String '"False" or "True"
        Private myUserSslTsl As String '"False" or "True"
        ''' <summary>
        ''' VerificationStrength, AutoReceiveCheck and MailReceivePrint are created in the
        ''' constructor and then used by Copy and Equals without null checks.
        ''' </summary>
        Private myVerificationStrength As CVerificationStrength
        Private mySslTslPortNo As String
        Private myPasswordEnable As String '"False" or "True"
        ''' <summary>
        ''' MdnResult holds "On" or "Off" as text. It starts at "On", and IsMdnResult converts it to
        ''' and from Boolean.
        ''' </summary>
        Private myMdnResult As String
        Private myAutoReceiveCheck As CAutoReceiveCheck
        Private myMailReceivePrint As CMailReceivePrint

        ''Add FUNCTION
        '''' <summary>
        '''' 受信後返信メールのMDN返信有無(On)
        '''' </summary>
        '''' <remarks></remarks>
        Private Const ReplayMdn_On As String = "On"
        Private Const ReplayMdn_Off As String = "Off"
        ''' <summary>
        ''' IsMdnResult writes these two texts and compares against the On value.
        ''' </summary>
        Private Const MdnResult_On As String = "On"
        Private Const MdnResult_Off As String = "Off"

        '/*-------------------------------------------------------------------------*/
        '/*  property                                                               */
        '/*-------------------------------------------------------------------------*/
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal value As String)
                myEnable = value
            End Set
        End Property

        Public Property ServerType() As String
            Get
                Return myServerType
            End Get
            Set(ByVal value As String)
                myServerType = value
            End Set
        End Property

        Public Property ServerAddress() As String
            Get
                Return myServerAddress
            End Get
            Set(ByVal value As String)
                myServerAddress = value
            End Set
        End Property

        Public Property PortNo() As String
            Get
                Return myPortNo
            End Get
            Set(ByVal value As String)
                myPortNo = value
            End Set
        End Property

        Public Property User() As String
            Get
                Return myUser
            End Get
            Set(ByVal value As String)
                myUser = value
            End Set
        End Property

        Public Property Password() As String
            Get
                Return myPassword
            End Get
            Set(ByVal value As String)
                myPassword = value
            End Set
        End Property

        Public Property TimeOut() As String
            Get
                Return myTimeOut
            End Get
            Set(ByVal value As String)
                myTimeOut = value
            End Set
        End Property

        Public Property Apop() As String
            Get
                Return myApop
            End Get
            Set(ByVal value As String)
                myApop = value
            End Set
        End Property

        Public Property UserSslTsl() As String
            Get
                Return myUserSslTsl
            End Get
            Set(ByVal value As String)
                myUserSslTsl = value
            End Set
        End Property

        Public Property VerificationStrength() As CVerificationStrength
            Get
                Return myVerificationStrength
            End Get
            Set(ByVal value As CVerificationStrength)
                myVerificationStrength = value
            End Set
        End Property

        Public Property SslTslPortNo() As String
            Get
                Return mySslTslPortNo
            End Get
            Set(ByVal value As String)
                mySslTslPortNo = value
            End Set
        End Property

        ''' <summary>
        ''' XmlIgnore is placed on a string property here, so PasswordEnable is the one string
        ''' setting left out of serialization. After deserialization it holds the constructor's
        ''' "False" whatever was set before saving.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property PasswordEnable() As String
            Get
                Return myPasswordEnable
            End Get
            Set(ByVal value As String)
                myPasswordEnable = value
            End Set
        End Property

        ''Add FUNCTION
        Public Property MdnResult() As String
            Get
                Return Me.myMdnResult
            End Get
            Set(ByVal value As String)
                Me.myMdnResult = value
            End Set
        End Property

        Public Property AutoReceiveCheck() As CAutoReceiveCheck
            Get
                Return myAutoReceiveCheck
            End Get
            Set(ByVal value As CAutoReceiveCheck)
                myAutoReceiveCheck = value
            End Set
        End Property

        Public Property MailReceivePrint() As CMailReceivePrint
            Get
                Return myMailReceivePrint
            End Get
            Set(ByVal value As CMailReceivePrint)
                myMailReceivePrint = value
            End Set
        End Property

        '/*-------------------------------------------------------------------------*/
        '/*   constructor                                                           */
        '/*-------------------------------------------------------------------------*/
        '/***************************************************************************/
        '/* <メソッド名> : CMailReceive		 												      */
        '/* <機能>       : コンストラクタ												  */
        '/* <注意事項>   : なし								    						  */
        '/* |NO|日  付   |変更内容		                                          |  */
        '/* |1 |        |初版作成	 											      |  */
        '/***************************************************************************/
        Public Sub New()
            ' XmlSerializer keeps these defaults for any element the input omits, because it
            ' constructs through this constructor first.
            myEnable = "False"

            '/*-----------------------*/
            '/* 変数初期化			     */
            '/*-----------------------*/
            myServerType = ""
            myServerAddress = ""
            myPortNo = ""
            myUser = ""
            myPassword = ""
            myTimeOut = ReceiveMode_30sec

            myApop = CStr(False)

            myUserSslTsl = CStr(False)

            ' Nested objects are created here so Copy and Equals can call them directly.
            myVerificationStrength = New CVerificationStrength()
            mySslTslPortNo = ""
            myPasswordEnable = CStr(False)

            '追加
            myMdnResult = MdnResult_On
            ' The last two nested settings are created here, in the same way as
            ' VerificationStrength.
            myAutoReceiveCheck = New CAutoReceiveCheck()
            myMailReceivePrint = New CMailReceivePrint()

        End Sub

        '/*-------------------------------------------------------------------------*/
        '/*   public method                                                         */
        '/*-------------------------------------------------------------------------*/
        '/***************************************************************************/
        '/* <メソッド名> : Copy		 												      */
        '/* <機能>       : コピー処理													  */
        '/* <注意事項>   : なし								    						  */
        '/* |NO|日  付   |変更内容		                                          |  */
        '/* |1 |        |初版作成	 											      |  */
        '/***************************************************************************/
        Public Function Copy() As CMailReceive
            ' All fifteen properties are carried over, including the XmlIgnore PasswordEnable.
            ' VerificationStrength, AutoReceiveCheck and MailReceivePrint are copied through their
            ' own Copy methods.
            Dim objCMailReceive As New CMailReceive
            objCMailReceive.Enable = Enable
            objCMailReceive.ServerType = ServerType
            objCMailReceive.ServerAddress = ServerAddress
            objCMailReceive.PortNo = PortNo
            objCMailReceive.User = User
            objCMailReceive.Password = Password
            objCMailReceive.TimeOut = TimeOut
            objCMailReceive.Apop = Apop
            objCMailReceive.UserSslTsl = UserSslTsl
            objCMailReceive.VerificationStrength = VerificationStrength.Copy()
            objCMailReceive.SslTslPortNo = SslTslPortNo
            objCMailReceive.PasswordEnable = PasswordEnable
            objCMailReceive.MdnResult = Me.MdnResult
            ' Visual Basic allows a parameterless call without parentheses, so this still invokes
            ' Copy and does not assign a method reference.
            objCMailReceive.AutoReceiveCheck = Me.AutoReceiveCheck.Copy
            objCMailReceive.MailReceivePrint = Me.MailReceivePrint.Copy()
            Return objCMailReceive
        End Function

        '/***************************************************************************/
        '/* <メソッド名> : Equals		 												      */
        '/* <機能>       : 同一性のチェック											  */
        '/* <注意事項>   : なし								    						  */
        '/* |NO|日  付   |変更内容		                                          |  */
        '/* |1 |        |初版作成	 											      |  */
        '/***************************************************************************/
        Public Overloads Function Equals(ByVal objInfo As CMailReceive) As Boolean
            ' All fifteen values are checked in declaration order, and the method returns False at
            ' the first mismatch using ordinal string comparison. PasswordEnable is compared but
            ' not serialized. An object whose flag is "True" therefore differs from its own copy
            ' saved and reloaded through XML, which comes back "False".
            With objInfo
                If (Me.Enable.Equals(.Enable) = False) Then
                    Return False
                End If
                If (Me.ServerType.Equals(.ServerType) = False) Then
                    Return False
                End If
                If (Me.ServerAddress.Equals(.ServerAddress) = False) Then
                    Return False
                End If
                If (Me.PortNo.Equals(.PortNo) = False) Then
                    Return False
                End If
                If (Me.User.Equals(.User) = False) Then
                    Return False
                End If
                If (Me.Password.Equals(.Password) = False) Then
                    Return False
                End If
                If (Me.TimeOut.Equals(.TimeOut) = False) Then
                    Return False
                End If
                If (Me.Apop.Equals(.Apop) = False) Then
                    Return False
                End If
                If (Me.UserSslTsl.Equals(.UserSslTsl) = False) Then
                    Return False
                End If
                If (Me.VerificationStrength.Equals(.VerificationStrength) = False) Then
                    Return False
                End If
                If (Me.SslTslPortNo.Equals(.SslTslPortNo) = False) Then
                    Return False
                End If
                If (Me.PasswordEnable.Equals(.PasswordEnable) = False) Then
                    Return False
                End If
                If (Me.MdnResult.Equals(.MdnResult) = False) Then
                    Return False
                End If
                If (Me.AutoReceiveCheck.Equals(.AutoReceiveCheck) = False) Then
                    Return False
                End If
                If (Me.MailReceivePrint.Equals(.MailReceivePrint) = False) Then
                    Return False
                End If
            End With
            ' True only when every one of the fifteen checks passed.
            Return True
        End Function

        '追加部分

        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' This is the same CBool conversion as in the other classes. Text that is neither
                ' Boolean nor numeric throws InvalidCastException.
                Return CBool(Me.myEnable)
            End Get
            Set(ByVal value As Boolean)
                Me.myEnable = CStr(value)
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsUserSslTsl() As Boolean
            Get
                ' This converts UserSslTsl with CBool. The setter writes "True" or "False",
                ' matching the CStr(False) default.
                Return CBool(Me.myUserSslTsl)
            End Get
            Set(ByVal value As Boolean)
                Me.myUserSslTsl = CStr(value)
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsApop() As Boolean
            Get
                ' This converts Apop with CBool, which reads False for the constructor default.
                Return CBool(Me.myApop)
            End Get
            Set(ByVal value As Boolean)
                Me.myApop = CStr(value)
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsPasswordEnable() As Boolean
            Get
                ' This reads the non-serialized PasswordEnable. After deserialization it returns
                ' False, because the field keeps its default.
                Return CBool(Me.myPasswordEnable)
            End Get
            Set(ByVal value As Boolean)
                Me.myPasswordEnable = CStr(value)
            End Set
        End Property

        ''' <summary>
        ''' Unlike the CBool views above, this one maps "On"/"Off". Only the exact text "On" reads
        ''' True, so "on", "True" and "" all read False.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsMdnResult() As Boolean
            Get
                If (Me.myMdnResult = MdnResult_On) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                ' Assigning a value writes "On" or "Off", so a set followed by a get returns the
                ' value that was assigned.
                If (value) Then
                    Me.myMdnResult = MdnResult_On
                Else
                    Me.myMdnResult = MdnResult_Off
                End If
            End Set
        End Property

    End Class

    '/***************************************************************************/
    '/* クラス    : CMailReceiveSmtp                                            */
    '/* 説  明    :                                                             */
    '/*         ネットワーク設定の中の「MailReceiveSmtp」タグに対応するクラス   */
    '/*									                                                     */
    '/***************************************************************************/
    <XmlType(TypeName:="MailReceiveSmtp")> _
    Public Class CMailReceiveSmtp
        '/*-------------------------------------------------------------------------*/
        '/*  field                                                                  */
        '/*-------------------------------------------------------------------------*/
        Private myEnable As String

        '/* Constants */
        Public Const SslType_Off As String = "Off"
        ''' <summary>
        ''' These texts repeat CIpp's SSL_ values, and the constructor picks Off. The Off text is
        ''' also reused as the disabled marker by IsEnable and IsDsnResult.
        ''' </summary>
        Public Const SslType_SslOnly As String = "SslOnly"
        Public Const SslType_SslBoth As String = "SslBoth"

        ''' <summary>
        ''' The SSL type, ports, timeout, DSN flag and connection count are all kept as text and
        ''' compared as text in Equals.
        ''' </summary>
        Private mySslType As String
        Private myPortNo As String
        Private mySslPortNo As String
        Private myTimeOut As String
        ''' <summary>
        ''' Both nested objects are created in the constructor; Copy and Equals dereference them
        ''' without a null check.
        ''' </summary>
        Private myMailReceiveSmtpAuthentication As CMailReceiveSmtpAuthentication
        Private myDomainFilter As CMailReceiveSmtpDomainFilter
        ''' <summary>
        ''' DsnResult starts at "On", and IsDsnResult treats every text except the exact "Off" as
        ''' True.
        ''' </summary>
        Private myDsnResult As String
        Private myMaxConnectCount As String

        '/*-------------------------------------------------------------------------*/
        '/*  property                                                               */
        '/*-------------------------------------------------------------------------*/
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal value As String)
                myEnable = value
            End Set
        End Property

        Public Property SslType() As String
            Get
                Return mySslType
            End Get
            Set(ByVal value As String)
                mySslType = value
            End Set
        End Property

        Public Property PortNo() As String
            Get
                Return myPortNo
            End Get
            Set(ByVal value As String)
                myPortNo = value
            End Set
        End Property

        Public Property SslPortNo() As String
            Get
                Return mySslPortNo
            End Get
            Set(ByVal value As String)
                mySslPortNo = value
            End Set
        End Property

        Public Property TimeOut() As String
            Get
                Return myTimeOut
            End Get
            Set(ByVal value As String)
                myTimeOut = value
            End Set
        End Property

        Public Property MailReceiveSmtpAuthentication() As CMailReceiveSmtpAuthentication
            Get
                Return myMailReceiveSmtpAuthentication
            End Get
            Set(ByVal value As CMailReceiveSmtpAuthentication)
                myMailReceiveSmtpAuthentication = value
            End Set
        End Property

        Public Property DomainFilter() As CMailReceiveSmtpDomainFilter
            Get
                Return myDomainFilter
            End Get
            Set(ByVal value As CMailReceiveSmtpDomainFilter)
                myDomainFilter = value
            End Set
        End Property

        Public Property DsnResult() As String
            Get
                Return myDsnResult
            End Get
            Set(ByVal value As String)
                myDsnResult = value
            End Set
        End Property

        Public Property MaxConnectCount() As String
            Get
                Return myMaxConnectCount
            End Get
            Set(ByVal value As String)
                myMaxConnectCount = value
            End Set
        End Property

        '/*-------------------------------------------------------------------------*/
        '/*   constructor                                                           */
        '/*-------------------------------------------------------------------------*/
        '/***************************************************************************/
        '/* <メソッド名> : CMailReceiveSmtp		 												      */
        '/* <機能>       : コンストラクタ												  */
        '/* <注意事項>   : なし								    						  */
        '/* |NO|日  付   |変更内容		                                          |  */
        '/* |1 |        |初版作成	 											      |  */
        '/***************************************************************************/
        Public Sub New()
            ' Enable starts as "False", but the IsEnable setter writes "On" or "Off". After
            ' IsEnable = False the text becomes "Off". Equals then sees "Off" and "False" as
            ' different, even though IsEnable reads both as False.
            myEnable = "False"

            '/*-----------------------*/
            '/* 変数初期化			     */
            '/*-----------------------*/
            mySslType = SslType_Off
            ' The defaults are stored as text: port "25", SSL port "465", timeout "300", DSN "On"
            ' and a connection count of "1". They remain for any element the input omits.
            myPortNo = "25"
            mySslPortNo = "465"
            myTimeOut = "300"
            myMailReceiveSmtpAuthentication = New CMailReceiveSmtpAuthentication()
            myDomainFilter = New CMailReceiveSmtpDomainFilter()
            myDsnResult = "On"
            myMaxConnectCount = "1"
        End Sub

        '/*-------------------------------------------------------------------------*/
        '/*   public method                                                         */
        '/*-------------------------------------------------------------------------*/
        '/***************************************************************************/
        '/* <メソッド名> : Copy		 												      */
        '/* <機能>       : コピー処理													  */
        '/* <注意事項>   : なし								    						  */
        '/* |NO|日  付   |変更内容		                                          |  */
        '/* |1 |        |初版作成	 											      |  */
        '/***************************************************************************/
        Public Function Copy() As CMailReceiveSmtp
            ' The new instance receives the strings directly and copies of both nested objects
            ' through their own Copy methods.
            Dim objCMailReceiveSmtp As New CMailReceiveSmtp
            objCMailReceiveSmtp.Enable = Enable
            objCMailReceiveSmtp.SslType = SslType
            objCMailReceiveSmtp.PortNo = PortNo
            objCMailReceiveSmtp.SslPortNo = SslPortNo
            objCMailReceiveSmtp.TimeOut = TimeOut
            objCMailReceiveSmtp.MailReceiveSmtpAuthentication = Me.MailReceiveSmtpAuthentication.Copy()
            ' This is a parameterless Copy call written without parentheses, as Visual Basic
            ' allows.
            objCMailReceiveSmtp.DomainFilter = Me.DomainFilter.Copy
            objCMailReceiveSmtp.DsnResult = DsnResult
            objCMailReceiveSmtp.MaxConnectCount = MaxConnectCount
            Return objCMailReceiveSmtp
        End Function

        '/***************************************************************************/
        '/* <メソッド名> : Equals		 												      */
        '/* <機能>       : 同一性のチェック											  */
        '/* <注意事項>   : なし								    						  */
        '/* |NO|日  付   |変更内容		                                          |  */
        '/* |1 |        |初版作成	 											      |  */
        '/***************************************************************************/
        Public Overloads Function Equals(ByVal objInfo As CMailReceiveSmtp) As Boolean
            ' The order is Enable, SslType, PortNo, SslPortNo, TimeOut, authentication,
            ' DomainFilter, DsnResult, then MaxConnectCount, and the method returns False at the
            ' first mismatch. objInfo must not be Nothing.
            With objInfo
                If (Me.Enable.Equals(.Enable) = False) Then
                    Return False
                End If
                If (Me.SslType.Equals(.SslType) = False) Then
                    Return False
                End If
                If (Me.PortNo.Equals(.PortNo) = False) Then
                    Return False
                End If
                If (Me.SslPortNo.Equals(.SslPortNo) = False) Then
                    Return False
                End If
                If (Me.TimeOut.Equals(.TimeOut) = False) Then
                    Return False
                End If
                If (Me.MailReceiveSmtpAuthentication.Equals(.MailReceiveSmtpAuthentication) = False) Then
                    Return False
                End If
                If (Me.DomainFilter.Equals(.DomainFilter) = False) Then
                    Return False
                End If
                If (Me.DsnResult.Equals(.DsnResult) = False) Then
                    Return False
                End If
                If (Me.MaxConnectCount.Equals(.MaxConnectCount) = False) Then
                    Return False
                End If
            End With
            ' True only when all nine checks passed.
            Return True
        End Function

        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' Only the exact texts "Off" and "False" read as disabled; other text reads as
                ' enabled. SslType_Off is reused here only for its value "Off".
                If (myEnable = SslType_Off OrElse myEnable = "False") Then
                    Return False
                Else
                    Return True
                End If
            End Get
            Set(ByVal value As Boolean)
                ' The setter writes "On" or "Off", never "True" or "False". The getter reads back
                ' the assigned value, but the stored Enable text no longer matches a constructor
                ' default.
                If (value) Then
                    Me.myEnable = "On"
                Else
                    Me.myEnable = SslType_Off
                End If
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsDsnResult() As Boolean
            Get
                ' Only the exact text "Off" reads False, so "False", "off" or "" read True. For
                ' example, DsnResult "False" gives IsDsnResult True, while IsEnable treats "False"
                ' as disabled.
                If (myDsnResult = SslType_Off) Then
                    Return False
                Else
                    Return True
                End If
            End Get
            Set(ByVal value As Boolean)
                ' Writes "On" or "Off", the same pair the constructor default and the getter's
                ' test use.
                If (value) Then
                    Me.myDsnResult = "On"
                Else
                    Me.myDsnResult = SslType_Off
                End If
            End Set
        End Property


    End Class


End Namespace
