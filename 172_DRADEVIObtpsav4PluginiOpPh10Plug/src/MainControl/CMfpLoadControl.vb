' Loads an MFP's settings either from an encrypted local data file or from the device through
' CLoadController, and builds the FDeviceView window that shows them. FirstLoadDeviceSetting runs
' first: it may run a SuperRestore, and it returns either the titled form or Nothing to stop.
' LoadDeviceSetting then calls executeLoad, which fills m_Device, m_LoadResult and the error
' fields. On success it normalizes the device data and hands it to the parent form. Decimal values
' in program keys from a local file are reformatted for the current culture before use, and the
' management info may be replaced by the SuperRestore control and again by the load controller.
Imports System.IO.Directory
Imports System.IO.Path
Imports System.Data.OleDb
Imports System.ComponentModel
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v4.DataObjectV40
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.Address
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh10Plugin.Utility
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v4.SdkLibV40.PublicInterface
Imports DRADEVIO.bt.psa.v4.SdkLibV40.ComSequence
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh10Plugin.Library


Namespace MainControl
Partial Public Class CMfpLoadControl

#Region "Field"
    ''' <summary>
    ''' Supplies the crypto key, the data, log and help paths, the message box title and the target
    ''' device keys used by loads and SuperRestore.
    ''' </summary>
    Private m_iOpPh10Plugin As CiOpPh10Plugin
    ''' <summary>管理情報</summary>
    Private m_DeviceManagementInfo As CDeviceManagementInfo
    ''' <summary>機器情報</summary>
    Private m_Device As CDevice
    ''' <summary>機器データ格納フォルダ</summary>
    Private m_DataFolderPath As String
    ''' <summary>ログファイル保存フォルダ</summary>
    Private m_LogFolderPath As String
    ''' <summary>ヘルプフォルダパス</summary>
    Private m_HelpFolderPath As String
    ''' <summary>Load結果</summary>
    Private m_LoadResult As Boolean
    ''' <summary>SDKエラー</summary>
    Private m_LastSdkError As Integer
    ''' <summary>
    ''' Set from the load controller when a device load fails, or to NO_ERROR after a successful
    ''' local file load; read through LastError.
    ''' </summary>
    Private m_LastError As CSdkSequence.ESDKLIBERROR

    'オフラインのロード情報が古かった時のために、再取得するかを知るためのフラグ
    Private m_Reload As Boolean
    ''' <summary>
    ''' Form that receives progress events and, after a successful load, the loaded device; the
    ''' constructor takes it as a plain Form.
    ''' </summary>
    Private m_Parent As GUI.Main.FDeviceView
    Private m_LogFile As String

#End Region

#Region "コンストラクタ"
    ''' <summary>
    ''' Only stores its arguments; no load happens until FirstLoadDeviceSetting or LoadDeviceSetting
    ''' is called. _Reload defaults to False and changes both the checks passed to CLoadController
    ''' and whether load errors are shown to the user.
    ''' </summary>
    Public Sub New(
      ByVal _DeviceManagementInfo As CDeviceManagementInfo,
      ByVal _DataFolderPath As String,
      ByVal _LogFolderPath As String,
      ByVal _HelpFolderPath As String,
      ByVal _iOpPh10Plugin As CiOpPh10Plugin,
      ByVal _Parent As System.Windows.Forms.Form,
      Optional ByVal _Reload As Boolean = False)

        m_DataFolderPath = _DataFolderPath
        m_LogFolderPath = _LogFolderPath
        m_HelpFolderPath = _HelpFolderPath
        m_DeviceManagementInfo = _DeviceManagementInfo
        m_iOpPh10Plugin = _iOpPh10Plugin
        m_Reload = _Reload
        m_Parent = _Parent
    End Sub
#End Region

