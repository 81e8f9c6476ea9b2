Imports System
Imports System.Collections.Generic
Imports Microsoft.Win32
Imports System.IO
Imports DRADEVIO.bt.Library.UserAuth.CardPluginLibrary.AuthDeviceControl.BasicType
Imports DRADEVIO.bt.Library.UserAuth.CardPluginLibrary.AuthDeviceControl.ExtraType

Namespace AuthDeviceControl
    ''' <summary>
    ''' Builds the reader plugin list from the registry and tracks which plugin is selected. The
    ''' list order is keyboard emulation at index 0, then the built-in readers in the fixed order
    ''' below, then the loadable plugins.
    ''' </summary>
    Public Class CAuthDeviceController

        ''' <summary>
        ''' Both keys are under HKEY_LOCAL_MACHINE. GetInstallRegKey picks one of them by IsGen.
        ''' </summary>
        Private Const PATH_REG_KEY_OWN As String = "SOFTWARE\SYVOZA JALNEVO\PSDAV2"
        Private Const PATH_REG_KEY_GEN As String = "SOFTWARE\MFP Utility\PSDAV2"

        ''' <summary>
        ''' properties or auth device control
        ''' </summary>
        ''' <remarks></remarks>
        Public Enum EParamNames
            ''' <summary>
            ''' card type list like striped list, value is a string, the card type is ECardTypeInfo.ECardType, 
            ''' all the card type list is in ECardTypeInfo.ECardType. 
            ''' Only the reader is support card types added in the list. ID is CardTypeList
            ''' </summary>
            ''' <remarks></remarks>
            CardTypeList

            ''' <summary>
            ''' reader configration joined by comma(,), value is a string, it is specific to each reader. ID is Config
            ''' </summary>
            ''' <remarks></remarks>
            Config

            ''' <summary>
            ''' read timeout(unit second),if no card insert the card reader or no card be read in limited time,Timeout error will be throw out. ID is TimeOut
            ''' </summary>
            ''' <remarks></remarks>
            TimeOut
        End Enum

        ''' <summary>
        ''' create default auth device controller instance,
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function CreateDefaultInstance(ByVal IsGen As Boolean) As CAuthDeviceController
            Dim result As New CAuthDeviceController

            ' This one key is used both for the built-in install checks and for the loadable
            ' plugin values.
            Dim readerPluginPath As String = GetInstallRegKey(IsGen)

            ' key board emulation is always supported
            result.m_PluginList.Add(CAuthDevicePlugin_KeyBoardEmu.CreateInstance())

            '' if "AU-201S" is installed, add to list
            If CAuthDevicePlugin_AU201.IsInstalled(readerPluginPath) Then
                ' Each built-in reader gets the same key path. The order of these blocks fixes the
                ' list positions, and so which reader becomes the default.
                result.m_PluginList.Add(CAuthDevicePlugin_AU201.CreateInstance(readerPluginPath))
            End If

            '' if "AU-201H" is installed, add to list
            If CAuthDevicePlugin_AU201H.IsInstalled(readerPluginPath) Then
                result.m_PluginList.Add(CAuthDevicePlugin_AU201H.CreateInstance(readerPluginPath))
            End If

            '' if "AU-202H" is installed, add to list
            If CAuthDevicePlugin_AU202H.IsInstalled(readerPluginPath) Then
                result.m_PluginList.Add(CAuthDevicePlugin_AU202H.CreateInstance(readerPluginPath))
            End If

            '' if "AU-205H" is installed, add to list
            If CAuthDevicePlugin_AU205H.IsInstalled(readerPluginPath) Then
                result.m_PluginList.Add(CAuthDevicePlugin_AU205H.CreateInstance(readerPluginPath))
            End If

            '' if "AU-206" is installed, add to list
            If CAuthDevicePlugin_AU206.IsInstalled(readerPluginPath) Then
                result.m_PluginList.Add(CAuthDevicePlugin_AU206.CreateInstance(readerPluginPath))
            End If

            ' get card list
            Dim cardList As List(Of CAuthDevicePlugin) = getLoadableCardPluginList(IsGen)

            ' load the plugin list
            For Each pluginReader As CAuthDevicePlugin In cardList
                ' Loadable plugins always come after every built-in reader.
                result.m_PluginList.Add(pluginReader)
            Next

            '''---If is valid Reader, then set default---'''
            If result.m_PluginList.Count > 0 Then
                ' If the list holds only keyboard emulation, that entry is selected.
                result.m_SelecteddPluginID = result.m_PluginList(0).ID
            End If

            ' With two or more entries, index 1 overrides index 0. This is the first installed
            ' built-in reader, or the first loadable plugin if no built-in reader is installed.
            If result.m_PluginList.Count > 1 Then
                result.m_SelecteddPluginID = result.m_PluginList(1).ID
            End If

            Return result

        End Function

        ''' <summary>
        ''' Get Auth Device Plugin for Config data
        ''' </summary>
        ''' <param name="config">Config Data</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetAuthDevicePlugin(ByVal IsGen As Boolean, ByVal config As Byte()) As CAuthDevicePlugin

            Dim readerPluginPath As String = GetInstallRegKey(IsGen)

            Dim AuthDeviceCtrl As CAuthDevicePlugin = Nothing

            ' The first plugin whose IsTargetConfigData accepts config is returned, and built-in
            ' readers are tried before loadable ones. Keyboard emulation is never tried, so config
            ' data never maps to it.
            Try

                If CAuthDevicePlugin_AU201.IsInstalled(readerPluginPath) Then
                    ' Built with the parameterless constructor, not
                    ' CreateInstance(readerPluginPath).
                    AuthDeviceCtrl = New CAuthDevicePlugin_AU201()
                    If AuthDeviceCtrl.IsTargetConfigData(config) Then
                        Return AuthDeviceCtrl
                    End If
                End If

                If CAuthDevicePlugin_AU201H.IsInstalled(readerPluginPath) Then
                    AuthDeviceCtrl = New CAuthDevicePlugin_AU201H()
                    If AuthDeviceCtrl.IsTargetConfigData(config) Then
                        Return AuthDeviceCtrl
                    End If
                End If

                If CAuthDevicePlugin_AU202H.IsInstalled(readerPluginPath) Then
                    AuthDeviceCtrl = New CAuthDevicePlugin_AU202H()
                    If AuthDeviceCtrl.IsTargetConfigData(config) Then
                        Return AuthDeviceCtrl
                    End If
                End If

                If CAuthDevicePlugin_AU205H.IsInstalled(readerPluginPath) Then
                    AuthDeviceCtrl = New CAuthDevicePlugin_AU205H()
                    If AuthDeviceCtrl.IsTargetConfigData(config) Then
                        Return AuthDeviceCtrl
                    End If
                End If

                If CAuthDevicePlugin_AU206.IsInstalled(readerPluginPath) Then
                    AuthDeviceCtrl = New CAuthDevicePlugin_AU206()
                    If AuthDeviceCtrl.IsTargetConfigData(config) Then
                        Return AuthDeviceCtrl
                    End If
                End If

                ' Loadable plugins are read from the registry again on every call.
                Dim cardList As List(Of CAuthDevicePlugin) = GetLoadableCardPluginList(IsGen)
                For Each pluginReader As CAuthDevicePlugin In cardList
                    If pluginReader.IsTargetConfigData(config) Then
                        Return pluginReader
                    End If
                Next

                Return Nothing
            Catch ex As Exception
                Return Nothing
            End Try

        End Function

        ''' <summary>
        ''' Private, so instances only come from CreateDefaultInstance.
        ''' </summary>
        Private Sub New()
            m_PluginList = New List(Of CAuthDevicePlugin)
        End Sub
        ''' <summary>
        ''' get loadable card plugin list
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetLoadableCardPluginList(ByVal IsGen As Boolean) As List(Of CAuthDevicePlugin)
            Dim result As New List(Of CAuthDevicePlugin)

            Dim appPathList As List(Of String) = getLoadablePluginPathList(IsGen)
            For Each appPath As String In appPathList
                ' One plugin per registry value. Two values pointing at the same directory give
                ' two entries.
                result.Add(New CLoadableAuthDevicePlugin(appPath))
            Next

            Return result
        End Function

        ''' <summary>
        ''' get loadable plugin path list
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private Shared Function getLoadablePluginPathList(ByVal IsGen As Boolean) As List(Of String)
            Dim result As New List(Of String)

            Dim regPluginRootPath As String = GetInstallRegKey(IsGen)
            ' The key is opened read-only. A missing key gives an empty list, not an error.
            Dim regKey As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey(regPluginRootPath, False)
            If regKey Is Nothing Then
                Return result
            End If

            Dim pluginFilePath As String = ""
            Dim xmlPath As String = ""
            Dim strRegValStrngs As String() = regKey.GetValueNames()
            For Each value As String In strRegValStrngs
                'If value deals with plugin
                If (isAuthPluginRegistry(value)) Then
                    ' A value whose data is Nothing converts to an empty string, which fails
                    ' Directory.Exists and is skipped.
                    pluginFilePath = Convert.ToString(regKey.GetValue(value))
                    'Check plugin directory existence 
                    If Directory.Exists(pluginFilePath) Then
                        'Check plugin.xml file existence
                        xmlPath = System.IO.Path.Combine(pluginFilePath, "plugin.xml")
                        ' A directory only counts if it contains plugin.xml.
                        If File.Exists(xmlPath) Then
                            result.Add(pluginFilePath)
                        End If
                    End If
                End If
            Next
            regKey.Close()

            Return result
        End Function

        ''' <summary>
        ''' judge the registry value belong to auth device control plugin information.following is expected
        ''' 1, begin with AuthPlugin, not case sensitive
        ''' 2, end with Path,not case sensitive
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private Shared Function isAuthPluginRegistry(ByVal source As String) As Boolean
            If source Is Nothing Then
                Return False
            End If
            If source.Length = 0 Then
                Return False
            End If

            ' Examples: "authPlugin1Path" and "AUTHPLUGINPATH" are accepted, "AuthPlugin1Dir" and
            ' "MyAuthPluginPath" are rejected.
            Dim UCSource As String = source.ToUpper()
            '1, begin with AuthPlugin, not case sensitive
            Dim UCpluginName As String = "AuthPlugin".ToUpper()
            If Not UCSource.StartsWith(UCpluginName) Then
                Return False
            End If
            '2, end with Path,not case sensitive
            Dim UCpluginSuffix As String = "Path".ToUpper()
            If Not UCSource.EndsWith(UCpluginSuffix) Then
                Return False
            End If

            Return True
        End Function

        Private Shared Function GetInstallRegKey(ByVal IsGen As Boolean) As String
            If IsGen Then
                Return PATH_REG_KEY_GEN
            Else
                Return PATH_REG_KEY_OWN
            End If
        End Function

#Region "Member"
        ''' <summary>
        ''' plugin list, now only support 1 reader, so the list??? 
        ''' reader plugin first.
        ''' </summary>
        ''' <remarks></remarks>
        Private m_PluginList As List(Of CAuthDevicePlugin)

        ''' <summary>
        ''' selected plugin id
        ''' </summary>
        ''' <remarks></remarks>
        Private m_SelecteddPluginID As String
