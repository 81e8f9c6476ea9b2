' Writes device package files and reads device XML replies for a device utility class. Each
' Make…PackageData function writes the same file layout: a file header, a data header, a column
' header from the record type, one normalized record per selected item, then "@End". Each also
' fills htIDTable, which maps a 1-based record number to the item's identifier so callers can
' match device results back to items. The Set… functions parse an XML string and copy the values
' they find onto a settings object the caller passes in. The last three members build card-auth
' settings and a small Network XML fragment.
Option Strict On
Option Explicit On
Imports System.Xml
Imports System.Text
Imports DRADEVIO.bt.psa.v4.DataObjectV521
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.Address
Imports DRADEVIO.bt.psa.v4.Utility.PackageData
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.Box
Imports DRADEVIO.bt.psa.v4.Utility.Message
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Network

Namespace Utility
Partial Public Class CMessageUtility

#Region "Abbr Photo Package Data Creation"
    ''' <summary> Making 'Photo package file data' needed to transfer to Dev. </summary>
    Public Shared Function MakeAbbrPhotoPackageData(ByVal OapMajor As String, ByVal OapMinor As String, ByVal inProductName As String, ByVal fileName As String, _
                                 ByVal oAbbrCollection As Device.Address.CAbbrCollection, ByRef htIDTable As Hashtable) As Boolean
        ' The writer is declared outside the Try so the Finally block can close it, whichever path
        ' the method leaves by.
        Dim sw As IO.StreamWriter = Nothing
        ' rtn is only assigned on the exception path; success returns True directly from inside
        ' the Try.
        Dim rtn As Boolean
        Dim vCount As Integer = 0
        Try
            Dim fileHeader As FileHeader = New FileHeader(OapMajor, OapMinor, inProductName)
            Dim dataHeader As DataHeader = New DataHeader(CCommon.DataTypeEnum.Photo)
            ' htIDTable is replaced before the file is opened, so if opening or writing fails the
            ' caller still gets a table, holding only the records mapped so far.
            htIDTable = New Hashtable

            ' Passing False for append overwrites any existing file at fileName instead of adding
            ' to it.
            sw = New IO.StreamWriter(fileName, False)

            ' file, contents heaer write
            sw.WriteLine(fileHeader.GetLine)
            sw.WriteLine(dataHeader.GetLine)
            ' This column header line must come after the two header lines and before any record,
            ' matching the order every package writer in this class uses.
            sw.WriteLine(CAbbr.GetPhotoPackageHeader())

            ' Address info write
            For Each abbr As CAbbr In oAbbrCollection

                ' An entry is written only when its photo edit flag is Modified or NotRegistered,
                ' so unchanged photos are never resent.
                If abbr.SendConfiguration.AddressInfo.PhotoEditFlag = CEnumDefine.EEditFlag.Modified OrElse _
                abbr.SendConfiguration.AddressInfo.PhotoEditFlag = CEnumDefine.EEditFlag.NotRegistered Then
                    Dim photoData As String = abbr.SendConfiguration.AddressInfo.PhotoData
                    ' A photo marked for sending is still skipped when its data is Nothing or
                    ' empty, and a skipped entry takes no record number.
                    If Not photoData Is Nothing AndAlso photoData.Length > 0 Then
                        sw.WriteLine(normalizedForPackageData(abbr.GetPhotoPackageDataRecord()))
                        vCount += 1
                        ' vCount is raised before it is stored, so keys start at 1 and match
                        ' record order. For example, three qualifying entries get keys 1, 2 and 3,
                        ' even if skipped entries sit between them.
                        htIDTable(vCount) = abbr.AbbrNo
                    End If
                End If
            Next
            ' "@End" closes the record list, and it is written only when the loop finishes without
            ' an exception.
            sw.WriteLine("@End")
            ' Return True still runs the Finally block, so the file is flushed and closed before
            ' the caller sees success.
            Return True
        Catch ex As Exception
            ' Any failure while building headers, opening the file or writing records ends up here
            ' and makes the function return False.
            rtn = False
        Finally
            ' Errors from Close are swallowed so they cannot replace the result already chosen.
            ' The writer is set to Nothing afterwards so it is not closed twice.
            If Not sw Is Nothing Then
                Try
                    sw.Close()
                Catch ex As Exception
                End Try
                sw = Nothing
            End If
        End Try
        Return rtn
    End Function

#End Region

#Region "Track Package Data Creation"

    ''' <summary> Make file data for 'delete Track' </summary>
    Public Shared Function MakeTrackPackageDataForDelete(ByVal OapMajor As String, ByVal OapMinor As String, ByVal inProductName As String, ByVal fileName As String, _
                                 ByVal oTrackInfoCollection As Device.UserAuth.CTrackInfoCollection, ByRef htIDTable As Hashtable) As Boolean
        Dim sw As IO.StreamWriter = Nothing
        Dim rtn As Boolean
        Dim vCount As Integer = 0
        Try
            Dim fileHeader As FileHeader = New FileHeader(OapMajor, OapMinor, inProductName)
            ' The data header carries the Track type, so this file holds only track records under
            ' the track column header.
            Dim dataHeader As DataHeader = New DataHeader(CCommon.DataTypeEnum.Track)
            htIDTable = New Hashtable

            sw = New IO.StreamWriter(fileName, False)

            ' file, contents heaer write
            sw.WriteLine(fileHeader.GetLine)
            sw.WriteLine(dataHeader.GetLine)
            sw.WriteLine(Device.UserAuth.CTrackInfo.GetPackageHeader())

            For Each track As CTrackInfo In oTrackInfoCollection
                ' Only tracks whose EditFlag is Deleted are written, so the file lists only the
                ' tracks the device should remove. An empty or all-unchanged collection gives a
                ' file with just headers and "@End".
                If track.EditFlag <> CEnumDefine.EEditFlag.Deleted Then
                    Continue For
                End If

                sw.WriteLine(normalizedForPackageData(track.GetPackageDataRecord(False)))
                vCount += 1
                ' The table maps each record number to the track name, not to a numeric ID.
                htIDTable(vCount) = track.TrackSetting.TrackName
            Next
            sw.WriteLine("@End")
            Return True
        Catch ex As Exception
            rtn = False
        Finally
            If Not sw Is Nothing Then
                Try
                    sw.Close()
                Catch ex As Exception
                End Try
                sw = Nothing
            End If
        End Try
        Return rtn
    End Function

