' Exercises two things through button handlers. First, it converts between the device data objects
' and the OpenApiSDKv3 structures in both directions, using small generated sample sets. Second,
' it drives test runners and a direct SDK session against one device. The fields m_sdk and
' m_DeviceManagementInfo are shared state, and Connect is what sets them. Connect creates and
' initializes m_sdk only when it is Nothing, so it must run before Login, Logout, DisConnect or
' any direct m_sdk call. Button6 shows the required order: Connect, an SDK query, Logout, then
' DisConnect.
Imports DRADEVIO.bt.psa.v2.SdkLib.Converter
Imports DRADEVIO.bt.psa.v2.Plugin
Imports DRADEVIO.bt.psa.v2.DataObject.Device

Namespace Test
Public Class FConvertTest
    ''' <summary>
    ''' csharp_sdk
    ''' </summary>
    ''' <remarks></remarks>
    <CLSCompliant(False)> _
    Protected m_sdk As OpenApiSDKv3.Outer.OpenApiSDKv3_KM
    ''' <summary>
    ''' デバイスマネージメント情報
    ''' </summary>
    ''' <remarks></remarks>
    Private m_DeviceManagementInfo As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo

    ''' <summary>
    ''' Builds an SNMP data object and converts it into the SDK's network-setting structure. The
    ''' converted result is not read afterwards, so the handler only exercises the conversion.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim a As New DataObject.Device.AdminSetting.Network.CSnmp
        ' The bounds are inclusive, so this adds 11 communities: Index "0" through "10" and names
        ' "test0" through "test10".
        For i As Integer = 0 To 10
            Dim b As New DataObject.Device.AdminSetting.Network.Parameter.CCommunity
            b.Index = i.ToString
            b.CommunityName = "test" & i.ToString
            a.CommunityList.Add(b)
        Next
        ' Enable holds the text "True" rather than a Boolean, because the data object keeps its
        ' settings as strings.
        a.Enable = Boolean.TrueString
        a.ContextName = "abcde"

        Dim sdkparam As New OpenApiSDKv3.Outer.Struct.cSetNetworkSettingIPData
        ' The flag marks SNMP as the part of the network settings being set, matching the Snmp
        ' member filled below.
        sdkparam.SetNetworkInfFlag = OpenApiSDKv3.Outer.Struct.eNetworkInfFlag.SNMP

        ' The converter writes into the nested Snmp structure inside sdkparam, not into a separate
        ' object.
        Converter.CAdminConverter.UpdateFromNetworkSnmpToSdk(a, sdkparam.SetNetworkInf.Snmp)
    End Sub

    ''' <summary>
    ''' Runs the reverse direction of Button1, filling the SDK SNMP structure by hand and copying it
    ''' into a new data object.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Dim sdkparam As New OpenApiSDKv3.Outer.Struct.cSetNetworkSettingIPData
        Dim number As Integer
        Dim a As New DataObject.Device.AdminSetting.Network.CSnmp

        sdkparam.SetNetworkInf.Snmp.Enable = True
        sdkparam.SetNetworkInf.Snmp.ContextName = "12345678"
        sdkparam.SetNetworkInf.Snmp.WriteUserSecurityLevel = OpenApiSDKv3.Outer.Struct.eWriteUserSecurityLevel.eNoAuthentical

        '' 配列数の取得、設定
        number = 10
        ' ArraySize and the array length are kept equal. With number = 10, ArraySize is 10 and the
        ' ReDim upper bound is 9, which gives indices 0 to 9. Convert.ToInt16 throws
        ' OverflowException if number exceeds 32767.
        sdkparam.SetNetworkInf.Snmp.CommunityList.ArraySize = Convert.ToInt16(number)
        ReDim sdkparam.SetNetworkInf.Snmp.CommunityList.Community(number - 1)

        ' Fills each slot with Index 0 to 9 and the names "com0" to "com9".
        For i As Integer = 0 To (number - 1)
            '' com
            sdkparam.SetNetworkInf.Snmp.CommunityList.Community(i).Index = Convert.ToInt16(i)
            sdkparam.SetNetworkInf.Snmp.CommunityList.Community(i).CommunityName = "com" & i.ToString
        Next
        ' Copies the SDK SNMP settings, including the 10 communities, into the data object a.
        CFromSdkConverter.CopyToDataObject(sdkparam.SetNetworkInf.Snmp, a)

    End Sub

    ''' <summary>
    ''' Uses the same count-then-ReDim pattern as Button2, this time for the input tray list of a
    ''' loading option. Every one of the 10 trays gets the same TrayID and the names "name0" to
    ''' "name9".
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Dim sdkparam As New OpenApiSDKv3.Outer.Struct.cLoadingOption
        Dim number As Integer

        '' 配列数の取得、設定
        number = 10
        sdkparam.Input.TrayList.ArraySize = Convert.ToInt16(number)
        ReDim sdkparam.Input.TrayList.Tray(number - 1)

        For i As Integer = 0 To (number - 1)
            sdkparam.Input.TrayList.Tray(i).TrayID = OpenApiSDKv3.Outer.Struct.eComTrayType.IS_Drawer
            sdkparam.Input.TrayList.Tray(i).Name = "name" & i.ToString
        Next

        Dim a As New DataObject.Device.AdminSetting.DetailInfo.CLoadingOption
        ' This overload takes the whole cLoadingOption rather than a nested member.
        CFromSdkConverter.CopyToDataObject(sdkparam, a)
    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
    End Sub

    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        ' The runner receives two folders under the application's startup path, Log and Data, and
        ' then executes against the device described below.
        Dim aexe As New bt.psa.v2.SdkLib.Test.Test1(System.Windows.Forms.Application.StartupPath & "\Log", _
                                                              System.Windows.Forms.Application.StartupPath & "\Data")

        ' These four values are what Connect and Login read: the host address and OpenAPI
        ' credentials for Connect, and the admin password for Login.
        Dim dminfo As New DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo
        dminfo.HostAddress = "203.0.113.10"
        dminfo.AdminInfo.Password = "ADMIN_PASSWORD"
        dminfo.OpenApiInfo.OpenApiUserName = "1"
        dminfo.OpenApiInfo.OpenApiPassword = "2"

        aexe.Execute(dminfo)
    End Sub

    ''' <summary>
    ''' Runs a direct session on m_sdk in the required order: Connect, a user-counter query, Logout,
    ''' then DisConnect.
    ''' </summary>
    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        Dim devicemanagemnetinfo As New DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo
        devicemanagemnetinfo.HostAddress = "203.0.113.10"
        devicemanagemnetinfo.AdminInfo.Password = "ADMIN_PASSWORD"
        devicemanagemnetinfo.OpenApiInfo.OpenApiUserName = "1"
        devicemanagemnetinfo.OpenApiInfo.OpenApiPassword = "2"
        ' Connect creates m_sdk when it is Nothing, so it has to come before the Get_User_Counter
        ' call.
        Connect(devicemanagemnetinfo)
        Dim PINprogramparam As New OpenApiSDKv3.Outer.Struct.cGetUserCounterOPData
        Dim returnval As Integer
        Dim sdkparam As New OpenApiSDKv3.Outer.Struct.cGetUserCounterIPData

        ' Passes a freshly constructed input structure along with an output structure and a
        ' return-code variable.
        m_sdk.Get_User_Counter(sdkparam, PINprogramparam, returnval)

        Dim counterInf As New OpenApiSDKv3.Outer.Struct.cUserCounterInf
        counterInf.AuthNo = 1

        aaa()

        ' Tears down in reverse order of setup: the session first, then the connection.
        Logout()
        DisConnect()

    End Sub

    ''' <summary>
    ''' Stores one cUserCounterInf in an untyped ArrayList and reads every element back. DirectCast
    ''' succeeds only when the stored object is of that type or derives from it; otherwise it throws
    ''' InvalidCastException.
    ''' </summary>
    Private Sub aaa()
        Dim collection As New ArrayList
        Dim saveData As New OpenApiSDKv3.Outer.Struct.cUserCounterInf
        saveData.AuthNo = 1
        collection.Add(saveData)

        Dim aaaa As OpenApiSDKv3.Outer.Struct.cUserCounterInf

        For i As Integer = 0 To (collection.Count - 1)
            aaaa = New OpenApiSDKv3.Outer.Struct.cUserCounterInf()
            aaaa = DirectCast(collection.Item(i), OpenApiSDKv3.Outer.Struct.cUserCounterInf)

        Next

    End Sub

    ''' <summary>
    ''' 本体への接続・認証・切断系
    ''' </summary>
    ''' <param name="_DeviceManagementInfo">デバイスマネージメント情報</param>
    ''' <returns>成否情報</returns>
    ''' <remarks></remarks>
    Protected Function Connect(ByVal _DeviceManagementInfo As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo) As Boolean
        ' On the first call this creates the SDK object and runs Initialize once. Later calls
        ' reuse the same instance without initializing it again.
        If m_sdk Is Nothing Then
            '' sdkのインスタンス生成
            m_sdk = New OpenApiSDKv3.Outer.OpenApiSDKv3_KM()

            '' sdk初期化
            m_sdk.Initialize()

        End If

        '' 接続処理でデバイスマネージメントが必要なので事前設定
        m_DeviceManagementInfo = _DeviceManagementInfo

        Dim returnval As Integer
        Dim returnvalue As Integer

        Dim sdkreturnvalue As Boolean

        ' '本体接続系
        Dim sdkreturnparam As New OpenApiSDKv3.Outer.Struct.cConnectOPData
        Dim sdkparam As New OpenApiSDKv3.Outer.Struct.cConnectionInf

        ' Copies the host address and OpenAPI credentials from the device info into the connection
        ' structure, with a fixed timeout value of 30000.
        sdkparam.IPAddress = _DeviceManagementInfo.HostAddress
        sdkparam.ComInf.TimeOut = 30000
        sdkparam.ComInf.UserName = _DeviceManagementInfo.OpenApiInfo.OpenApiUserName
        sdkparam.ComInf.Password = _DeviceManagementInfo.OpenApiInfo.OpenApiPassword

        ' 処理実行
        sdkreturnvalue = m_sdk.Connect(sdkparam, sdkreturnparam, returnvalue)
        ' On failure this returns False before any port information is stored. By then
        ' m_DeviceManagementInfo has already been replaced with the argument.
        If Not sdkreturnvalue Then
            Return False
        End If

        ' 本体ポート情報取得
        ' SSL通信を行う場合、ポート切り替え
        If sdkreturnparam.ComInf.Ssl = True Then
            ' When the device reports SSL, its port goes into SslPort and Port is left as it was.
            ' Otherwise the port goes into Port and SSLOn is cleared.
            Me.m_DeviceManagementInfo.OpenApiInfo.SSLOn = True
            Me.m_DeviceManagementInfo.OpenApiInfo.SslPort = sdkreturnparam.ComInf.Port
        Else
            Me.m_DeviceManagementInfo.OpenApiInfo.SSLOn = False
            Me.m_DeviceManagementInfo.OpenApiInfo.Port = sdkreturnparam.ComInf.Port
        End If


        Return True

    End Function
    ''' <summary>
    ''' ログイン
    ''' </summary>
    ''' <param name="_DeviceManagementInfo">デバイスマネージメント情報</param>
    ''' <returns>成否情報</returns>
    ''' <remarks></remarks>
    Protected Function Login(ByVal _DeviceManagementInfo As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo) As Boolean

        Dim returnval As Integer
        Dim returnvalue As Boolean
        Dim sdkparam As New OpenApiSDKv3.Outer.Struct.cLoginInf
        Dim sdkreturnvalue As Boolean

        ' ''本体接続系
        Dim sdkreturnparam As New OpenApiSDKv3.Outer.Struct.cLoginOPData

        'ログイン情報
        sdkparam.LoginType = OpenApiSDKv3.Outer.Struct.eLoginType.Admin
        ' This is an administrator login with an empty user name, authenticated only by the admin
        ' password; tracking is disabled.
        sdkparam.LoginAuthInf.UserEnable = True
        sdkparam.LoginAuthInf.User.UserType = OpenApiSDKv3.Outer.Struct.eComUserType.Administrator
        sdkparam.LoginAuthInf.User.UserName = ""
        sdkparam.LoginAuthInf.User.Password = _DeviceManagementInfo.AdminInfo.Password
        sdkparam.LoginAuthInf.TrackEnable = False

        '共通画面指定
        sdkparam.CommonGUIFlg.UsingCommonGui = OpenApiSDKv3.Outer.Struct.eComGUIUsing.NoComGui
        sdkparam.CommonGUIFlg.ShowSaveCheck = False
        sdkparam.CommonGUIFlg.UserChecked = False
        sdkparam.CommonGUIFlg.Language = OpenApiSDKv3.Outer.Struct.eComGUILanguage.Browser

        ' 処理実行
        Dim retBool As Boolean
        retBool = m_sdk.Login(sdkparam, sdkreturnparam, returnval)

    End Function
    ''' <summary>
    ''' ログアウト
    ''' </summary>
    ''' <returns>成否情報</returns>
    ''' <remarks></remarks>
    Protected Function Logout() As Boolean

        Dim returnval As Integer
        Dim returnvalue As Boolean
        Dim sdkreturnvalue As Boolean

        ' 処理実行
        sdkreturnvalue = m_sdk.Logout(returnval)

    End Function
    ''' <summary>
    ''' 切断
    ''' </summary>
    ''' <returns>成否情報</returns>
    ''' <remarks></remarks>
    Protected Function DisConnect() As Boolean

        Dim returnval As Boolean
        Dim returnvalue As Integer
        Dim sdkreturnvalue As Boolean

        ' 処理実行
        sdkreturnvalue = m_sdk.DisConnect(returnvalue)

    End Function

    ''' <summary>
    ''' Does the same as Button5 with the TestExecute runner: Log and Data folders under the startup
    ''' path, and the same device info.
    ''' </summary>
    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        Dim aexe As New bt.psa.v2.SdkLib.Test.TestExecute(System.Windows.Forms.Application.StartupPath & "\Log", _
                                                              System.Windows.Forms.Application.StartupPath & "\Data")

        Dim dminfo As New DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo
        dminfo.HostAddress = "203.0.113.10"
        dminfo.AdminInfo.Password = "ADMIN_PASSWORD"
        dminfo.OpenApiInfo.OpenApiUserName = "1"
        dminfo.OpenApiInfo.OpenApiPassword = "2"

        aexe.Execute(dminfo)
    End Sub

    Private Sub Button8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button8.Click
        ' Converts a default CProgramKey into the SDK program-key structure.
        Dim a As New bt.psa.v2.DataObject.Device.Address.CProgramKey
        Dim b As New OpenApiSDKv3.Outer.Struct.cProgramKey

        Converter.CAddressConverter.UpdateToProgramKeyToSdk(a, b)

        ' SetNumericValueToOne returns Object, so CType casts the result back. That cast throws
        ' InvalidCastException unless the returned object is a cProgramKey.
        Dim encoded As Object = CSdkParamInitializer.SetNumericValueToOne(b)
        b = CType(encoded, OpenApiSDKv3.Outer.Struct.cProgramKey)
    End Sub

    Private Sub Button9_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button9.Click
        Dim a As New bt.psa.v2.DataObject.Device.Address.CProgramKey
        ' Builds a new program key with KeyNo "1". Scan and communication settings are disabled by
        ' using the string "False", as Button1 does with "True".
        With a
            .KeyNo = "1"
            .Name = "111"
            .EditFlag = DataObject.Device.Common.CEnumDefine.EEditFlag.New_Item
            .EnableScanSetting = Boolean.FalseString
            .EnableCommunicationSetting = Boolean.FalseString

            '' MODE_EMAIL
            With .SendConfiguration
                ' Selects the Scan send group in Email mode and sets the recipient through
                ' EmailMode.ToInfo.
                .SendGroup = "Scan"
                .AddressInfo.SendMode = "Email"
                .AddressInfo.EmailMode.ToInfo = "asdf@bc"
            End With
        End With

        ' The runner is built the same way as in Button7 and executed with the same device info.
        Dim a2 As New bt.psa.v2.SdkLib.Test.TestExecute(System.Windows.Forms.Application.StartupPath & "\Log", _
                                                        System.Windows.Forms.Application.StartupPath & "\Data")

        Dim dminfo As New DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo
        dminfo.HostAddress = "203.0.113.10"
        dminfo.AdminInfo.Password = "ADMIN_PASSWORD"
        dminfo.OpenApiInfo.OpenApiUserName = "1"
        dminfo.OpenApiInfo.OpenApiPassword = "2"

        a2.Execute(dminfo)
    End Sub
End Class
End Namespace