#Region "FirstLoadDeviceSetting"
    ''' <summary>Load初回機器設定</summary>
    ''' <returns>GUIForm</returns>
    Public Function FirstLoadDeviceSetting() As System.Windows.Forms.Form

        'Load→SuperRestore実行
        Dim lcLoadConfig As CLoadConfig = m_DeviceManagementInfo.LoadConfigList.ItemByFunction(CEnumDefine.EFunction.AllDeviceSetting)
        ' SuperRestore is attempted only when an AllDeviceSetting load config exists, is marked
        ' for loading, and SuperRestore is enabled; in every other case the form is built straight
        ' away.
        If lcLoadConfig IsNot Nothing Then
            If lcLoadConfig.DoLoad = True Then
                If m_DeviceManagementInfo.SuperRestoreInfo.Enable = True Then
                    Dim objSuperRestoreControl As New MainControl.SuperRestore.CSuperRestoreControl(
                    m_DeviceManagementInfo,
                    m_iOpPh10Plugin.LogFolderPath,
                    m_iOpPh10Plugin.DataFolderPath,
                    m_iOpPh10Plugin.HelpFolderPath)

                    ' Init receives the plugin's own data folder and crypto key, not the paths
                    ' passed to this class's constructor.
                    If objSuperRestoreControl.Init(m_iOpPh10Plugin.DataFolderPath, m_iOpPh10Plugin.CryptoKey) = True Then

                        ' A failed restore returns Nothing, so the caller gets no form.
                        If objSuperRestoreControl.Execute() = False Then
                            Return Nothing
                        End If

                        ' If the restore control still reports SuperRestore as enabled after
                        ' Execute, automatic setting is in progress and no form is returned.
                        If objSuperRestoreControl.DeviceManagementInfo.SuperRestoreInfo.Enable Then
                            '自動設定中
                            Return Nothing
                        End If
                    Else
                        'SuperRestoreデータが無ければEnableをFalseにする
                        m_DeviceManagementInfo.SuperRestoreInfo.Enable = False
                        m_DeviceManagementInfo.SuperRestoreInfo.FileName = ""
                    End If
                    ' Reached both after a successful Init and after a failed one; either way the
                    ' management info used from here on is the one held by the restore control.
                    m_DeviceManagementInfo = objSuperRestoreControl.DeviceManagementInfo
                End If
            End If
        End If

        Dim objForm As New GUI.Main.FDeviceView(m_iOpPh10Plugin)
        objForm.LogFolderPath = m_LogFolderPath
        ' m_Device is set only by the load methods, so the form gets whatever they last produced,
        ' or Nothing if no load has run on this instance.
        objForm.TargetDevice = m_Device
        objForm.TargetDeviceManagementInfo = m_DeviceManagementInfo

        ' The title gets one label for each load config marked for loading, in list order and
        ' joined with "/", followed by " - group:register:host". For example, with Address and
        ' AdminSetting both marked, it reads "address label/admin label - group:register:host".
        Dim strText As String = ""
        With m_DeviceManagementInfo
            For intFunctionIndex As Integer = 0 To (.LoadConfigList.Count - 1)
                Select Case .LoadConfigList.Item(intFunctionIndex).FunctionKind
                    Case CEnumDefine.EFunction.Address
                        'ここにはこないはず
                        If .LoadConfigList.Item(intFunctionIndex).DoLoad Then
                            If strText <> "" Then
                                strText = strText & "/"
                            End If
                            strText = strText & CResource.GetResource("Message_LastAccess_AddressSetting")
                        End If
                    Case CEnumDefine.EFunction.AdminSetting
                        If .LoadConfigList.Item(intFunctionIndex).DoLoad Then
                            If strText <> "" Then
                                strText = strText & "/"
                            End If
                            strText = strText & CResource.GetResource("Message_LastAccess_AdminSetting")
                        End If
                    ' The AllDeviceSetting entry contributes the AuthSetting label resource.
                    Case CEnumDefine.EFunction.AllDeviceSetting
                        If .LoadConfigList.Item(intFunctionIndex).DoLoad Then
                            If strText <> "" Then
                                strText = strText & "/"
                            End If
                            strText = strText & CResource.GetResource("Message_LastAccess_AuthSetting")
                        End If
                End Select
            Next
            ' The group, register and host suffix is appended even when no function contributed a
            ' label, so such a title starts with " - ".
            strText = strText & " - " & .GroupName & ":" & .RegisterName & ":" & .HostAddress
        End With
        objForm.Text = strText

        Return objForm

    End Function
#End Region

#Region "LoadDeviceSetting"
    ''' <summary>Load機器設定</summary>
    ''' <returns>CDevice</returns>
    Public Function LoadDeviceSetting() As CDevice

        'ロード実行
        If executeLoad() Then
            ' Defaults are filled into DeviceDataB02 before validation so the validator sees a
            ' complete data set. DeviceData and DeviceDataB01 are then replaced by separate copies
            ' of the validated B02, so all three start out equal.
            With m_Device
                'デフォルト登録
                CCommon.SettingDefaultCollection(.DeviceDataB02)
                '正規かチェック
                CCommon.AllValidator(.DeviceDataB02, m_Device)
            End With
            'CDevice.DeviceDataを更新
            m_Device.DeviceData = m_Device.DeviceDataB02.Copy
            m_Device.DeviceDataB01 = m_Device.DeviceDataB02.Copy
            ' The parent form receives the same device object that is returned here.
            m_Parent.DeviceData = m_Device
            Return m_Device
        End If
        ' Nothing means the load failed or was cancelled; LastError holds the detail where one was
        ' recorded.
        Return Nothing
    End Function
