' Keeps the device list in memory for the device manager. The constructor loads the bean
' definitions, extends the DeviceInfoBean definition with properties that plugins contribute,
' builds the display labels and a template bean from that extended definition, and then loads the
' list. The list is stored AES-encrypted in the core document folder, and it is seeded from an XML
' file in the system folder the first time. Callers read or replace DeviceList, persist it with
' Save, or export it with SaveAsWithCrypto. New device beans are cloned from the template and get
' keys from a shared timestamp-plus-counter generator.
Imports DRADEVIO.bt.psda.Core.DataContainer.BeanDefine
Imports DRADEVIO.bt.psda.Core.DataContainer
Imports DRADEVIO.bt.psda.Core.DataContainer.XmlProxy
Imports DRADEVIO.bt.psda.Core.DataContainer.BeanSerializer

Imports DRADEVIO.bt.psda.Core.DeviceManager.plugin.loader.proxyclass
Imports DRADEVIO.bt.psda.Core.DeviceManager.Utility.OldVersion
Imports DRADEVIO.bt.psda.Core.DeviceManager.Utility.OldVersion.DeviceManagement
Imports DRADEVIO.bt.psda.Core.DeviceManager.Utility

Namespace AppUtility
    ''' <summary>
    ''' デバイスリスト管理機能
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CDeviceListManager


#Region "定数"
        ''' <summary>
        ''' Fixed key for the bean returned by GetNewDeviceSeed. Generated keys are a 14-digit
        ''' timestamp plus at least six sequence digits, so they never equal this value.
        ''' </summary>
        Public Const KEY_NEWDEVICESEED As String = "0"
#End Region	'定数

#Region "変数"
        Private m_deviceListBeanDefineFileName As String
        Private m_deviceListDataFileName As String
        ''' <summary>
        ''' XML file that is read only when the encrypted list file does not exist yet, in order to
        ''' create it.
        ''' </summary>
        Private m_SourceDeviceListDataFileName As String
        Private m_SystemFolder As String
        ''' <summary>
        ''' Taken from the DeviceInfoList value of the loaded container bean. The setter replaces it
        ''' wholesale, and Save and SaveAsWithCrypto write whatever list is held here.
        ''' </summary>
        Private m_DeviceList As List(Of Bean)
        Private m_DeviceListBeansProxy As BeansProxy
        Private m_DeviceInfoBeanProxy As BeanProxy
        ''' <summary>
        ''' Template built from the plugin-extended DeviceInfoBean definition. Every new device bean
        ''' is a copy of it, so the template itself is never handed out.
        ''' </summary>
        Private m_NewDeviceSeed As Bean
        ''' <summary>
        ''' Device item names that have a non-blank label, in definition order; the label for each
        ''' name is kept in m_ItemLabelTable.
        ''' </summary>
        Private m_ItemNameList As System.Collections.Specialized.StringCollection
        Private m_ItemLabelTable As Hashtable
#End Region	'変数

#Region "Public Property"
        Public ReadOnly Property ItemNameList() As System.Collections.Specialized.StringCollection
            Get
                Return m_ItemNameList
            End Get
        End Property
        Public ReadOnly Property ItemLabelTable() As Hashtable
            Get
                Return m_ItemLabelTable
            End Get
        End Property

        Public Property DeviceList() As List(Of Bean)
            Get
                Return Me.m_DeviceList
            End Get
            Set(ByVal Value As List(Of Bean))
                Me.m_DeviceList = Value
            End Set
        End Property

#End Region	'Public Property

