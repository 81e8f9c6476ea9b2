' Defines four network setting classes that XML serialization writes under the type names
' Ieee8021x, Filtering, Ipp and Ldap; each holds text values and nested parameter objects. The
' classes share one pattern: New sets defaults, Copy fills a new instance with the text values and
' each nested object's own Copy, and Equals compares member by member, returning at the first
' mismatch. XmlIgnore'd Boolean properties read and write the same backing fields as the text
' properties, so only the text forms reach the XML. The Boolean views differ by class: CIeee8021x
' maps to its "On"/"Off" constants, CIpp and CLdap store the Boolean converted to text and convert
' it back, and CLdap's display flags each select one of three fixed values.
Imports System
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV60.Device.AdminSetting.Network.Parameter

Namespace AdminSetting.Network
    ''' <summary>
    ''' IEEE802.1X
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute(TypeName:="Ieee8021x")> _
        Public Class CIeee8021x
        ''' <summary>保持値：ON</summary>
        Public Const COMMON_ON As String = "On"
        ''' <summary>保持値：OFF</summary>
        Public Const COMMON_OFF As String = "Off"

        ''' <summary>
        ''' Starts as an empty string. IsEnable's setter can only write COMMON_ON or COMMON_OFF, so
        ''' once Enable is set through IsEnable it cannot become empty again that way.
        ''' </summary>
        Private myEnable As String                  'IEEE802.1X利用設定
        Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property

        ''' <summary>
        ''' Created by this initializer and again in New. Copy and Equals call methods on it, so it
        ''' must not be set to Nothing.
        ''' </summary>
        Private mySupplicant As New CSupplicant     'サプリカント情報
        Property Supplicant() As CSupplicant
            Get
                Return mySupplicant
            End Get
            Set(ByVal Value As CSupplicant)
                mySupplicant = Value
            End Set
        End Property

        ''' <summary>
        ''' Text that starts empty, like Enable, but it has no Boolean twin.
        ''' </summary>
        Private myLanStop As String                  '本体操作優先
        Property LanStop() As String
            Get
                Return myLanStop
            End Get
            Set(ByVal Value As String)
                myLanStop = Value
            End Set
        End Property

        ''' <summary>
        ''' [生成]コンストラクタ
        ''' </summary>
        Public Sub New()
            ' Empty strings rather than Nothing let Equals work on a fresh object, since Equals
            ' calls String.Equals on these fields.
            myEnable = ""
            mySupplicant = New CSupplicant
            myLanStop = ""
        End Sub

        ''' <summary>
        ''' [複製]データコピーメソッド
        ''' </summary>
        Public Function Copy() As CIeee8021x
            ' Text is assigned directly because strings are immutable. The supplicant goes through
            ' its own Copy instead of sharing the source's reference.
            Dim ret As New CIeee8021x()

            With ret
                .Enable = Me.Enable
                .Supplicant = Me.Supplicant.Copy()
                .LanStop = Me.LanStop
            End With
            Return (ret)
        End Function

        ''' <summary>
        ''' [比較]データ比較メソッド
        ''' </summary>
        Public Function Equals(ByVal objInfo As CIeee8021x) As Boolean
            ' objInfo must not be Nothing. Text fields compare with ordinal, case-sensitive
            ' String.Equals, so "On" and "on" count as different. The supplicant comparison is
            ' whatever CSupplicant.Equals decides.
            With objInfo

                If Not Me.Enable.Equals(.Enable) Then
                    Return (False)
                End If
                If Not Me.Supplicant.Equals(.Supplicant) Then
                    Return (False)
                End If
                If Not Me.LanStop.Equals(.LanStop) Then
                    Return (False)
                End If
            End With
            Return (True)
        End Function

        ''' <summary>
        ''' IEEE802.1X利用設定[比較]ビット比較用メソッド
        ''' </summary>
        ''' <value>IEEE802.1X利用設定(bit)</value>
        ''' <returns>IEEE802.1X利用設定(boolean)</returns>
        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' An empty Enable reads as Off and is left as it is.
                If myEnable Is Nothing OrElse myEnable.Length = 0 Then
                    Return False
                End If
                ' Only the exact text "On" is True; "Off" and any other text, such as "on", fall
                ' through to False. This is the reverse of CSmimeSetting, where every value except
                ' "Off" reads True.
                If myEnable.Equals(COMMON_ON) Then
                    Return True
                End If
                Return False
            End Get
            Set(ByVal value As Boolean)
                ' Always writes one of the two constants. So setting False on an empty Enable
                ' turns it into "Off" rather than leaving it empty.
                If value = True Then
                    myEnable = COMMON_ON
                Else
                    myEnable = COMMON_OFF
                End If
            End Set
        End Property

    End Class
End Namespace

Namespace AdminSetting.Network
    ''' <summary>
    ''' IP制御
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute(TypeName:="Filtering")> _
        Public Class CIPFiltering
        ''' <summary>
        ''' Holds four nested rule sets: an admission and a rejection object for IPv4 and for IPv6.
        ''' Field initializers create them and New then replaces each with another new instance, so
        ''' a fresh CIPFiltering holds no Nothing member.
        ''' </summary>
        Private myAdmission As New CAdmission           'IPv4-IP選択
        Property Admission() As CAdmission
            Get
                Return myAdmission
            End Get
            Set(ByVal Value As CAdmission)
                myAdmission = Value
            End Set
        End Property

        Private myRejection As New CRejection           'IPv4-IPアドレス指定禁止
        Property Rejection() As CRejection
            Get
                Return myRejection
            End Get
            Set(ByVal Value As CRejection)
                myRejection = Value
            End Set
        End Property

        Private myIPv6Admission As New CIPv6Admission           'IPv6-IP選択
        Property IPv6Admission() As CIPv6Admission
            Get
                Return myIPv6Admission
            End Get
            Set(ByVal Value As CIPv6Admission)
                myIPv6Admission = Value
            End Set
        End Property

        Private myIPv6Rejection As New CIPv6Rejection           'IPv6-IPアドレス指定禁止
        Property IPv6Rejection() As CIPv6Rejection
            Get
                Return myIPv6Rejection
            End Get
            Set(ByVal Value As CIPv6Rejection)
                myIPv6Rejection = Value
            End Set
        End Property


        ''' <summary>
        ''' [生成]コンストラクタ
        ''' </summary>
        Public Sub New()
            myAdmission = New CAdmission
            myRejection = New CRejection
            myIPv6Admission = New CIPv6Admission
            myIPv6Rejection = New CIPv6Rejection
        End Sub

        ''' <summary>
        ''' [複製]データコピーメソッド
        ''' </summary>
        Public Function Copy() As CIPFiltering
            ' Every member is an object, so each is filled through its own Copy rather than by
            ' assigning the source's reference.
            Dim ret As New CIPFiltering()

            With ret
                .Admission = Me.Admission.Copy()
                .Rejection = Me.Rejection.Copy()
                .IPv6Admission = Me.IPv6Admission.Copy()
                .IPv6Rejection = Me.IPv6Rejection.Copy()
            End With
            Return (ret)
        End Function

        ''' <summary>
        ''' [比較]データ比較メソッド
        ''' </summary>
        Public Function Equals(ByVal objInfo As CIPFiltering) As Boolean
            ' objInfo must not be Nothing. Each comparison is delegated to the nested type's
            ' Equals, in the order IPv4 admission, IPv4 rejection, IPv6 admission, IPv6 rejection.
            With objInfo

                If Not Me.Admission.Equals(.Admission) Then
                    Return (False)
                End If
                If Not Me.Rejection.Equals(.Rejection) Then
                    Return (False)
                End If
                If Not Me.IPv6Admission.Equals(.IPv6Admission) Then
                    Return (False)
                End If
                If Not Me.IPv6Rejection.Equals(.IPv6Rejection) Then
                    Return (False)
                End If
            End With
            Return (True)
        End Function

    End Class
End Namespace

Namespace AdminSetting.Network
    ''' <summary>
    ''' IPP
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute(TypeName:="Ipp")> _
        Public Class CIpp

        ''' <summary>PrinterUriList MAX</summary>
        Public Const PrinterUriList_MAX As Integer = 6

        ''' <summary>OperationList MAX</summary>
        Public Const OperationList_MAX As Integer = 6

        ''' <summary>
        ''' A Boolean kept as text. New assigns False, which the language converts to the text
        ''' "False", and IsEnable writes "True" or "False" the same way. IsEnable's getter converts
        ''' the text back, so the field is expected to hold that form.
        ''' </summary>
        Private myEnable As String                  'IPP設定
        Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property

        Private myPrinterName As String                  'プリンタ名
        Property PrinterName() As String
            Get
                Return myPrinterName
            End Get
            Set(ByVal Value As String)
                myPrinterName = Value
            End Set
        End Property

        Private myLocation As String                  '場所
        Property Location() As String
            Get
                Return myLocation
            End Get
            Set(ByVal Value As String)
                myLocation = Value
            End Set
        End Property

        Private myInfo As String                  '説明
        Property Info() As String
            Get
                Return myInfo
            End Get
            Set(ByVal Value As String)
                myInfo = Value
            End Set
        End Property

        ''' <summary>
        ''' Same Boolean-as-text scheme as Enable, read and written through IsAcceptingJob.
        ''' </summary>
        Private myAcceptingJob As String                  'ジョブ受入設定
        Property AcceptingJob() As String
            Get
                Return myAcceptingJob
            End Get
            Set(ByVal Value As String)
                myAcceptingJob = Value
            End Set
        End Property

        ''' <summary>
        ''' Like the two lists below, it is created by its field initializer and again in New. Copy
        ''' and Equals call the nested object's own Copy and Equals.
        ''' </summary>
        Private myIppAuthentication As New CIppAuthentication           'IPP認証設定
        Property IppAuthentication() As CIppAuthentication
            Get
                Return myIppAuthentication
            End Get
            Set(ByVal Value As CIppAuthentication)
                myIppAuthentication = Value
            End Set
        End Property

        ''' <summary>
        ''' The published upper bound for this list is PrinterUriList_MAX, 6 entries.
        ''' </summary>
        Private myPrinterUriList As New CPrinterUriList
        Property PrinterUriList() As CPrinterUriList
            Get
                Return myPrinterUriList
            End Get
            Set(ByVal Value As CPrinterUriList)
                myPrinterUriList = Value
            End Set
        End Property

        ''' <summary>
        ''' The published upper bound for this list is OperationList_MAX, 6 entries.
        ''' </summary>
        Private myOperationList As New COperationList
        Property OperationList() As COperationList
            Get
                Return myOperationList
            End Get
            Set(ByVal Value As COperationList)
                myOperationList = Value
            End Set
        End Property

        ''' <summary>
        ''' [生成]コンストラクタ
        ''' </summary>
        Public Sub New()
            ' Text fields start as "False", converted from the Boolean literal, or as empty
            ' strings, never Nothing. Equals relies on this because it calls Equals on each
            ' string.
            myEnable = False
            myPrinterName = ""
            myLocation = ""
            myInfo = ""
            myAcceptingJob = False
            myIppAuthentication = New CIppAuthentication
            myPrinterUriList = New CPrinterUriList
            myOperationList = New COperationList
        End Sub

        ''' <summary>
        ''' [複製]データコピーメソッド
        ''' </summary>
        Public Function Copy() As CIpp
            ' Text is copied by assignment. The authentication object and both lists go through
            ' their own Copy.
            Dim ret As New CIpp()

            With ret
                .Enable = Me.Enable
                .PrinterName = Me.PrinterName
                .Location = Me.Location
                .Info = Me.Info
                .AcceptingJob = Me.AcceptingJob
                .IppAuthentication = Me.IppAuthentication.Copy()
                .PrinterUriList = Me.PrinterUriList.Copy()
                .OperationList = Me.OperationList.Copy()
            End With
            Return (ret)
        End Function

        ''' <summary>
        ''' [比較]データ比較メソッド
        ''' </summary>
        Public Function Equals(ByVal objInfo As CIpp) As Boolean
            ' objInfo must not be Nothing. Enable and AcceptingJob are compared as text, not by
            ' their Boolean meaning, and the nested objects use their own Equals.
            With objInfo

                If Not Me.Enable.Equals(.Enable) Then
                    Return (False)
                End If
                If Not Me.PrinterName.Equals(.PrinterName) Then
                    Return (False)
                End If
                If Not Me.Location.Equals(.Location) Then
                    Return (False)
                End If
                If Not Me.Info.Equals(.Info) Then
                    Return (False)
                End If
                If Not Me.AcceptingJob.Equals(.AcceptingJob) Then
                    Return (False)
                End If
                If Not Me.IppAuthentication.Equals(.IppAuthentication) Then
                    Return (False)
                End If
                If Not Me.PrinterUriList.Equals(.PrinterUriList) Then
                    Return (False)
                End If
                If Not Me.OperationList.Equals(.OperationList) Then
                    Return (False)
                End If
            End With
            Return (True)
        End Function

        ''' <summary>
        ''' IPP設定[比較]ビット比較用メソッド
        ''' </summary>
        ''' <value>IPP設定(bit)</value>
        ''' <returns>IPP設定(boolean)</returns>
        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' Converts the stored text to Boolean by the language's implicit conversion:
                ' "True" gives True and "False" gives False.
                Return (myEnable)
            End Get
            Set(ByVal value As Boolean)
                ' Stores the Boolean as its text, "True" or "False", which is the form the XML
                ' then carries.
                myEnable = value
            End Set
        End Property

        ''' <summary>
        ''' ジョブ受入設定[比較]ビット比較用メソッド
        ''' </summary>
        ''' <value>ジョブ受入設定(bit)</value>
        ''' <returns>ジョブ受入設定(boolean)</returns>
        <XmlIgnore()> _
        Public Property IsAcceptingJob() As Boolean
            Get
                ' Same text-to-Boolean conversion as IsEnable.
                Return (myAcceptingJob)
            End Get
            Set(ByVal value As Boolean)
                ' Writes "True" or "False" into AcceptingJob.
                myAcceptingJob = value
            End Set
        End Property

    End Class