#End Region

#Region "Load実行"
    ''' <summary>
    ''' Reads from the local file when the device is managed from one, else from the device.
    ''' </summary>
    Private Function executeLoad() As Boolean
        ' On the local path the file is read and the parent's progress is pushed straight to 100,
        ' because there are no device sequence steps to report. A handler is attached on every
        ' call.
        If m_DeviceManagementInfo.IsLocalFileManagement Then
            loadLocalMfpInfoV4()
            AddHandler OnNextLocal, AddressOf m_Parent.OnNextProgress
            RaiseEvent OnNextLocal(100)
        Else
            ' Device path; m_LoadResult and the error fields are set inside.
            loadMfpInfo()
        End If
        Return m_LoadResult
    End Function

    ''' <summary>Load実行</summary>
    Private Sub loadMfpInfo()
        Dim cLoadController As CLoadController = Nothing
        ' Every exception is swallowed. Callers see only m_LoadResult, which is set to False
        ' if the controller throws.
        Try
            'm_Reloadがtrueの時のみRevisionチェックをしない('True')
            Dim bStderrCheck As Boolean = Not m_Reload
            Dim bRevisionCheck As Boolean

            'm_Reloadがtrueの時のみセキュリティ情報を取得('False')
            bRevisionCheck = Not m_Reload

            cLoadController = New CLoadController(
                                    m_LogFolderPath,
                                    m_DataFolderPath,
                                    m_iOpPh10Plugin.CryptoKey,
                                    m_DeviceManagementInfo,
                                    m_Parent,
                                    bStderrCheck,
                                    bRevisionCheck,
                                    m_Reload)

            ' The plugin's target device key collection is handed to the controller before
            ' Execute.
            cLoadController.SysOID_Collection = m_iOpPh10Plugin.TargetDeviceKeyCollection
            cLoadController.Execute()

            m_LoadResult = cLoadController.LoadResult
            If m_LoadResult Then
                m_Device = cLoadController.Device
                ' On success the controller's management info replaces the current one, so
                ' DeviceManagementInfo returns the updated values.
                m_DeviceManagementInfo = cLoadController.DeviceManagementInfo

            Else
                'ロードエラーの場合
                m_LastSdkError = cLoadController.LastSdkError
                m_LastError = cLoadController.LastError

                ' During a reload failures are silent; only a first load shows a message box.
                If Not m_Reload Then
                    Select Case m_LastError
                        ' NO_ERROR and code 66 show no message; the existing comment marks this
                        ' case as user cancellation.
                        Case CSdkSequence.ESDKLIBERROR.NO_ERROR,
                            CType(66, CSdkSequence.ESDKLIBERROR)
                            'ユーザーキャンセルの場合

                        Case Else

                            Dim objMsgBox As New CMessageBox(m_iOpPh10Plugin.MessageBoxTitle)

                            ' An Open API error of "GeneralOverInspectLogLimit" gets its own
                            ' message; every other failure shows the generic load error.
                            If cLoadController.LastOpenApiError = "GeneralOverInspectLogLimit" Then
                                objMsgBox.ShowErrorMsg("Message_OverInspectLogLimit", "")
                            Else
                                objMsgBox.ShowErrorMsg("Message_LoadError", "")
                            End If

                    End Select
                End If
            End If
        Catch ex As Exception
            ' Any exception from building or running the controller ends as a plain False result,
            ' and the error fields keep their earlier values.
            m_LoadResult = False
        Finally
            cLoadController = Nothing
            ' Releases the controller and forces a garbage collection after each device load,
            ' whether it succeeded or not.
            GC.Collect()
        End Try
    End Sub

    Private Sub loadLocalMfpInfo()
        m_Device = CLocalFileConctol.LoadLocalFile(m_DataFolderPath, m_DeviceManagementInfo, m_iOpPh10Plugin.CryptoKey)
        If m_Device IsNot Nothing Then
            m_LoadResult = True
            m_LastError = CSdkSequence.ESDKLIBERROR.NO_ERROR
        End If
    End Sub

    Public ReadOnly Property LogFile As String
        Get
            ' Returns an empty string instead of Nothing.
            If m_LogFile Is Nothing Then
                m_LogFile = ""
            End If
            Return m_LogFile
        End Get
    End Property

    Public Event OnNextLocal(ByVal sender As Double)

    ''' <summary>
    ''' Used by executeLoad for local files. When the file reader returns Nothing, m_LoadResult
    ''' becomes False and m_LastError is left unchanged.
    ''' </summary>
    Private Sub loadLocalMfpInfoV4()
        m_Device = CLocalFileConctol.LoadLocalFile(m_DataFolderPath, m_DeviceManagementInfo, m_iOpPh10Plugin.CryptoKey)
        If m_Device IsNot Nothing Then
            ' Decimal reformatting is applied only to data read from the file, and it runs before
            ' LoadDeviceSetting validates that data.
            ChgDecimalpoint(m_Device)
            m_LoadResult = True
            m_LastError = CSdkSequence.ESDKLIBERROR.NO_ERROR
        Else
            m_LoadResult = False
        End If
    End Sub
