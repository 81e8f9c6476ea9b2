' Discovers network devices over SNMP for the IP ranges in a search-info object and appends one
' SendDeviceInfo for each usable discovered device to a collection supplied by the caller. The
' constructor only stores its inputs. execute does all the work through a Community object built
' from the object-ID masks and search info. It first reads the discovery community name and
' address list, then runs Discover once per address. Each discovered entry is mapped by its Unity
' kind into a device record, and unity devices need an extra OpenAPI URI lookup before they are
' kept. Outcomes are reported to the caller through ErrorString as short code texts.
Imports DRADEVIO.bt.psa.v2.Library.DeviceImportLib.FindDeviceWithSNMP.FoundDevice
Imports DRADEVIO.bt.psa.v2.Library.DeviceImportLib.FindDeviceWithSNMP.FoundDevice.Info
Imports DRADEVIO.bt.psa.v2.Library.DeviceImportLib.FindDeviceWithSNMP.Parameter.Discover.Data
Imports DRADEVIO.bt.psa.v2.Library.DeviceImportLib.FindDeviceWithSNMP.Parameter.Discover.DiscoverIPRange.Data
Imports DRADEVIO.bt.psa.v2.Library.DeviceImportLib.FindDeviceWithSNMP.Parameter.ObjectIdMask.Data
Imports DRADEVIO.bt.psa.v2.Library.DeviceImportLib.FindDeviceWithSNMP.Parameter.SearchIPRange.Data
Namespace FindDeviceWithSNMP.SNMP
Public Class CMFPFinder
    ''' <summary>
    ''' Holds the last error code text from execute; it is reset to Nothing at the start of each run
    ''' and stays Nothing when no failure result is seen.
    ''' </summary>
    Private strErrorString As String
    ''' <summary>
    ''' Stored as passed; execute adds to it in place and never clears it, so devices from several
    ''' addresses or repeated runs accumulate.
    ''' </summary>
    Private myDeviceList As SendDeviceCollection
    ''' <summary>
    ''' Passed unchanged to every Discover call; like myIsJapan, it is not otherwise read here.
    ''' </summary>
    Private myUntyMode As Community.EUnitySelect
    Private myObjectIdMaskCollection As CObjectIdMaskCollection
    ''' <summary>
    ''' Supplies both the IP ranges whose count gates the search and the community name used for the
    ''' OpenAPI URI lookup.
    ''' </summary>
    Private mySearchIPInfo As CSearchIPInfo
    Private myIsJapan As Boolean

#Region " プロパティ（拡張） "

    ''' <summary>
    ''' Returns the same collection given to the constructor, so after execute it holds whatever was
    ''' already in it plus the devices added.
    ''' </summary>
    Public ReadOnly Property DeviceList() As SendDeviceCollection
        Get
            Return myDeviceList
        End Get
    End Property

    ''' <summary>
    ''' Nothing after a run with no failure; otherwise it holds 00006, 00007 or 00008 as set by
    ''' execute, and the last one set wins.
    ''' </summary>
    Public ReadOnly Property ErrorString() As String
        Get
            Return strErrorString
        End Get
    End Property

#End Region

    Public Sub New(ByVal _DeviceList As SendDeviceCollection, ByVal objObjectIdMaskCollection As CObjectIdMaskCollection, ByVal objSearchIPInfo As CSearchIPInfo, ByVal _UntyMode As Community.EUnitySelect, ByVal _IsJapan As Boolean)
        myDeviceList = _DeviceList
        myObjectIdMaskCollection = objObjectIdMaskCollection
        mySearchIPInfo = objSearchIPInfo
        myUntyMode = _UntyMode
        myIsJapan = _IsJapan
    End Sub

    ''' <summary>
    ''' Runs one full discovery pass synchronously; read DeviceList and ErrorString after it
    ''' returns.
    ''' </summary>
    Public Sub execute()
        Dim lngLoop As Integer
        Dim nResult As Integer
        Dim objCommunity As Community

        Dim objDiscoverCollection As CDiscoverCollection = Nothing
        Dim strDiscoverCommunityName As String = ""
        Dim strDiscoverIPAddress() As String = Nothing

        strErrorString = Nothing
        objCommunity = New Community(myObjectIdMaskCollection, mySearchIPInfo)
        ' ディスカバリパラメータの取得
        ' デバイス検索
        If mySearchIPInfo.IpRangeCollection.Count > 0 Then
            ' Fills the community name and address array by reference; if it returns False,
            ' nothing is searched and ErrorString stays Nothing.
            If objCommunity.GetDiscoverParameter(mySearchIPInfo, strDiscoverCommunityName, strDiscoverIPAddress) Then
                ' UBound gives the last index, so an array of three addresses runs lngLoop through
                ' 0, 1 and 2.
                For lngLoop = 0 To UBound(strDiscoverIPAddress)
                    ' objDiscoverCollection is reused across addresses and filled by Discover for
                    ' the current one; its contents are read only on Success.
                    nResult = objCommunity.Discover(strDiscoverCommunityName, strDiscoverIPAddress(lngLoop), objDiscoverCollection, myUntyMode, myIsJapan)
                    Select Case nResult
                        Case ESnmpResult.Success ' 成功
                            For objLoop As Integer = 0 To objDiscoverCollection.Count - 1
                                Dim objDevice As SendDeviceInfo = New SendDeviceInfo
                                ' Entries whose Unity matches none of the four cases below fall
                                ' through the Select and are not added.
                                Select Case objDiscoverCollection.Item(objLoop).Unity

                                    '--------------------------------------------------------
                                    '   SNMP Deviceがunityで、その他のオプションが有効
                                    '--------------------------------------------------------
                                    Case SendDeviceInfo.EUnity.TypeUnity
                                        With objDevice
                                            .IPAddress = objDiscoverCollection.Item(objLoop).IPAddress
                                            .ObjectID = objDiscoverCollection.Item(objLoop).ObjectID
                                            .MacAddress = objDiscoverCollection.Item(objLoop).MacAddress
                                            .ProductDeviceName = objDiscoverCollection.Item(objLoop).ProductDeviceName
                                            .ResourceDeviceName = objDiscoverCollection.Item(objLoop).DeviceNameResource
                                            .OpenAPIPassword = ""
                                            .OpenAPIUserID = ""
                                            .DevicePassword = ""
                                            ' All kinds except Tigris get port 50001; Tigris
                                            ' devices get an empty port.
                                            .PortNo = "50001"
                                            .UnityType = SendDeviceInfo.EUnity.TypeUnity
                                        End With
                                        Dim KMNetHttpdOpenAPiUri As String
                                        Dim KMNetHttpdOpenAPiSslUri As String
                                        KMNetHttpdOpenAPiUri = ""
                                        KMNetHttpdOpenAPiSslUri = ""
                                        ' Fetches the plain and SSL OpenAPI URIs by reference,
                                        ' using mySearchIPInfo.CommunityName rather than
                                        ' strDiscoverCommunityName.
                                        Dim ret As Integer = objCommunity.GetKMNetHttpdOpenAPiUri(mySearchIPInfo.CommunityName, objDevice.IPAddress, KMNetHttpdOpenAPiUri, KMNetHttpdOpenAPiSslUri)
                                        ' Continue For applies to the innermost For, so a nonzero
                                        ' return drops only this device and moves on to the next
                                        ' discovered entry; unity devices are kept only after a
                                        ' zero return.
                                        If ret <> 0 Then
                                            Continue For
                                        End If
                                        objDevice.KMNetHttpdOpenAPiUri = KMNetHttpdOpenAPiUri
                                        objDevice.KMNetHttpdOpenAPiSslUri = KMNetHttpdOpenAPiSslUri

                                        myDeviceList.Add(objDevice)

                                        '--------------------------------------------------------
                                        '   SNMP Deviceがunity - AR モード + 1
                                        '--------------------------------------------------------
                                    Case SendDeviceInfo.EUnity.TypeNotUnity
                                        With objDevice
                                            .IPAddress = objDiscoverCollection.Item(objLoop).IPAddress
                                            .ObjectID = objDiscoverCollection.Item(objLoop).ObjectID
                                            .MacAddress = objDiscoverCollection.Item(objLoop).MacAddress
                                            .ProductDeviceName = objDiscoverCollection.Item(objLoop).ProductDeviceName
                                            .ResourceDeviceName = objDiscoverCollection.Item(objLoop).DeviceNameResource
                                            .OpenAPIPassword = ""
                                            .OpenAPIUserID = ""
                                            .DevicePassword = ""
                                            .PortNo = "50001"
                                            .KMNetHttpdOpenAPiUri = ""
                                            .KMNetHttpdOpenAPiSslUri = ""
                                            .UnityType = SendDeviceInfo.EUnity.TypeNotUnity
                                        End With
                                        myDeviceList.Add(objDevice)

                                        '--------------------------------------------------------
                                        '   SNMP Deviceがunity - AR モード 
                                        '--------------------------------------------------------
                                    Case SendDeviceInfo.EUnity.TypeNotUnity_ARMADA
                                        With objDevice
                                            .IPAddress = objDiscoverCollection.Item(objLoop).IPAddress
                                            .ObjectID = objDiscoverCollection.Item(objLoop).ObjectID
                                            .MacAddress = objDiscoverCollection.Item(objLoop).MacAddress
                                            .ProductDeviceName = objDiscoverCollection.Item(objLoop).ProductDeviceName
                                            ' Inside the With, .IPAddress is the value set a few
                                            ' lines up, so the ARMADA name is asked of that device
                                            ' with the discovery community name; IPAddress must be
                                            ' assigned before this line.
                                            .ResourceDeviceName = objCommunity.GetARMADAName(strDiscoverCommunityName, .IPAddress)
                                            .OpenAPIPassword = ""
                                            .OpenAPIUserID = ""
                                            .DevicePassword = ""
                                            .PortNo = "50001"
                                            .KMNetHttpdOpenAPiUri = ""
                                            .KMNetHttpdOpenAPiSslUri = ""
                                            .UnityType = SendDeviceInfo.EUnity.TypeNotUnity_ARMADA
                                        End With
                                        myDeviceList.Add(objDevice)


                                        '--------------------------------------------------------
                                        '   SNMP DeviceがTigris
                                        '--------------------------------------------------------
                                    Case SendDeviceInfo.EUnity.TypeUnity_Tigris
                                        With objDevice
                                            .IPAddress = objDiscoverCollection.Item(objLoop).IPAddress
                                            .ObjectID = objDiscoverCollection.Item(objLoop).ObjectID
                                            .MacAddress = objDiscoverCollection.Item(objLoop).MacAddress
                                            .ProductDeviceName = objDiscoverCollection.Item(objLoop).ProductDeviceName
                                            .ResourceDeviceName = objDiscoverCollection.Item(objLoop).DeviceNameResource
                                            .OpenAPIPassword = ""
                                            .OpenAPIUserID = ""
                                            .DevicePassword = ""
                                            .PortNo = ""
                                            .KMNetHttpdOpenAPiUri = ""
                                            .KMNetHttpdOpenAPiSslUri = ""
                                            .UnityType = SendDeviceInfo.EUnity.TypeUnity_Tigris
                                        End With
                                        myDeviceList.Add(objDevice)

                                End Select
                            Next

                        ' Records 00006 but goes on to the next address, and later successes do
                        ' not clear it.
                        Case ESnmpResult.Failed_COMMON_ERROR
                            strErrorString = "00006 - error"

                        ' Records 00007, and Exit For leaves the address loop, so the remaining
                        ' addresses are not tried; devices already added stay in the list.
                        Case ESnmpResult.Failed_TIMEOUT
                            strErrorString = "00007 - error"
                            Exit For

                    End Select
                Next
            End If


        Else
            ' With no IP ranges, reports 00008 without calling Discover.
            strErrorString = "00008 - error"
            Exit Sub
        End If

    End Sub

End Class
End Namespace