#Region "Public Function"
        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <param name="_AppContext"></param>
        ''' <remarks></remarks>
        Public Sub New(ByVal _AppContext As Bean, ByVal pluginList As List(Of CPluginManifest))

            m_SystemFolder = _AppContext.GetValueAsString("AppSystemFolder")
            ' The bean definition and the XML source come from the system folder, while the
            ' encrypted working copy lives in the core document folder.
            m_deviceListBeanDefineFileName = _AppContext.GetValueAsString("AppSystemFolder") + "\DeviceListBeansDefine.xml"
            m_deviceListDataFileName = _AppContext.GetValueAsString("CoreDocumentFolder") + "\DeviceList.bin"
            m_SourceDeviceListDataFileName = m_SystemFolder + "\DeviceList.xml"

            m_DeviceListBeansProxy = ProxyLoader.CreateIntance(m_deviceListBeanDefineFileName)

            ' Order matters here. Plugin properties must be added to the DeviceInfoBean definition
            ' before labels are collected and before the template is created; otherwise plugin
            ' items would have no label and would be missing from new device beans.
            Me.UpdateDeviceInfoBeanDefine(pluginList)
            updateItemLabel()
            Me.m_NewDeviceSeed = BeanFactory.CreateInstanceByProxyObject(m_DeviceListBeansProxy, m_DeviceInfoBeanProxy)

            loadMfpList()
        End Sub

        Private Sub updateItemLabel()
            m_ItemNameList = New System.Collections.Specialized.StringCollection()
            m_ItemLabelTable = New Hashtable()
            ' Labels come from every DeviceInfoBean definition in the proxy. A property whose
            ' label is blank, or whose resource lookup yields Nothing, is left out of both
            ' collections. A repeated name would be listed twice but keep only the last label.
            For Each b As Global.DRADEVIO.bt.psda.Core.DataContainer.XmlProxy.BeanProxy In m_DeviceListBeansProxy.BeanList
                If b.Name.Equals("DeviceInfoBean") Then
                    Dim label As String = Nothing
                    For Each p As Global.DRADEVIO.bt.psda.Core.DataContainer.XmlProxy.PropertyProxy In b.PropertyInfo
                        '表示名が未定義の場合、デバイス情報項目からリソースIDを作成し、リソースから取得する
                        If "undefined".Equals(p.Label) Then
                            ' For a property named ipAddress, the resource ID is
                            ' DEVICE_ITEMNAME_IPADDRESS.
                            label = CV4Resource.GetResource("DEVICE_ITEMNAME_" + p.Name.ToUpper())
                        Else
                            label = p.Label
                        End If
                        If label IsNot Nothing AndAlso (Not "".Equals(label.Trim())) Then
                            m_ItemNameList.Add(p.Name)


                            m_ItemLabelTable.Item(p.Name) = label
                        End If
                    Next
                End If
            Next

        End Sub
        ''' <summary>
        ''' デバイスリスト情報を読み込みます.
        ''' </summary>
        ''' <remarks></remarks>
        Private Sub loadMfpList()

            Dim objSeed As Bean
            ' On the first run, the plain XML list is read and immediately written out encrypted.
            ' Later runs and Save then work on the encrypted file, and the XML is not read again
            ' while that file exists.
            If Not (System.IO.File.Exists(Me.m_deviceListDataFileName)) Then
                objSeed = BeanLoader.LoadFromXml(Me.m_SourceDeviceListDataFileName, Me.m_DeviceListBeansProxy, "DeviceInfoListBean")
                BeanLoader.SaveWithAES(objSeed, Me.m_deviceListDataFileName)
            Else
                objSeed = BeanLoader.LoadFromWithAES(Me.m_deviceListDataFileName, Me.m_DeviceListBeansProxy, "DeviceInfoListBean")
            End If
            m_DeviceList = objSeed.GetValue("DeviceInfoList")


        End Sub
        ''' <summary>
        ''' デバイスリスト情報を保存します.
        ''' </summary>
        ''' <remarks></remarks>
        Public Function Save() As Boolean
            Try
                ' The existing encrypted file is re-read so the container bean keeps its other
                ' values, and only DeviceInfoList is replaced. If the file cannot be read or
                ' written, the exception is swallowed and False is returned.
                Dim objSeed As Bean = BeanLoader.LoadFromWithAES(Me.m_deviceListDataFileName, Me.m_DeviceListBeansProxy, "DeviceInfoListBean")
                objSeed.SetValue("DeviceInfoList", m_DeviceList)

                BeanLoader.SaveWithAES(objSeed, Me.m_deviceListDataFileName)
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function

        ''' <summary>
        ''' デバイスリスト情報を保存します. 
        ''' 保存時に暗号化と署名が施こされます.
        ''' </summary>
        ''' <remarks></remarks>
        Public Function SaveAsWithCrypto(ByVal sFileName As String, ByVal sPassword As String) As Boolean
            Try
                ' Same container rebuild as Save, but written to the caller's file under a
                ' password instead of the working file. The working file and m_DeviceList are left
                ' unchanged.
                Dim objSeed As Bean = BeanLoader.LoadFromWithAES(Me.m_deviceListDataFileName, Me.m_DeviceListBeansProxy, "DeviceInfoListBean")
                objSeed.SetValue("DeviceInfoList", m_DeviceList)
                BeanLoader.SaveWithAESByPassword(objSeed, sFileName, sPassword)
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function

        ''' <summary>
        ''' 暗号化されたデバイスリスト情報ファイルの読み込みを行い、Beanのリストを返します。
        ''' </summary>
        ''' <param name="sFileName">読み込むファイル</param>
        ''' <param name="sPassword">暗号化を解除するためのパスワード</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function LoadFromWithCrypto(ByVal sFileName As String, ByVal sPassword As String) As List(Of Bean)
            Try
                ' Does not touch m_DeviceList; the caller decides what to do with the returned
                ' list. Any exception, including one from the fallback reader, yields Nothing.
                Dim objSeed As Bean = BeanLoader.LoadFromWithAESByPass( _
                                        sFileName, Me.m_DeviceListBeansProxy, "DeviceInfoListBean", sPassword)

                Dim result As List(Of Bean)
                ' When the current format yields Nothing, the file is treated as the older
                ' encrypted list format, read with the same password, and converted to beans.
                If objSeed Is Nothing Then
                    '暗号化されたVer1.0形式のデバイスリストをインポートする
                    Dim oldVersion As CDeviceManagementInfoCollection = CDeviceManagementInfoCollection.CreateInstance(sFileName, sPassword)
                    result = CConverter.DeviceManagementToListOfBean(oldVersion)
                Else
                    result = objSeed.GetValue("DeviceInfoList")
                End If
                Return result
            Catch ex As Exception
                Return Nothing
            End Try
        End Function

        ''' <summary>
        ''' [機能]: ベーンの定義を更新します.
        ''' </summary>
        ''' <remarks></remarks>
        Private Sub UpdateDeviceInfoBeanDefine(ByVal pluginList As List(Of CPluginManifest))


            ' Only the first DeviceInfoBean definition is extended. If none exists, the method
            ' returns before adding anything, and m_DeviceInfoBeanProxy stays Nothing.
            For Each bp As Global.DRADEVIO.bt.psda.Core.DataContainer.XmlProxy.BeanProxy In m_DeviceListBeansProxy.BeanList
                If bp.Name.Equals("DeviceInfoBean") Then
                    m_DeviceInfoBeanProxy = CType(bp, XmlProxy.BeanProxy)
                    Exit For
                End If
            Next
            Dim deviceInfoBean As Bean
            deviceInfoBean = BeanFactory.CreateInstanceByBeanName(m_DeviceListBeansProxy, "DeviceInfoBean")


            If (Me.m_DeviceInfoBeanProxy Is Nothing) Then Return

            For Each pm As CPluginManifest In pluginList
                For Each extension As CExtension In pm.ExtensionList
                    ' Only extensions whose point is exactly deviceinfoitem, compared
                    ' case-sensitively, contribute properties. These are added in plugin order
                    ' with their type, category, default value and label.
                    If "deviceinfoitem".Equals(extension.point) Then
                        For Each prop As CProperty In extension.DeviceInfoItem.PropertyInfo
                            m_DeviceInfoBeanProxy.AddProperty(prop.Name, prop.TypeName, prop.Category, prop.DefaultValue, prop.Label)
                        Next
                    End If
                Next
            Next

        End Sub

        ''' <summary>
        ''' 新しいデバイス情報を登録するためのベーンのインスタンスを生成する
        ''' </summary>
        ''' <returns>新しいベーンのインスタンス</returns>
        ''' <remarks></remarks>
        Public Function CreateNewDeviceBean() As Bean
            ' Each call takes the next key from getKey, so keys are unique within a run. The date
            ' is the current local time, and the group name is the application's default group.
            Dim objNewDevice As Bean = m_NewDeviceSeed.Copy
            objNewDevice.SetValue("Key", getKey())
            objNewDevice.SetValue("RegistrationName", "名称未設定")
            objNewDevice.SetValue("RegistrationDateTime", Now)

            objNewDevice.SetValue("GroupName", MainModule.MyApp.DefaultGroupName)

            objNewDevice.SetValue("SupportFunction", "-")
            Return objNewDevice
        End Function


