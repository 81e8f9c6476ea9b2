' Runs the abbreviated-number maintenance wizard over a filtered list of devices. The constructor
' keeps only devices whose load configuration and access permissions pass the checks, clears both
' selection flags on each kept entry, and stores the setting path and options. Execute passes that
' collection, path and options to an FWizardMain form, wires its import, device-management, access
' and lock events to this class's handlers, and shows it modally. IsCitrineS decides which
' capability check each device gets during filtering.
Imports System.Text
Imports System.Windows.Forms
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.CEnumDefine
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement

Namespace Wizard.abbr
    ''' <summary>
    ''' 短縮番号ウィザードクラス
    ''' </summary>
    ''' <remarks></remarks>
    Partial Public Class CAbbrMaintenanceWizard
        Inherits CWizard

        ''' <summary>
        ''' Holds the filtered list built in the constructor. The property setter replaces it
        ''' without filtering again, and Execute hands whatever it holds to the form.
        ''' </summary>
        Private m_DeviceManagementInfoCollection As CDeviceManagementInfoCollection
        ''' <summary>
        ''' デバイスコレクション
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property DeviceManagementInfoCollection() As CDeviceManagementInfoCollection
            Get
                Return (m_DeviceManagementInfoCollection)
            End Get
            Set(ByVal Value As CDeviceManagementInfoCollection)
                m_DeviceManagementInfoCollection = Value
            End Set
        End Property

        ''' <summary>
        ''' Stored only so that Execute can pass it to the form, as is the option object below.
        ''' </summary>
        Private m_DeviceListSettingPath As String

        Dim m_AppOption As CAppOption

        ''' <summary>
        ''' 短縮番号ウィザードコンストラクタ
        ''' </summary>
        ''' <param name="_DeviceManagementInfo">デバイス情報</param>
        ''' <remarks></remarks>
        Public Sub New(ByVal _DeviceManagementInfo As CDeviceManagementInfoCollection, _
                       ByVal _DeviceListSettingPath As String, ByVal _AppOption As CAppOption)
            ' Filtering runs before the flag reset, so the loop clears IsSelected1 and IsSelected2
            ' only on the retained entries, not on the collection passed in.
            m_DeviceManagementInfoCollection = clearNotSupportDevice(_DeviceManagementInfo)
            For Each device As CDeviceManagementInfo In m_DeviceManagementInfoCollection
                device.IsSelected1 = False
                device.IsSelected2 = False
            Next

            m_DeviceListSettingPath = _DeviceListSettingPath
            m_AppOption = _AppOption

        End Sub

        ''' <summary>
        ''' サポート対象外のデバイス情報をクリアする
        ''' </summary>
        ''' <param name="_DeviceManagementInfoCollection"></param>
        ''' <remarks></remarks>
        Private Function clearNotSupportDevice(ByVal _DeviceManagementInfoCollection As CDeviceManagementInfoCollection) As CDeviceManagementInfoCollection
            ' A new collection is returned, and devices are added as Copy() results in input
            ' order.
            Dim _supportDeviceCollection As New CDeviceManagementInfoCollection()

            For Each _device As CDeviceManagementInfo In _DeviceManagementInfoCollection
                ' A device with an empty LoadConfigList is left out without any further check.
                If _device.LoadConfigList.Count > 0 Then
                    ' Any exception raised while checking one device is swallowed, which leaves
                    ' that device out and moves on to the next.
                    Try
                        ' Matching devices must have TwoControl operable, and all others must have
                        ' Fax operable. In both cases, when AccessLimitOn is set, AbbrNum
                        ' permission is also required. For example, a non-matching device with Fax
                        ' operable, AccessLimitOn True and no AbbrNum permission is dropped.
                        If IsCitrineS(_device.SysObjectId) Then
                            If Not _device.LoadConfigList.ItemByFunction(EFunction.TwoControl).CanOperate Then
                                Continue For
                            End If

                            If _device.AccessLimitOn Then
                                If Not _device.AccessPermissionList.ItemByFunction(EFunction.AbbrNum).HavePermission Then
                                    Continue For
                                End If
                            End If
                            _supportDeviceCollection.Add(_device.Copy())
                        Else
                            If _device.LoadConfigList.ItemByFunction(EFunction.Fax).CanOperate Then
                                'Faxをロードできる機種のみ可能
                                If _device.AccessLimitOn Then
                                    If Not _device.AccessPermissionList.ItemByFunction(EFunction.AbbrNum).HavePermission Then
                                        Continue For
                                    End If
                                End If
                                _supportDeviceCollection.Add(_device.Copy())
                            End If
                        End If
                    Catch ex As Exception
                    End Try
                End If
            Next

            Return _supportDeviceCollection
        End Function

        ''' <summary>
        ''' 短縮番号ウィザードの実行
        ''' </summary>
        ''' <remarks></remarks>
        Public Overrides Sub Execute()
            Dim _wizardMain As FWizardMain

            ' Exceptions from building or showing the form are swallowed, so Execute returns
            ' without signalling failure. Finally disposes the form in either case.
            Try
                _wizardMain = New FWizardMain()

                _wizardMain.DeviceManagementInfoCollection = m_DeviceManagementInfoCollection
                ' Handlers are attached before ShowDialog because the modal loop runs inside that
                ' call. Events the form raises while open reach this instance.
                AddHandler _wizardMain.OnImportExecute, AddressOf FireImport
                AddHandler _wizardMain.OnChangeDeviceManagementEvent, AddressOf OnChangeDeviceManagement
                AddHandler _wizardMain.OnDeviceAccessEvent, AddressOf OnDeviceAccess
                AddHandler _wizardMain.OnDeviceLockEvent, AddressOf OnDeviceLock
                AddHandler _wizardMain.OnReleaseDeivceLockEvent, AddressOf OnReleaseDeivceLock
                _wizardMain.DeviceListSettingPath = m_DeviceListSettingPath
                _wizardMain.AppOption = m_AppOption

                _wizardMain.ShowInTaskbar = False
                _wizardMain.StartPosition = FormStartPosition.CenterScreen
                ' Blocks until the form closes, and the dialog result is not read.
                _wizardMain.ShowDialog()

            Catch ex As Exception

            Finally
                If _wizardMain IsNot Nothing Then
                    Try
                        ' Errors from Dispose are swallowed as well, and the local is cleared in
                        ' every case.
                        _wizardMain.Dispose()
                    Catch ex As Exception

                    Finally
                        _wizardMain = Nothing
                    End Try
                End If
            End Try
        End Sub

        ''' <summary>
        ''' Each entry is joined into a regular expression anchored with ^ and $, so it is matched
        ''' as a pattern rather than literal text, and the whole OID must fit it.
        ''' </summary>
        Private mySysOidTblIsCitrineS As String() = New String() {"1.3.6.1.4.1.18334.1.1.1.1.1.31.1.*"}
        Private mySysOidTblIsCitrineSGeneric As String() = New String() {"1.3.6.1.4.1.18334.1.2.1.1.1.31.1.*"}

        ''' <summary>
        ''' 中身見てCitrineS系か判定する
        ''' </summary>
        ''' <param name="strOid">判定するOID</param>
        ''' <returns>True:Citrine系 False:Citrine系以外</returns>
        ''' <remarks></remarks>
        Public Function IsCitrineS(ByVal strOid As String) As Boolean
            ' b stays False when strOid fits no pattern or when the regex call throws, for
            ' instance on a Nothing input, which Regex.IsMatch rejects.
            Dim b As Boolean = False

            Try
                Dim i As Integer
                Dim j As Integer

                For i = 0 To mySysOidTblIsCitrineS.Length() - 1
                    If System.Text.RegularExpressions.Regex.IsMatch(strOid, "^" & mySysOidTblIsCitrineS(i) & "$") Then
                        b = True
                    End If
                    If b Then
                        Exit For
                    End If
                Next
                ' The second table is searched only when the first found no match. The first match
                ' in either table ends that loop early.
                If Not b Then
                    For j = 0 To mySysOidTblIsCitrineSGeneric.Length() - 1
                        If System.Text.RegularExpressions.Regex.IsMatch(strOid, "^" & mySysOidTblIsCitrineSGeneric(j) & "$") Then
                            b = True
                        End If
                        If b Then
                            Exit For
                        End If
                    Next
                End If
            Catch ex As Exception
            End Try

            Return b
        End Function

    End Class
End Namespace
