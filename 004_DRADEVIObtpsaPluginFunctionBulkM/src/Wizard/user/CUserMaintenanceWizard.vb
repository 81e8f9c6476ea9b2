' Runs the user maintenance wizard over a filtered working set of devices. The constructor keeps
' only devices whose UserAuth feature reports CanOperate and, when access limits are on, whose
' login holds UserAuth permission. It then clears both selection flags and stores the device list
' setting path and app option. Execute passes the stored collection, path, template file name and
' app option to a modal FWizardMain and routes the form's import, device-management, access, lock
' and lock-release events to this wizard's handlers. It disposes the form when the dialog closes,
' and reads only fields the constructor has already set.
Imports System.Windows.Forms

Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.PluginFunction.BulkMaintenance.Resource

Namespace Wizard.user
    Partial Public Class CUserMaintenanceWizard
        Inherits CWizard

#Region "属性"

        ''' <summary>
        ''' Holds the filtered collection built in the constructor, which Execute later hands to
        ''' FWizardMain; the setter replaces it without filtering again.
        ''' </summary>
        Private m_DeviceManagementInfoCollection As CDeviceManagementInfoCollection
        Public Property DeviceManagementInfoCollection() As CDeviceManagementInfoCollection
            Get
                Return m_DeviceManagementInfoCollection
            End Get
            Set(ByVal Value As CDeviceManagementInfoCollection)
                m_DeviceManagementInfoCollection = Value
            End Set
        End Property

        ''' <summary>
        ''' Passed unchanged to FWizardMain.DeviceListSettingPath when Execute runs.
        ''' </summary>
        Private m_DeviceListSettingPath As String

        'No.89 要望 アプリオプション追加 START
        Private m_AppOption As CAppOption
        'No.89 要望 アプリオプション追加 END

#End Region

#Region "パブリックメソッド"

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New(ByVal _DeviceManagementInfo As CDeviceManagementInfoCollection, ByVal _DeviceListSettingPath As String, _
                        ByVal _AppOption As CAppOption)
            ' Filtering runs on the result of Copy, and the selection flags below are reset on the
            ' filtered result rather than on the caller's collection object.
            m_DeviceManagementInfoCollection = clearNotSupportDevice( _
                                _DeviceManagementInfo.Copy _
                                )
            Dim myDeviceManagementInfo As CDeviceManagementInfo
            ' Both selection flags are cleared so every device starts out unselected in the
            ' wizard.
            For Each myDeviceManagementInfo In m_DeviceManagementInfoCollection
                myDeviceManagementInfo.IsSelected1 = False
                myDeviceManagementInfo.IsSelected2 = False
            Next
            m_DeviceListSettingPath = _DeviceListSettingPath

            'No.89 要望 アプリオプション追加 START
            m_AppOption = _AppOption
            'No.89 要望 アプリオプション追加 END
        End Sub

#End Region

#Region "プライベートメソッド"

        ''' <summary>
        ''' ウィザードに未対応のデバイスを除外する
        ''' </summary>
        ''' <param name="_DeviceManagementInfoCollection">除外対象リスト</param>
        ''' <returns>除外後リスト</returns>
        ''' <remarks></remarks>
        Private Function clearNotSupportDevice(ByVal _DeviceManagementInfoCollection As CDeviceManagementInfoCollection) As CDeviceManagementInfoCollection
            ' A device is kept only when its LoadConfigList is non-empty, its UserAuth entry
            ' reports CanOperate, and, if AccessLimitOn is set, its UserAuth permission entry
            ' reports HavePermission. The kept entry is the result of Copy. Example: from three
            ' devices, one with an empty config list and one with access limits on but no
            ' permission, the result holds only the third.
            Dim myResultList As New CDeviceManagementInfoCollection
            For Each myDeviceManagementInfo As CDeviceManagementInfo In _DeviceManagementInfoCollection
                'Vy versionごと変更 START.
                If myDeviceManagementInfo.LoadConfigList.Count > 0 Then

                    ' Any exception thrown by these lookups leaves the device out, and the loop
                    ' moves on to the next one.
                    Try
                        Dim myFeatureVersionUserAuth = myDeviceManagementInfo.LoadConfigList.ItemByFunction(CEnumDefine.EFunction.UserAuth)
                        If myFeatureVersionUserAuth.CanOperate = True Then
                            'BMIFログインするアカウントの権限 START
                            'BMIFにログインする場合は、権限0x0002(ユーザー管理)を持っていないとユーザーメンテナンスにはいれない
                            If myDeviceManagementInfo.AccessLimitOn Then
                                '権限のチェック
                                If Not myDeviceManagementInfo.AccessPermissionList.ItemByFunction(CEnumDefine.EFunction.UserAuth).HavePermission Then
                                    '権限が無いのでおわり
                                    Continue For
                                End If
                            End If
                            'BMIFログインするアカウントの権限 END
                            myResultList.Add(myDeviceManagementInfo.Copy)
                        End If
                    Catch ex As Exception

                    End Try

                End If
                'Vy versionごと変更 END.
            Next
            ' When no device qualifies, the result is an empty collection, never Nothing.
            Return myResultList
        End Function

#End Region

#Region "オーバーライドメソッド"

        ''' <summary>
        ''' ウィザード実行
        ''' </summary>
        ''' <remarks></remarks>
        Public Overrides Sub Execute()
            ' Declared outside Try so that Finally can dispose whatever instance was created, even
            ' if a later setup step threw.
            Dim myFWizardMain As FWizardMain = Nothing
            Try
                myFWizardMain = New FWizardMain
                myFWizardMain.DeviceManagementInfoCollection = m_DeviceManagementInfoCollection
                AddHandler myFWizardMain.OnImportExecute, AddressOf FireImport

                AddHandler myFWizardMain.OnChangeDeviceManagementEvent, AddressOf OnChangeDeviceManagement
                AddHandler myFWizardMain.OnDeviceAccessEvent, AddressOf OnDeviceAccess
                AddHandler myFWizardMain.OnDeviceLockEvent, AddressOf OnDeviceLock
                AddHandler myFWizardMain.OnReleaseDeivceLockEvent, AddressOf OnReleaseDeivceLock

                myFWizardMain.DeviceListSettingPath = m_DeviceListSettingPath
                myFWizardMain.TemplateFileName = TemplateFileName

                'No.89 要望 アプリオプション追加 START
                myFWizardMain.AppOption = m_AppOption
                'No.89 要望 アプリオプション追加 END

                myFWizardMain.StartPosition = FormStartPosition.CenterScreen
                myFWizardMain.ShowInTaskbar = False
                ' ShowDialog blocks until the wizard closes, so Finally runs only after the user
                ' finishes or an exception escapes.
                myFWizardMain.ShowDialog()
            Catch ex As Exception
                ' Errors from building or running the form are shown as full exception text and
                ' are not rethrown to the caller.
                System.Windows.Forms.MessageBox.Show(ex.ToString)
            Finally
                If myFWizardMain Is Nothing = False Then
                    Try
                        ' Errors from Dispose are ignored so they cannot replace the outcome of
                        ' the dialog.
                        myFWizardMain.Dispose()
                    Catch ex As Exception

                    End Try
                    myFWizardMain = Nothing
                End If
            End Try

        End Sub

#End Region

    End Class
End Namespace