#End Region

#Region "User Package Data Creation"

    ''' <summary>
    ''' Uses the same layout and rules as the track delete writer, but for user records under the
    ''' UserAuth data type. The returned table holds user names keyed by record number.
    ''' </summary>
    Public Shared Function MakeUserPackageDataForDelete(ByVal OapMajor As String, ByVal OapMinor As String, ByVal inProductName As String, ByVal fileName As String, _
                                ByVal oUserInfoCollection As Device.UserAuth.CUserInfoCollection, ByRef htIDTable As Hashtable) As Boolean
        Dim sw As IO.StreamWriter = Nothing
        Dim rtn As Boolean
        Dim vCount As Integer = 0
        Try
            Dim fileHeader As FileHeader = New FileHeader(OapMajor, OapMinor, inProductName)
            Dim dataHeader As DataHeader = New DataHeader(CCommon.DataTypeEnum.UserAuth)
            htIDTable = New Hashtable

            sw = New IO.StreamWriter(fileName, False)

            ' file, contents heaer write
            sw.WriteLine(fileHeader.GetLine)
            sw.WriteLine(dataHeader.GetLine)
            sw.WriteLine(Device.UserAuth.CUserInfo.GetPackageHeader())

            For Each userInfo As CUserInfo In oUserInfoCollection
                ' Users with any other edit flag are skipped and take no record number.
                If userInfo.EditFlag <> CEnumDefine.EEditFlag.Deleted Then
                    Continue For
                End If
                sw.WriteLine(normalizedForPackageData(userInfo.GetPackageDataRecord(False)))
                vCount += 1
                ' If two deleted users share a name, both records are written and both record
                ' numbers map to that same name.
                htIDTable(vCount) = userInfo.AuthUserSetting.UserName
            Next
            sw.WriteLine("@End")
            Return True
        Catch ex As Exception
            rtn = False
        Finally
            If Not sw Is Nothing Then
                Try
                    sw.Close()
                Catch ex As Exception
                End Try
                sw = Nothing
            End If
        End Try
        Return rtn
    End Function