#End Region

#Region "public interface"
        ''' <summary>
        ''' return the auth plugin list, the first plugin in the list will not be returned.
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function AuthPluginList() As List(Of CAuthDevicePlugin)
            Dim result As New List(Of CAuthDevicePlugin)

            ' Starts at 1, so index 0 (keyboard emulation) is left out. The result is empty when
            ' keyboard emulation is the only entry.
            For i As Integer = 1 To m_PluginList.Count - 1
                result.Add(m_PluginList(i))
            Next

            Return result
        End Function

        ''' <summary>
        ''' Auth plugin type, The selected plugin ID which will be readed and written,
        ''' the value must be in AuthPluginList property. int default, the value will be .
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property SelectedPluginID() As String
            Get
                Return m_SelecteddPluginID
            End Get
            Set(ByVal value As String)
                ' Nothing, an empty string, or an id not in m_PluginList is ignored and the
                ' previous selection is kept. The match is ordinal and case-sensitive. The index 0
                ' id is accepted even though AuthPluginList leaves it out.
                If value Is Nothing Then
                    Return
                End If
                If value.Length = 0 Then
                    Return
                End If

                For Each authDevice As CAuthDevicePlugin In m_PluginList
                    If value.Equals(authDevice.ID) Then
                        m_SelecteddPluginID = value
                        Return
                    End If
                Next
            End Set
        End Property

        ''' <summary>
        ''' get the selected plugin object.if the selectedid is empty,return nothing
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetSelectedPlugin() As CAuthDevicePlugin
            If m_PluginList Is Nothing OrElse m_PluginList.Count = 0 Then
                Return Nothing
            End If

            For Each BasePlugin As CAuthDevicePlugin In m_PluginList
                ' Relies on m_SelecteddPluginID being set, which CreateDefaultInstance does
                ' whenever the list is non-empty.
                If m_SelecteddPluginID.Equals(BasePlugin.ID) Then
                    Return BasePlugin
                End If
            Next

            Return Nothing
        End Function

#End Region

    End Class

End Namespace
