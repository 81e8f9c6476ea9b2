' Filters SNMP discovery results against a configured table of object-ID masks and turns the
' matches into discovery records. Discover gets the devices that answered from
' CDiscover.GetMultiDiscover, then tries each device against the mask entries in order. For each
' pair, SearchCheck decides a match from the exact ObjectID, the requested EUnitySelect filter
' and, for non-unity entries, CheckTargetDevice_NotUnity; that check may query the device again
' for its engine name and drops listed OIDs when the Japan flag is set. The mask collection given
' to the constructor is the state every Discover call reads, and the public helpers at the end
' read single MIB values through CDiscover.GetMibValue.
Imports DRADEVIO.bt.psa.v2.Library.DeviceImportLib.FindDeviceWithSNMP.Parameter
Imports DRADEVIO.bt.psa.v2.Library.DeviceImportLib.FindDeviceWithSNMP.Parameter.Discover.Data
Imports DRADEVIO.bt.psa.v2.Library.DeviceImportLib.FindDeviceWithSNMP.FoundDevice.Info
Namespace FindDeviceWithSNMP.SNMP
    Public Class Community
        Private Const REDISTRY_FOLDER As String = "SNMP"
        Private Const REDISTRY_KEY_COMMUNITY As String = "Community"
        Private Const REDISTRY_KEY_IPADDRESS As String = "IPAddress"
        ''' <summary>
        ''' Values 0 to 2 are broad unity filters and the rest pick one device name; members without
        ''' an explicit value continue counting from 5, so Select_Device_DI3510 is 6 and
        ''' Select_Device_Tigris_NEC_Phase1 is 17.
        ''' </summary>
        Public Enum EUnitySelect
            Select_All = 0
            Select_Unity = 1
            Select_NotUnity = 2
            Select_Device_PI3502 = 3
            Select_Device_CN3101E = 4
            Select_Device_CN3102Pro = 5
            Select_Device_DI3510
            Select_Device_TSS2
            Select_Device_ARMADA
            Select_Device_A4MFCS
            Select_Device_NDL3S4S
            Select_Device_Rhein1
            Select_Device_Rhein1_Fiery
            Select_Device_LaPlata
            Select_Device_Rhein3
            Select_Device_Rhein1_5
            Select_Device_Tigris_Phase1
            Select_Device_Tigris_NEC_Phase1
        End Enum

        Public Const ITEM_DEVELOP_NAME As Integer = 0
        Public Const ITEM_DEVELOP_NAME_DETAIL As Integer = 1
        Public Const ITEM_SYS_OBJECT_ID As Integer = 2
        Public Const ITEM_IS_UNITY As Integer = 3
        Public Const ITEM_RESOURCE_CODE As Integer = 4
        ''' <summary>
        ''' Ordered mask entries, each giving ObjectID, IsUnity, DeviceName, DeviceNameDetail and
        ''' ResourceCode; Discover scans them in this order and keeps the first that matches, so
        ''' entry order decides which DeviceName a device gets.
        ''' </summary>
        Private myObjectIdMaskCollection As Parameter.ObjectIdMask.Data.CObjectIdMaskCollection
        Private mySearchIPInfo As Parameter.SearchIPRange.Data.CSearchIPInfo

        ''' <summary>
        ''' Read only by GetKMNetHttpdOpenAPiUri, which fetches this value and the SSL one below as
        ''' two separate MIB reads.
        ''' </summary>
        Private Const OID_IDENTIFER_URI = "1.3.6.1.4.1.18334.1.1.2.1.5.7.8.1.1.5.1"
        Private Const OID_IDENTIFER_SSLURI = "1.3.6.1.4.1.18334.1.1.2.1.5.7.8.1.1.6.1"
        ''' <summary>
        ''' Engine-name OID queried by both IsARMADA and GetARMADAName.
        ''' </summary>
        Private Const OID_ENGINE_NAME = "1.3.6.1.4.1.2364.1.2.3.8.1.1.3.1.1"

        ''' <summary>
        ''' These ObjectIDs are compared to a device's reported ObjectID with plain string equality
        ''' in CheckTargetDevice_NotUnity, so only an exact match counts and no OID prefix matching
        ''' takes place.
        ''' </summary>
        Private Const OID_Di351 = "1.3.6.1.4.1.2590.1.1.1.2.1.6"
        Private Const OID_Di251 = "1.3.6.1.4.1.2590.1.1.1.2.1.7"
        Private Const OID_Di200 = "1.3.6.1.4.1.2590.1.1.1.2.1.8"
        Private Const OID_Di351f = "1.3.6.1.4.1.2590.1.1.1.2.1.9"
        Private Const OID_Di251f = "1.3.6.1.4.1.2590.1.1.1.2.1.10"
        Private Const OID_Di200f = "1.3.6.1.4.1.2590.1.1.1.2.1.11"

        Private Const OID_NTS12H1 = "1.3.6.1.4.1.2590.1.1.1.2.1.33"
        Private Const OID_NTS12H2 = "1.3.6.1.4.1.2590.1.1.1.2.1.34"
        Private Const OID_NTS12H3 = "1.3.6.1.4.1.2590.1.1.1.2.1.35"

        ''' <summary>
        ''' Because the comparison is exact, this short OID matches only a device that reports
        ''' exactly this string, not one reporting a longer OID beneath it.
        ''' </summary>
        Private Const OID_ARMADA = "1.3.6.1.4.1.2364"

        Private Const OID_A4MFCS11 = "1.3.6.1.4.1.2590.1.1.1.2.1.81"
        Private Const OID_A4MFCS12 = "1.3.6.1.4.1.2590.1.1.1.2.1.82"
        Private Const OID_A4MFCS13 = "1.3.6.1.4.1.2590.1.1.1.2.1.83"
        Private Const OID_A4MFCS14 = "1.3.6.1.4.1.2590.1.1.1.2.1.84"


        ''' <summary>
        ''' With the Japan flag set, entries 01 to 04 here and 11 to 18 below are rejected outright,
        ''' while 05 to 08 are rejected only when the mask entry's DeviceNameDetail is one of the
        ''' names in skip_Japan_OID.
        ''' </summary>
        Private Const OID_NDL3S4S01 = "1.3.6.1.4.1.2590.1.1.1.2.1.85"
        Private Const OID_NDL3S4S02 = "1.3.6.1.4.1.2590.1.1.1.2.1.86"
        Private Const OID_NDL3S4S03 = "1.3.6.1.4.1.2590.1.1.1.2.1.87"
        Private Const OID_NDL3S4S04 = "1.3.6.1.4.1.2590.1.1.1.2.1.88"
        Private Const OID_NDL3S4S05 = "1.3.6.1.4.1.2590.1.1.1.2.1.89"
        Private Const OID_NDL3S4S06 = "1.3.6.1.4.1.2590.1.1.1.2.1.90"
        Private Const OID_NDL3S4S07 = "1.3.6.1.4.1.2590.1.1.1.2.1.91"
        Private Const OID_NDL3S4S08 = "1.3.6.1.4.1.2590.1.1.1.2.1.92"

        Private Const OID_NDL3S4S11 = "1.3.6.1.4.1.2590.1.2.1.2.1.85"
        Private Const OID_NDL3S4S12 = "1.3.6.1.4.1.2590.1.2.1.2.1.86"
        Private Const OID_NDL3S4S13 = "1.3.6.1.4.1.2590.1.2.1.2.1.87"
        Private Const OID_NDL3S4S14 = "1.3.6.1.4.1.2590.1.2.1.2.1.88"
        Private Const OID_NDL3S4S15 = "1.3.6.1.4.1.2590.1.2.1.2.1.89"
        Private Const OID_NDL3S4S16 = "1.3.6.1.4.1.2590.1.2.1.2.1.90"
        Private Const OID_NDL3S4S17 = "1.3.6.1.4.1.2590.1.2.1.2.1.91"
        Private Const OID_NDL3S4S18 = "1.3.6.1.4.1.2590.1.2.1.2.1.92"

        ''' <summary>
        ''' This group and the f group below are consulted only by skip_Japan_OID, where they lead
        ''' to rejection only for one specific DeviceNameDetail string each.
        ''' </summary>
        Private Const OID_Di3510_191 = "1.3.6.1.4.1.2590.1.1.1.2.1.191"
        Private Const OID_Di3510_193 = "1.3.6.1.4.1.2590.1.1.1.2.1.193"
        Private Const OID_Di3510_195 = "1.3.6.1.4.1.2590.1.1.1.2.1.195"
        Private Const OID_Di3510_199 = "1.3.6.1.4.1.2590.1.1.1.2.1.199"
        Private Const OID_Di3510_201 = "1.3.6.1.4.1.2590.1.1.1.2.1.201"
        Private Const OID_Di3510_203 = "1.3.6.1.4.1.2590.1.1.1.2.1.203"
        Private Const OID_Di3510_207 = "1.3.6.1.4.1.2590.1.1.1.2.1.207"
        Private Const OID_Di3510_209 = "1.3.6.1.4.1.2590.1.1.1.2.1.209"
        Private Const OID_Di3510_211 = "1.3.6.1.4.1.2590.1.1.1.2.1.211"
        Private Const OID_Di3510_215 = "1.3.6.1.4.1.2590.1.1.1.2.1.215"
        Private Const OID_Di3510_217 = "1.3.6.1.4.1.2590.1.1.1.2.1.217"
        Private Const OID_Di3510_219 = "1.3.6.1.4.1.2590.1.1.1.2.1.219"


        Private Const OID_Di3510f_192 = "1.3.6.1.4.1.2590.1.1.1.2.1.192"
        Private Const OID_Di3510f_194 = "1.3.6.1.4.1.2590.1.1.1.2.1.194"
        Private Const OID_Di3510f_196 = "1.3.6.1.4.1.2590.1.1.1.2.1.196"
        Private Const OID_Di3510f_200 = "1.3.6.1.4.1.2590.1.1.1.2.1.200"
        Private Const OID_Di3510f_202 = "1.3.6.1.4.1.2590.1.1.1.2.1.202"
        Private Const OID_Di3510f_204 = "1.3.6.1.4.1.2590.1.1.1.2.1.204"
        Private Const OID_Di3510f_208 = "1.3.6.1.4.1.2590.1.1.1.2.1.208"
        Private Const OID_Di3510f_210 = "1.3.6.1.4.1.2590.1.1.1.2.1.210"
        Private Const OID_Di3510f_212 = "1.3.6.1.4.1.2590.1.1.1.2.1.212"
        Private Const OID_Di3510f_216 = "1.3.6.1.4.1.2590.1.1.1.2.1.216"
        Private Const OID_Di3510f_218 = "1.3.6.1.4.1.2590.1.1.1.2.1.218"
        Private Const OID_Di3510f_220 = "1.3.6.1.4.1.2590.1.1.1.2.1.220"

        ''' <summary>
        ''' Stores the mask collection used by every Discover call; if it is Nothing, Discover hits
        ''' a NullReferenceException inside its Try and returns 8.
        ''' </summary>
        Public Sub New(ByVal objObjectIdMaskCollection As Parameter.ObjectIdMask.Data.CObjectIdMaskCollection, _
                       ByVal objSearchIPInfo As Parameter.SearchIPRange.Data.CSearchIPInfo)

            myObjectIdMaskCollection = objObjectIdMaskCollection
            mySearchIPInfo = objSearchIPInfo


        End Sub


        ''' <summary>
        ''' Wraps CSearchIPRange.GetParameter, turning any exception into False; the ByRef outputs
        ''' then keep whatever GetParameter had written before it threw.
        ''' </summary>
        Public Function GetDiscoverParameter(ByVal objSearchIPInfo As Parameter.SearchIPRange.Data.CSearchIPInfo, _
                     ByRef strCommunityName As String, ByRef strIPAddress() As String) As Boolean
            Try
                Call Parameter.SearchIPRange.CSearchIPRange.GetParameter(objSearchIPInfo, strCommunityName, strIPAddress)
                Return True
            Catch ex As Exception
                Return False
            Finally
            End Try

        End Function
        ''' <summary>
        ''' Returns 0 when at least one device matched a mask entry, 9 when GetMultiDiscover reports
        ''' 9 or nothing matched, 99 for any other GetMultiDiscover result, and 8 on an exception.
        ''' objOutDiscoverCollection is replaced only on the success path, so on 9, 99 or an early
        ''' failure the caller's collection is left untouched.
        ''' </summary>
        Public Function Discover(ByVal strCommunityName As String, ByVal strInIPAddress As String, _
                                 ByRef objOutDiscoverCollection As Parameter.Discover.Data.CDiscoverCollection, ByVal iUnity As EUnitySelect, ByVal bJapan As Boolean) As Integer

            Dim iResultCheck As Integer = 1
            Dim objFindDeviceDiscoverCollection As Parameter.Discover.Data.CDiscoverCollection = Nothing
            Dim objDiscoverInfo As Parameter.Discover.Data.Info.CDiscoverInfo
            Try

                'Discover DRADEVIO Mib Value
                'Strオプションによる結果で判定
                Dim iStrOptResult As Integer = Parameter.Discover.CDiscover.GetMultiDiscover(strCommunityName, _
                                                                                            strInIPAddress, objFindDeviceDiscoverCollection)

                ' Any GetMultiDiscover result other than 0 skips matching entirely and goes to the
                ' mapping below.
                If iStrOptResult = 0 Then
                    objOutDiscoverCollection = New Parameter.Discover.Data.CDiscoverCollection
                    For i As Integer = 0 To objFindDeviceDiscoverCollection.Count - 1

                        'Command生成に必要な項目を設定
                        For iSyncSetSyncSet As Integer = 0 To myObjectIdMaskCollection.Count - 1
                            ' For example, with three mask entries where only the second has the
                            ' device's ObjectID, the first returns 0 from SearchCheck, the second
                            ' adds one record and Exit For means the third is never tried.
                            Dim obj As Parameter.ObjectIdMask.Data.Info.CObjectIdMaskInfo = myObjectIdMaskCollection.Item(iSyncSetSyncSet)

                            ' SearchCheck is nonzero only when this mask entry both has the
                            ' device's exact ObjectID and passes the selected filter.
                            iResultCheck = SearchCheck(iUnity, myObjectIdMaskCollection.Item(iSyncSetSyncSet), strCommunityName, objFindDeviceDiscoverCollection.Item(i).ObjectID, objFindDeviceDiscoverCollection.Item(i).IPAddress, bJapan)

                            If (iResultCheck <> 0) Then
                                objDiscoverInfo = New Parameter.Discover.Data.Info.CDiscoverInfo

                                objDiscoverInfo.IPAddress = objFindDeviceDiscoverCollection.Item(i).IPAddress
                                objDiscoverInfo.ObjectID = objFindDeviceDiscoverCollection.Item(i).ObjectID

                                objDiscoverInfo.MacAddress = objFindDeviceDiscoverCollection.Item(i).MacAddress
                                objDiscoverInfo.IPAddress = objFindDeviceDiscoverCollection.Item(i).IPAddress


                                objDiscoverInfo.ProductDeviceName = obj.DeviceName
                                objDiscoverInfo.DeviceNameResource = obj.ResourceCode
                                objDiscoverInfo.IPAddress = objFindDeviceDiscoverCollection.Item(i).IPAddress
                                ' Unity type comes from the mask entry, not the device: unity
                                ' entries named DV_TIGRISPH1 get TypeUnity_Tigris, non-unity
                                ' entries named DV_ARMADA get TypeNotUnity_ARMADA, and all others
                                ' get the plain unity or non-unity type.
                                If obj.IsUnity = True Then
                                    If obj.DeviceName = FoundDevice.Const.CProjectDeviceName.DV_TIGRISPH1 Then
                                        objDiscoverInfo.Unity = SendDeviceInfo.EUnity.TypeUnity_Tigris
                                    Else
                                        objDiscoverInfo.Unity = SendDeviceInfo.EUnity.TypeUnity
                                    End If
                                Else
                                    If obj.DeviceName = FoundDevice.Const.CProjectDeviceName.DV_ARMADA Then
                                        objDiscoverInfo.Unity = SendDeviceInfo.EUnity.TypeNotUnity_ARMADA
                                    Else
                                        objDiscoverInfo.Unity = SendDeviceInfo.EUnity.TypeNotUnity
                                    End If

                                End If

                                ' Each found device adds at most one record because of the Exit
                                ' For, and a device matching no mask entry adds none.
                                objOutDiscoverCollection.Add(objDiscoverInfo)
                                Exit For
                            End If
                            obj = Nothing
                        Next

                    Next
                    ' An empty output after a successful scan is reported as 9, the same code
                    ' GetMultiDiscover uses, so callers cannot tell the two cases apart.
                    If objOutDiscoverCollection.Count() = 0 Then
                        Return 9
                    Else
                        Return 0
                    End If

                Else
                    If iStrOptResult = 9 Then
                        Return 9
                    Else
                        Return 99
                    End If
                End If
            Catch ex As Exception
                ' An exception partway through the loop returns 8, and the output collection keeps
                ' any records already added.
                Return 8
            End Try
        End Function
#Region "Discover Object Id Check"

        ''' <summary>
        ''' Returns 1 for a match and 0 otherwise. An exception is caught and the function returns
        ''' whatever SearchCheck held at that point, which is 1 unless a later assignment already
        ''' ran.
        ''' </summary>
        Private Function SearchCheck(ByVal iUnity As EUnitySelect, ByVal objObjectIdMaskInfo As Parameter.ObjectIdMask.Data.Info.CObjectIdMaskInfo, _
                                     ByVal strCommunityName As String, ByVal strObjectID As String, ByVal strIPAddress As String, ByVal blnIsJapan As Boolean) As Integer
            Try
                SearchCheck = 1
                ' An exact ObjectID mismatch rejects the pair before the filter is considered, so
                ' every filter applies only to entries with the device's own ObjectID.
                If strObjectID <> objObjectIdMaskInfo.ObjectID Then
                    Return 0
                End If
                Select Case iUnity
                    ' Select_All accepts unity entries without further checks, but non-unity
                    ' entries must still pass the ARMADA and Japan checks.
                    Case EUnitySelect.Select_All
                        If objObjectIdMaskInfo.IsUnity = False Then
                            Return CheckTargetDevice_NotUnity(strCommunityName, strObjectID, strIPAddress, objObjectIdMaskInfo.DeviceNameDetail, blnIsJapan)
                        End If
                    ' Select_Unity accepts only unity entries and applies no further device checks
                    ' to them.
                    Case EUnitySelect.Select_Unity
                        If objObjectIdMaskInfo.IsUnity = False Then
                            Return 0
                        End If
                    ' Select_NotUnity mirrors Select_All for non-unity entries and rejects every
                    ' unity entry.
                    Case EUnitySelect.Select_NotUnity
                        If objObjectIdMaskInfo.IsUnity = False Then
                            Return CheckTargetDevice_NotUnity(strCommunityName, strObjectID, strIPAddress, objObjectIdMaskInfo.DeviceNameDetail, blnIsJapan)
                        Else
                            Return 0
                        End If
                    ' For each single-device filter, a non-unity entry must first pass
                    ' CheckTargetDevice_NotUnity; then both unity and non-unity entries must carry
                    ' the DeviceName the filter names. For example, Select_Device_ARMADA with a
                    ' non-unity entry for OID_ARMADA runs IsARMADA first, then requires DeviceName
                    ' to equal DV_NAME_ARMADA.
                    Case Else
                        If objObjectIdMaskInfo.IsUnity = False Then
                            SearchCheck = CheckTargetDevice_NotUnity(strCommunityName, strObjectID, strIPAddress, objObjectIdMaskInfo.DeviceNameDetail, blnIsJapan)
                            If SearchCheck = 0 Then
                                Return 0
                            End If
                        End If
                        SearchCheck = CheckDeviceName(iUnity, objObjectIdMaskInfo.DeviceName)
                End Select

            Catch ex As Exception
            Finally
            End Try
        End Function
        ''' <summary>
        ''' Returns 0 when the filter names a device and strProductName differs from that constant;
        ''' any EUnitySelect value without a case here, such as 0 to 2, returns 1.
        ''' </summary>
        Private Function CheckDeviceName(ByVal iUnity As EUnitySelect, ByVal strProductName As String) As Integer
            CheckDeviceName = 1

            Select Case iUnity
                Case EUnitySelect.Select_Device_PI3502
                    If strProductName <> FoundDevice.Const.CProjectDeviceName.DV_NAME_PI3502 Then
                        Return 0
                    End If
                Case EUnitySelect.Select_Device_CN3101E
                    If strProductName <> FoundDevice.Const.CProjectDeviceName.DV_NAME_CN3101E Then
                        Return 0
                    End If
                Case EUnitySelect.Select_Device_CN3102Pro
                    If strProductName <> FoundDevice.Const.CProjectDeviceName.DV_NAME_CN3102Pro Then
                        Return 0
                    End If
                Case EUnitySelect.Select_Device_DI3510
                    If strProductName <> FoundDevice.Const.CProjectDeviceName.DV_NAME_DI3510 Then
                        Return 0
                    End If
                Case EUnitySelect.Select_Device_TSS2
                    If strProductName <> FoundDevice.Const.CProjectDeviceName.DV_NAME_TSS2 Then
                        Return 0
                    End If
                Case EUnitySelect.Select_Device_ARMADA
                    If strProductName <> FoundDevice.Const.CProjectDeviceName.DV_NAME_ARMADA Then
                        Return 0
                    End If
                Case EUnitySelect.Select_Device_A4MFCS
                    If strProductName <> FoundDevice.Const.CProjectDeviceName.DV_NAME_A4MFCS Then
                        Return 0
                    End If
                Case EUnitySelect.Select_Device_NDL3S4S
                    If strProductName <> FoundDevice.Const.CProjectDeviceName.DV_NAME_NDL3S4S Then
                        Return 0
                    End If
                Case EUnitySelect.Select_Device_Rhein1 '【追加】 18120 2011/11/11
                    If strProductName <> FoundDevice.Const.CProjectDeviceName.DV_NAME_Rhein1 Then
                        Return 0
                    End If
                Case EUnitySelect.Select_Device_Rhein1_Fiery '【追加】 18120 2011/11/11
                    If strProductName <> FoundDevice.Const.CProjectDeviceName.DV_NAME_Rhein1_Fiery Then
                        Return 0
                    End If
                Case EUnitySelect.Select_Device_LaPlata '【追加】 2013/09/11
                    If strProductName <> FoundDevice.Const.CProjectDeviceName.DV_NAME_LaPlata Then
                        Return 0
                    End If

                Case EUnitySelect.Select_Device_Rhein3 '【追加】 33109 2期　【不具合対応】 2015/01/30
                    If strProductName <> FoundDevice.Const.CProjectDeviceName.DV_NAME_Rhein3 Then
                        Return 0
                    End If
                Case EUnitySelect.Select_Device_Rhein1_5
                    If strProductName <> FoundDevice.Const.CProjectDeviceName.DV_NAME_Rhein1_5 Then
                        Return 0
                    End If
                Case EUnitySelect.Select_Device_Tigris_Phase1
                    If strProductName <> FoundDevice.Const.CProjectDeviceName.DV_NAME_TigrisPh1 Then
                        Return 0
                    End If
                Case EUnitySelect.Select_Device_Tigris_NEC_Phase1
                    If strProductName <> FoundDevice.Const.CProjectDeviceName.DV_NAME_TigrisPh1 Then
                        Return 0
                    End If
            End Select
        End Function
        ''' <summary>
        ''' Returns 0 to reject and 1 to accept. The ARMADA engine check applies whether or not
        ''' blnJapan is set; the OID list and skip_Japan_OID apply only when it is set.
        ''' </summary>
        Private Function CheckTargetDevice_NotUnity(ByVal strCommunityName As String, ByVal strObjectID As String, ByVal strIPAddress As String, ByVal strProductNameDetail As String, ByVal blnJapan As Boolean) As Integer
            CheckTargetDevice_NotUnity = 1

            ' This issues an extra SNMP read to the device for its engine name, so matching
            ' OID_ARMADA costs a network round trip per mask entry with that ObjectID.
            If strObjectID = OID_ARMADA Then
                If IsARMADA(strCommunityName, strIPAddress) = False Then
                    Return 0
                End If

            End If

            'avoid scanning for Di3510 and Di3510f in Japan
            If blnJapan = True Then
                ' OIDs in this list are rejected without looking at the entry's detail name.
                Select Case strObjectID
                    Case OID_Di351, OID_Di251, OID_Di200, OID_Di351f, OID_Di251f, OID_Di200f,
                            OID_NTS12H1, OID_NTS12H2, OID_NTS12H3,
                            OID_NDL3S4S01, OID_NDL3S4S02, OID_NDL3S4S03, OID_NDL3S4S04,
                            OID_NDL3S4S11, OID_NDL3S4S12, OID_NDL3S4S13, OID_NDL3S4S14, _
                            OID_NDL3S4S15, OID_NDL3S4S16, OID_NDL3S4S17, OID_NDL3S4S18
                        Return 0
                    ' OID_ARMADA has an empty case and falls through to skip_Japan_OID, which
                    ' never matches it, so in this branch it is accepted here.
                    Case OID_ARMADA
                End Select

                ' For example, OID_NDL3S4S05 with detail "NDL4S(89)" gives True here and the entry
                ' is rejected, while the same OID with any other detail is accepted.
                If skip_Japan_OID(strObjectID, strProductNameDetail) = True Then
                    Return 0
                End If
            End If

        End Function
        ''' <summary>
        ''' Returns True only for the OID groups listed here and only when strDeviceName equals the
        ''' exact string given for that group; every other OID returns False.
        ''' </summary>
        Private Function skip_Japan_OID(ByVal strOID As String, ByVal strDeviceName As String) As Boolean
            Select Case strOID
                Case OID_Di3510_191, OID_Di3510_193, OID_Di3510_195, OID_Di3510_199, _
                     OID_Di3510_201, OID_Di3510_203, OID_Di3510_207, OID_Di3510_209, _
                     OID_Di3510_211, OID_Di3510_215, OID_Di3510_217, OID_Di3510_219
                    If strDeviceName = "Di2010" Then
                        Return True
                    End If

                Case OID_Di3510f_192, OID_Di3510f_194, OID_Di3510f_196, OID_Di3510f_200, _
                    OID_Di3510f_202, OID_Di3510f_204, OID_Di3510f_208, OID_Di3510f_210, _
                    OID_Di3510f_212, OID_Di3510f_216, OID_Di3510f_218, OID_Di3510f_220
                    If strDeviceName = "Di2010f" Then
                        Return True
                    End If


                ' This group takes the four detail names as alternatives, so any of them triggers
                ' the skip for any OID of the group.
                Case OID_NDL3S4S05, OID_NDL3S4S06, OID_NDL3S4S07, OID_NDL3S4S08
                    Select Case strDeviceName
                        Case "NDL4S(89)", "NDL4S(90)", "NDL4S(91)", "NDL4S(92)"
                            Return True
                    End Select

            End Select
            Return False
        End Function
        ''' <summary>
        ''' Both outputs are cleared first, so an early return leaves them empty or leaves only the
        ''' plain URI filled. Returns the first GetMibValue result other than 0 or 9, 9 when both
        ''' values come back empty, and 0 otherwise.
        ''' </summary>
        Public Function GetKMNetHttpdOpenAPiUri(ByVal strCommunityName As String, ByVal strIPAddress As String, ByRef strKMNetHttpdOpenAPiUri As String, ByRef strKMNetHttpdOpenAPiSslUri As String) As Integer
            Dim iResult As Integer
            Dim strTmp As String = ""

            strKMNetHttpdOpenAPiUri = ""
            strKMNetHttpdOpenAPiSslUri = ""

            iResult = Parameter.Discover.CDiscover.GetMibValue(strCommunityName, strIPAddress, OID_IDENTIFER_URI, strTmp)
            ' A result of 9 is not treated as a failure here; whatever strTmp then holds is copied
            ' and the second read still runs.
            If iResult <> 0 And iResult <> 9 Then
                Return iResult
            End If
            strKMNetHttpdOpenAPiUri = strTmp

            strTmp = ""
            iResult = Parameter.Discover.CDiscover.GetMibValue(strCommunityName, strIPAddress, OID_IDENTIFER_SSLURI, strTmp)
            If iResult <> 0 And iResult <> 9 Then
                Return iResult
            End If
            strKMNetHttpdOpenAPiSslUri = strTmp

            ' For example, a plain URI read of 0 with a value and an SSL read of 9 with "" gives
            ' 0, with only strKMNetHttpdOpenAPiUri set.
            If strKMNetHttpdOpenAPiUri = "" And strKMNetHttpdOpenAPiSslUri = "" Then
                Return 9

            End If


            Return 0

        End Function
        ''' <summary>
        ''' Any nonzero GetMibValue result, including 9, makes this False, so an unreachable device
        ''' is treated as not ARMADA.
        ''' </summary>
        Private Function IsARMADA(ByVal strCommunityName As String, ByVal strIPAddress As String) As Boolean
            Dim strTmp As String = ""
            Dim iResult As Integer

            iResult = Parameter.Discover.CDiscover.GetMibValue(strCommunityName, strIPAddress, OID_ENGINE_NAME, strTmp)
            If iResult <> 0 Then
                Return False
            End If

            ' Only these five engine-name strings count, compared exactly, so surrounding spaces
            ' or other text make the check fail.
            Select Case strTmp
                Case "7145", "7222", "7228", "7235", "7322"
                    Return True

            End Select

            Return False

        End Function
        ''' <summary>
        ''' Reads the same engine-name value as IsARMADA but returns it raw; "" means the read gave
        ''' a nonzero result, or the device returned an empty value.
        ''' </summary>
        Public Function GetARMADAName(ByVal strCommunityName As String, ByVal strIPAddress As String) As String
            Dim iResult As Integer
            Dim strTmp As String = ""

            iResult = Parameter.Discover.CDiscover.GetMibValue(strCommunityName, strIPAddress, OID_ENGINE_NAME, strTmp)
            If iResult <> 0 Then
                Return ""
            End If

            Return strTmp


        End Function

#End Region
    End Class
End Namespace