#End Region

#Region "Auth Data Package Data Creation"

    ''' <summary>
    ''' Writes auth-data records for user deletion under the AuthData data type and the auth-data
    ''' column header.
    ''' </summary>
    Public Shared Function MakeAuthDataPackageDataForDelete(ByVal OapMajor As String, ByVal OapMinor As String, ByVal inProductName As String, ByVal fileName As String, _
                                ByVal oUserInfoCollection As Device.UserAuth.CUserInfoCollection, ByVal deviceAuthType As Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum, ByRef htIDTable As Hashtable) As Boolean
        Dim sw As IO.StreamWriter = Nothing
        Dim rtn As Boolean
        Dim vCount As Integer = 0
        ' The auth type text defaults to "CardAuth". Only the Biometric enum value switches it to
        ' "BiometricAuth", so every other enum value is written as card auth.
        Dim strAuthType As String = "CardAuth"
        ' This is decided before the Try, so the same string goes into every record in the file.
        If deviceAuthType = Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Biometric Then strAuthType = "BiometricAuth"
        Try
            Dim fileHeader As FileHeader = New FileHeader(OapMajor, OapMinor, inProductName)
            Dim dataHeader As DataHeader = New DataHeader(CCommon.DataTypeEnum.AuthData)
            htIDTable = New Hashtable

            sw = New IO.StreamWriter(fileName, False)

            ' file, contents heaer write
            sw.WriteLine(fileHeader.GetLine)
            sw.WriteLine(dataHeader.GetLine)
            sw.WriteLine(Device.UserAuth.CUserInfo.GetAuthDataPackageHeader())

            ' Every user in the collection is written here, with no edit-flag filter. Callers
            ' therefore decide which users the collection holds.
            For Each userInfo As CUserInfo In oUserInfoCollection
                sw.WriteLine(normalizedForPackageData(userInfo.GetAuthDataPackageDataRecord(strAuthType)))
                vCount += 1
                ' Record numbers map to user names, in the same way as the user delete file.
                htIDTable(vCount) = userInfo.AuthUserSetting.UserName
            Next
            sw.WriteLine("@End")
            Return True
        Catch ex As Exception
            rtn = False
        Finally
            If Not sw Is Nothing Then
                Try
                    sw.Close()
                Catch ex As Exception
                End Try
                sw = Nothing
            End If
        End Try
        Return rtn
    End Function

#End Region

