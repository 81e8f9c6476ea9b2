' Loads one device's settings, either from a locally managed file or through a detail-info load
' sequence run against the device, and builds the device view form around the result. A caller
' constructs the control, calls LoadDeviceSetting to run the load and fill the parent view's
' DeviceData, and calls FirstLoadDeviceSetting to run the optional super restore and create the
' FDeviceView. Both load routes write the shared fields m_Device, m_DeviceManagementInfo,
' m_LoadResult and m_LastError, which the public properties expose afterwards. A local load also
' rewrites decimal values in program keys into the current culture and prunes the extracted WSDL
' files.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v4.DataObjectInterface
Imports DRADEVIO.bt.psa.v4.DataObjectV613
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.Library
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.Utility
Imports DRADEVIO.bt.psa.v4.SdkLibV613.ComSequence
Imports DRADEVIO.bt.psa.v4.SdkLibV613.PublicInterface

Namespace MainControl


    ''' <summary>
    ''' Each instance serves one load of one device; the fields below are filled by the constructor
    ''' and then overwritten by whichever load routine runs.
    ''' </summary>
    Public Class CMfpLoadControl
        Private m_IT5Ph42Plugin As CIT5Ph42Plugin

        Private m_DeviceManagementInfo As DeviceManagement.CDeviceManagementInfo
        Private m_Device As CDevice
        Private m_DataFolderPath As String
        Private m_LogFolderPath As String
        Private m_HelpFolderPath As String
        Private m_LoadResult As Boolean
        ''' <summary>
        ''' Raw SDK error code copied from the load sequence on failure; it is set but never read in
        ''' this class.
        ''' </summary>
        Private m_LastSdkError As Integer
        Private m_LastError As CSdkSequence.ESDKLIBERROR
        ''' <summary>
        ''' When True, the OID and Synmark searches are skipped and load errors are not shown in
        ''' message boxes; on failure the log file name is kept instead.
        ''' </summary>
        Private m_Reload As Boolean
        Private m_Parent As GUI.Main.FDeviceView
        Private m_LogFile As String


        ''' <summary>
        ''' _Parent is stored in a FDeviceView field, so the form passed must be a FDeviceView at
        ''' run time or the assignment fails.
        ''' </summary>
        Sub New(_DeviceManagementInfo As DeviceManagement.CDeviceManagementInfo, _DataFolderPath As String, _LogFolderPath As String, _HelpFolderPath As String, _IT5Ph42Plugin As CIT5Ph42Plugin, _Parent As Form, Optional _Reload As Boolean = False)
            m_DataFolderPath = _DataFolderPath
            m_LogFolderPath = _LogFolderPath
            m_HelpFolderPath = _HelpFolderPath
            m_DeviceManagementInfo = _DeviceManagementInfo
            m_IT5Ph42Plugin = _IT5Ph42Plugin
            m_Reload = _Reload
            m_Parent = _Parent
        End Sub

        ''' <summary>
        ''' Returns Nothing when the super restore runs and is either cancelled or left enabled;
        ''' otherwise returns a new device view captioned with the loaded functions and the device's
        ''' identity.
        ''' </summary>
        Public Function FirstLoadDeviceSetting() As Form
            Dim targetLoadConfig As DeviceManagement.CLoadConfig
            ' 2014/09/17-2014/09/17 No.16 -----Start-----
            Dim strAction As String
            Dim strText As String

            'スーパーリストア確認
            targetLoadConfig = m_DeviceManagementInfo.LoadConfigList.ItemByFunction(CEnumDefine.EFunction.Auth)
            If targetLoadConfig IsNot Nothing AndAlso _
               targetLoadConfig.DoLoad = True AndAlso _
               m_DeviceManagementInfo.SuperRestoreInfo.Enable = True Then

                Dim sr As GUI.Main.SuperRestore.CSuperRestoreControl

                sr = New GUI.Main.SuperRestore.CSuperRestoreControl( _
                    m_DeviceManagementInfo, _
                    m_IT5Ph42Plugin.LogFolderPath, _
                    m_IT5Ph42Plugin.DataFolderPath, _
                    m_IT5Ph42Plugin.HelpFolderPath)

                ' If Init fails, super restore is switched off and its file name cleared, and the
                ' flow continues to build the view without restoring.
                If sr.Init(m_IT5Ph42Plugin.DataFolderPath, m_IT5Ph42Plugin.CryptoKey) = True Then
                    If sr.Execute() = False Then
                        Return Nothing
                    End If
                    ' 2015/02/04-2015/02/04 No.1 認証設定の復元では、自動的に復元する情報を残すため追加 ----->
                    If sr.DeviceManagementInfo.SuperRestoreInfo.Enable = True Then
                        Return Nothing
                    End If
                    '<----- 2015/02/04-2015/02/04 No.1 認証設定の復元では、自動的に復元する情報を残すため追加
                Else
                    m_DeviceManagementInfo.SuperRestoreInfo.Enable = False
                    m_DeviceManagementInfo.SuperRestoreInfo.FileName = ""
                End If

                ' The restore control's management info replaces the field, so later steps and the
                ' caption use the restored values.
                m_DeviceManagementInfo = sr.DeviceManagementInfo
            End If


            ' 2014/09/17-2014/09/17 No.16 -----End-----

            Dim ret As New GUI.Main.FDeviceView(m_IT5Ph42Plugin)
            ret.LogFolderPath = m_LogFolderPath
            ' m_Device is assigned only by the load routines, so this holds the last loaded
            ' device, or Nothing if LoadDeviceSetting has not yet succeeded.
            ret.TargetDevice = m_Device
            ret.TargetDeviceManagementInfo = m_DeviceManagementInfo

            ' 2014/09/17-2014/09/17 No.16 -----Start-----
            strText = ""
            ' Builds the caption by joining the message of each selected function with "/" in list
            ' order, then appending the group, register name and host. Example: with
            ' AddressSetting and Auth loaded it reads "<address msg>/<auth msg> - G:R:H"; with
            ' none loaded it is just " - G:R:H".
            With m_DeviceManagementInfo
                For i As Integer = 0 To .LoadConfigList.Count - 1
                    targetLoadConfig = .LoadConfigList.Item(i)
                    strAction = ""

                    Select Case targetLoadConfig.FunctionKind
                        Case CEnumDefine.EFunction.AddressSetting
                            If targetLoadConfig.DoLoad = True Then
                                If strText <> "" Then
                                    strText = strText & "/"
                                End If
                                strText = strText & CResource.GetResource("Message_LastAccess_AddressSetting", "", "")
                            End If
                        Case CEnumDefine.EFunction.AdminSetting
                            If targetLoadConfig.DoLoad = True Then
                                If strText <> "" Then
                                    strText = strText & "/"
                                End If
                                strText = strText & CResource.GetResource("Message_LastAccess_AdminSetting", "", "")
                            End If
                        Case CEnumDefine.EFunction.Auth
                            If targetLoadConfig.DoLoad = True Then
                                If strText <> "" Then
                                    strText = strText & "/"
                                End If
                                strText = strText & CResource.GetResource("Message_LastAccess_AuthSetting", "", "")
                            End If
                    End Select

                Next
                strText = strText & " - " & .GroupName & ":" & .RegisterName & ":" & .HostAddress
            End With
            ' The cast targets Form's Text, so the caption becomes the window title.
            CType(ret, Form).Text = strText
            ' 2014/09/17-2014/09/17 No.16 -----End-----


            Return ret
        End Function

        ''' <summary>
        ''' Holds NO_ERROR after a successful load and the sequence's error after a failed device
        ''' load; it is left unchanged when a local file cannot be read.
        ''' </summary>
        Public ReadOnly Property LastError() As CSdkSequence.ESDKLIBERROR
            Get
                Return m_LastError
            End Get
        End Property

        ''' <summary>
        ''' Returns Nothing when the load fails; on success the validated B02 data becomes the
        ''' source for every other data slot.
        ''' </summary>
        Public Function LoadDeviceSetting() As CDevice
            If executeLoad() = False Then
                Return Nothing
            End If

            ' Defaults are filled before validation, so the validator sees a complete collection.
            CCommon.SettingDefaultCollection(m_Device, m_Device.IsA4Device)
            With m_Device
                ' 2014/11/21 vv.2.0 対応----->
                CCommon.AllValidator(.DeviceDataB02, m_Device)
                ' 2014/11/21 vv.2.0 対応-----<
                .DeviceData = .DeviceDataB02.Copy()
                ' 2015/02/20-2015/02/20 No.1 読み込み時の一時ファイル作成時、DeviceDataを取り込む ----->
                .DeviceDataB01 = .DeviceDataB02.Copy()
                '<----- 2015/02/20-2015/02/20 No.1 読み込み時の一時ファイル作成時、DeviceDataを取り込む
                .DeviceDataVLAN = .DeviceDataB02VLAN.Copy()
                ' DeviceData and B01 are separate copies of B02 (and likewise the VLAN data), so
                ' later edits to one slot do not change the others.
                .DeviceDataB01VLAN = .DeviceDataB02VLAN.Copy()
            End With
            ' The parent view receives the same device object that is returned.
            m_Parent.DeviceData = m_Device
            Return m_Device
        End Function

        ''' <summary>
        ''' Chooses the route by IsLocalFileManagement and reports m_LoadResult as set by the chosen
        ''' routine.
        ''' </summary>
        Private Function executeLoad() As Boolean
            If m_DeviceManagementInfo.IsLocalFileManagement Then
                loadLocalMfpInfoV4()

                ' A local load raises no progress of its own, so the parent's progress handler is
                ' attached and a single 100 is raised to report completion.
                AddHandler Me.OnNextLocal, AddressOf m_Parent.OnNextProgress

                RaiseEvent OnNextLocal(100)
            Else
                loadMfpInfoV4()
            End If

            Return m_LoadResult
        End Function

        ''' <summary>
        ''' Older load through CLoadController; executeLoad calls the V4 routines instead.
        ''' </summary>
        Private Sub loadMfpInfo()
            Dim mfpLoad As CLoadController

            Try
                ' Both searches run only on a first load, not on a reload.
                Dim bExecuteOIDSearch As Boolean = Not m_Reload   'OID検索フラグ
                Dim blnExecuteSCSearach As Boolean = Not m_Reload   'Synmark検索フラグ
                mfpLoad = New CLoadController(m_LogFolderPath, m_DataFolderPath, m_IT5Ph42Plugin.CryptoKey, _
                                              m_DeviceManagementInfo, m_Parent, bExecuteOIDSearch, blnExecuteSCSearach _
                                              , m_Reload)
                mfpLoad.SysOID_Collection = m_IT5Ph42Plugin.TargetDeviceKeyCollection
                mfpLoad.Execute()
                m_LoadResult = mfpLoad.LoadResult
                If m_LoadResult Then
                    m_Device = mfpLoad.Device
                    m_DeviceManagementInfo = mfpLoad.DeviceManagementInfo
                Else
                    m_LastSdkError = mfpLoad.LastSdkError
                    m_LastError = mfpLoad.LastError

                    If m_Reload = False Then
                        Select Case m_LastError
                            ' Unlike the V4 route, NO_ERROR also stays silent here.
                            Case CSdkSequence.ESDKLIBERROR.NO_ERROR, CSdkSequence.ESDKLIBERROR.USER_CANCEL
                                ' 何もしない
                            Case Else
                                ' エラーメッセージを表示する
                                Dim mb As New CMessageBox(m_IT5Ph42Plugin.MessageBoxTitle)

                                If mfpLoad.LastOpenApiError = "GeneralOverInspectLogLimit" Then
                                    mb.ShowErrorMsg("Message_OverInspectLogLimit", "")
                                Else
                                    mb.ShowErrorMsg("Message_LoadError", "")
                                End If
                        End Select
                    End If
                End If
            Catch ex As Exception

            Finally
                ' The controller is released and a collection forced whether the load succeeds,
                ' fails or throws.
                mfpLoad = Nothing
                GC.Collect()

            End Try
        End Sub

        ''' <summary>
        ''' Older local load; unlike the V4 version it does not convert decimals or touch the WSDL
        ''' folder.
        ''' </summary>
        Private Sub loadLocalMfpInfo()
            m_Device = CLocalFileConctol.LoadLocalFile(m_DataFolderPath, m_DeviceManagementInfo, m_IT5Ph42Plugin.CryptoKey)

            If m_Device IsNot Nothing Then
                m_LoadResult = True
                m_LastError = CSdkSequence.ESDKLIBERROR.NO_ERROR
            End If
        End Sub

        Private Sub loadMfpInfoV4()
            Dim mfpLoad As CDetailInfoLoadSequence

            Try
                Dim bExecuteOIDSearch As Boolean = Not m_Reload   'OID検索フラグ
                Dim blnExecuteSCSearach As Boolean = Not m_Reload   'Synmark検索フラグ
                ' Reset first so a successful run does not report an error left from an earlier
                ' load.
                m_LastError = CSdkSequence.ESDKLIBERROR.NO_ERROR
                mfpLoad = New CDetailInfoLoadSequence(m_LogFolderPath, m_DataFolderPath, m_IT5Ph42Plugin.CryptoKey, bExecuteOIDSearch, blnExecuteSCSearach, m_Reload)
                mfpLoad.SysOID_Collection = m_IT5Ph42Plugin.TargetDeviceKeyCollection
                mfpLoad.DeviceManagementInfo = m_DeviceManagementInfo
                mfpLoad.Parent = m_Parent

                ' The parent view receives the sequence's progress, pause and next-device events
                ' while Execute runs.
                AddHandler mfpLoad.NextProgress, AddressOf m_Parent.OnNextProgress
                AddHandler mfpLoad.PauseProgress, AddressOf m_Parent.OnPauseProgress
                AddHandler mfpLoad.NextDevice, AddressOf m_Parent.OnNextDevice

                mfpLoad.Execute()
                m_LoadResult = mfpLoad.ExecuteResult
                If m_LoadResult Then
                    m_Device = mfpLoad.Device
                    m_DeviceManagementInfo = mfpLoad.DeviceManagementInfo
                    ' On success the WSDL definition is set for this host, so later SDK calls use
                    ' the device's address.
                    Define.Utilitys.DefineFileController.SetWSDLFile(m_DeviceManagementInfo.HostAddress)
                Else
                    m_LastSdkError = mfpLoad.LastSdkError
                    m_LastError = mfpLoad.LastError

                    If m_Reload = False Then
                        Select Case m_LastError
                            ' A user cancel stays silent; every other error shows a dialog
                            ' carrying the sequence's log file name.
                            Case CSdkSequence.ESDKLIBERROR.USER_CANCEL
                                ' 何もしない
                            Case Else
                                ' エラーメッセージを表示する
                                Dim mb As New CMessageBox(m_IT5Ph42Plugin.MessageBoxTitle, mfpLoad.LogFileName)

                                ' The OverInspectLogLimit detail gets its own message; any other
                                ' failure shows the generic load error.
                                If mfpLoad.LastOpenAPIErrorDetail = "GeneralOverInspectLogLimit" Then
                                    mb.ShowErrorMsg(m_Parent, "Message_OverInspectLogLimit", "")
                                Else
                                    mb.ShowErrorMsg(m_Parent, "Message_LoadError", "")
                                End If
                        End Select
                    Else
                        ' On a reload no dialog is shown, and the log file name is kept for the
                        ' caller to read through LogFile.
                        m_LogFile = mfpLoad.LogFileName
                    End If
                End If
            Catch ex As Exception
                ' Any exception counts as a failed load, and a generic error is shown unless
                ' reloading.
                m_LoadResult = False
                If m_Reload = False Then
                    Dim mbEx As New CMessageBox(m_IT5Ph42Plugin.MessageBoxTitle)
                    mbEx.ShowErrorMsg(m_Parent, "Message_LoadError", "")
                End If
            Finally
                ' The sequence is released and a collection forced on every outcome. An
                ' exception sets m_LoadResult to False.
                mfpLoad = Nothing
                GC.Collect()

            End Try
        End Sub

        ''' <summary>
        ''' Never returns Nothing: an unset log file name is turned into an empty string on first
        ''' read.
        ''' </summary>
        Public ReadOnly Property LogFile() As String
            Get
                If m_LogFile Is Nothing Then
                    m_LogFile = ""
                End If
                Return m_LogFile
            End Get
        End Property

