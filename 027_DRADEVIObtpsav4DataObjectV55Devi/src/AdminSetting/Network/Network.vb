' Holds a device's network admin settings as XML-serializable data classes: IEEE 802.1X, IP
' filtering, IPP, LDAP, LPR, mail receive and SMTP mail receive. Most settings are kept as text
' fields behind plain properties, and each constructor sets every field and builds fresh nested
' setting objects. Copy rebuilds an instance field by field and passes each nested object through
' its own Copy. Equals compares field by field and stops at the first difference. Boolean Is...
' properties marked XmlIgnore turn the stored text into a Boolean and back for callers, so
' XmlSerializer only ever reads and writes the text properties.
Imports System
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device.AdminSetting.Network.Parameter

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
        ''' Kept as text, not Boolean. IsEnable reads and writes it through COMMON_ON and
        ''' COMMON_OFF. The constructor starts it at the empty string, which IsEnable reads as Off.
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
        ''' Created by the field initialiser and again in the constructor. A new instance therefore
        ''' starts with a supplicant object, but the setter accepts Nothing, and Copy and Equals
        ''' both need this to be set.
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
        ''' Plain text with no Boolean helper. Copy passes it through unchanged and Equals compares
        ''' it as an ordinary string.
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
            ' Every string starts at "" rather than Nothing, so Equals can call .Equals on each
            ' one without checking for null first.
            myEnable = ""
            mySupplicant = New CSupplicant
            myLanStop = ""
        End Sub

        ''' <summary>
        ''' [複製]データコピーメソッド
        ''' </summary>
        Public Function Copy() As CIeee8021x
            ' Creates a default instance and then overwrites every field, so the constructor's
            ' defaults never leak into the result. Copy must be extended whenever a field is
            ' added, or the new field silently keeps its default in copies.
            Dim ret As New CIeee8021x()

            With ret
                .Enable = Me.Enable
                ' The supplicant is passed through CSupplicant's own Copy instead of being
                ' assigned, unlike the strings, so the result does not take Me's reference
                ' directly.
                .Supplicant = Me.Supplicant.Copy()
                .LanStop = Me.LanStop
            End With
            Return (ret)
        End Function

        ''' <summary>
        ''' [比較]データ比較メソッド
        ''' </summary>
        Public Function Equals(ByVal objInfo As CIeee8021x) As Boolean
            ' This is an overload that takes a CIeee8021x, not an override of Object.Equals. It is
            ' chosen only when the argument's static type is CIeee8021x. objInfo must not be
            ' Nothing, and Me's string fields must be set, or the calls below throw.
            With objInfo

                ' String.Equals is ordinal and case-sensitive, so "On" and "on" count as
                ' different. A difference here returns False before the later fields are looked
                ' at.
                If Not Me.Enable.Equals(.Enable) Then
                    Return (False)
                End If
                ' Equality of the nested supplicant is decided by CSupplicant's Equals, so two
                ' instances are equal here only if that method agrees.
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
                ' Only the exact text COMMON_ON reads as True. For example, "On" gives True, while
                ' "Off", "on" and "True" all fall through to False.
                If myEnable.Equals(COMMON_ON) Then
                    Return True
                End If
                Return False
            End Get
            Set(ByVal value As Boolean)
                ' Always writes one of the two constants, so after any set the getter returns
                ' exactly the value that was set.
                If value = True Then
                    myEnable = COMMON_ON
                Else
                    myEnable = COMMON_OFF
                End If
            End Set
        End Property

    End Class

    ''' <summary>
    ''' IP制御
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute(TypeName:="Filtering")> _
        Public Class CIPFiltering
        ''' <summary>
        ''' One of four nested filter objects, two for IPv4 and two for IPv6. The class has no other
        ''' fields, so Copy and Equals just walk these four in the same order.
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
            ' Replaces the objects that the field initialisers already created. Each field ends up
            ' holding its own fresh instance, never Nothing, right after construction.
            myAdmission = New CAdmission
            myRejection = New CRejection
            myIPv6Admission = New CIPv6Admission
            myIPv6Rejection = New CIPv6Rejection
        End Sub

        ''' <summary>
        ''' [複製]データコピーメソッド
        ''' </summary>
        Public Function Copy() As CIPFiltering
            ' The default instance's four nested objects are each replaced by a copy taken from
            ' Me, so nothing from the constructor survives in the result.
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
            ' Overload for CIPFiltering, not an override of Object.Equals. objInfo must not be
            ' Nothing. The result is True only when all four nested Equals calls agree, checked
            ' IPv4 first and then IPv6.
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
        ''' Declared as String, but IsEnable converts it to and from Boolean. The text it holds must
        ''' therefore be convertible, such as the "True" or "False" that implicit conversion
        ''' produces.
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
        ''' Handled the same way as Enable: the text is read and written through IsAcceptingJob as a
        ''' Boolean.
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
        ''' Nested list object. Copy and Equals hand it to CPrinterUriList's own Copy and Equals.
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
        ''' Nested list object. Copy and Equals hand it to COperationList's own Copy and Equals.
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
            ' Assigning the Boolean False to a String field stores the text "False" through
            ' implicit conversion. A new instance therefore reports IsEnable = False, and the same
            ' happens for AcceptingJob below.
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
            ' Copies the five text fields directly and passes the three nested objects through
            ' their own Copy methods.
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
            ' Overload for CIpp, not an override of Object.Equals. objInfo and every string field
            ' of Me must be set. The checks run in declaration order and return at the first
            ' mismatch.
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
                ' Compared as text, so "False" and "false" count as different here even though
                ' both convert to the same Boolean in IsAcceptingJob.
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
                ' Returning the String through a Boolean result applies CBool. "True" and "False"
                ' convert, but text such as "On" makes the conversion throw instead of returning
                ' False.
                Return (myEnable)
            End Get
            Set(ByVal value As Boolean)
                ' The Boolean is stored as the text "True" or "False", which the getter converts
                ' back without loss.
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
                ' Same conversion as IsEnable: AcceptingJob must hold text that CBool accepts, or
                ' this getter throws.
                Return (myAcceptingJob)
            End Get
            Set(ByVal value As Boolean)
                myAcceptingJob = value
            End Set
        End Property

    End Class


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
        ''' Text read as a Boolean by IsEnable. The constructor assigns False, which is stored as
        ''' "False".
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
        ''' Meant to hold one of the LdapServer1 to LdapServer5 texts. The constructor picks
        ''' LdapServer1, and nothing in this class checks the value.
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
        ''' Holds one of the three DefaultDisplay_ texts. The three IsDefaultDisp... properties read
        ''' and set it as if it were a set of radio buttons.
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

        Private myServerList As New CLDAPServerList
        ''' <summary>
        ''' XmlArray and XmlArrayItem make XmlSerializer write this list as one ServerList element,
        ''' with each entry as an unqualified Server element typed as CLdapServer. Renaming the
        ''' property or the item name changes the XML that gets read and written.
        ''' </summary>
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
            ' Defaults: disabled as the text "False", server "1", display "Email", and an empty
            ' server list object. Because of these defaults, a new instance reports
            ' IsDefaultDispEmail = True.
            myEnable = False
            myDefaultServer = LdapServer1
            myDefaultDisplay = DefaultDisplay_Email
            myServerList = New CLDAPServerList
        End Sub

        ''' <summary>
        ''' [複製]データコピーメソッド
        ''' </summary>
        Public Function Copy() As CLdap
            Dim ret As New CLdap()

            With ret
                .Enable = Me.Enable
                .DefaultServer = Me.DefaultServer
                .DefaultDisplay = Me.DefaultDisplay
                ' The server list is passed through CLDAPServerList's Copy, while the three
                ' strings are assigned directly.
                .ServerList = Me.ServerList.Copy()
            End With
            Return (ret)
        End Function

        ''' <summary>
        ''' [比較]データ比較メソッド
        ''' </summary>
        Public Function Equals(ByVal objInfo As CLdap) As Boolean
            ' Overload for CLdap, not an override of Object.Equals. objInfo must not be Nothing,
            ' and the string fields must be set for the .Equals calls to run.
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
                ' CBool conversion of the stored text. "True" and "False" work, while text CBool
                ' cannot parse makes the getter throw.
                Return (myEnable)
            End Get
            Set(ByVal value As Boolean)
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
                ' True only when DefaultDisplay is exactly "Fax". DefaultDisplay must not be
                ' Nothing, or the .Equals call throws.
                Return (myDefaultDisplay.Equals(DefaultDisplay_Fax))
            End Get
            Set(ByVal value As Boolean)
                ' Setting False does nothing, so clearing one option never leaves DefaultDisplay
                ' empty. For example, with "Email" stored, IsDefaultDispFax = True changes it to
                ' "Fax" and IsDefaultDispEmail then reads False, but IsDefaultDispFax = False
                ' leaves "Email" in place.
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
                ' Exact, case-sensitive comparison with "Email". The setter below changes the
                ' value only when True is passed.
                Return (myDefaultDisplay.Equals(DefaultDisplay_Email))
            End Get
            Set(ByVal value As Boolean)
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
                ' Exact comparison with "Ifax". As with the other two options, setting False
                ' leaves the current choice unchanged.
                Return (myDefaultDisplay.Equals(DefaultDisplay_Ifax))
            End Get
            Set(ByVal value As Boolean)
                If value = True Then
                    myDefaultDisplay = DefaultDisplay_Ifax
                Else
                    '処理なし
                End If
            End Set
        End Property

    End Class

    ''' <summary>
    ''' LPR
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute(TypeName:="Lpr")> _
        Public Class CLpr

        ''' <summary>
        ''' Text without a Boolean helper in this class. The constructor stores False as the text
        ''' "False".
        ''' </summary>
        Private myEnable As String                  'LPR設定
        Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property

        ''' <summary>
        ''' The port is kept as text and starts empty. Nothing here checks that it is numeric.
        ''' </summary>
        Private myPortNo As String                  'ポート番号
        Property PortNo() As String
            Get
                Return myPortNo
            End Get
            Set(ByVal Value As String)
                myPortNo = Value
            End Set
        End Property


        ''' <summary>
        ''' Nested queue list object. Copy and Equals hand it to CLprQueueList's own methods.
        ''' </summary>
        Private myQueueList As New CLprQueueList
        Public Property QueueList() As CLprQueueList
            Get
                Return myQueueList
            End Get
            Set(ByVal Value As CLprQueueList)
                myQueueList = Value
            End Set
        End Property

        ''' <summary>
        ''' [生成]コンストラクタ
        ''' </summary>
        Public Sub New()
            ' Enable becomes "False" through implicit conversion, PortNo becomes "", and the queue
            ' list is replaced with a fresh one.
            myEnable = False
            myPortNo = ""
            myQueueList = New CLprQueueList
        End Sub

        ''' <summary>
        ''' [複製]データコピーメソッド
        ''' </summary>
        Public Function Copy() As CLpr
            ' The two strings are assigned and the queue list is copied through its own Copy.
            Dim ret As New CLpr()

            With ret
                .Enable = Me.Enable
                .PortNo = Me.PortNo
                .QueueList = Me.QueueList.Copy()
            End With
            Return (ret)
        End Function

        ''' <summary>
        ''' [比較]データ比較メソッド
        ''' </summary>
        Public Function Equals(ByVal objInfo As CLpr) As Boolean
            ' Overload for CLpr, not an override of Object.Equals. objInfo and Me's string fields
            ' must be set. Returns False at the first field that differs.
            With objInfo

                If Not Me.Enable.Equals(.Enable) Then
                    Return (False)
                End If
                If Not Me.PortNo.Equals(.PortNo) Then
                    Return (False)
                End If
                If Not Me.QueueList.Equals(.QueueList) Then
                    Return (False)
                End If
            End With
            Return (True)
        End Function


    End Class


    ''' <summary>
    ''' メール受信
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute(TypeName:="MailReceive")> _
        Public Class CMailReceive

        ''' <summary>受信間隔30秒</summary>
        Public Const ReceiveMode_30sec As String = "30"

        ''' <summary>受信間隔60秒</summary>
        Public Const ReceiveMode_60sec As String = "60"

        ''' <summary>受信間隔90秒</summary>
        Public Const ReceiveMode_90sec As String = "90"

        ''' <summary>受信間隔120秒</summary>
        Public Const ReceiveMode_120sec As String = "120"

        ''' <summary>受信間隔150秒</summary>
        Public Const ReceiveMode_150sec As String = "150"

        ''' <summary>受信間隔180秒</summary>
        Public Const ReceiveMode_180sec As String = "180"

        ''' <summary>受信間隔210秒</summary>
        Public Const ReceiveMode_210sec As String = "210"

        ''' <summary>受信間隔240秒</summary>
        Public Const ReceiveMode_240sec As String = "240"

        ''' <summary>受信間隔270秒</summary>
        Public Const ReceiveMode_270sec As String = "270"

        ''' <summary>受信間隔300秒</summary>
        Public Const ReceiveMode_300sec As String = "300"

        ''' <summary>返信出力する</summary>
        Private Const ReplayMdn_On As String = "On"

        ''' <summary>返信出力しない</summary>
        Private Const ReplayMdn_Off As String = "Off"

        ''' <summary>配信確認書を印刷する</summary>
        Private Const MdnResult_On As String = "On"

        ''' <summary>配信確認書を印刷しない</summary>
        Private Const MdnResult_Off As String = "Off"


        ''' <summary>
        ''' Text read as a Boolean by IsEnable through CBool. The constructor stores "False".
        ''' </summary>
        Private myEnable As String                  'メール受信
        Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property

        ''' <summary>
        ''' Free text that starts empty. This class defines no constants for its values.
        ''' </summary>
        Private myServerType As String                  'サーバー種類
        Property ServerType() As String
            Get
                Return myServerType
            End Get
            Set(ByVal Value As String)
                myServerType = Value
            End Set
        End Property

        Private myServerAddress As String                  'メールサーバー
        Property ServerAddress() As String
            Get
                Return myServerAddress
            End Get
            Set(ByVal Value As String)
                myServerAddress = Value
            End Set
        End Property

        Private myPortNo As String                  'ポート番号
        Property PortNo() As String
            Get
                Return myPortNo
            End Get
            Set(ByVal Value As String)
                myPortNo = Value
            End Set
        End Property

        Private myUser As String                  'ユーザー
        Property User() As String
            Get
                Return myUser
            End Get
            Set(ByVal Value As String)
                myUser = Value
            End Set
        End Property

        Private myPassword As String                  'パスワード
        Property Password() As String
            Get
                Return myPassword
            End Get
            Set(ByVal Value As String)
                myPassword = Value
            End Set
        End Property

        ''' <summary>
        ''' Holds one of the ReceiveMode_ texts, each a number of seconds. The constructor starts it
        ''' at ReceiveMode_30sec, and other text is not rejected here.
        ''' </summary>
        Private myTimeOut As String                  '受信間隔
        Property TimeOut() As String
            Get
                Return myTimeOut
            End Get
            Set(ByVal Value As String)
                myTimeOut = Value
            End Set
        End Property

        ''' <summary>
        ''' Text handled by IsApop through CBool. The constructor stores "False".
        ''' </summary>
        Private myApop As String                  'APOP暗号化
        Property Apop() As String
            Get
                Return myApop
            End Get
            Set(ByVal Value As String)
                myApop = Value
            End Set
        End Property

        ''' <summary>
        ''' Text handled by IsUserSslTsl through CBool. The constructor stores "False".
        ''' </summary>
        Private myUserSslTsl As String                  'SSL/TSL通信 使用設定
        Property UserSslTsl() As String
            Get
                Return myUserSslTsl
            End Get
            Set(ByVal Value As String)
                myUserSslTsl = Value
            End Set
        End Property

        ''' <summary>
        ''' Nested object that Copy and Equals pass through CVerificationStrength's own methods.
        ''' </summary>
        Private myVerificationStrength As New CVerificationStrength           'サーバー証明書の信頼性の検証
        Property VerificationStrength() As CVerificationStrength
            Get
                Return myVerificationStrength
            End Get
            Set(ByVal Value As CVerificationStrength)
                myVerificationStrength = Value
            End Set
        End Property

        Private mySslTslPortNo As String                  'SSL/TSL ポート番号
        Property SslTslPortNo() As String
            Get
                Return mySslTslPortNo
            End Get
            Set(ByVal Value As String)
                mySslTslPortNo = Value
            End Set
        End Property

        Private myPasswordEnable As String                  '機能制限パスワード設定
        ''' <summary>
        ''' XmlIgnore keeps this property out of the XML, so a deserialized instance keeps the
        ''' constructor's "False". Copy and Equals still include it, so two instances can differ
        ''' only here.
        ''' </summary>
        <XmlIgnore()> Property PasswordEnable() As String
            Get
                Return myPasswordEnable
            End Get
            Set(ByVal Value As String)
                myPasswordEnable = Value
            End Set
        End Property

        ''' <summary>
        ''' Holds MdnResult_On or MdnResult_Off through IsMdnResult. The constructor starts it at
        ''' "On".
        ''' </summary>
        Private myMdnResult As String                  '配信結果通知返信メール
        Property MdnResult() As String
            Get
                Return myMdnResult
            End Get
            Set(ByVal Value As String)
                myMdnResult = Value
            End Set
        End Property

        ''' <summary>
        ''' Nested object copied and compared through CAutoReceiveCheck's own methods.
        ''' </summary>
        Private myAutoReceiveCheck As New CAutoReceiveCheck
        Property AutoReceiveCheck() As CAutoReceiveCheck
            Get
                Return myAutoReceiveCheck
            End Get
            Set(ByVal Value As CAutoReceiveCheck)
                myAutoReceiveCheck = Value
            End Set
        End Property

        ''' <summary>
        ''' Nested object copied and compared through CMailReceivePrint's own methods.
        ''' </summary>
        Private myMailReceivePrint As New CMailReceivePrint           'メール印刷設定
        Property MailReceivePrint() As CMailReceivePrint
            Get
                Return myMailReceivePrint
            End Get
            Set(ByVal Value As CMailReceivePrint)
                myMailReceivePrint = Value
            End Set
        End Property

        ''' <summary>
        ''' [生成]コンストラクタ
        ''' </summary>
        Public Sub New()
            ' Four Boolean-like fields (Enable, Apop, UserSslTsl, PasswordEnable) start as the
            ' text "False". The receive interval starts at "30" seconds, MdnResult starts at "On",
            ' and all three nested objects are created fresh.
            myEnable = False
            myServerType = ""
            myServerAddress = ""
            myPortNo = ""
            myUser = ""
            myPassword = ""
            myTimeOut = ReceiveMode_30sec
            myApop = False
            myUserSslTsl = False
            myVerificationStrength = New CVerificationStrength
            mySslTslPortNo = ""
            myPasswordEnable = False
            myMdnResult = MdnResult_On
            myAutoReceiveCheck = New CAutoReceiveCheck
            myMailReceivePrint = New CMailReceivePrint

        End Sub

        ''' <summary>
        ''' [複製]データコピーメソッド
        ''' </summary>
        Public Function Copy() As CMailReceive
            ' Copies eleven text fields directly and passes the three nested objects through their
            ' own Copy, including the XML-ignored PasswordEnable.
            Dim ret As New CMailReceive()

            With ret
                .Enable = Me.Enable
                .ServerType = Me.ServerType
                .ServerAddress = Me.ServerAddress
                .PortNo = Me.PortNo
                .User = Me.User
                .Password = Me.Password
                .TimeOut = Me.TimeOut
                .Apop = Me.Apop
                .UserSslTsl = Me.UserSslTsl
                .VerificationStrength = Me.VerificationStrength.Copy()
                .SslTslPortNo = Me.SslTslPortNo
                .PasswordEnable = Me.PasswordEnable
                .MdnResult = Me.MdnResult
                .AutoReceiveCheck = Me.AutoReceiveCheck.Copy()
                .MailReceivePrint = Me.MailReceivePrint.Copy()

            End With
            Return (ret)
        End Function

        ''' <summary>
        ''' [比較]データ比較メソッド
        ''' </summary>
        Public Function Equals(ByVal objInfo As CMailReceive) As Boolean
            ' Overload for CMailReceive, not an override of Object.Equals. objInfo and all of Me's
            ' string fields must be set. Fields are checked in declaration order, and the first
            ' mismatch returns False.
            With objInfo

                If Not Me.Enable.Equals(.Enable) Then
                    Return (False)
                End If
                If Not Me.ServerType.Equals(.ServerType) Then
                    Return (False)
                End If
                If Not Me.ServerAddress.Equals(.ServerAddress) Then
                    Return (False)
                End If
                If Not Me.PortNo.Equals(.PortNo) Then
                    Return (False)
                End If
                If Not Me.User.Equals(.User) Then
                    Return (False)
                End If
                ' Compared as exact ordinal text, so a password differing only in case makes the
                ' two instances unequal.
                If Not Me.Password.Equals(.Password) Then
                    Return (False)
                End If
                If Not Me.TimeOut.Equals(.TimeOut) Then
                    Return (False)
                End If
                If Not Me.Apop.Equals(.Apop) Then
                    Return (False)
                End If
                If Not Me.UserSslTsl.Equals(.UserSslTsl) Then
                    Return (False)
                End If
                If Not Me.VerificationStrength.Equals(.VerificationStrength) Then
                    Return (False)
                End If
                If Not Me.SslTslPortNo.Equals(.SslTslPortNo) Then
                    Return (False)
                End If
                If Not Me.PasswordEnable.Equals(.PasswordEnable) Then
                    Return (False)
                End If
                If Not Me.MdnResult.Equals(.MdnResult) Then
                    Return (False)
                End If
                If Not Me.AutoReceiveCheck.Equals(.AutoReceiveCheck) Then
                    Return (False)
                End If
                If Not Me.MailReceivePrint.Equals(.MailReceivePrint) Then
                    Return (False)
                End If
            End With
            Return (True)
        End Function

        ''' <summary>
        ''' メール受信[比較]ビット比較用メソッド
        ''' </summary>
        ''' <value>メール受信(bit)</value>
        ''' <returns>メール受信(boolean)</returns>
        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' CBool conversion of Enable. The stored text must be convertible, such as the
                ' "True" or "False" this setter writes.
                Return (myEnable)
            End Get
            Set(ByVal value As Boolean)
                myEnable = value
            End Set
        End Property

        ''' <summary>
        ''' SSL/TSL通信[比較]ビット比較用メソッド
        ''' </summary>
        ''' <value>SSL/TSL通信(bit)</value>
        ''' <returns>SSL/TSL通信(boolean)</returns>
        <XmlIgnore()> _
        Public Property IsUserSslTsl() As Boolean
            Get
                ' Same CBool rule for UserSslTsl. Text such as "On" would make this getter throw.
                Return (myUserSslTsl)
            End Get
            Set(ByVal value As Boolean)
                myUserSslTsl = value
            End Set
        End Property

        ''' <summary>
        ''' APOP暗号化[比較]ビット比較用メソッド
        ''' </summary>
        ''' <value>APOP暗号化(bit)</value>
        ''' <returns>APOP暗号化(boolean)</returns>
        <XmlIgnore()> _
        Public Property IsApop() As Boolean
            Get
                ' Same CBool rule for Apop.
                Return (myApop)
            End Get
            Set(ByVal value As Boolean)
                myApop = value
            End Set
        End Property

        ''' <summary>
        ''' 機能制限パスワード[比較]ビット比較用メソッド
        ''' </summary>
        ''' <value>機能制限パスワード設定(bit)</value>
        ''' <returns>機能制限パスワード設定(boolean)</returns>
        <XmlIgnore()> _
        Public Property IsPasswordEnable() As Boolean
            Get
                ' Same CBool rule for PasswordEnable. The value can be read and set here even
                ' though XmlSerializer ignores the text property.
                Return (myPasswordEnable)
            End Get
            Set(ByVal value As Boolean)
                myPasswordEnable = value
            End Set
        End Property

        ''' <summary>
        ''' 配信結果通知返信メール[比較]ビット比較用メソッド
        ''' </summary>
        ''' <value>配信結果通知返信メール設定(bit)</value>
        ''' <returns>配信結果通知返信メール設定(boolean)</returns>
        <XmlIgnore()> _
        Public Property IsMdnResult() As Boolean
            Get
                ' Only the exact text "On" reads as True. "Off", "True", "" and Nothing all read
                ' as False, since VB string comparison with = treats Nothing as "".
                If myMdnResult = MdnResult_On Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                ' Writes MdnResult_On or MdnResult_Off, so a later read returns the Boolean that
                ' was set.
                If value = True Then
                    myMdnResult = MdnResult_On
                Else
                    myMdnResult = MdnResult_Off
                End If
            End Set
        End Property

    End Class

    ''' <summary>
    ''' メール受信(SMTP) - SSL/TSL
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute(TypeName:="MailReceiveSmtp")> _
        Public Class CMailReceiveSmtp

        ''' <summary>SSL/TSL通信 > 無効</summary>
        Public Const SslType_Off As String = "Off"

        ''' <summary>SSL/TSL通信 > SSL/TSL専用</summary>
        Public Const SslType_SslOnly As String = "SslOnly"

        ''' <summary>SSL/TSL通信 > SSL/TSL優先</summary>
        Public Const SslType_SslBoth As String = "SslBoth"

        ''' <summary>
        ''' Text read by IsEnable, which treats only "Off" and "False" as disabled. The constructor
        ''' stores "False".
        ''' </summary>
        Private myEnable As String                  'メール受信
        Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property

        ''' <summary>
        ''' Meant to hold one of the three SslType_ texts. The constructor picks SslType_Off, and
        ''' nothing here rejects other text.
        ''' </summary>
        Private mySslType As String                  'SSL/TSL通信
        Property SslType() As String
            Get
                Return mySslType
            End Get
            Set(ByVal Value As String)
                mySslType = Value
            End Set
        End Property

        ''' <summary>
        ''' Port numbers are kept as text. The constructor fills this field and SslPortNo with fixed
        ''' numeric strings.
        ''' </summary>
        Private myPortNo As String                  'ポート番号
        Property PortNo() As String
            Get
                Return myPortNo
            End Get
            Set(ByVal Value As String)
                myPortNo = Value
            End Set
        End Property

        Private mySslPortNo As String                  'SSL/TSL ポート番号
        Property SslPortNo() As String
            Get
                Return mySslPortNo
            End Get
            Set(ByVal Value As String)
                mySslPortNo = Value
            End Set
        End Property

        Private myTimeOut As String                  'タイムアウト
        Property TimeOut() As String
            Get
                Return myTimeOut
            End Get
            Set(ByVal Value As String)
                myTimeOut = Value
            End Set
        End Property

        Private myMailReceiveSmtpAuthentication As New CMailReceiveSmtpAuthentication           '認証
        Property MailReceiveSmtpAuthentication() As CMailReceiveSmtpAuthentication
            Get
                Return myMailReceiveSmtpAuthentication
            End Get
            Set(ByVal Value As CMailReceiveSmtpAuthentication)
                myMailReceiveSmtpAuthentication = Value
            End Set
        End Property

        Private myDomainFilter As New CMailReceiveSmtpDomainFilter           'Domain-Filter
        Property DomainFilter() As CMailReceiveSmtpDomainFilter
            Get
                Return myDomainFilter
            End Get
            Set(ByVal Value As CMailReceiveSmtpDomainFilter)
                myDomainFilter = Value
            End Set
        End Property

        ''' <summary>
        ''' Text read by IsDsnResult, which treats only "Off" as False. The constructor starts it at
        ''' "On".
        ''' </summary>
        Private myDsnResult As String                  'DSN結果
        Property DsnResult() As String
            Get
                Return myDsnResult
            End Get
            Set(ByVal Value As String)
                myDsnResult = Value
            End Set
        End Property

        ''' <summary>
        ''' Connection limit kept as text. The constructor starts it at "1".
        ''' </summary>
        Private myMaxConnectCount As String                  '最大接続数
        Property MaxConnectCount() As String
            Get
                Return myMaxConnectCount
            End Get
            Set(ByVal Value As String)
                myMaxConnectCount = Value
            End Set
        End Property

        ''' <summary>
        ''' [生成]コンストラクタ
        ''' </summary>
        Public Sub New()
            ' Implicit conversion stores the text "False", which IsEnable reads as disabled even
            ' though the setter itself never writes "False".
            myEnable = False
            mySslType = SslType_Off
            myPortNo = "25"
            mySslPortNo = "465"
            myTimeOut = "300"
            myMailReceiveSmtpAuthentication = New CMailReceiveSmtpAuthentication
            myDomainFilter = New CMailReceiveSmtpDomainFilter
            myDsnResult = "On"
            myMaxConnectCount = "1"
        End Sub

        ''' <summary>
        ''' [複製]データコピーメソッド
        ''' </summary>
        Public Function Copy() As CMailReceiveSmtp
            ' Copies the seven text fields directly and passes the authentication and domain
            ' filter objects through their own Copy.
            Dim ret As New CMailReceiveSmtp()

            With ret
                .Enable = Me.Enable
                .SslType = Me.SslType
                .PortNo = Me.PortNo
                .SslPortNo = Me.SslPortNo
                .TimeOut = Me.TimeOut
                .MailReceiveSmtpAuthentication = Me.MailReceiveSmtpAuthentication.Copy()
                .DomainFilter = Me.DomainFilter.Copy()
                .DsnResult = Me.DsnResult
                .MaxConnectCount = Me.MaxConnectCount

            End With
            Return (ret)
        End Function

        ''' <summary>
        ''' [比較]データ比較メソッド
        ''' </summary>
        Public Function Equals(ByVal objInfo As CMailReceiveSmtp) As Boolean
            ' Overload for CMailReceiveSmtp, not an override of Object.Equals. objInfo and Me's
            ' strings must be set. The comparison is ordinal text, so Enable "False" and "Off"
            ' count as different here even though IsEnable reads both as disabled.
            With objInfo

                If Not Me.Enable.Equals(.Enable) Then
                    Return (False)
                End If
                If Not Me.SslType.Equals(.SslType) Then
                    Return (False)
                End If
                If Not Me.PortNo.Equals(.PortNo) Then
                    Return (False)
                End If
                If Not Me.SslPortNo.Equals(.SslPortNo) Then
                    Return (False)
                End If
                If Not Me.TimeOut.Equals(.TimeOut) Then
                    Return (False)
                End If
                If Not Me.MailReceiveSmtpAuthentication.Equals(.MailReceiveSmtpAuthentication) Then
                    Return (False)
                End If
                If Not Me.DomainFilter.Equals(.DomainFilter) Then
                    Return (False)
                End If
                If Not Me.DsnResult.Equals(.DsnResult) Then
                    Return (False)
                End If
                If Not Me.MaxConnectCount.Equals(.MaxConnectCount) Then
                    Return (False)
                End If

            End With
            Return (True)
        End Function

        ''' <summary>
        ''' メール設定[比較]ビット比較用メソッド
        ''' </summary>
        ''' <value>メール設定(bit)</value>
        ''' <returns>メール設定(boolean)</returns>
        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' Only the exact texts "Off" and "False" read as disabled; any other text reads as
                ' enabled. The test reuses SslType_Off, so changing that constant's value also
                ' changes how Enable is read.
                If myEnable = SslType_Off OrElse myEnable = "False" Then
                    Return False
                Else
                    Return True
                End If
            End Get
            Set(ByVal value As Boolean)
                If value = True Then
                    ' Writes "On" and SslType_Off rather than "True" and "False". After any set,
                    ' Enable holds "On" or "Off".
                    myEnable = "On"
                Else
                    myEnable = SslType_Off
                End If
            End Set
        End Property

        ''' <summary>
        ''' DSN結果[比較]ビット比較用メソッド
        ''' </summary>
        ''' <value>DSN結果設定(bit)</value>
        ''' <returns>DSN結果設定(boolean)</returns>
        <XmlIgnore()> _
        Public Property IsDsnResult() As Boolean
            Get
                ' Unlike IsEnable, only the exact text "Off" reads as False here. "False", "" and
                ' any other text read as True. For example, a DsnResult of "False" makes
                ' IsDsnResult return True.
                If myDsnResult = SslType_Off Then
                    Return False
                Else
                    Return True
                End If
            End Get
            Set(ByVal value As Boolean)
                ' Writes "On" or SslType_Off, the two values the getter maps back to True and
                ' False.
                If value = True Then
                    myDsnResult = "On"
                Else
                    myDsnResult = SslType_Off
                End If
            End Set
        End Property

    End Class

End Namespace
