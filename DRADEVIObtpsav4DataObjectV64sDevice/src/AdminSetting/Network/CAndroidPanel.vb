' Holds the Android panel settings of a device's network administration data as string values plus
' two nested link-setting objects, under the XML type name AndroidPanel for XmlSerializer. Each
' private field starts at a default from its initializer, and the public read/write properties
' expose the fields so that serialization and callers can read and replace them. Copy builds a
' fresh instance and overwrites all eleven values, handing the two nested objects to their own
' Copy methods. Equals compares the same eleven values in declaration order and stops at the first
' difference.
Option Explicit On 

Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV64s.Device.AdminSetting.Network.Parameter

Namespace AdminSetting.Network

    ''' <summary>
    ''' Android Panel設定情報
    ''' </summary>
    <XmlType(TypeName:="AndroidPanel")> _
    Public Class CAndroidPanel

        ''' <summary>
        ''' 機能メニュー画面表示方法
        ''' </summary>
        Private myDisplayMethod As String = DisplayMethod_Speed
        ''' <summary>
        ''' 接続タイムアウト時間[min]
        ''' </summary>
        Private myConnectionTimeout As String = "1"
        ''' <summary>
        ''' 接続を許可
        ''' </summary>
        Private myAllowConnection As String = "On"
        ''' <summary>
        ''' 継続操作確認画面表示
        ''' </summary>
        Private myContinuedOperationCheckDisplay As String = "On"
        ''' <summary>
        ''' リモートキーボード機能
        ''' </summary>
        Private myRemoteKeyboard As String = "On"
        ''' <summary>
        ''' 接続確認画面表示(モバイルパスワード認証機能有効時)
        ''' </summary>
        Private myConnectConfirmationScreen As String = "Off"
        ''' <summary>
        ''' アドレス帳連携機能
        ''' </summary>
        Private myAddressBookCollaboration As String = "Off"
        ''' <summary>
        ''' Scan to Androidサービスメニュー
        ''' </summary>
        Private myScanToAndroid As String = "Off"
        ''' <summary>
        ''' 優先起動モード
        ''' </summary>
        Private myPreferredBootMode As String = PreferredBootMode_RemoteAccessMode
        ''' <summary>
        ''' 本体キーボード連携設定1
        ''' </summary>
        Private myKeyboardLink As CKeyboardLink = New CKeyboardLink
        ''' <summary>
        ''' アドレス帳連携設定2
        ''' </summary>
        Private myAddressLink As CAddressLink = New CAddressLink

        ''' <summary>機能メニュー画面表示方法</summary>
        Public Const DisplayMethod_Speed As String = "Speed"
        ''' <summary>機能メニュー画面表示方法</summary>
        Public Const DisplayMethod_Standard As String = "Standard"
        ''' <summary>機能メニュー画面表示方法</summary>
        Public Const DisplayMethod_Quality As String = "Quality"
        ''' <summary>接続を許可</summary>
        Public Const AllowConnection_On As String = "On"
        ''' <summary>接続を許可</summary>
        Public Const AllowConnection_Off As String = "Off"
        ''' <summary>接続を許可</summary>
        Public Const AllowConnection_Unindentified As String = "Unidentified"
        ''' <summary>継続操作確認画面表示</summary>
        Public Const ContinuedOperationCheckDisplay_On As String = "On"
        ''' <summary>継続操作確認画面表示</summary>
        Public Const ContinuedOperationCheckDisplay_Off As String = "Off"
        ''' <summary>継続操作確認画面表示</summary>
        Public Const ContinuedOperationCheckDisplay_Unindentified As String = "Unidentified"
        ''' <summary>リモートキーボード機能</summary>
        Public Const RemoteKeyboard_On As String = "On"
        ''' <summary>リモートキーボード機能</summary>
        Public Const RemoteKeyboard_Off As String = "Off"
        ''' <summary>接続確認画面表示(モバイルパスワード認証機能有効時)</summary>
        Public Const ConnectConfirmationScreen_On As String = "On"
        ''' <summary>接続確認画面表示(モバイルパスワード認証機能有効時)</summary>
        Public Const ConnectConfirmationScreen_Off As String = "Off"
        ''' <summary>アドレス帳連携機能</summary>
        Public Const AddressBookCollaboration_On As String = "On"
        ''' <summary>アドレス帳連携機能</summary>
        Public Const AddressBookCollaboration_Off As String = "Off"
        ''' <summary>Scan to Androidサービスメニュー</summary>
        Public Const ScanToAndroid_On As String = "On"
        ''' <summary>Scan to Androidサービスメニュー</summary>
        Public Const ScanToAndroid_Off As String = "Off"
        ''' <summary>優先起動モード</summary>
        Public Const PreferredBootMode_RemoteAccessMode As String = "RemoteAccessMode"
        ''' <summary>優先起動モード</summary>
        Public Const PreferredBootMode_RemoteKeyboardOperationMode As String = "RemoteKeyboardOperationMode"
        ''' <summary>優先起動モード</summary>
        Public Const PreferredBootMode_AddressBookLinkedMode As String = "AddressBookLinkedMode"
        ''' <summary>デバイスキーボード連携設定NFCオートログイン制限</summary>
        Public Const KeyboardLinkNfcRestriction_NfcOnly As String = "NfcOnly"
        ''' <summary>デバイスキーボード連携設定NFCオートログイン制限</summary>
        Public Const KeyboardLinkNfcRestriction_NoRestriction As String = "NoRestriction"
        ''' <summary>アドレス帳連携設定</summary>
        Public Const AddressLinkNfcRestriction_NfcOnly As String = "NfcOnly"
        ''' <summary>アドレス帳連携設定</summary>
        Public Const AddressLinkNfcRestriction_NoRestriction As String = "NoRestriction"


        '   Propertyの定義 
        ''' <summary>機能メニュー画面表示方法</summary>
        Public Property DisplayMethod() As String
            Get
                ' A new instance reports "Speed" here, because the field initializer uses the
                ' DisplayMethod_Speed constant.
                Return myDisplayMethod
            End Get
            Set(ByVal value As String)
                ' The value is stored as given: nothing checks it against the Speed, Standard and
                ' Quality constants, so any string, including Nothing, is kept and later
                ' serialized.
                myDisplayMethod = value
            End Set
        End Property

        ''' <summary>接続タイムアウト時間[min]</summary>
        Public Property ConnectionTimeout() As String
            Get
                ' The timeout is kept as text with a default of "1" and is never parsed, so "01"
                ' and "1" count as different values in Equals.
                Return myConnectionTimeout
            End Get
            Set(ByVal value As String)
                myConnectionTimeout = value
            End Set
        End Property

        ''' <summary>接続を許可 未確認を追加</summary>
        Public Property AllowConnection() As String
            Get
                ' The default is "On"; besides On and Off, the constants offer "Unidentified" as a
                ' third value.
                Return myAllowConnection
            End Get
            Set(ByVal value As String)
                myAllowConnection = value
            End Set
        End Property

        ''' <summary>継続操作確認画面表示</summary>
        Public Property ContinuedOperationCheckDisplay() As String
            Get
                Return myContinuedOperationCheckDisplay
            End Get
            Set(ByVal value As String)
                myContinuedOperationCheckDisplay = value
            End Set
        End Property

        ''' <summary>リモートキーボード機能</summary>
        Public Property RemoteKeyboard() As String
            Get
                Return myRemoteKeyboard
            End Get
            Set(ByVal value As String)
                ' Like the other string setters, this accepts values outside the RemoteKeyboard_On
                ' and RemoteKeyboard_Off constants without complaint.
                myRemoteKeyboard = value
            End Set
        End Property

        ''' <summary>接続確認画面表示(モバイルパスワード認証機能有効時)</summary>
        Public Property ConnectConfirmationScreen() As String
            Get
                ' Unlike the connection, continued-operation and remote keyboard settings, which
                ' start at "On", this one starts at "Off".
                Return myConnectConfirmationScreen
            End Get
            Set(ByVal value As String)
                myConnectConfirmationScreen = value
            End Set
        End Property

        ''' <summary>アドレス帳連携機能</summary>
        Public Property AddressBookCollaboration() As String
            Get
                Return myAddressBookCollaboration
            End Get
            Set(ByVal value As String)
                myAddressBookCollaboration = value
            End Set
        End Property

        ''' <summary>Scan to Androidサービスメニュー</summary>
        Public Property ScanToAndroid() As String
            Get
                Return myScanToAndroid
            End Get
            Set(ByVal value As String)
                myScanToAndroid = value
            End Set
        End Property

        ''' <summary>優先起動モード</summary>
        Public Property PreferredBootMode() As String
            Get
                ' A new instance starts in "RemoteAccessMode", taken from the
                ' PreferredBootMode_RemoteAccessMode constant.
                Return myPreferredBootMode
            End Get
            Set(ByVal value As String)
                myPreferredBootMode = value
            End Set
        End Property

        ''' <summary>本体キーボード連携設定1</summary>
        Public Property KeyboardLink() As CKeyboardLink
            Get
                ' The field is filled with a new CKeyboardLink when the instance is constructed,
                ' so this returns a usable object unless a caller has assigned Nothing through the
                ' setter.
                Return myKeyboardLink
            End Get
            Set(ByVal value As CKeyboardLink)
                ' The given object is stored by reference, so later changes the caller makes to it
                ' also show up in this panel.
                myKeyboardLink = value
            End Set
        End Property

        ''' <summary>アドレス帳連携設定2</summary>
        Public Property AddressLink() As CAddressLink
            Get
                Return myAddressLink
            End Get
            Set(ByVal value As CAddressLink)
                ' As with KeyboardLink, the reference is stored as is; Copy and Equals both call
                ' members on it, so a Nothing here makes them throw NullReferenceException.
                myAddressLink = value
            End Set
        End Property

        ''' <summary>
        ''' Copyメソッド
        ''' </summary>
        ''' <returns>CAndroidPanelインスタンス</returns>
        Public Function Copy() As CAndroidPanel
            ' The new instance first gets every field default and nested object from its
            ' initializers, and each of these is then overwritten below.
            Dim neworg As New CAndroidPanel
            With neworg
                ' String references are shared between the two instances; because .NET strings are
                ' immutable, changing a property on one copy replaces that reference and does not
                ' affect the other.
                .DisplayMethod = Me.DisplayMethod
                .ConnectionTimeout = Me.ConnectionTimeout
                .AllowConnection = Me.AllowConnection
                .ContinuedOperationCheckDisplay = Me.ContinuedOperationCheckDisplay
                .RemoteKeyboard = Me.RemoteKeyboard
                .ConnectConfirmationScreen = Me.ConnectConfirmationScreen
                .AddressBookCollaboration = Me.AddressBookCollaboration
                .ScanToAndroid = Me.ScanToAndroid
                .PreferredBootMode = Me.PreferredBootMode
                ' The nested objects are given to their own Copy methods instead of having their
                ' references assigned, so the new panel gets whatever those methods return.
                .KeyboardLink = Me.KeyboardLink.Copy
                .AddressLink = Me.AddressLink.Copy
            End With
            Return neworg
        End Function

        ''' <summary>
        ''' Equalsメソッド
        ''' </summary>
        ''' <param name="objInfo">比較対象オブジェクト</param>
        ''' <returns>比較結果</returns>
        Public Overloads Function Equals(ByVal objInfo As CAndroidPanel) As Boolean
            ' The Overloads keyword adds this as a typed overload and does not override
            ' Object.Equals(Object), so calls through an Object-typed reference or from
            ' collections still use reference equality. A Nothing argument raises
            ' NullReferenceException at the first property access inside this With block.
            With objInfo
                '機能メニュー画面表示方法
                If Not Me.DisplayMethod.Equals(.DisplayMethod) Then
                    Return False
                End If

                '接続タイムアウト時間[min]
                If Not Me.ConnectionTimeout.Equals(.ConnectionTimeout) Then
                    Return False
                End If

                '接続を許可
                If Not Me.AllowConnection.Equals(.AllowConnection) Then
                    Return False
                End If

                '継続操作確認画面表示
                If Not Me.ContinuedOperationCheckDisplay.Equals(.ContinuedOperationCheckDisplay) Then
                    Return False
                End If

                'リモートキーボード機能
                If Not Me.RemoteKeyboard.Equals(.RemoteKeyboard) Then
                    Return False
                End If

                '接続確認画面表示(モバイルパスワード認証機能有効時)
                If Not Me.ConnectConfirmationScreen.Equals(.ConnectConfirmationScreen) Then
                    Return False
                End If

                'アドレス帳連携機能
                If Not Me.AddressBookCollaboration.Equals(.AddressBookCollaboration) Then
                    Return False
                End If

                'Scan to Androidサービスメニュー
                If Not Me.ScanToAndroid.Equals(.ScanToAndroid) Then
                    Return False
                End If

                '優先起動モード
                If Not Me.PreferredBootMode.Equals(.PreferredBootMode) Then
                    Return False
                End If

                '本体キーボード連携設定1
                If Not Me.KeyboardLink.Equals(.KeyboardLink) Then
                    Return False
                End If

                'アドレス帳連携設定2
                If Not Me.AddressLink.Equals(.AddressLink) Then
                    Return False
                End If
            End With

            ' Reached only when all eleven checks matched; the first mismatch has already returned
            ' False, so the later comparisons never run.
            Return True
        End Function

    End Class

End Namespace