#Region "イベント"
        ''' <summary>
        ''' Raised only on the local route, with a progress value of 100.
        ''' </summary>
        Public Event OnNextLocal(ByVal sender As Double)

#End Region
        ''' <summary>
        ''' Returns True when every public static member name of SDKWSDLFileName matches a file
        ''' name, without extension, in the WSDL folder. The loop stops at the first missing name,
        ''' leaving the index below zero; with no members the index stays 0 and the result is True.
        ''' </summary>
        Private Function chkwsdl() As Boolean
            Dim filenames() As System.Reflection.MemberInfo
            filenames = GetType(Define.Schema.Constant.Parameter.SDKWSDLFileName).GetMembers(Reflection.BindingFlags.Public Or Reflection.BindingFlags.Static)
            Dim wsdlfiles() As String
            ' The data folder path is joined without a separator, so it must already end with one.
            wsdlfiles = System.IO.Directory.GetFiles(m_DataFolderPath & "Define\IT5Ph42Plugin\WSDL")
            For j As Integer = 0 To wsdlfiles.Length - 1
                wsdlfiles(j) = System.IO.Path.GetFileNameWithoutExtension(wsdlfiles(j))
            Next
            Dim int As Integer = 0
            For Each file In filenames
                int = Array.IndexOf(wsdlfiles, file.Name)
                If int < 0 Then
                    Exit For
                End If
            Next
            If int >= 0 Then
                chkwsdl = True
            Else
                chkwsdl = False
            End If
        End Function
        ''' <summary>
        ''' Succeeds whenever the local file loads: WSDL extraction and cleanup errors are swallowed
        ''' and do not change the result.
        ''' </summary>
        Private Sub loadLocalMfpInfoV4()
            m_Device = CLocalFileConctol.LoadLocalFile(m_DataFolderPath, m_DeviceManagementInfo, m_IT5Ph42Plugin.CryptoKey)
            If Not (m_Device Is Nothing) Then
                ' Decimal values are rewritten before extraction, on all three data slots of the
                ' loaded device.
                Call ChgDecimalpoint(m_Device)
                Try
                    '2016/07/20  フォルダ内削除
                    Dim capa As String()
                    m_LastError = CSdkSequence.ESDKLIBERROR.NO_ERROR
                    Dim mfpLoad As New CDetailInfoLoadSequence(m_LogFolderPath, m_DataFolderPath, m_IT5Ph42Plugin.CryptoKey, Not m_Reload, Not m_Reload, m_Reload)
                    mfpLoad.DeviceManagementInfo = m_DeviceManagementInfo
                    mfpLoad.Parent = m_Parent
                    Dim i As Integer
                    ' Tries ExtractforLacal up to three times; after a failure it waits 10 seconds
                    ' and stops retrying once chkwsdl finds all expected WSDL files present.
                    For i = 0 To 2
                        Try
                            mfpLoad.ExtractforLacal()
                            Exit For
                        Catch ex As Exception
                            System.Threading.Thread.Sleep(10000)
                            If chkwsdl() Then
                                Exit For
                            End If
                        End Try
                    Next
                    ' After extraction, every .wsdl file whose name does not start with Change,
                    ' Create or Set is deleted; the extension check ignores case but the prefix
                    ' checks do not.
                    capa = System.IO.Directory.GetFiles(m_DataFolderPath & "Define\IT5Ph42Plugin\WSDL")
                    For i = 0 To capa.Length - 1
                        If System.IO.Path.GetExtension(capa(i)).ToUpper.Equals(".WSDL") AndAlso _
                            Not System.IO.Path.GetFileNameWithoutExtension(capa(i)).StartsWith("Change") AndAlso
                            Not System.IO.Path.GetFileNameWithoutExtension(capa(i)).StartsWith("Create") AndAlso
                            Not System.IO.Path.GetFileNameWithoutExtension(capa(i)).StartsWith("Set") Then
                            System.IO.File.Delete(capa(i))
                        End If
                    Next

                Catch ex As Exception
                End Try
                ' Reached even when extraction or deletion threw, because the inner Catch ignores
                ' those errors.
                m_LoadResult = True
                m_LastError = CSdkSequence.ESDKLIBERROR.NO_ERROR
            Else
                ' A missing local file fails the load but leaves m_LastError untouched.
                m_LoadResult = False
            End If

        End Sub

        Public ReadOnly Property DeviceManagementInfo() As DeviceManagement.CDeviceManagementInfo
            Get
                Return m_DeviceManagementInfo
            End Get
        End Property

        ''' <summary>
        ''' Applies the program-key conversion to the DeviceData, B01 and B02 address collections in
        ''' turn; it always returns True.
        ''' </summary>
        Private Function ChgDecimalpoint(ByRef source As CDevice) As Boolean
            With source.DeviceData.Address
                ChgDecimalpoint(.ProgramKeyCollection)
            End With
            With source.DeviceDataB01.Address
                ChgDecimalpoint(.ProgramKeyCollection)
            End With
            With source.DeviceDataB02.Address
                ChgDecimalpoint(.ProgramKeyCollection)
            End With

            Return True
        End Function

        ''' <summary>
        ''' Visits each program key by index; the per-key results are not collected.
        ''' </summary>
        Private Function ChgDecimalpoint(ByRef source As Device.Address.CProgramKeyCollection) As Boolean
            For i As Integer = 0 To source.Count - 1
                ChgDecimalpoint(source(i))
            Next

            Return True
        End Function

        ''' <summary>
        ''' Parses the text first under fr-FR, whose decimal separator is a comma, and on failure
        ''' under en-US, then writes the number back in the current culture. Example: "12,5" parses
        ''' as 12.5 under fr-FR and prints as "12.5" under an en-US current culture. Null or empty
        ''' input, and text neither culture can parse, come back unchanged.
        ''' </summary>
        Private Function ChgDecimalpoint(ByRef source As String) As String
            Dim tmp As String

            tmp = source
            If String.IsNullOrEmpty(tmp) = True Then
                Return source
            End If

            Try
                tmp = Convert.ToString(Convert.ToDouble(tmp, Globalization.CultureInfo.GetCultureInfo("fr-FR")), Globalization.CultureInfo.CurrentCulture)
            Catch ex As Exception
                Try
                    tmp = Convert.ToString(Convert.ToDouble(tmp, Globalization.CultureInfo.GetCultureInfo("en-US")), Globalization.CultureInfo.CurrentCulture)
                Catch ex1 As Exception
                End Try
            End Try

            Return tmp
        End Function

        ''' <summary>
        ''' Converts the scan size, erase margins, bind value and the three print stamp position
        ''' offsets; the first exception ends the walk and returns False, leaving values already
        ''' converted in place.
        ''' </summary>
        Private Function ChgDecimalpoint(ByRef source As Device.Address.CProgramKey) As Boolean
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
            Catch
                Return False
            End Try
            Return True
        End Function

    End Class

End Namespace
