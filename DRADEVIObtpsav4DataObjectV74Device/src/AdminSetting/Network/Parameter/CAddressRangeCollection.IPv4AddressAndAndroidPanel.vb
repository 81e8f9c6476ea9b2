' Defines two settings holders that can be serialized to XML: a start/end IPv4 address pair and
' the remote-panel connection options. The pair keeps both ends as unparsed strings. It offers
' in-place clearing, a method that returns a fresh blank instance, and a hyphen-joined display
' string. The panel class stores its options as strings named by its constants, gives every option
' a fixed default in its constructor, and owns two nested link objects. Both classes build copies
' member by member and compare members in order through a typed Equals overload that stops at the
' first mismatch.
Namespace AdminSetting.Network.Parameter
''' -----------------------------------------------------------------------------
''' Class    : Device.AdminSetting.Network.Parameter.CIPv4Address
''' 
''' -----------------------------------------------------------------------------
''' <summary>
''' IP/MAC Addressクラス
''' </summary>
''' <remarks>
''' </remarks>
<System.Xml.Serialization.XmlType(TypeName:="IPv4Address")> _
Public Class CIPv4Address
    ''' <summary>
    ''' Both ends are kept as plain text. Nothing in this class checks that either is a valid IPv4
    ''' address or that the end is not below the start.
    ''' </summary>
    Private myEndAddress As String
    Public Property EndAddress() As String
        Get
            Return Me.myEndAddress
        End Get
        Set(ByVal Value As String)
            Me.myEndAddress = Value
        End Set
    End Property

    Private myStartAddress As String
    Public Property StartAddress() As String
        Get
            Return Me.myStartAddress
        End Get
        Set(ByVal value As String)
            Me.myStartAddress = value
        End Set
    End Property

    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()
        ' The ends start as empty strings rather than Nothing, so Equals and GetAddresss can call
        ' methods on them for a newly constructed instance.
        Me.myEndAddress = ""
        Me.myStartAddress = ""
    End Sub

    ''' <summary>
    ''' インスタンスの複製を作成します
    ''' </summary>
    ''' <returns>複製されたインスタンス</returns>
    ''' <remarks>
    ''' インスタンスの複製を作成します。
    ''' </remarks>
    Public Function Copy() As CIPv4Address
        ' Copying the two string references yields an independent copy, since strings are
        ' immutable.
        Dim aIpv4address As New CIPv4Address

        aIpv4address.EndAddress = Me.EndAddress
        aIpv4address.StartAddress = Me.StartAddress

        Return aIpv4address
    End Function

    ''' <summary>
    ''' インスタンスの内容が等しいかどうか調べる
    ''' </summary>
    ''' <param name="objInfo">このクラスのインスタンス</param>
    ''' <returns>等しい場合：True; 等しくない場合：False</returns>
    ''' <remarks>
    ''' インスタンスの内容が等しいかどうか調べる
    ''' </remarks>
    Public Overloads Function Equals(ByVal objInfo As CIPv4Address) As Boolean
        ' objInfo must not be Nothing. The ends are compared with ordinal, case-sensitive
        ' String.Equals, EndAddress first, so texts differing only in leading zeros, spacing or
        ' case count as different.
        With objInfo
            If Not Me.EndAddress.Equals(.EndAddress) Then
                Return False
            ElseIf Not Me.StartAddress.Equals(.StartAddress) Then
                Return False
            Else
                Return True
            End If
        End With
    End Function

    ''' <summary>
    ''' エラーであるか調べる
    ''' </summary>
    ''' <returns>エラーである場合：True; それ以外:False</returns>
    ''' <remarks>
    ''' エラーであるか調べる
    ''' </remarks>
    Public Function IsError() As Boolean
        ' Always returns False, because the pair holds no edit state that could mark an error.
        Return False
    End Function

    ''' <summary>
    ''' データを削除する
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub ClearData()
        ' Clears this same instance. SetDefault is different: it leaves this instance alone and
        ' returns a new blank one.
        Me.EndAddress = ""
        Me.StartAddress = ""
    End Sub

    ''' <summary>
    ''' デフォルト状態のデータを返す
    ''' </summary>
    ''' <returns>デフォルト状態のデータ</returns>
    ''' <remarks></remarks>
    Public Function SetDefault() As CIPv4Address
        ' Does not modify Me, so callers must assign the returned object, as
        ' CAddressRange.SetDefault does with its own IPv4 field.
        Dim addr As New CIPv4Address
        addr.EndAddress = ""
        addr.StartAddress = ""
        Return addr
    End Function


    ''' <summary>
    ''' アドレスを取得する
    ''' </summary>
    ''' <returns>アドレスを取得</returns>
    Public Function GetAddresss() As String
        ' Joins the ends with one hyphen: start "S" and end "E" give "S-E", and two empty ends
        ' give "-". An end that is Nothing makes ToString throw NullReferenceException.
        Return Me.StartAddress.ToString + "-" + Me.EndAddress.ToString
    End Function
