' Describes one send destination. The SendMode text selects which of several per-mode settings
' objects (mail, FTP, SMB, box, fax, internet fax, SIP fax, IP address fax, WebDAV and others) is
' in use, while all of them are created with the object and carried along. Copy, Equals and
' SetDefault walk these members by calling the same-named methods of each settings object. Short
' and group numbers are held as text and compared in their zero-padded display form.
' GetAddressString reads the one field that names the destination for the current mode.
Imports System.Xml.Serialization

Namespace Address.Parameter
    <XmlType(Namespace:="DataObjectV30B.Device.Address.Parameter")> _
    Public Class CAddressInfo

    #Region "Manager Setting"
        ''' <summary>
        ''' Two sets of search-key strings, suffixed _Japan and _Other. SearchKey_Other_Japan and
        ''' SearchKey_Other_Other hold the same text, so a stored key alone does not show which set
        ''' it came from.
        ''' </summary>
        Public Const SearchKey_Aa_Japan As String = "Aa"
        Public Const SearchKey_Ka_Japan As String = "Ka"
        Public Const SearchKey_Sa_Japan As String = "Sa"
        Public Const SearchKey_Ta_Japan As String = "Ta"
        Public Const SearchKey_Na_Japan As String = "Na"
        Public Const SearchKey_Ha_Japan As String = "Ha"
        Public Const SearchKey_Ma_Japan As String = "Ma"
        Public Const SearchKey_Ya_Japan As String = "Ya"
        Public Const SearchKey_RaWa_Japan As String = "RaWa"
        Public Const SearchKey_Ascii_Japan As String = "Ascii"
        Public Const SearchKey_Other_Japan As String = "Other"
        Public Const SearchKey_Abc_Other As String = "Abc"
        Public Const SearchKey_Def_Other As String = "Def"
        Public Const SearchKey_Ghi_Other As String = "Ghi"
        Public Const SearchKey_Jkl_Other As String = "Jkl"
        Public Const SearchKey_Mno_Other As String = "Mno"
        Public Const SearchKey_Pqrs_Other As String = "Pqrs"
        Public Const SearchKey_Tuv_Other As String = "Tuv"
        Public Const SearchKey_Wxyz_Other As String = "Wxyz"
        Public Const SearchKey_Other_Other As String = "Other"

    #End Region '<---[New] 2009.10.05 #02

        '0.3.4 public const追加　By 2009.12.07
        ''' <summary>格納する送信モードの定義 email</summary>
        Public Const SendMode_Email As String = "Email"
        ''' <summary>格納する送信モードの定義 FTP</summary>
        Public Const SendMode_Ftp As String = "Ftp"
        ''' <summary>格納する送信モードの定義 SMB</summary>
        Public Const SendMode_Smb As String = "Smb"
        ''' <summary>格納する送信モードの定義 FAX</summary>
        Public Const SendMode_Fax As String = "Fax"
        ''' <summary>格納する送信モードの定義 ボックス</summary>
        Public Const SendMode_Box As String = "Box"
        ''' <summary>格納する送信モードの定義 IFAX</summary>
        Public Const SendMode_Ifax As String = "Ifax"
        ''' <summary>格納する送信モードの定義 宛先番号(短縮)</summary>
        Public Const SendMode_Abbr As String = "Abbr"
        ''' <summary>格納する送信モードの定義 グループ番号</summary>
        Public Const SendMode_GroupAbbr As String = "GroupAbbr"
        ''' <summary>格納する送信モードの定義 プロファイル(宛先を個別入力)</summary>
        Public Const SendMode_UniversalSend As String = "UniversalSend"
        ''' <summary>格納する送信モードの定義 なし</summary>
        Public Const SendMode_None As String = "None"
        ''' <summary>格納する送信モードの定義 未登録
        ''' <para>0.3.4で追加(登録されていない場合、空白で送るため)</para></summary>
        Public Const SendMode_NoRegistered As String = ""
        ''' <summary>格納する送信モードの定義 ボックスBODY</summary>
        Public Const SendMode_BoxBody As String = "BoxBody"
        ''' <summary>格納する送信モードの定義 ボックスFiery</summary>
        Public Const SendMode_BoxFiery As String = "BoxFiery"

        ''' <summary>
        ''' A new or reset entry starts in mode None, which GetAddressString maps to no destination.
        ''' </summary>
        Private mySendMode As String = SendMode_None

        ''' <summary>
        ''' Settings for every mode exist side by side; GetAddressString reads only the one that
        ''' SendMode names, and the others keep whatever values they hold.
        ''' </summary>
        Private myEmailMode As New CEmailMode

        Private myFtpServerMode As New CFtpServerMode

        Private mySmbMode As New CSmbMode

        Private myBoxMode As New CBoxMode

        Private myFaxMode As New CFaxMode

        Private myIfaxMode As New CIfaxMode

        Private mySipFaxMode As New CSipFaxMode

        Private myIPAddressFaxMode As New CIPAddressFaxMode

        ''' <summary>
        ''' Allowed values of SmimeData, which starts as NoExist and is set back to it by
        ''' SetDefault.
        ''' </summary>
        Public Const SmimeData_Exist As String = "Exist"
        Public Const SmimeData_NoExist As String = "NoExist"
        Private mySmimeSetting As New CSMimeSetting
        Private mySmimeData As String = SmimeData_NoExist

        ''' <summary>
        ''' Short number kept as text; the default "0" displays as "0000" through DispAbbrNo.
        ''' </summary>
        Private myAbbrNo As String = "0"                '2009.10.18 #05

        ''' <summary>
        ''' Group number kept as text; the default "0" displays as "000" through DispGroupAbbrNo.
        ''' </summary>
        Private myGroupAbbrNo As String = "0"                '2009.10.18 #05

        ''' <summary>
        ''' The setter accepts any text without checking it against the SendMode_ constants;
        ''' GetAddressString returns a blank string for text it does not recognise.
        ''' </summary>
        Public Property SendMode() As String
            Get
                Return mySendMode
            End Get
            Set(ByVal Value As String)
                mySendMode = Value
            End Set
        End Property

        Public Property EmailMode() As CEmailMode
            Get
                Return myEmailMode
            End Get
            Set(ByVal Value As CEmailMode)
                myEmailMode = Value
            End Set
        End Property

        Public Property FtpServerMode() As CFtpServerMode
            Get
                Return myFtpServerMode
            End Get
            Set(ByVal Value As CFtpServerMode)
                myFtpServerMode = Value
            End Set
        End Property

        Public Property SmbMode() As CSmbMode
            Get
                Return mySmbMode
            End Get
            Set(ByVal Value As CSmbMode)
                mySmbMode = Value
            End Set
        End Property

        Public Property BoxMode() As CBoxMode
            Get
                Return myBoxMode
            End Get
            Set(ByVal Value As CBoxMode)
                myBoxMode = Value
            End Set
        End Property

        Public Property FaxMode() As CFaxMode
            Get
                Return myFaxMode
            End Get
            Set(ByVal Value As CFaxMode)
                myFaxMode = Value
            End Set
        End Property

        Public Property IfaxMode() As CIfaxMode
            Get
                Return myIfaxMode
            End Get
            Set(ByVal Value As CIfaxMode)
                myIfaxMode = Value
            End Set
        End Property

        Public Property SipFaxMode() As CSipFaxMode
            Get
                Return mySipFaxMode
            End Get
            Set(ByVal Value As CSipFaxMode)
                mySipFaxMode = Value
            End Set
        End Property

        Public Property IPAddressFaxMode() As CIPAddressFaxMode
            Get
                Return myIPAddressFaxMode
            End Get
            Set(ByVal Value As CIPAddressFaxMode)
                myIPAddressFaxMode = Value
            End Set
        End Property

        Public Property SmimeSetting() As CSMimeSetting
            Get
                Return mySmimeSetting
            End Get
            Set(ByVal Value As CSMimeSetting)
                mySmimeSetting = Value
            End Set
        End Property
        Public Property SmimeData() As String
            Get
                Return mySmimeData
            End Get
            Set(ByVal Value As String)
                mySmimeData = Value
            End Set
        End Property

        Public Property AbbrNo() As String                      '2009.10.18 #05
            Get
                Return myAbbrNo
            End Get
            Set(ByVal Value As String)
                myAbbrNo = Value
            End Set
        End Property

        Public Property GroupAbbrNo() As String                      '2009.10.18 #05
            Get
                Return myGroupAbbrNo
            End Get
            Set(ByVal Value As String)
                myGroupAbbrNo = Value
            End Set
        End Property

        ''' <summary>
        ''' Field initializers have already created every settings object before this runs.
        ''' </summary>
        Public Sub New()

        End Sub

        ''' <summary>
        ''' Deep copy: the mode text, SmimeData and both numbers are assigned, while every settings
        ''' object, including WebDavMode and IPFaxT38, is duplicated through its own Copy, so the
        ''' clone can be edited on its own.
        ''' </summary>
        Public Function Copy() As CAddressInfo
            Dim objInfo As New CAddressInfo
            With objInfo
                .SendMode = Me.SendMode
                .EmailMode = Me.EmailMode.Copy
                .FtpServerMode = Me.FtpServerMode.Copy
                .SmbMode = Me.SmbMode.Copy
                .BoxMode = Me.BoxMode.Copy
                .FaxMode = Me.FaxMode.Copy
                .IfaxMode = Me.IfaxMode.Copy
                .SipFaxMode = Me.SipFaxMode.Copy
                .IPAddressFaxMode = Me.IPAddressFaxMode.Copy
                .SmimeSetting = Me.SmimeSetting.Copy
                .SmimeData = Me.SmimeData
                .AbbrNo = Me.AbbrNo                                 '2009.10.18 #05
                .GroupAbbrNo = Me.GroupAbbrNo                                 '2009.11.04 #03
                .WebDavMode = Me.WebDavMode.Copy
                .IPFaxT38 = Me.IPFaxT38.Copy
            End With
            Return objInfo
        End Function

        ''' <summary>
        ''' Numbers are compared in display form, so "7" and "0007" count as equal, and two
        ''' non-numeric values both display as blank and match. objInfo must not be Nothing, because
        ''' its members are read without a check.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CAddressInfo) As Boolean
            With objInfo
                If Me.SendMode.Equals(.SendMode) = False Then Return False
                If Me.EmailMode.Equals(.EmailMode) = False Then Return False
                If Me.FtpServerMode.Equals(.FtpServerMode) = False Then Return False
                If Me.SmbMode.Equals(.SmbMode) = False Then Return False
                If Me.BoxMode.Equals(.BoxMode) = False Then Return False
                If Me.FaxMode.Equals(.FaxMode) = False Then Return False
                If Me.IfaxMode.Equals(.IfaxMode) = False Then Return False
                If Me.SipFaxMode.Equals(.SipFaxMode) = False Then Return False
                If Me.IPAddressFaxMode.Equals(.IPAddressFaxMode) = False Then Return False
                If Me.SmimeSetting.Equals(.SmimeSetting) = False Then Return False
                If Me.SmimeData.Equals(.SmimeData) = False Then Return False
                If Me.DispAbbrNo.Equals(.DispAbbrNo) = False Then Return False                                 '2009.10.18 #05
                If Me.DispGroupAbbrNo.Equals(.DispGroupAbbrNo) = False Then Return False                                 '2009.11.04 #03
            End With
            Return True
        End Function

        ''' <summary>
        ''' Resets the mode, SmimeData and both numbers to their declared defaults. The S/MIME
        ''' settings are replaced by a new object rather than reset in place, so a reference
        ''' obtained earlier through SmimeSetting no longer belongs to this entry.
        ''' </summary>
        Public Sub SetDefault()
            mySendMode = SendMode_None
            Me.myEmailMode.SetDefault()
            Me.myFtpServerMode.SetDefault()
            Me.mySmbMode.SetDefault()
            Me.myBoxMode.SetDefault()
            Me.myFaxMode.SetDefault()
            Me.myIfaxMode.SetDefault()
            Me.mySipFaxMode.SetDefault()
            Me.myIPAddressFaxMode.SetDefault()
            Me.mySmimeSetting = New CSMimeSetting
            Me.mySmimeData = SmimeData_NoExist
            myAbbrNo = "0"                                  '2009.10.18 #05
            myGroupAbbrNo = "0"                                  '2009.11.04 #03
        End Sub

    #Region "表示"
        <XmlIgnore()> _
        Public ReadOnly Property DispAbbrNo() As String                                 '2009.10.18 
            Get
                ' Numeric short numbers are left-padded to four digits, e.g. "12" gives "0012";
                ' longer numbers are not truncated, and non-numeric text displays as blank.
                If IsNumeric(myAbbrNo) = True Then
                    Return myAbbrNo.PadLeft(4, "0"c)
                Else
                    Return ""
                End If
            End Get
        End Property
        <XmlIgnore()> _
        Public ReadOnly Property DispGroupAbbrNo() As String                                 '2009.11.04 #_
            Get
                ' Follows the same rule as DispAbbrNo with a width of three, e.g. "5" gives "005".
                If IsNumeric(myGroupAbbrNo) = True Then
                    Return myGroupAbbrNo.PadLeft(3, "0"c)
                Else
                    Return ""
                End If
            End Get
        End Property
    #End Region

#Region "Bulk maintenance (004)"
        ''' <summary>
        ''' Auto-properties declared with New give each entry its own WebDavMode and IPFaxT38
        ''' objects, created together with the entry.
        ''' </summary>
        Public Property WebDavMode() As New CWebDavMode
        Public Property IPFaxT38() As New CIPFaxT38Mode

        ''' <summary>
        ''' The destination the entry's send mode names (mail address, fax number, server, box...),
        ''' as a list shows it; "" for a mode without one.
        ''' </summary>
        Public Function GetAddressString() As String
            ' Chooses the field that names the destination for the current mode. "SipFax",
            ' "IPAddressFax" and "WebDav" are matched as literals because no SendMode_ constant
            ' exists for them. Abbr, GroupAbbr, UniversalSend, None, BoxBody and BoxFiery fall
            ' through to Case Else and return a blank string.
            Select Case SendMode
                Case SendMode_Email
                    Return EmailMode.ToInfo
                Case SendMode_Ftp
                    Return FtpServerMode.Address
                Case SendMode_Smb
                    Return SmbMode.Host
                Case SendMode_Box
                    Return BoxMode.BoxID
                Case SendMode_Fax
                    Return FaxMode.PhoneNumber
                Case SendMode_Ifax
                    Return IfaxMode.ToInfo
                Case "SipFax"
                    Return SipFaxMode.PhoneNumber
                Case "IPAddressFax"
                    Return IPAddressFaxMode.Host
                Case "WebDav"
                    Return WebDavMode.Address
                Case Else
                    Return ""
            End Select
        End Function
#End Region
    End Class
End Namespace