#Region "User Box Package Data Creation"
    ''' <summary> Making 'user package file data' needed to transfer to Dev. </summary>
    Public Shared Function MakeUserBoxPackageData(ByVal OapMajor As String, ByVal OapMinor As String, ByVal inProductName As String, ByVal fileName As String, _
                                 ByVal _UserBoxList As Device.Box.CUserBoxList, ByRef htIDTable As Hashtable) As Boolean
        Dim sw As IO.StreamWriter = Nothing
        Dim rtn As Boolean
        Dim vCount As Integer = 0
        Try
            Dim fileHeader As FileHeader = New FileHeader(OapMajor, OapMinor, inProductName)
            Dim dataHeader As DataHeader = New DataHeader(CCommon.DataTypeEnum.UserBox)
            htIDTable = New Hashtable

            sw = New IO.StreamWriter(fileName, False)

            ' file, contents heaer write
            sw.WriteLine(fileHeader.GetLine)
            sw.WriteLine(dataHeader.GetLine)
            sw.WriteLine(Device.Box.CBoxInfo.GetPackageHeader())

            For Each userBox As Box.CBoxInfo In _UserBoxList
                sw.WriteLine(normalizedForPackageData(userBox.GetPackageDataRecord()))
                vCount += 1
                ' Record numbers map to BoxID. For example, the second box written is stored under
                ' key 2 with its BoxID.
                htIDTable(vCount) = userBox.BoxID
            Next
            sw.WriteLine("@End")
            Return True
        Catch ex As Exception
            rtn = False
        Finally
            If Not sw Is Nothing Then
                Try
                    sw.Close()
                Catch ex As Exception
                End Try
                sw = Nothing
            End If
        End Try
        Return rtn
    End Function

#End Region

#Region "Message Generate"

    ''' <summary>
    ''' Finds the DevRptSetPackageDataStatus element anywhere in the message and deserializes only
    ''' that element into a CDevRptSetPackageDataStatus.
    ''' </summary>
    Public Shared Function SetDevRptSetPackageDataStatus(ByVal xmlMessage As String, ByVal MessageNamespace As String) As CDevRptSetPackageDataStatus
        Dim resultSetPackageDataStatus As CDevRptSetPackageDataStatus
        Dim xmlDocument As New XmlDocument
        ' A Nothing resolver means no external resources are fetched while loading the message.
        xmlDocument.XmlResolver = Nothing
        ' LoadXml runs outside the Try, so a message that is not well-formed XML throws to the
        ' caller instead of returning Nothing.
        xmlDocument.LoadXml(xmlMessage)
        Dim _XmlNamespaceManager As New XmlNamespaceManager(xmlDocument.NameTable)
        _XmlNamespaceManager.AddNamespace("m", MessageNamespace)
        Dim _XmlNode As XmlNode

        Try
            ' The "m" prefix binds the element lookup to MessageNamespace, so an element with the
            ' same local name in another namespace is not matched.
            _XmlNode = xmlDocument.SelectSingleNode("//m:DevRptSetPackageDataStatus", _XmlNamespaceManager)
            ' If the element is missing, _XmlNode is Nothing and reading OuterXml throws. The
            ' Catch below then turns that into a Nothing result, as it does for deserialization
            ' errors.
            resultSetPackageDataStatus = CType(CXmlSerializeUtility.GetDeserializedObject(_XmlNode.OuterXml, GetType(CDevRptSetPackageDataStatus), MessageNamespace), CDevRptSetPackageDataStatus)
            Return resultSetPackageDataStatus
        Catch ex As Exception
            _XmlNode = Nothing
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' Copies fax display and line settings from the message onto the caller's DeviceFaxSetting and
    ''' returns True. Returns False when no Fax element exists.
    ''' </summary>
    Public Shared Function SetDeviceFaxSetting(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef DeviceFaxSetting As CDeviceFaxSetting) As Boolean
        Dim xmlDocument As New XmlDocument
        xmlDocument.XmlResolver = Nothing
        ' As above, parse errors from LoadXml are not caught here and reach the caller.
        xmlDocument.LoadXml(xmlMessage)
        Dim _XmlNamespaceManager As New XmlNamespaceManager(xmlDocument.NameTable)
        _XmlNamespaceManager.AddNamespace("m", MessageNamespace)
        Dim _XmlNode As XmlNode

        Try
            ' These XPath queries use no prefix, so they match only elements that are in no
            ' namespace. The check also requires a Fax element to exist somewhere in the document.
            _XmlNode = xmlDocument.SelectSingleNode("//Fax")
            If _XmlNode Is Nothing Then Return False
            ' Each field is overwritten only when its element has a text node. Absent or empty
            ' elements leave the caller's existing value untouched, so a partial message gives a
            ' partial update.
            If Not xmlDocument.SelectSingleNode("//DisplaySetting/ClosedAreaRX/text()") Is Nothing Then
                ' The "//DisplaySetting" paths search the whole document, not only under Fax, and
                ' the first match in document order wins.
                DeviceFaxSetting.DisplaySetting.ClosedAreaRX = isNullStr(xmlDocument.SelectSingleNode("//DisplaySetting/ClosedAreaRX/text()"))
            End If
            If Not xmlDocument.SelectSingleNode("//DisplaySetting/ForcedMemoryReceived/text()") Is Nothing Then
                DeviceFaxSetting.DisplaySetting.ForcedMemoryReceived = isNullStr(xmlDocument.SelectSingleNode("//DisplaySetting/ForcedMemoryReceived/text()"))
            End If
            If Not xmlDocument.SelectSingleNode("//DisplaySetting/RejectCalls/text()") Is Nothing Then
                DeviceFaxSetting.DisplaySetting.RejectCalls = isNullStr(xmlDocument.SelectSingleNode("//DisplaySetting/RejectCalls/text()"))
            End If
            If Not xmlDocument.SelectSingleNode("//DisplaySetting/Relay/text()") Is Nothing Then
                DeviceFaxSetting.DisplaySetting.Relay = isNullStr(xmlDocument.SelectSingleNode("//DisplaySetting/Relay/text()"))
            End If
            If Not xmlDocument.SelectSingleNode("//DisplaySetting/ReTransmission/text()") Is Nothing Then
                DeviceFaxSetting.DisplaySetting.ReTransmission = isNullStr(xmlDocument.SelectSingleNode("//DisplaySetting/ReTransmission/text()"))
            End If
            If Not xmlDocument.SelectSingleNode("//DisplaySetting/DialIn/text()") Is Nothing Then
                DeviceFaxSetting.DisplaySetting.DialIn = isNullStr(xmlDocument.SelectSingleNode("//DisplaySetting/DialIn/text()"))
            End If
            If Not xmlDocument.SelectSingleNode("//DisplaySetting/RemoteRX/text()") Is Nothing Then
                DeviceFaxSetting.DisplaySetting.RemoteRX = isNullStr(xmlDocument.SelectSingleNode("//DisplaySetting/RemoteRX/text()"))
            End If
            If Not xmlDocument.SelectSingleNode("//DisplaySetting/NumberDisplay/text()") Is Nothing Then
                DeviceFaxSetting.DisplaySetting.NumberDisplay = isNullStr(xmlDocument.SelectSingleNode("//DisplaySetting/NumberDisplay/text()"))
            End If
            ' Line1 to Line4 and their NetworkSetting objects must already exist on
            ' DeviceFaxSetting. If one is Nothing, the assignment throws and the method stops,
            ' with earlier fields already updated.
            If Not xmlDocument.SelectSingleNode("//Line1/NetworkSetting/SignalDetectionMode/text()") Is Nothing Then
                DeviceFaxSetting.Line1.NetworkSetting.SignalDetectionMode = isNullStr(xmlDocument.SelectSingleNode("//Line1/NetworkSetting/SignalDetectionMode/text()"))
            End If

            If Not xmlDocument.SelectSingleNode("//Line2/NetworkSetting/SignalDetectionMode/text()") Is Nothing Then
                DeviceFaxSetting.Line2.NetworkSetting.SignalDetectionMode = isNullStr(xmlDocument.SelectSingleNode("//Line2/NetworkSetting/SignalDetectionMode/text()"))
            End If

            If Not xmlDocument.SelectSingleNode("//Line3/NetworkSetting/SignalDetectionMode/text()") Is Nothing Then
                DeviceFaxSetting.Line3.NetworkSetting.SignalDetectionMode = isNullStr(xmlDocument.SelectSingleNode("//Line3/NetworkSetting/SignalDetectionMode/text()"))
            End If

            If Not xmlDocument.SelectSingleNode("//Line4/NetworkSetting/SignalDetectionMode/text()") Is Nothing Then
                DeviceFaxSetting.Line4.NetworkSetting.SignalDetectionMode = isNullStr(xmlDocument.SelectSingleNode("//Line4/NetworkSetting/SignalDetectionMode/text()"))
            End If
            ' True means the Fax element was found and every present field was copied.
            Return True
        Catch ex As Exception
            ' The Catch has no Return, so an exception makes the function return Boolean's
            ' default, False. Fields assigned before the failure keep their new values.
            _XmlNode = Nothing
        End Try
    End Function
    ''' <summary>
    ''' Copies the panel pattern selection, three copy and three scan custom patterns, and the
    ''' every-user flag onto AuthCustomPatternSetting. Returns False when no PatternSetting element
    ''' exists.
    ''' </summary>
    Public Shared Function SetPanelPatternSetting(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef AuthCustomPatternSetting As CAuthCustomPatternSetting) As Boolean
        Dim xmlDocument As New XmlDocument
        xmlDocument.XmlResolver = Nothing
        xmlDocument.LoadXml(xmlMessage)
        Dim _XmlNamespaceManager As New XmlNamespaceManager(xmlDocument.NameTable)
        _XmlNamespaceManager.AddNamespace("m", MessageNamespace)
        Dim _XmlNode As XmlNode

        Try
            ' As with the fax reader, the unprefixed path matches only a PatternSetting element
            ' that is in no namespace.
            _XmlNode = xmlDocument.SelectSingleNode("//PatternSetting")
            If _XmlNode Is Nothing Then Return False
            ' The same rule holds here: a field changes only when its element has text, otherwise
            ' the caller's value is kept.
            If Not xmlDocument.SelectSingleNode("//PatternSetting/Select/Copy/text()") Is Nothing Then
                AuthCustomPatternSetting.SelectData.ForCopy = isNullStr(xmlDocument.SelectSingleNode("//PatternSetting/Select/Copy/text()"))
            End If
            If Not xmlDocument.SelectSingleNode("//PatternSetting/Select/Scan/text()") Is Nothing Then
                AuthCustomPatternSetting.SelectData.Scan = isNullStr(xmlDocument.SelectSingleNode("//PatternSetting/Select/Scan/text()"))
            End If
            ' Each custom pattern's Enable and Name are checked separately, so a message may
            ' update a name without touching its enable flag.
            If Not xmlDocument.SelectSingleNode("//PatternSetting/CopyCustomPattern/Custom1/Enable/text()") Is Nothing Then
                AuthCustomPatternSetting.CopyCustomPattern.Custom1.Enable = isNullStr(xmlDocument.SelectSingleNode("//PatternSetting/CopyCustomPattern/Custom1/Enable/text()"))
            End If
            If Not xmlDocument.SelectSingleNode("//PatternSetting/CopyCustomPattern/Custom1/Name/text()") Is Nothing Then
                AuthCustomPatternSetting.CopyCustomPattern.Custom1.Name = isNullStr(xmlDocument.SelectSingleNode("//PatternSetting/CopyCustomPattern/Custom1/Name/text()"))
            End If
            If Not xmlDocument.SelectSingleNode("//PatternSetting/CopyCustomPattern/Custom2/Enable/text()") Is Nothing Then
                AuthCustomPatternSetting.CopyCustomPattern.Custom2.Enable = isNullStr(xmlDocument.SelectSingleNode("//PatternSetting/CopyCustomPattern/Custom2/Enable/text()"))
            End If
            If Not xmlDocument.SelectSingleNode("//PatternSetting/CopyCustomPattern/Custom2/Name/text()") Is Nothing Then
                AuthCustomPatternSetting.CopyCustomPattern.Custom2.Name = isNullStr(xmlDocument.SelectSingleNode("//PatternSetting/CopyCustomPattern/Custom2/Name/text()"))
            End If
            If Not xmlDocument.SelectSingleNode("//PatternSetting/CopyCustomPattern/Custom3/Enable/text()") Is Nothing Then
                AuthCustomPatternSetting.CopyCustomPattern.Custom3.Enable = isNullStr(xmlDocument.SelectSingleNode("//PatternSetting/CopyCustomPattern/Custom3/Enable/text()"))
            End If
            If Not xmlDocument.SelectSingleNode("//PatternSetting/CopyCustomPattern/Custom3/Name/text()") Is Nothing Then
                AuthCustomPatternSetting.CopyCustomPattern.Custom3.Name = isNullStr(xmlDocument.SelectSingleNode("//PatternSetting/CopyCustomPattern/Custom3/Name/text()"))
            End If
            If Not xmlDocument.SelectSingleNode("//PatternSetting/ScanCustomPattern/Custom1/Enable/text()") Is Nothing Then
                AuthCustomPatternSetting.ScanCustomPattern.Custom1.Enable = isNullStr(xmlDocument.SelectSingleNode("//PatternSetting/ScanCustomPattern/Custom1/Enable/text()"))
            End If
            If Not xmlDocument.SelectSingleNode("//PatternSetting/ScanCustomPattern/Custom1/Name/text()") Is Nothing Then
                AuthCustomPatternSetting.ScanCustomPattern.Custom1.Name = isNullStr(xmlDocument.SelectSingleNode("//PatternSetting/ScanCustomPattern/Custom1/Name/text()"))
            End If
            If Not xmlDocument.SelectSingleNode("//PatternSetting/ScanCustomPattern/Custom2/Enable/text()") Is Nothing Then
                AuthCustomPatternSetting.ScanCustomPattern.Custom2.Enable = isNullStr(xmlDocument.SelectSingleNode("//PatternSetting/ScanCustomPattern/Custom2/Enable/text()"))
            End If
            If Not xmlDocument.SelectSingleNode("//PatternSetting/ScanCustomPattern/Custom2/Name/text()") Is Nothing Then
                AuthCustomPatternSetting.ScanCustomPattern.Custom2.Name = isNullStr(xmlDocument.SelectSingleNode("//PatternSetting/ScanCustomPattern/Custom2/Name/text()"))
            End If
            If Not xmlDocument.SelectSingleNode("//PatternSetting/ScanCustomPattern/Custom3/Enable/text()") Is Nothing Then
                AuthCustomPatternSetting.ScanCustomPattern.Custom3.Enable = isNullStr(xmlDocument.SelectSingleNode("//PatternSetting/ScanCustomPattern/Custom3/Enable/text()"))
            End If
            If Not xmlDocument.SelectSingleNode("//PatternSetting/ScanCustomPattern/Custom3/Name/text()") Is Nothing Then
                AuthCustomPatternSetting.ScanCustomPattern.Custom3.Name = isNullStr(xmlDocument.SelectSingleNode("//PatternSetting/ScanCustomPattern/Custom3/Name/text()"))
            End If
            If Not xmlDocument.SelectSingleNode("//PatternSetting/EveryUserPatternEnable/text()") Is Nothing Then
                AuthCustomPatternSetting.EveryUserPatternEnable = isNullStr(xmlDocument.SelectSingleNode("//PatternSetting/EveryUserPatternEnable/text()"))
            End If
            ' True is returned even when PatternSetting holds none of the expected children, in
            ' which case nothing on the target changed.
            Return True
        Catch ex As Exception
            _XmlNode = Nothing
            ' A Nothing child object on the target, such as CopyCustomPattern, lands here. Fields
            ' set before that point stay changed.
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Stores a binary driver configuration on the Felica private setting as Base64 text together
    ''' with its byte count. A Nothing array leaves the target unchanged.
    ''' </summary>
    Public Shared Sub SetConfigString(ByVal bConfig As Byte(), ByVal target As CCardAuthAttributeSetting)
        If bConfig Is Nothing Then
            Exit Sub
        End If
        Dim strConfig As String = Convert.ToBase64String(bConfig)
        ' BinarySize records the raw byte length, not the Base64 length. For example, 3 bytes give
        ' "3", while their Base64 text is 4 characters long.
        target.FelicaPrivate.BinarySize = bConfig.Length.ToString()
        target.FelicaPrivate.LoadableDriverData = strConfig
    End Sub
    ''' <summary>
    ''' Copies known keys from config onto the HID iClass and SSFC settings. A key that is absent
    ''' leaves its field as it was, and keys are matched by the dictionary's own comparer.
    ''' </summary>
    Public Shared Sub SetConfigToCardAuthAttributeSetting(ByVal config As Dictionary(Of String, String), ByVal target As CCardAuthAttributeSetting)
        ' config must not be Nothing, because the first ContainsKey call would throw.
        If config.ContainsKey("IDLENGTH") Then
            target.HidIClass.IdLength = config("IDLENGTH")
        End If
        If config.ContainsKey("AREA") Then
            target.Ssfc.AreaNo = config("AREA")
        End If
        If config.ContainsKey("BUILDING") Then
            target.Ssfc.BuildingrNo = config("BUILDING")
        End If
        If config.ContainsKey("COMPANY") Then
            target.Ssfc.CompanyCode = config("COMPANY")
        End If
        If config.ContainsKey("FLOOR") Then
            target.Ssfc.FloorNo = config("FLOOR")
        End If
        If config.ContainsKey("ROOM") Then
            target.Ssfc.RoomNo = config("ROOM")
        End If
        If config.ContainsKey("SECURITYLEVEL") Then
            target.Ssfc.SecurityLevel = config("SECURITYLEVEL")
        End If
        ' Discrimination codes are handled only when CODE01 is present. CODE02 to CODE10 on their
        ' own are ignored.
        If config.ContainsKey("CODE01") Then
            ' A missing or empty list is filled with ten blank entries so that indexes 0 to 9
            ' exist. A list that already has entries is used as it is, so it needs at least as
            ' many entries as the highest CODE key supplied.
            If target.Ssfc.DiscriminationCodeList Is Nothing OrElse target.Ssfc.DiscriminationCodeList.Count() = 0 Then
                If target.Ssfc.DiscriminationCodeList Is Nothing Then
                    target.Ssfc.DiscriminationCodeList = New CDiscriminationCodeList()
                End If
                ' Ten entries are added because CODE01 to CODE10 map to indexes 0 to 9.
                For index As Integer = 0 To 9
                    target.Ssfc.DiscriminationCodeList.Add(New CDiscriminationCodeinf())
                Next
            End If
            ' CODEnn goes to index nn minus 1. For example, CODE05 is written to
            ' DiscriminationCodeList(4).
            target.Ssfc.DiscriminationCodeList(0).DiscriminationCode = config("CODE01")
            ' Each later code is set only if its key exists, so gaps keep the entry's existing
            ' code, or the blank default on a freshly filled list.
            If config.ContainsKey("CODE02") Then target.Ssfc.DiscriminationCodeList(1).DiscriminationCode = config("CODE02")
            If config.ContainsKey("CODE03") Then target.Ssfc.DiscriminationCodeList(2).DiscriminationCode = config("CODE03")
            If config.ContainsKey("CODE04") Then target.Ssfc.DiscriminationCodeList(3).DiscriminationCode = config("CODE04")
            If config.ContainsKey("CODE05") Then target.Ssfc.DiscriminationCodeList(4).DiscriminationCode = config("CODE05")
            If config.ContainsKey("CODE06") Then target.Ssfc.DiscriminationCodeList(5).DiscriminationCode = config("CODE06")
            If config.ContainsKey("CODE07") Then target.Ssfc.DiscriminationCodeList(6).DiscriminationCode = config("CODE07")
            If config.ContainsKey("CODE08") Then target.Ssfc.DiscriminationCodeList(7).DiscriminationCode = config("CODE08")
            If config.ContainsKey("CODE09") Then target.Ssfc.DiscriminationCodeList(8).DiscriminationCode = config("CODE09")
            If config.ContainsKey("CODE10") Then target.Ssfc.DiscriminationCodeList(9).DiscriminationCode = config("CODE10")
        End If
    End Sub
    ''' <summary>
    ''' Builds a Network XML fragment holding the Pswc enable value and the Android panel display
    ''' method and connection timeout. It returns the fragment as a string, with no namespace or
    ''' declaration.
    ''' </summary>
    Public Shared Function GetPermanentSettingAndroidPanelMessage(ByVal AndroidPanel As CAndroidPanel, ByVal PswcEnable As String, ByVal MessageNamespace As String) As String
        Dim strMessage As New System.Text.StringBuilder
        strMessage.Append("<Network>")
        ' PswcEnable is inserted exactly as given. The two panel values below pass through
        ' ToSafeHtml before insertion.
        strMessage.Append(String.Format("<Pswc><Enable>{0}</Enable></Pswc>", PswcEnable))
        strMessage.Append("<AndroidPanel>")
        strMessage.Append(String.Format("<DisplayMethod>{0}</DisplayMethod>", ToSafeHtml(AndroidPanel.DisplayMethod)))
        strMessage.Append(String.Format("<ConnectionTimeout>{0}</ConnectionTimeout>", ToSafeHtml(AndroidPanel.ConnectionTimeout)))
        strMessage.Append("</AndroidPanel>")
        strMessage.Append("</Network>")

        ' The result is one line of nested elements, Network containing Pswc then AndroidPanel,
        ' with DisplayMethod before ConnectionTimeout.
        Return strMessage.ToString
    End Function
#End Region

End Class
End Namespace