#End Region	'Public Function    

        Public Function GetNewDeviceSeed() As Bean
            Dim objNewDevice As Bean = m_NewDeviceSeed.Copy()
            ' Uses the fixed seed key instead of getKey, so it does not advance the shared
            ' sequence.
            objNewDevice.SetValue("Key", KEY_NEWDEVICESEED)
            objNewDevice.SetValue("RegistrationName", "名称未設定")
            objNewDevice.SetValue("RegistrationDateTime", Now)

            objNewDevice.SetValue("GroupName", MainModule.MyApp.DefaultGroupName)

            objNewDevice.SetValue("SupportFunction", "-")
            Return objNewDevice
        End Function


#Region "Private Function"
        Private Shared KEY_PREFIX As String
        Private Shared Seq As Integer
        Shared Sub New()
            Dim dt As DateTime = Now
            ' Set once when the type is first used, so every key in a run shares the same 14-digit
            ' yyyyMMddHHmmss prefix of that moment.
            KEY_PREFIX = String.Format("{0:D4}{1:D2}{2:D2}{3:D2}{4:D2}{5:D2}", dt.Year, dt.Month, dt.Day, dt.Hour, dt.Minute, dt.Second)
            Seq = 0
        End Sub
        Private Function getKey() As String
            Seq = Seq + 1
            ' The counter is shared across all instances. The third key of a run ends in 000003,
            ' giving 20 characters; past 999999 the format widens to seven digits and keys grow
            ' longer.
            Return KEY_PREFIX & String.Format("{0:D6}", Seq)
        End Function
#End Region	'Private Function

    End Class
End Namespace