End Namespace

Namespace AdminSetting.Network
    ''' <summary>
    ''' LDAPサーバー
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute(TypeName:="Ldap")> _
        Public Class CLdap

        ''' <summary>LDAPServerList MAX</summary>
        Public Const LDAPServerList_MAX As Integer = 5

        ''' <summary>DefaultServerList1</summary>
        Public Const LdapServer1 As String = "1"

        ''' <summary>DefaultServerList2</summary>
        Public Const LdapServer2 As String = "2"

        ''' <summary>DefaultServerList3</summary>
        Public Const LdapServer3 As String = "3"

        ''' <summary>DefaultServerList4</summary>
        Public Const LdapServer4 As String = "4"

        ''' <summary>DefaultServerList5</summary>
        Public Const LdapServer5 As String = "5"

        ''' <summary>FAX</summary>
        Public Const DefaultDisplay_Fax As String = "Fax"

        ''' <summary>メール</summary>
        Public Const DefaultDisplay_Email As String = "Email"

        ''' <summary>iFax</summary>
        Public Const DefaultDisplay_Ifax As String = "Ifax"

        ''' <summary>
        ''' A Boolean kept as text, as in CIpp: New stores False as "False", and IsEnable converts
        ''' in both directions.
        ''' </summary>
        Private myEnable As String                  'LDAPサーバー設定
        Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property

        ''' <summary>
        ''' Starts as LdapServer1. The setter does not check the text against LdapServer1 to
        ''' LdapServer5.
        ''' </summary>
        Private myDefaultServer As String                  '初期化設定
        Property DefaultServer() As String
            Get
                Return myDefaultServer
            End Get
            Set(ByVal Value As String)
                myDefaultServer = Value
            End Set
        End Property

        ''' <summary>
        ''' Starts as DefaultDisplay_Email. The three IsDefaultDisp* properties are views over this
        ''' one field and each compares it with a different constant, so at most one of them reads
        ''' True at a time.
        ''' </summary>
        Private myDefaultDisplay As String                  '宛先の設定
        Property DefaultDisplay() As String
            Get
                Return myDefaultDisplay
            End Get
            Set(ByVal Value As String)
                myDefaultDisplay = Value
            End Set
        End Property

        ''' <summary>
        ''' Serialized as an XML array whose items are Server elements of type CLdapServer. Both the
        ''' array and its items use the unqualified form, so they are not namespace-qualified.
        ''' </summary>
        Private myServerList As New CLDAPServerList
        <XmlArrayItem(ElementName:="Server", Type:=GetType(Device.AdminSetting.Network.Parameter.CLdapServer), Form:=System.Xml.Schema.XmlSchemaForm.Unqualified), _
            XmlArray(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> Public Property ServerList() As CLDAPServerList
            Get
                Return myServerList
            End Get
            Set(ByVal Value As CLDAPServerList)
                myServerList = Value
            End Set
        End Property

        ''' <summary>
        ''' [生成]コンストラクタ
        ''' </summary>
        Public Sub New()
            ' False becomes the text "False". The other fields get their constant defaults and a
            ' new server list, so Equals finds no Nothing on a fresh object.
            myEnable = False
            myDefaultServer = LdapServer1
            myDefaultDisplay = DefaultDisplay_Email
            myServerList = New CLDAPServerList
        End Sub

        ''' <summary>
        ''' [複製]データコピーメソッド
        ''' </summary>
        Public Function Copy() As CLdap
            ' Text is assigned directly, and the server list goes through its own Copy.
            Dim ret As New CLdap()

            With ret
                .Enable = Me.Enable
                .DefaultServer = Me.DefaultServer
                .DefaultDisplay = Me.DefaultDisplay
                .ServerList = Me.ServerList.Copy()
            End With
            Return (ret)
        End Function

        ''' <summary>
        ''' [比較]データ比較メソッド
        ''' </summary>
        Public Function Equals(ByVal objInfo As CLdap) As Boolean
            ' objInfo must not be Nothing. The text fields compare ordinally, and the server list
            ' uses CLDAPServerList.Equals.
            With objInfo

                If Not Me.Enable.Equals(.Enable) Then
                    Return (False)
                End If
                If Not Me.DefaultServer.Equals(.DefaultServer) Then
                    Return (False)
                End If
                If Not Me.DefaultDisplay.Equals(.DefaultDisplay) Then
                    Return (False)
                End If
                If Not Me.ServerList.Equals(.ServerList) Then
                    Return (False)
                End If
            End With
            Return (True)
        End Function

        ''' <summary>
        ''' LDAPサーバー設定[比較]ビット比較用メソッド
        ''' </summary>
        ''' <value>LDAPサーバー設定(bit)</value>
        ''' <returns>LDAPサーバー設定(boolean)</returns>
        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' Converts the stored "True" or "False" text back to Boolean.
                Return (myEnable)
            End Get
            Set(ByVal value As Boolean)
                ' Stores the Boolean as its text form.
                myEnable = value
            End Set
        End Property

        ''' <summary>
        ''' 宛先の設定[比較]FAXビット比較用メソッド
        ''' </summary>
        ''' <value>宛先の設定(bit)</value>
        ''' <returns>宛先の設定(boolean)</returns>
        <XmlIgnore()> _
        Public Property IsDefaultDispFax() As Boolean
            Get
                ' An ordinal comparison with the constant. myDefaultDisplay must not be Nothing,
                ' since Equals is called on it.
                Return (myDefaultDisplay.Equals(DefaultDisplay_Fax))
            End Get
            Set(ByVal value As Boolean)
                ' True selects Fax and so deselects Email and Ifax. False does nothing: with
                ' DefaultDisplay "Fax", setting IsDefaultDispFax to False still leaves "Fax".
                If value = True Then
                    myDefaultDisplay = DefaultDisplay_Fax
                Else
                    '処理なし
                End If
            End Set
        End Property

        ''' <summary>
        ''' 宛先の設定[比較]メールビット比較用メソッド
        ''' </summary>
        ''' <value>宛先の設定(bit)</value>
        ''' <returns>宛先の設定(boolean)</returns>
        <XmlIgnore()> _
        Public Property IsDefaultDispEmail() As Boolean
            Get
                ' Reads True only while DefaultDisplay is exactly "Email".
                Return (myDefaultDisplay.Equals(DefaultDisplay_Email))
            End Get
            Set(ByVal value As Boolean)
                ' True selects Email and so clears the other two views; False leaves the field
                ' unchanged.
                If value = True Then
                    myDefaultDisplay = DefaultDisplay_Email
                Else
                    '処理なし
                End If
            End Set
        End Property

        ''' <summary>
        ''' 宛先の設定[比較]iFaxビット比較用メソッド
        ''' </summary>
        ''' <value>宛先の設定(bit)</value>
        ''' <returns>宛先の設定(boolean)</returns>
        <XmlIgnore()> _
        Public Property IsDefaultDispIfax() As Boolean
            Get
                ' Reads True only while DefaultDisplay is exactly "Ifax".
                Return (myDefaultDisplay.Equals(DefaultDisplay_Ifax))
            End Get
            Set(ByVal value As Boolean)
                ' True selects Ifax; False leaves whichever value is already stored.
                If value = True Then
                    myDefaultDisplay = DefaultDisplay_Ifax
                Else
                    '処理なし
                End If
            End Set
        End Property

    End Class
End Namespace

