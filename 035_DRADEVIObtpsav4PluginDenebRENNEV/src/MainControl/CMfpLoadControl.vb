' Loads a multifunction device's settings into the plugin, either from the device through the SDK
' load sequence or from a locally stored file, and prepares the device-view form that displays
' them. FirstLoadDeviceSetting runs an optional super-restore step, then builds the form and its
' title. LoadDeviceSetting then calls executeLoad, validates the loaded data and hands it to the
' parent form. The load routines share state through fields: the loaded device, the possibly
' replaced management info, the result flag and the last error, which the public properties expose
' afterwards. The reload flag chosen at construction suppresses error dialogs and turns off the
' SNMP and IC-card steps; local loads also convert decimal separators and prune the WSDL folder.
Imports DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.Library
Imports DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.Parameter
Imports DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.Common.Constant
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.Define
Imports DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.Utility
Imports DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.GUI.Main.SuperRestore
Imports DRADEVIO.bt.psa.v4.SdkLibV71.ComSequence
Imports DRADEVIO.bt.psa.v4.SdkLibV71.ComSequence.Sequence
Imports DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.GUI.Main
Imports DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.Define.Schema.Constant


Namespace MainControl

Public Class CMfpLoadControl
    Private m_DenebRENNEVOPh10Plugin As CDenebRENNEVOPh10Plugin
    Private m_DeviceManagementInfo As CDeviceManagementInfo
    Private m_Device As v4.DataObjectV71.CDevice
    Private m_DataFolderPath As String
    Private m_LogFolderPath As String
    Private m_HelpFolderPath As String
    ''' <summary>
    ''' Set by the load routines and returned by executeLoad; it is False on a new instance until a
    ''' routine sets it.
    ''' </summary>
    Private m_LoadResult As Boolean
    Private m_LastSdkError As Integer
    ''' <summary>
    ''' Reset to NO_ERROR at the start of each sequence-based load and overwritten from the sequence
    ''' only when the load fails; read through LastError.
    ''' </summary>
    Private m_LastError As CSdkSequence.ESDKLIBERROR
    ' CHG (No.)コンプライアンス対応(1)
    Private m_Reload As Boolean
    ''' <summary>
    ''' Device-view form that receives progress events, owns the error dialogs and receives the
    ''' loaded device; the constructor takes a Form, so the object passed must actually be an
    ''' FDeviceView for the assignment below to convert.
    ''' </summary>
    Private m_Parent As GUI.Main.FDeviceView
    ' CHG (No.)コンプライアンス対応(1)
    'Chg 2012.10.09 (No,4 CTモデル対応) ----->>>>>
    Private m_LogFile As String

    '------------------------------- Constructor -------------------------------
    Public Sub New(ByVal _DeviceManagementInfo As CDeviceManagementInfo, _
                   ByVal _DataFolderPath As String, _
                   ByVal _LogFolderPath As String, _
                   ByVal _HelpFolderPath As String, _
                   ByVal _DenebRENNEVOPh10Plugin As CDenebRENNEVOPh10Plugin, _
                   ByVal _Parent As Form, _
                   Optional ByVal _Reload As Boolean = False)
        ' Only stores the arguments; nothing is loaded until FirstLoadDeviceSetting or
        ' LoadDeviceSetting is called.
        m_DataFolderPath = _DataFolderPath
        m_LogFolderPath = _LogFolderPath
        m_HelpFolderPath = _HelpFolderPath
        m_DeviceManagementInfo = _DeviceManagementInfo
        m_DenebRENNEVOPh10Plugin = _DenebRENNEVOPh10Plugin
        ' CHG (No.)コンプライアンス対応(1)
        m_Reload = _Reload
        m_Parent = _Parent
        ' CHG (No.)コンプライアンス対応(1)
    End Sub

    '------------------------------- Definition of Method -------------------------------

    Public Function FirstLoadDeviceSetting() As Form
        ' Add 2014.01.16 クローン元のSuperRestore後も動作するように修正. ----->>>>>>
        '================================================================================
        '   前処理
        '================================================================================
        Dim superRestoreInfo As CLoadConfig = m_DeviceManagementInfo.LoadConfigList.ItemByFunction(CEnumDefine.EFunction.SuperRestore)
        ' Super restore runs only when the load list has a SuperRestore entry marked to load and
        ' the management info has super restore enabled; otherwise the form is built from the
        ' original info.
        If superRestoreInfo IsNot Nothing AndAlso superRestoreInfo.DoLoad AndAlso m_DeviceManagementInfo.SuperRestoreInfo.Enable Then
            Dim CSuperRestoreControl As New GUI.Main.SuperRestore.CSuperRestoreControl(m_DeviceManagementInfo, m_DenebRENNEVOPh10Plugin.LogFolderPath, m_DenebRENNEVOPh10Plugin.DataFolderPath, m_DenebRENNEVOPh10Plugin.HelpFolderPath)
            ' If Init fails the restore is not aborted with an error: it is disabled and its file
            ' name cleared, and the form is still built. In both branches the field is then
            ' replaced by the control's DeviceManagementInfo, so everything after works on the
            ' restored info.
            If CSuperRestoreControl.Init(m_DenebRENNEVOPh10Plugin.DataFolderPath, m_DenebRENNEVOPh10Plugin.CryptoKey) = True Then
                '--------------------------------------------------------------------------------------------
                '   スーパーリストア実行
                '--------------------------------------------------------------------------------------------
                If CSuperRestoreControl.Execute() = False Then
                    Return Nothing
                End If

                ' Restore info still enabled after Execute is treated like a failed restore: no
                ' form is returned, so callers must take Nothing as "do not open the view".
                If CSuperRestoreControl.DeviceManagementInfo.SuperRestoreInfo.Enable Then
                    Return Nothing
                End If
            Else
                '  ↓で対応
                m_DeviceManagementInfo.SuperRestoreInfo.Enable = False
                m_DeviceManagementInfo.SuperRestoreInfo.FileName = ""
            End If
            '  クローン元の情報をコピー
            m_DeviceManagementInfo = CSuperRestoreControl.DeviceManagementInfo
        End If
        '================================================================================
        ' FIX START (BT-5632)
        Dim FrmDeviceView As New GUI.Main.FDeviceView(m_DenebRENNEVOPh10Plugin)
        ' FIX E.N.D. (BT-5632)
        FrmDeviceView.LogFolderPath = m_LogFolderPath
        ' m_Device is only set by the load routines, so here it is Nothing unless a load already
        ' ran on this instance.
        FrmDeviceView.TargetDevice = m_Device
        FrmDeviceView.TargetDeviceManagementInfo = m_DeviceManagementInfo
        Dim lastAccessDetail As String = ""

        Dim groupInfo As CDeviceManagementInfo = m_DeviceManagementInfo    ' Mod 2015.08.06 クローン元のSuperRestore後も動作するように修正.

        ' The title lists the enabled Address, Admin and Auth entries in the list's order, joined
        ' by "/"; entries of other function kinds, or with DoLoad off, add nothing.
        For Each loadConfig As CLoadConfig In groupInfo.LoadConfigList
            Select Case loadConfig.FunctionKind
                Case CEnumDefine.EFunction.AddressSetting
                    If loadConfig.DoLoad Then
                        If lastAccessDetail <> "" Then
                            lastAccessDetail += "/"
                        End If
                        Dim addressName As String = CResource.GetResource("Message_LastAccess_AddressSetting", "", "")
                        lastAccessDetail += addressName
                    End If
                Case CEnumDefine.EFunction.AdminSetting
                    ' Chg 2011.11.25 (MFP不具合No.99) ----->>>>>
                    If loadConfig.DoLoad Then
                        If lastAccessDetail <> "" Then
                            lastAccessDetail += "/"
                        End If
                        Dim adminName As String = CResource.GetResource("Message_LastAccess_AdminSetting", "", "")
                        lastAccessDetail += adminName
                    End If
                    ' Chg 2011.11.25 (MFP不具合No.99) -----<<<<<
                Case CEnumDefine.EFunction.AuthSetting
                    If loadConfig.DoLoad Then
                        If lastAccessDetail <> "" Then
                            lastAccessDetail += "/"
                        End If
                        Dim authName As String = CResource.GetResource("Message_LastAccess_AuthSetting", "", "")
                        lastAccessDetail += authName
                    End If
            End Select
        Next
        ' Example: Address and Auth enabled with group G, register R and host H give "<address
        ' text>/<auth text> - G:R:H"; with none enabled the title starts with " - ".
        lastAccessDetail = lastAccessDetail & " - " & groupInfo.GroupName & ":" & groupInfo.RegisterName & ":" & groupInfo.HostAddress
        FrmDeviceView.Text = lastAccessDetail
        Return FrmDeviceView
        ' Add 2014.01.16 -----<<<<<
    End Function

    ' CHG (No.)コンプライアンス対応(1)
    Public ReadOnly Property LastError() As CSdkSequence.ESDKLIBERROR
        Get
            ' Reflects the last sequence-based load, or NO_ERROR after a successful local load.
            Return m_LastError
        End Get
    End Property

    Public Function LoadDeviceSetting() As v4.DataObjectV71.CDevice
        ' A failed load returns Nothing; the caller then reads LastError and, after a reload,
        ' LogFile.
        If executeLoad() = False Then
            Return Nothing
        End If

        'Load後処理
        'バリデーションフラグを有効にしたうえで各設定項目の値をチェックし、バリデーションエラーが発生している場合、デフォルト設定（バリデーションOK）で更新する
        Utility.CCommon.SettingDefaultCollection(m_Device, m_Device.IsA4Device)
        ' Defaults and validation are applied to the B02 data set first; the copies below are
        ' taken from B02 afterwards, so DeviceData and DeviceDataB01 start out identical to the
        ' validated B02 values. Copying before validating would carry invalid values into those
        ' sets.
        Utility.CCommon.AllValidator(m_Device.DeviceDataB02, m_Device)
        'Chg 2012.10.09 (No,4 CTモデル対応) ----->>>>>
        'バリデーションチェック済みの各設定項目のデータを待避させる。
        m_Device.DeviceData = m_Device.DeviceDataB02.Copy
        m_Device.DeviceDataB01 = m_Device.DeviceDataB02.Copy  ' Add 2015.06.04 アドレス帳B02対応
        ' The VLAN sets are filled the same way, both from the B02 VLAN data.
        m_Device.DeviceDataVLAN = m_Device.DeviceDataB02VLAN.Copy
        m_Device.DeviceDataB01VLAN = m_Device.DeviceDataB02VLAN.Copy
        'Chg 2012.10.09 (No,4 CTモデル対応) -----<<<<<

        ' CHG (No.)コンプライアンス対応(1)
        m_Parent.DeviceData = m_Device
        ' The parent form and the caller receive the same device object.
        Return m_Device
    End Function

    ''' <summary>
    ''' Management info decides the source: device communication through the SDK sequence, or a
    ''' locally stored file.
    ''' </summary>
    Private Function executeLoad() As Boolean
        ' ADD 2013.09.03 ローカルファイルフォルダ対応を追加 ---------->>>>>
        If Not m_DeviceManagementInfo.IsLocalFileManagement Then
            loadMfpInfoV4()
        Else
            loadLocalMfpInfoV4()
            ' The local path has no staged progress, so a single event with 100 moves the parent's
            ' progress display straight to completion; the handler is added on every local load.
            AddHandler OnNextLocal, AddressOf m_Parent.OnNextProgress
            RaiseEvent OnNextLocal(100)
        End If
        ' ADD 2013.09.03 --------------------------------------------------------<<<<<
        Return m_LoadResult
    End Function

    Private Sub loadMfpInfo()
        Dim p_SdkLibLoadController As v4.SdkLibV71.PublicInterface.CLoadController = Nothing
        Try
            ' CHG (No.)コンプライアンス対応(1)
            Dim IsSnmp As Boolean = Not m_Reload
            Dim IsIcCard As Boolean = Not m_Reload
            p_SdkLibLoadController = New v4.SdkLibV71.PublicInterface.CLoadController( _
                                                           m_LogFolderPath, _
                                                           m_DataFolderPath, _
                                                           m_DenebRENNEVOPh10Plugin.CryptoKey, _
                                                           m_DeviceManagementInfo, _
                                                           m_Parent, _
                                                           IsSnmp, _
                                                           IsIcCard, _
                                                           m_Reload)
            ' ADD 2014.05.29 KeyのOIDを区別するよう修正 ---
            p_SdkLibLoadController.SysOID_Collection = m_DenebRENNEVOPh10Plugin.TargetDeviceKeyCollection
            p_SdkLibLoadController.Execute()
            m_LoadResult = p_SdkLibLoadController.LoadResult
            If m_LoadResult Then
                m_Device = p_SdkLibLoadController.Device
                m_DeviceManagementInfo = p_SdkLibLoadController.DeviceManagementInfo
            Else
                m_LastSdkError = p_SdkLibLoadController.LastSdkError
                m_LastError = p_SdkLibLoadController.LastError
                If Not m_Reload Then
                    Select Case m_LastError
                        Case CSdkSequence.ESDKLIBERROR.USER_CANCEL
                        Case CSdkSequence.ESDKLIBERROR.NO_ERROR
                        Case Else
                            ' Add 2011.11.22 (No.88)USBケーブル不具合修正 ----->>>>>
                            Dim messageBox As New CMessageBox(m_DenebRENNEVOPh10Plugin.MessageBoxTitle)
                            Dim lastOpenApiError As String = p_SdkLibLoadController.LastOpenApiError
                            If lastOpenApiError = "GeneralOverInspectLogLimit" Then
                                messageBox.ShowErrorMsg("Message_OverInspectLogLimit", "")
                            Else
                                messageBox.ShowErrorMsg("Message_LoadError", "")
                            End If
                    End Select
                End If
            End If
        Catch ex As Exception
        Finally
            p_SdkLibLoadController = Nothing
            GC.Collect()
        End Try
    End Sub

    Private Sub loadLocalMfpInfo()
        m_Device = CLocalFileConctol.LoadLocalFile(m_DataFolderPath, m_DeviceManagementInfo, m_DenebRENNEVOPh10Plugin.CryptoKey)
        If m_Device IsNot Nothing Then
            m_LoadResult = True
            m_LastError = CSdkSequence.ESDKLIBERROR.NO_ERROR
        End If
    End Sub

    Private Sub loadMfpInfoV4()
        Dim p_SdkLibLoadSequence As CDetailInfoLoadSequence = Nothing
        Try
            ' CHG (No.)コンプライアンス対応(1)
            Dim IsSnmp As Boolean = Not m_Reload
            Dim IsIcCard As Boolean = Not m_Reload
            ' Cleared before the run so that a successful load does not report an error left from
            ' an earlier call.
            m_LastError = CSdkSequence.ESDKLIBERROR.NO_ERROR
            p_SdkLibLoadSequence = New CDetailInfoLoadSequence(m_LogFolderPath, _
                                                          m_DataFolderPath, _
                                                          m_DenebRENNEVOPh10Plugin.CryptoKey, _
                                                          IsSnmp, _
                                                          IsIcCard, _
                                                          m_Reload)
            ' ADD 2014.05.29 KeyのOIDを区別するよう修正 ---
            p_SdkLibLoadSequence.SysOID_Collection = m_DenebRENNEVOPh10Plugin.TargetDeviceKeyCollection
            p_SdkLibLoadSequence.DeviceManagementInfo = m_DeviceManagementInfo
            p_SdkLibLoadSequence.Parent = m_Parent
            ' Progress, pause and next-device events of the sequence go directly to the parent
            ' form's handlers.
            AddHandler p_SdkLibLoadSequence.NextProgress, AddressOf m_Parent.OnNextProgress
            AddHandler p_SdkLibLoadSequence.PauseProgress, AddressOf m_Parent.OnPauseProgress
            AddHandler p_SdkLibLoadSequence.NextDevice, AddressOf m_Parent.OnNextDevice      ' Add 2013.08.26 AddFormでLoadした場合のキャンセルの実装を覗く
            p_SdkLibLoadSequence.Execute()
            m_LoadResult = p_SdkLibLoadSequence.ExecuteResult
            If m_LoadResult Then
                m_Device = p_SdkLibLoadSequence.Device
                m_DeviceManagementInfo = p_SdkLibLoadSequence.DeviceManagementInfo
                ' On success the sequence's management info replaces the field, and its host
                ' address selects the WSDL definition file used afterwards.
                Define.Utilitys.DefineFileController.SetWSDLFile(m_DeviceManagementInfo.HostAddress)
            Else
                m_LastSdkError = p_SdkLibLoadSequence.LastSdkError
                m_LastError = p_SdkLibLoadSequence.LastError
                ' On a first load every failure except a user cancel shows an error dialog; on a
                ' reload no dialog is shown and only the sequence's log file name is kept.
                If Not m_Reload Then
                    Select Case m_LastError
                        'CHG (No.)コンプライアンス対応(1)
                        Case CSdkSequence.ESDKLIBERROR.USER_CANCEL
                        Case Else
                            ' Add 2011.11.15 (No.88)USBケーブル不具合修正 ----->>>>>
                            Dim messageBox As New CMessageBox(m_DenebRENNEVOPh10Plugin.MessageBoxTitle, p_SdkLibLoadSequence.LogFileName)
                            ' Add 2014.02.19 ITC要件：既存拡張部品上にて使用できる状態にする(MFP通信)　SUMM Summary型機能追加 ----->>>>>
                            Dim lastOpenApiError As String = p_SdkLibLoadSequence.LastOpenAPIErrorDetail
                            ' This specific API error detail gets its own message; every other
                            ' failure shows the generic load error.
                            If lastOpenApiError = "GeneralOverInspectLogLimit" Then
                                messageBox.ShowErrorMsg(m_Parent, "Message_OverInspectLogLimit", "")
                            Else
                                messageBox.ShowErrorMsg(m_Parent, "Message_LoadError", "")
                            End If
                            ' Add 2014.02.19 ------<<<<<
                    End Select
                Else
                    ' Only this branch sets m_LogFile, so LogFile stays empty after a successful
                    ' load or a first-load failure.
                    m_LogFile = p_SdkLibLoadSequence.LogFileName
                End If
            End If
        Catch ex As Exception
            ' A sequence that throws counts as a failed load.
            m_LoadResult = False
            ' An exception counts as a failed load; LastError then keeps whatever it held,
            ' NO_ERROR if the throw came before the failure branch.
            If Not m_Reload Then
                Dim messageBox As New CMessageBox(m_DenebRENNEVOPh10Plugin.MessageBoxTitle)
                messageBox.ShowErrorMsg(m_Parent, "Message_LoadError", "")
            End If
        Finally
            p_SdkLibLoadSequence = Nothing
            ' Runs on success, failure and exception alike; it drops the sequence reference and
            ' forces a garbage collection.
            GC.Collect()
        End Try
    End Sub

    ''Chg 2012.10.09 (No,4 CTモデル対応) ----->>>>>
    Public ReadOnly Property LogFile() As String
        Get
            ' Returns an empty string rather than Nothing when no reload failure has stored a
            ' name.
            If m_LogFile Is Nothing Then m_LogFile = ""
            Return m_LogFile
        End Get
    End Property
    ''Chg 2012.10.09 (No,4 CTモデル対応) -----<<<<<

    ''Chg 2012.10.25 (No,8 設定のLoad中ProgressBarの表示変更) START
    Public Event OnNextLocal(ByVal sender As Double)
    'Add 2015.01.28 BT-6321 (MODIFY START)
    Private Function chkwsdl() As Boolean

        ' Returns True only if every public static member of SDKWSDLFileName has a file of the
        ' same base name in the WSDL folder; the check stops at the first missing name.
        Dim ArrayList As System.Reflection.MemberInfo() = GetType(Define.Schema.Constant.Parameter.SDKWSDLFileName).GetMembers(System.Reflection.BindingFlags.Public Or System.Reflection.BindingFlags.Static)

        ' The path is formed by plain concatenation, so m_DataFolderPath must already end with a
        ' separator.
        Dim Wsdlfiles As String() = System.IO.Directory.GetFiles(m_DataFolderPath & "Define\DenebRENNEVOPh10Plugin\WSDL")
        For j As Integer = 0 To Wsdlfiles.Length - 1
            Wsdlfiles(j) = System.IO.Path.GetFileNameWithoutExtension(Wsdlfiles(j))
        Next
        Dim i As Integer = 0
        For Each n As Reflection.MemberInfo In ArrayList

            ' Example: members A and B with files A.wsdl and B.wsdl leave i at an index and give
            ' True; without B.wsdl, i becomes -1 and gives False. Names are compared
            ' case-sensitively, and with no members i stays 0, giving True.
            i = Array.IndexOf(Wsdlfiles, n.Name)
            If i < 0 Then
                Exit For
            End If
        Next
        If i >= 0 Then
            Return True
        End If
        Return False
    End Function
    'Add 2015.01.28 BT-6321 (MODIFY END)
    Private Sub loadLocalMfpInfoV4()
        m_Device = CLocalFileConctol.LoadLocalFile(m_DataFolderPath, m_DeviceManagementInfo, m_DenebRENNEVOPh10Plugin.CryptoKey)
        ' Only a successfully read file continues; decimal values are converted to the current
        ' culture before extraction.
        If m_Device Is Nothing = False Then
            '小数点補正
            ChgDecimalpoint(m_Device)

            Try
                m_LastError = CSdkSequence.ESDKLIBERROR.NO_ERROR
                ' Built with the same SNMP, IC-card and reload flags as the network path, but used
                ' here only for local extraction.
                Dim p_SdkLibLoadSequence As New CDetailInfoLoadSequence(m_LogFolderPath, _
                                                          m_DataFolderPath, _
                                                          m_DenebRENNEVOPh10Plugin.CryptoKey, _
                                                          Not m_Reload, _
                                                          Not m_Reload, _
                                                          m_Reload)
                p_SdkLibLoadSequence.DeviceManagementInfo = m_DeviceManagementInfo
                p_SdkLibLoadSequence.Parent = m_Parent
                'Chg 2015.01.28 BT-6321 (MODIFY START)
                For i = 0 To 2
                    Try
                        ' Up to three extraction attempts; the first one that does not throw ends
                        ' the loop.
                        p_SdkLibLoadSequence.ExtractforLacal()
                        'TRUE:成功の場合(例外が発生しないこと）処理を終了
                        Exit For
                    Catch ex As Exception
                        ' After a failed attempt it waits 10 seconds, then stops retrying if every
                        ' expected WSDL file is already present.
                        System.Threading.Thread.Sleep(10000)
                        If chkwsdl() = True Then
                            Exit For
                        End If
                    End Try
                Next
                'Chg 2015.01.28 BT-6321 (MODIFY END)
                Dim Wsdlfiles As String() = System.IO.Directory.GetFiles(m_DataFolderPath & "Define\DenebRENNEVOPh10Plugin\WSDL")
                ' Deletes every .wsdl file (extension compared in upper case) whose base name does
                ' not start with Change, Create or Set. Example: GetInfo.wsdl is deleted,
                ' SetInfo.wsdl and GetInfo.xml are kept.
                For Indexs As Integer = 0 To Wsdlfiles.Length - 1
                    If (System.IO.Path.GetExtension(Wsdlfiles(Indexs)).ToUpper.Equals(".WSDL") = True) Then
                        If System.IO.Path.GetFileNameWithoutExtension(Wsdlfiles(Indexs)).StartsWith("Change") = False Then
                            If System.IO.Path.GetFileNameWithoutExtension(Wsdlfiles(Indexs)).StartsWith("Create") = False Then
                                If System.IO.Path.GetFileNameWithoutExtension(Wsdlfiles(Indexs)).StartsWith("Set") = False Then
                                    System.IO.File.Delete(Wsdlfiles(Indexs))
                                End If
                            End If
                        End If
                    End If
                Next
            Catch ex As Exception

            End Try
            ' Any exception during extraction or deletion is caught above, so a local load counts
            ' as successful whenever the file itself was read.
            m_LoadResult = True
            m_LastError = CSdkSequence.ESDKLIBERROR.NO_ERROR
        Else
            ' LastError is not changed on this path, so it keeps its previous value.
            m_LoadResult = False
        End If
    End Sub
    'Chg 2012.10.25 (No,8 設定のLoad中ProgressBarの表示変更) START
    Public ReadOnly Property DeviceManagementInfo() As CDeviceManagementInfo
        Get
            ' After a load or a super restore this returns the replacement object, not the one
            ' passed to the constructor.
            Return m_DeviceManagementInfo
        End Get
    End Property
    'Chg 2012.10.25 (No,8 設定のLoad中ProgressBarの表示変更) END
    Private Function ChgDecimalpoint(ByRef source As v4.DataObjectV71.CDevice) As Boolean
        ' Converts the program-key values in all three address data sets: DeviceData,
        ' DeviceDataB01 and DeviceDataB02.
        With source.DeviceData.Address
            Me.ChgDecimalpoint(.ProgramKeyCollection)
        End With
        With source.DeviceDataB01.Address
            Me.ChgDecimalpoint(.ProgramKeyCollection)
        End With
        With source.DeviceDataB02.Address
            Me.ChgDecimalpoint(.ProgramKeyCollection)
        End With
        Return True
    End Function
    Private Function ChgDecimalpoint(ByRef source As v4.DataObjectV71.Device.Address.CProgramKeyCollection) As Boolean
        ' Each key is converted in place; the Boolean each call returns is not checked here.
        For n As Integer = 0 To source.Count - 1
            Me.ChgDecimalpoint(source(n))
        Next
        Return True
    End Function
    Private Function ChgDecimalpoint(ByRef source As String) As String
        Dim w_Test As String = source

        If String.IsNullOrEmpty(w_Test) Then Return source
        Try
            ' Tries French number format first, then US, and writes the number back in the current
            ' culture. Example: "12,5" parses as 12.5 under fr-FR; "12.5" fails under fr-FR and
            ' parses as 12.5 under en-US; text that fails both is returned unchanged, and so are
            ' empty and null values.
            w_Test = Convert.ToString(Convert.ToDouble(w_Test, Globalization.CultureInfo.GetCultureInfo("fr-FR")), Globalization.CultureInfo.CurrentCulture)
        Catch ex As Exception
            Try
                'アメリカ
                w_Test = Convert.ToString(Convert.ToDouble(w_Test, Globalization.CultureInfo.GetCultureInfo("en-US")), Globalization.CultureInfo.CurrentCulture)
            Catch ex2 As Exception
                'なにもしない
            End Try
        End Try
        Return w_Test
    End Function
    Private Function ChgDecimalpoint(ByRef source As v4.DataObjectV71.Device.Address.CProgramKey) As Boolean
        ' Converts the scan size, erase margins, bind value and the three stamp position
        ' adjustments; the value is returned, and each call's result is assigned back to its
        ' field.
        Try
            'ScanConfiguration 
            With source.ScanConfiguration
                With .OriginalSize
                    .Dimension.X = ChgDecimalpoint(.Dimension.X)
                    .Dimension.Y = ChgDecimalpoint(.Dimension.Y)
                End With
                With .OriginalErase
                    .Center = ChgDecimalpoint(.Center)
                    .Top = ChgDecimalpoint(.Top)
                    .Bottom = ChgDecimalpoint(.Bottom)
                    .Left = ChgDecimalpoint(.Left)
                    .Right = ChgDecimalpoint(.Right)
                End With
                With .Bind
                    .Value = ChgDecimalpoint(.Value)
                End With
            End With
            'PrintConfiguration
            With source.PrintConfiguration.TextPrintInfo
                'DateStamp
                With .DateStamp.PositionAdjust
                    .Horizontal.Value = ChgDecimalpoint(.Horizontal.Value)
                    .Vertical.Value = ChgDecimalpoint(.Vertical.Value)
                End With
                With .PageStamp.PositionAdjust
                    .Horizontal.Value = ChgDecimalpoint(.Horizontal.Value)
                    .Vertical.Value = ChgDecimalpoint(.Vertical.Value)
                End With
                With .Stamp.PositionAdjust
                    .Horizontal.Value = ChgDecimalpoint(.Horizontal.Value)
                    .Vertical.Value = ChgDecimalpoint(.Vertical.Value)
                End With
            End With
        Catch ex As Exception
            ' A property that throws stops the conversion there: fields already converted keep
            ' their new values and the rest stay unchanged.
            Return False
        End Try
        Return True
    End Function


End Class
End Namespace
