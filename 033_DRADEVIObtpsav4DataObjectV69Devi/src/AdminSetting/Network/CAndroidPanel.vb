' Holds the Android application panel settings for XmlSerializer under the type name AndroidPanel,
' as nine strings and two nested link objects. The public constants list the texts each setting is
' expected to carry, and the field initializers pick one of them as the default for a new
' instance. Copy builds a new instance by assigning every property and asking the two nested
' objects for their own copies. Equals compares the same eleven values in the same order and stops
' at the first difference. Neither method checks for Nothing, so both need the nested objects set,
' and Equals also needs the argument and Me's strings.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminSetting.Network.Parameter

Namespace AdminSetting.Network
    ''' <summary>
    ''' Android Application
    ''' </summary>
    <XmlType("AndroidPanel")> _
    Public Class CAndroidPanel
        ''' <summary>
        ''' 表示方法（Speed）
        ''' </summary>
        Public Const DisplayMethod_Speed As String = "Speed"
        ''' <summary>
        ''' 表示方法（Standard）
        ''' </summary>
        Public Const DisplayMethod_Standard As String = "Standard"
        ''' <summary>
        ''' 表示方法（Quality）
        ''' </summary>
        Public Const DisplayMethod_Quality As String = "Quality"
        ''' <summary>
        ''' 接続許可（On）
        ''' </summary>
        Public Const AllowConnection_On As String = "On"
        ''' <summary>
        ''' 接続許可（Off）
        ''' </summary>
        Public Const AllowConnection_Off As String = "Off"
        ''' <summary>
        ''' 接続許可（Unidentified）
        ''' </summary>
        Public Const AllowConnection_Unindentified As String = "Unidentified"
        ''' <summary>
        ''' 継続操作確認画面（On）
        ''' </summary>
        Public Const ContinuedOperationCheckDisplay_On As String = "On"
        ''' <summary>
        ''' 継続操作確認画面（Off）
        ''' </summary>
        Public Const ContinuedOperationCheckDisplay_Off As String = "Off"
        ''' <summary>
        ''' 継続操作確認画面（Unidentified）
        ''' </summary>
        Public Const ContinuedOperationCheckDisplay_Unindentified As String = "Unidentified"
        ''' <summary>
        ''' リモートキーボード（On）
        ''' </summary>
        Public Const RemoteKeyboard_On As String = "On"
        ''' <summary>
        ''' リモートキーボード（Off）
        ''' </summary>
        Public Const RemoteKeyboard_Off As String = "Off"
        ''' <summary>
        ''' 接続確認画面（On）
        ''' </summary>
        Public Const ConnectConfirmationScreen_On As String = "On"
        ''' <summary>
        ''' 接続確認画面（Off）
        ''' </summary>
        Public Const ConnectConfirmationScreen_Off As String = "Off"
        ''' <summary>
        ''' アドレス帳連携機能（On）
        ''' </summary>
        Public Const AddressBookCollaboration_On As String = "On"
        ''' <summary>
        ''' アドレス帳連携機能（Off）
        ''' </summary>
        Public Const AddressBookCollaboration_Off As String = "Off"
        ''' <summary>
        ''' Scan to Android（On）
        ''' </summary>
        Public Const ScanToAndroid_On As String = "On"
        ''' <summary>
        ''' Scan to Android（Off）
        ''' </summary>
        Public Const ScanToAndroid_Off As String = "Off"
        ''' <summary>
        ''' Android Application起動時に表示する初期メニュー（Remote Access Mode）
        ''' </summary>
        Public Const PreferredBootMode_RemoteAccessMode As String = "RemoteAccessMode"
        ''' <summary>
        ''' Android Application起動時に表示する初期メニュー（Remote Keyboard Operation Mode）
        ''' </summary>
        Public Const PreferredBootMode_RemoteKeyboardOperationMode As String = "RemoteKeyboardOperationMode"
        ''' <summary>
        ''' Android Application起動時に表示する初期メニュー（Address Book Linked Mode）
        ''' </summary>
        Public Const PreferredBootMode_AddressBookLinkedMode As String = "AddressBookLinkedMode"
        ''' <summary>
        ''' キーボード連携機能の連携はNFCタッチ時のみを許可（NFCのみ許可）
        ''' </summary>
        Public Const KeyboardLinkNfcRestriction_NfcOnly As String = "NfcOnly"
        ''' <summary>
        ''' キーボード連携機能の連携はNFCタッチ時のみを許可（制限なし）
        ''' </summary>
        Public Const KeyboardLinkNfcRestriction_NoRestriction As String = "NoRestriction"
        ''' <summary>
        ''' アドレス帳の連携はNFCタッチ時のみを許可（NFCのみ許可）
        ''' </summary>
        Public Const AddressLinkNfcRestriction_NfcOnly As String = "NfcOnly"
        ''' <summary>
        ''' アドレス帳の連携はNFCタッチ時のみを許可（制限なし）
        ''' </summary>
        Public Const AddressLinkNfcRestriction_NoRestriction As String = "NoRestriction"

        ''' <summary>
        ''' Defaults come from the constants above. XmlSerializer starts from a new instance and
        ''' sets only the elements it finds, so a setting missing from the XML keeps its default
        ''' here rather than becoming Nothing.
        ''' </summary>
        Private myDisplayMethod As String = DisplayMethod_Speed
        ''' <summary>
        ''' ConnectionTimeout is kept as text, not a number, so it is copied and compared as a
        ''' string: "1" and "01" count as different values in Equals.
        ''' </summary>
        Private myConnectionTimeout As String = "1"
        Private myAllowConnection As String = AllowConnection_On
        Private myContinuedOperationCheckDisplay As String = ContinuedOperationCheckDisplay_On
        Private myRemoteKeyboard As String = RemoteKeyboard_On
        ''' <summary>
        ''' AllowConnection, ContinuedOperationCheckDisplay and RemoteKeyboard start On. The
        ''' confirmation screen, the address book link and Scan to Android start Off.
        ''' </summary>
        Private myConnectConfirmationScreen As String = ConnectConfirmationScreen_Off
        Private myAddressBookCollaboration As String = AddressBookCollaboration_Off
        Private myScanToAndroid As String = ScanToAndroid_Off
        Private myPreferredBootMode As String = PreferredBootMode_RemoteAccessMode
        ''' <summary>
        ''' The nested link objects are created at construction so Copy and Equals can call into
        ''' them without a null check. Assigning Nothing through KeyboardLink or AddressLink makes
        ''' both methods throw.
        ''' </summary>
        Private myKeyboardLink As New CKeyboardLink
        Private myAddressLink As New CAddressLink


        ''' <summary>
        ''' 表示方法
        ''' </summary>
        Public Property DisplayMethod() As String
            Get
                Return Me.myDisplayMethod
            End Get
            Set(ByVal value As String)
                ' The setters store whatever text they get, and this class does not hold
                ' DisplayMethod to the three DisplayMethod_ constants. The same holds for every
                ' other string property here.
                Me.myDisplayMethod = value
            End Set
        End Property


        ''' <summary>
        ''' 接続タイムアウト
        ''' </summary>
        Public Property ConnectionTimeout() As String
            Get
                Return Me.myConnectionTimeout
            End Get
            Set(ByVal value As String)
                Me.myConnectionTimeout = value
            End Set
        End Property


        ''' <summary>
        ''' 接続許可
        ''' </summary>
        Public Property AllowConnection() As String
            Get
                Return Me.myAllowConnection
            End Get
            Set(ByVal value As String)
                Me.myAllowConnection = value
            End Set
        End Property


        ''' <summary>
        ''' 継続操作確認画面
        ''' </summary>
        Public Property ContinuedOperationCheckDisplay() As String
            Get
                Return Me.myContinuedOperationCheckDisplay
            End Get
            Set(ByVal value As String)
                Me.myContinuedOperationCheckDisplay = value
            End Set
        End Property


        ''' <summary>
        ''' リモートキーボード
        ''' </summary>
        Public Property RemoteKeyboard() As String
            Get
                Return Me.myRemoteKeyboard
            End Get
            Set(ByVal value As String)
                Me.myRemoteKeyboard = value
            End Set
        End Property


        ''' <summary>
        ''' 接続確認画面
        ''' </summary>
        Public Property ConnectConfirmationScreen() As String
            Get
                Return Me.myConnectConfirmationScreen
            End Get
            Set(ByVal value As String)
                Me.myConnectConfirmationScreen = value
            End Set
        End Property


        ''' <summary>
        ''' アドレス帳連携機能
        ''' </summary>
        Public Property AddressBookCollaboration() As String
            Get
                Return Me.myAddressBookCollaboration
            End Get
            Set(ByVal value As String)
                Me.myAddressBookCollaboration = value
            End Set
        End Property


        ''' <summary>
        ''' Scan to Android
        ''' </summary>
        Public Property ScanToAndroid() As String
            Get
                Return Me.myScanToAndroid
            End Get
            Set(ByVal value As String)
                Me.myScanToAndroid = value
            End Set
        End Property


        ''' <summary>
        ''' Android Application起動時に表示する初期メニュー
        ''' </summary>
        Public Property PreferredBootMode() As String
            Get
                Return Me.myPreferredBootMode
            End Get
            Set(ByVal value As String)
                Me.myPreferredBootMode = value
            End Set
        End Property


        ''' <summary>
        ''' キーボード連携機能項目
        ''' </summary>
        Public Property KeyboardLink() As CKeyboardLink
            Get
                Return Me.myKeyboardLink
            End Get
            Set(ByVal value As CKeyboardLink)
                ' Assigning a new object swaps the reference. A caller still holding the previous
                ' instance will not see later changes made through this panel.
                Me.myKeyboardLink = value
            End Set
        End Property


        ''' <summary>
        ''' アドレス帳連携機能項目
        ''' </summary>
        Public Property AddressLink() As CAddressLink
            Get
                Return Me.myAddressLink
            End Get
            Set(ByVal value As CAddressLink)
                Me.myAddressLink = value
            End Set
        End Property


        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()

        End Sub


        ''' <summary>
        ''' データコピー.
        ''' </summary>
        ''' <returns>コピーしたインスタンス</returns>
        Public Function Copy() As CAndroidPanel
            ' Strings are immutable in .NET, so the nine string properties can share their
            ' instances. A later assignment on either object replaces its own reference and never
            ' alters the other object.
            Dim mySample As New CAndroidPanel
            With mySample
                .DisplayMethod = Me.DisplayMethod
                .ConnectionTimeout = Me.ConnectionTimeout
                .AllowConnection = Me.AllowConnection
                .ContinuedOperationCheckDisplay = Me.ContinuedOperationCheckDisplay
                .RemoteKeyboard = Me.RemoteKeyboard
                .ConnectConfirmationScreen = Me.ConnectConfirmationScreen
                .AddressBookCollaboration = Me.AddressBookCollaboration
                .ScanToAndroid = Me.ScanToAndroid
                .PreferredBootMode = Me.PreferredBootMode
                ' The nested objects go through their own Copy instead of taking Me's reference,
                ' so the copy does not hold the same KeyboardLink or AddressLink reference as the
                ' original.
                .KeyboardLink = Me.KeyboardLink.Copy()
                .AddressLink = Me.AddressLink.Copy()
            End With
            Return mySample
        End Function


        ''' <summary>
        ''' 等価判定
        ''' </summary>
        ''' <param name="objInfo">比較するデータクラス</param>
        ''' <returns>True:等しい False:等しくない</returns>
        Public Overloads Function Equals(ByVal objInfo As CAndroidPanel) As Boolean
            ' This Overloads method adds an overload and does not override Object.Equals. It is
            ' chosen only when the argument is typed CAndroidPanel, and an Object-typed argument
            ' still gets reference equality. objInfo must not be Nothing, because the With block
            ' reads its members directly.
            With objInfo
                ' String.Equals is ordinal and case-sensitive, so a panel with DisplayMethod
                ' "speed" is not equal to one with "Speed". The call is made on Me's value, so
                ' that value must not be Nothing, while a Nothing on objInfo's side just gives
                ' False.
                If Not Me.DisplayMethod.Equals(.DisplayMethod) Then
                    Return False
                End If

                If Not Me.ConnectionTimeout.Equals(.ConnectionTimeout) Then
                    Return False
                End If

                If Not Me.AllowConnection.Equals(.AllowConnection) Then
                    Return False
                End If

                If Not Me.ContinuedOperationCheckDisplay.Equals(.ContinuedOperationCheckDisplay) Then
                    Return False
                End If

                If Not Me.RemoteKeyboard.Equals(.RemoteKeyboard) Then
                    Return False
                End If

                If Not Me.ConnectConfirmationScreen.Equals(.ConnectConfirmationScreen) Then
                    Return False
                End If

                If Not Me.AddressBookCollaboration.Equals(.AddressBookCollaboration) Then
                    Return False
                End If

                If Not Me.ScanToAndroid.Equals(.ScanToAndroid) Then
                    Return False
                End If

                If Not Me.PreferredBootMode.Equals(.PreferredBootMode) Then
                    Return False
                End If

                ' The nested checks come last. A panel whose nine strings all match but whose
                ' KeyboardLink differs still returns False here.
                If Not Me.KeyboardLink.Equals(.KeyboardLink) Then
                    Return False
                End If

                If Not Me.AddressLink.Equals(.AddressLink) Then
                    Return False
                End If
            End With
            ' Reached only when all eleven checks passed.
            Return True
        End Function

    End Class
End Namespace