End Class
End Namespace

Namespace AdminSetting.Network
''' <summary>
''' [406][For PaperStream] リモートクライアントの表示
''' Androidパネルクラス
''' </summary>
<Xml.Serialization.XmlType(TypeName:="AndroidPanel")> _
Public Class CAndroidPanel
    ''' <summary>
    ''' No setter below checks values against these constants, so any assigned string is kept,
    ''' copied and compared exactly as given.
    ''' </summary>
    Public Const DisplayMethod_Speed As String = "Speed"
    Public Const DisplayMethod_Standard As String = "Standard"
    Public Const DisplayMethod_Quality As String = "Quality"
    Public Const AllowConnection_On As String = "On"
    Public Const AllowConnection_Off As String = "Off"
    ''' <summary>
    ''' AllowConnection and ContinuedOperationCheckDisplay each have a third value, "Unidentified",
    ''' besides "On" and "Off", so neither is a simple two-state switch.
    ''' </summary>
    Public Const AllowConnection_Unindentified As String = "Unidentified"
    Public Const ContinuedOperationCheckDisplay_On As String = "On"
    Public Const ContinuedOperationCheckDisplay_Off As String = "Off"
    Public Const ContinuedOperationCheckDisplay_Unindentified As String = "Unidentified"
    Public Const RemoteKeyboard_On As String = "On"
    Public Const RemoteKeyboard_Off As String = "Off"
    Public Const ConnectConfirmationScreen_On As String = "On"
    Public Const ConnectConfirmationScreen_Off As String = "Off"
    ''' <summary>[Step2][Multistate_RemoteUserCollaboration]</summary>
    Public Const AddressBookCollaboration_On As String = "On"
    ''' <summary>[Step2][Multistate_RemoteUserCollaboration]</summary>
    Public Const AddressBookCollaboration_Off As String = "Off"
    Public Const ScanToAndroid_On As String = "On"
    Public Const ScanToAndroid_Off As String = "Off"
    ''' <summary>
    ''' [POP][File Sort]
    ''' PreferredBootModeの定義：RemoteAccessMode
    ''' </summary>
    Public Const PreferredBootMode_RemoteAccessMode As String = "RemoteAccessMode"
    ''' <summary>
    ''' [POP][File Sort]
    ''' PreferredBootModeの定義：RemoteKeyboardOperationMode
    ''' </summary>
    Public Const PreferredBootMode_RemoteKeyboardOperationMode As String = "RemoteKeyboardOperationMode"
    ''' <summary>
    ''' [Step2][Multistate_RemoteUserCollaboration]
    ''' PreferredBootModeの定義：AddressBookLinkedMode
    ''' </summary>
    Public Const PreferredBootMode_AddressBookLinkedMode As String = "AddressBookLinkedMode"
    ''' <summary>
    ''' The keyboard-link and address-link NFC restriction constants use the same two strings,
    ''' "NfcOnly" and "NoRestriction".
    ''' </summary>
    Public Const KeyboardLinkNfcRestriction_NfcOnly As String = "NfcOnly"
    Public Const KeyboardLinkNfcRestriction_NoRestriction As String = "NoRestriction"
    Public Const AddressLinkNfcRestriction_NfcOnly As String = "NfcOnly"
    Public Const AddressLinkNfcRestriction_NoRestriction As String = "NoRestriction"

    ''' <summary>[406][For PaperStream] リモートクライアントの表示</summary>
    Private myDisplayMethod As String
    Public Property DisplayMethod() As String
        Get
            Return Me.myDisplayMethod
        End Get
        Set(ByVal Value As String)
            Me.myDisplayMethod = Value
        End Set
    End Property

    Private myConnectionTimeout As String
    ''' <summary>
    ''' The timeout is stored as text starting at "1". Equals compares it as a string, so "1" and
    ''' "01" differ.
    ''' </summary>
    Public Property ConnectionTimeout() As String
        Get
            Return Me.myConnectionTimeout
        End Get
        Set(ByVal Value As String)
            Me.myConnectionTimeout = Value
        End Set
    End Property

    Private myAllowConnection As String
    Public Property AllowConnection() As String
        Get
            Return Me.myAllowConnection
        End Get
        Set(ByVal Value As String)
            Me.myAllowConnection = Value
        End Set
    End Property

    Private myContinuedOperationCheckDisplay As String
    Public Property ContinuedOperationCheckDisplay() As String
        Get
            Return Me.myContinuedOperationCheckDisplay
        End Get
        Set(ByVal Value As String)
            Me.myContinuedOperationCheckDisplay = Value
        End Set
    End Property

    Private myRemoteKeyboard As String
    Public Property RemoteKeyboard() As String
        Get
            Return Me.myRemoteKeyboard
        End Get
        Set(ByVal Value As String)
            Me.myRemoteKeyboard = Value
        End Set
    End Property

    Private myConnectConfirmationScreen As String
    Public Property ConnectConfirmationScreen() As String
        Get
            Return Me.myConnectConfirmationScreen
        End Get
        Set(ByVal Value As String)
            Me.myConnectConfirmationScreen = Value
        End Set
    End Property

    ''' <summary>[Step2][Multistate_RemoteUserCollaboration]</summary>
    Private myAddressBookCollaboration As String
    ''' <summary>[Step2][Multistate_RemoteUserCollaboration]</summary>
    Public Property AddressBookCollaboration() As String
        Get
            Return Me.myAddressBookCollaboration
        End Get
        Set(ByVal Value As String)
            Me.myAddressBookCollaboration = Value
        End Set
    End Property

    Private myScanToAndroid As String
    Public Property ScanToAndroid() As String
        Get
            Return Me.myScanToAndroid
        End Get
        Set(ByVal Value As String)
            Me.myScanToAndroid = Value
        End Set
    End Property

    ''' <summary>
    ''' [POP][File Sort]
    ''' 好きな画面で起動定義
    ''' </summary>
    Private myPreferredBootMode As String
    ''' <summary>
    ''' [POP][File Sort]
    ''' 好きな画面で起動プロパティ
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property PreferredBootMode() As String
        Get
            Return Me.myPreferredBootMode
        End Get
        Set(ByVal value As String)
            Me.myPreferredBootMode = value
        End Set
    End Property

    ''' <summary>[NFC Touch][Step2][Keyboard Link]</summary>
    Private myKeyboardLink As Parameter.CKeyboardLink
    ''' <summary>
    ''' The two link properties hold objects rather than strings. Copy and Equals call their own
    ''' Copy and Equals, so a Nothing value assigned here makes both calls throw
    ''' NullReferenceException.
    ''' </summary>
    Public Property KeyboardLink() As Parameter.CKeyboardLink
        Get
            Return Me.myKeyboardLink
        End Get
        Set(ByVal Value As Parameter.CKeyboardLink)
            Me.myKeyboardLink = Value
        End Set
    End Property

    ''' <summary>
    ''' [NFC Touch][Step2][AddressBook Link]
    ''' アドレス帳連携(CAddressLink)
    ''' </summary>
    Private myAddressLink As Parameter.CAddressLink
    ''' <summary>
    ''' [NFC Touch][Step2][AddressBook Link]
    ''' アドレス帳連携プロパティ
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property AddressLink() As Parameter.CAddressLink
        Get
            Return Me.myAddressLink
        End Get
        Set(ByVal Value As Parameter.CAddressLink)
            Me.myAddressLink = Value
        End Set
    End Property

    ''' <summary>
    ''' XmlSerializer creates instances here, so options missing from the XML keep these defaults:
    ''' Speed display, timeout "1", connection allowed, continued-operation check and remote
    ''' keyboard on. Confirmation screen, address-book collaboration and scan-to-Android are off,
    ''' the boot mode is RemoteAccessMode, and both link objects are new.
    ''' </summary>
    Public Sub New()
        Me.myDisplayMethod = DisplayMethod_Speed
        Me.myConnectionTimeout = "1"
        Me.myAllowConnection = AllowConnection_On
        Me.myContinuedOperationCheckDisplay = ContinuedOperationCheckDisplay_On
        Me.myRemoteKeyboard = RemoteKeyboard_On
        Me.myConnectConfirmationScreen = ConnectConfirmationScreen_Off
        Me.myAddressBookCollaboration = AddressBookCollaboration_Off
        Me.myScanToAndroid = ScanToAndroid_Off
        Me.myPreferredBootMode = PreferredBootMode_RemoteAccessMode
        Me.myKeyboardLink = New Parameter.CKeyboardLink()
        Me.myAddressLink = New Parameter.CAddressLink()
    End Sub

    ''' <summary>
    ''' インスタンスの複製を作成します
    ''' </summary>
    ''' <returns>複製されたインスタンス</returns>
    ''' <remarks></remarks>
    Public Function Copy() As CAndroidPanel
        Dim obj As New CAndroidPanel

        ' The nine string options are copied by reference, which is enough for immutable strings.
        ' The two link objects are replaced by the results of their own Copy methods.
        obj.DisplayMethod = Me.DisplayMethod
        obj.ConnectionTimeout = Me.ConnectionTimeout
        obj.AllowConnection = Me.AllowConnection
        obj.ContinuedOperationCheckDisplay = Me.ContinuedOperationCheckDisplay
        obj.RemoteKeyboard = Me.RemoteKeyboard
        obj.ConnectConfirmationScreen = Me.ConnectConfirmationScreen
        '[Step2][Multistate_RemoteUserCollaboration]
        obj.AddressBookCollaboration = Me.AddressBookCollaboration
        obj.ScanToAndroid = Me.ScanToAndroid
        obj.PreferredBootMode = Me.PreferredBootMode
        '[NFC Touch][Step2][Keyboard Link]
        obj.KeyboardLink = Me.KeyboardLink.Copy()
        '[NFC Touch][Step2][AddressBook Link]
        obj.AddressLink = Me.AddressLink.Copy()

        Return obj
    End Function

    ''' <summary>
    ''' インスタンスの内容が等しいかどうか調べる
    ''' </summary>
    ''' <param name="objInfo">このクラスのインスタンス</param>
    ''' <returns>等しい場合：True; 等しくない場合：False</returns>
    ''' <remarks></remarks>
    Public Overloads Function Equals(ByVal objInfo As CAndroidPanel) As Boolean
        ' Compares the nine strings with ordinal, case-sensitive String.Equals, then the two link
        ' objects, and returns False at the first difference. objInfo and every member of this
        ' instance must be non-Nothing, or the call throws NullReferenceException.
        With objInfo
            If Not Me.DisplayMethod.Equals(.DisplayMethod) Then
                Return False
            ElseIf Not Me.ConnectionTimeout.Equals(.ConnectionTimeout) Then
                Return False
            ElseIf Not Me.AllowConnection.Equals(.AllowConnection) Then
                Return False
            ElseIf Not Me.ContinuedOperationCheckDisplay.Equals(.ContinuedOperationCheckDisplay) Then
                Return False
            ElseIf Not Me.RemoteKeyboard.Equals(.RemoteKeyboard) Then
                Return False
            ElseIf Not Me.ConnectConfirmationScreen.Equals(.ConnectConfirmationScreen) Then
                Return False
            ElseIf Not Me.AddressBookCollaboration.Equals(.AddressBookCollaboration) Then
                '[Step2][Multistate_RemoteUserCollaboration]
                Return False
            ElseIf Not Me.ScanToAndroid.Equals(.ScanToAndroid) Then
                Return False
            ElseIf Not Me.PreferredBootMode.Equals(.PreferredBootMode) Then
                Return False
            ElseIf Not Me.KeyboardLink.Equals(.KeyboardLink) Then
                '[NFC Touch][Step2][Keyboard Link]
                Return False
            ElseIf Not Me.AddressLink.Equals(.AddressLink) Then
                '[NFC Touch][Step2][AddressBook Link]
                Return False
            Else
                ' Reached only after all eleven members have matched.
                Return True
            End If
        End With
    End Function

End Class

End Namespace