#End Region

#Region "プロパティ"
    ''' <summary>SDKエラー</summary>
    Public ReadOnly Property LastError() As CSdkSequence.ESDKLIBERROR
        Get
            Return m_LastError
        End Get
    End Property

    ''' <summary>管理情報</summary>
    Public ReadOnly Property DeviceManagementInfo() As CDeviceManagementInfo
        Get
            Return m_DeviceManagementInfo
        End Get
    End Property
#End Region

#Region "'.'を','に"
    ''' <summary>
    ''' Reformats the program-key decimals in all three data copies of the device. The
    ''' per-collection results are not checked, so it always returns True.
    ''' </summary>
    Private Function ChgDecimalpoint(ByRef source As CDevice) As Boolean
        ' Scanの原稿サイズ.拡大率は '.' と ','を双方扱うことが
        ' 出来ないため、Loader時は,に変更する
        ' フランス語圏の Oldにおいては,で TextBoxの入力ならば'.'
        '　でも変換可能
        ChgDecimalpoint(source.DeviceData.Address.ProgramKeyCollection)
        ChgDecimalpoint(source.DeviceDataB01.Address.ProgramKeyCollection)
        ChgDecimalpoint(source.DeviceDataB02.Address.ProgramKeyCollection)
        Return True

    End Function

    Private Function ChgDecimalpoint(ByRef source As CProgramKeyCollection) As Boolean
        ' Each key is converted on its own. A key whose conversion throws is left partly
        ' converted, and the loop moves on to the next key.
        For i As Int32 = 0 To source.Count - 1
            ChgDecimalpoint(source.Item(i))
        Next
        Return True
    End Function

    ''' <summary>
    ''' Parses the text first as French, which uses a comma decimal, and if that throws, as US
    ''' English, which uses a point decimal. It then writes the number back in the current culture.
    ''' For example, "1,5" parses under fr-FR as 1.5 and becomes "1.5" when the current culture is
    ''' en-US. Null or empty text, and text that neither culture can parse, is returned unchanged.
    ''' </summary>
    Private Function ChgDecimalpoint(ByRef source As String) As String
        Dim targetvalue As String = source
        Dim workdbl As Double
        If String.IsNullOrEmpty(targetvalue) Then
            Return source
        End If
        Try
            workdbl = Convert.ToDouble(targetvalue, Globalization.CultureInfo.GetCultureInfo("fr-FR"))
            targetvalue = Convert.ToString(workdbl, Globalization.CultureInfo.CurrentCulture)
        Catch ex As Exception
            Try
                workdbl = Convert.ToDouble(targetvalue, Globalization.CultureInfo.GetCultureInfo("en-US"))
                targetvalue = Convert.ToString(workdbl, Globalization.CultureInfo.CurrentCulture)
            Catch ex2 As Exception
            End Try
        End Try
        Return targetvalue

    End Function

    ''' <summary>
    ''' Converts one program key's scan original size, erase margins and bind value, plus its date,
    ''' page and stamp print position adjustments. Any exception stops the remaining fields and
    ''' returns False; fields already converted keep their new values.
    ''' </summary>
    Private Function ChgDecimalpoint(ByRef source As DataObjectV40.Device.Address.CProgramKey) As Boolean
        Try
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
            With source.PrintConfiguration.TextPrintInfo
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
            Return False
        End Try
        Return True

    End Function
#End Region

End Class
End Namespace
