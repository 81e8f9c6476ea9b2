' Declares the contract that a launcher for one external application implements. Callers read its
' name, registry name and language, ask whether it is installed and whether the target device
' passes CanLaunch, then call Execute with the device's host, setting name, MAC address and
' optional password. When a launch cannot proceed, LastError reports the reason as an
' EEXECUTE_ERROR value. Option Strict forbids implicit narrowing conversions in the file.
Option Explicit On
Option Strict On

Namespace InterfaceDefine
    '''<summary>外部アプリケーション起動用IF</summary>
    Public Interface IExternalAppLauncher
        '''<summary>アプリケーション名</summary>
        ReadOnly Property ApplicationName() As String
        '''<summary>レジストリ名用名称</summary>
        ReadOnly Property RegistryName() As String
        '''<summary>言語設定（日本語:JPO ,その他:ENU)</summary>
        Property Language() As String
        '''<summary>インストール確認処理</summary>
        Function Installed() As Boolean
        '''<summary>起動可否チェック(レンジチェック等が必要な場合に使用する)</summary>
        '''<param name="_SysOID">MFPのOID</param>
        '''<param name="_OpenApiVersion">MFPのOpenApiVersion OpenApiVersionがないばあいは string.empty</param>
        Function CanLaunch(ByVal _SysOID As String, ByVal _OpenApiVersion As String) As Boolean
        '''<summary>起動可否エラー区分</summary>
        Enum EEXECUTE_ERROR
            ''' <summary>
            ''' NONE is pinned to 0, so the enum's default value means no error; the later members
            ''' number upward from it, 1 to 3.
            ''' </summary>
            NONE = 0
            '''<summary>レジストリが見つからない場合</summary>
            NOT_FOUND_REGISTRY
            '''<summary>外部アプリケーション起動パスが見つからない場合</summary>
            NOT_FOUND_EXTERNALAPP
            '''<summary>KmShared.dllが見つからない場合</summary>
            NOT_FOUND_KMSHARDLL
        End Enum
        '''<summary>起動可否エラー理由取得</summary>
        ReadOnly Property LastError() As EEXECUTE_ERROR
        '''<summary>外部アプリケーション起動処理</summary>
        '''<param name="HostAddress">実行対象MFPHostアドレス</param>
        '''<param name="RegisterName">MFP設定名</param>
        '''<param name="MacAddress">起動対象端末へのログインMACアドレス</param>
        '''<param name="SetPassword">起動時パスワード設定制御（TRUE：設定あり、FALSE：未設定)</param>
        '''<param name="Password">起動MFPパスワード</param>
        Sub Execute(ByVal HostAddress As String, ByVal RegisterName As String, ByVal MacAddress As String, ByVal SetPassword As Boolean, ByVal Password As String)
    End Interface
End Namespace
