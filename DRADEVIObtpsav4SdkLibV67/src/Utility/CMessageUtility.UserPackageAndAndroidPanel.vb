' Builds package files of user, authentication-data and user-box records, and converts device XML
' messages to and from the setting objects used elsewhere. The three Make functions share one
' shape: a file header, a data header and a column header line, then one normalized record per
' item, then an "@End" line. While writing, each fills a Hashtable that maps a record's 1-based
' position in the body to the user name or box ID it carries. The fax and panel readers copy only
' the values whose text is present into a caller-supplied object, leaving the other fields as they
' were. GetPermanentSettingAndroidPanelMessage writes the Network/Pswc/AndroidPanel layout that
' SetDeviceNetworkSetting_AndroidPanel reads back.
Option Strict Off
Option Explicit On

Imports DRADEVIO.bt.psa.v4.DataObjectV67

Imports System
Imports System.Xml
Imports System.Collections
Imports System.IO

Namespace Utility
Partial Public Class CMessageUtility

    ''' <summary>
    ''' Create UserPackageData for Delete.
    ''' </summary>
    ''' <param name="OapMajor">OAPメジャーバージョン</param>
    ''' <param name="OapMinor">OAPマイナーバージョン</param>
    ''' <param name="inProductName">商品名</param>
    ''' <param name="fileName">File Name</param>
    ''' <param name="oUserInfoCollection">User Information Collection</param>
    ''' <param name="htIDTable">New User Box ID Table</param>
    ''' <returns>Successful or not</returns>
    ''' <remarks></remarks>
    Public Shared Function MakeUserPackageDataForDelete( _
                    ByVal OapMajor As String, _
                    ByVal OapMinor As String, _
                    ByVal inProductName As String, _
                    ByVal fileName As String, _
                    ByVal oUserInfoCollection As DataObjectV67.Device.UserAuth.CUserInfoCollection, _
                    ByRef htIDTable As Hashtable _
                    ) As Boolean

        ' Writes a user-authentication package holding only the users whose EditFlag is Deleted;
        ' other users are skipped and get no table entry. Returns True once "@End" is written and
        ' False if any step throws, and in that case the file may already hold part of a package.
        Dim sw As StreamWriter = Nothing
        Dim packageData As String = Nothing
        Dim lineNumber As Integer = 0
        Dim tableID As Integer

        Try

            'PackageDataの作成
            'Create PackageData
            Dim oFileHeader As New PackageData.FileHeader(OapMajor, OapMinor, inProductName)
            Dim oDataHeader As New PackageData.DataHeader(Utility.PackageData.CCommon.DataTypeEnum.UserAuth)

            ' The caller's table is replaced before the file is opened. If the FileHeader or
            ' DataHeader constructor throws, the caller keeps its old table; any later failure
            ' leaves a fresh table holding only the entries added so far.
            htIDTable = New Hashtable

            ' False for the append argument overwrites any existing file at fileName rather than
            ' adding to it.
            sw = New StreamWriter(fileName, False)
            sw.WriteLine(oFileHeader.GetLine())
            sw.WriteLine(oDataHeader.GetLine())
            ' Header order is fixed: file header, data header, then the CUserInfo column header,
            ' all before any record.
            sw.WriteLine(DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth.CUserInfo.GetPackageHeader())

            'PackageData Body
            For Each oUserInfo As DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth.CUserInfo In oUserInfoCollection
                If (oUserInfo.EditFlag = DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Deleted) Then
                    ' GetPackageDataRecord is called with False, and its text passes through
                    ' normalizedForPackageData before being written as one line.
                    sw.WriteLine(normalizedForPackageData(oUserInfo.GetPackageDataRecord(False)))

                    '更新用ID情報についてもテーブルに保持しておく
                    'Also kept in a new sign-up ID table
                    lineNumber += 1
                    ' The key counts written records, not positions in the collection: with three
                    ' users where only the second is Deleted, one record is written and key 1 maps
                    ' to the second user's name.
                    tableID = lineNumber
                    ' Indexer assignment adds or overwrites. Keys never collide here because
                    ' lineNumber only grows.
                    htIDTable(tableID) = oUserInfo.AuthUserSetting.UserName
                End If
            Next

            ' When no user is Deleted, the file still gets the three header lines and this closing
            ' line, the table stays empty, and True is returned.
            sw.WriteLine("@End")

            Return True

        Catch ex As Exception

            Return False

        Finally
            ' Close runs on both success and failure. An error while closing is swallowed so it
            ' cannot replace the True or False already chosen.
            If (Not sw Is Nothing) Then
                Try
                    sw.Close()
                Catch ex As Exception
                End Try
                sw = Nothing
            End If
        End Try
    End Function

    ''' <summary>
    ''' Create AuthDataPackageData for Delete.
    ''' </summary>
    ''' <param name="OapMajor">OAPメジャーバージョン</param>
    ''' <param name="OapMinor">OAPマイナーバージョン</param>
    ''' <param name="inProductName">商品名</param>
    ''' <param name="fileName">File Name</param>
    ''' <param name="oUserInfoCollection">User Information Collection</param>
    ''' <param name="htIDTable">New User Box ID Table</param>
    ''' <returns>Successful or not</returns>
    ''' <remarks></remarks>
    Public Shared Function MakeAuthDataPackageDataForDelete( _
                    ByVal OapMajor As String, _
                    ByVal OapMinor As String, _
                    ByVal inProductName As String, _
                    ByVal fileName As String, _
                    ByVal oUserInfoCollection As DataObjectV67.Device.UserAuth.CUserInfoCollection, _
                    ByVal deviceAuthType As DataObjectV67.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum, _
                    ByRef htIDTable As Hashtable _
                    ) As Boolean

        ' Unlike the user delete variant, every user in the collection is written whatever its
        ' EditFlag, and every user gets a table entry.
        Dim sw As StreamWriter = Nothing
        Dim packageData As String = Nothing
        Dim lineNumber As Integer = 0
        Dim tableID As Integer

        ' The type string defaults to "CardAuth". Only the Biometric enum value switches it to
        ' "BiometricAuth", so any other device auth type is written as card data.
        Dim authDataType As String = "CardAuth"
        If (deviceAuthType = DataObjectV67.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Biometric) Then
            authDataType = "BiometricAuth"
        End If

        Try

            'PackageDataの作成
            'Create PackageData
            Dim oFileHeader As New PackageData.FileHeader(OapMajor, OapMinor, inProductName)
            ' This package uses the AuthData data header, with the column line from
            ' GetAuthDataPackageHeader instead of the user header.
            Dim oDataHeader As New PackageData.DataHeader(Utility.PackageData.CCommon.DataTypeEnum.AuthData)

            htIDTable = New Hashtable

            sw = New StreamWriter(fileName, False)
            sw.WriteLine(oFileHeader.GetLine())
            sw.WriteLine(oDataHeader.GetLine())
            sw.WriteLine(DataObjectV67.Device.UserAuth.CUserInfo.GetAuthDataPackageHeader())

            'PackageData Body
            For Each oUserInfo As DataObjectV67.Device.UserAuth.CUserInfo In oUserInfoCollection
                ' Each record is built from the chosen type string. For a collection of two users
                ' the body has two lines, and the table maps 1 and 2 to their user names in
                ' enumeration order.
                sw.WriteLine(normalizedForPackageData(oUserInfo.GetAuthDataPackageDataRecord(authDataType)))
                '更新用ID情報についてもテーブルに保持しておく
                'Also kept in a new sign-up ID table
                lineNumber += 1
                tableID = lineNumber
                htIDTable(tableID) = oUserInfo.AuthUserSetting.UserName
            Next

            sw.WriteLine("@End")

            Return True

        Catch ex As Exception

            ' Any exception, including one from opening the file, yields False; the Finally block
            ' still closes a writer that was opened.
            Return False

        Finally
            If (Not sw Is Nothing) Then
                Try
                    sw.Close()
                Catch ex As Exception
                End Try
                sw = Nothing
            End If
        End Try

    End Function

    ''' <summary>
    ''' Create UserBoxDataPackageData.
    ''' </summary>
    ''' <param name="OapMajor">OAPメジャーバージョン</param>
    ''' <param name="OapMinor">OAPマイナーバージョン</param>
    ''' <param name="inProductName">商品名</param>
    ''' <param name="fileName">File Name</param>
    ''' <param name="_UserBoxList">User BoxList Collection</param>
    ''' <param name="htIDTable">New User Box ID Table</param>
    ''' <returns>Successful or not</returns>
    ''' <remarks></remarks>
    Public Shared Function MakeUserBoxPackageData( _
                    ByVal OapMajor As String, _
                    ByVal OapMinor As String, _
                    ByVal inProductName As String, _
                    ByVal fileName As String, _
                    ByVal _UserBoxList As DRADEVIO.bt.psa.v4.DataObjectV67.Device.Box.CUserBoxList, _
                    ByRef htIDTable As Hashtable _
                    ) As Boolean

        ' Writes a user-box package with one record per box in _UserBoxList, with no filter, and
        ' maps each record's 1-based position to that box's BoxID.
        Dim sw As StreamWriter = Nothing
        Dim packageData As String = Nothing
        Dim lineNumber As Integer = 0
        Dim tableID As Integer

        Try

            'PackageDataの作成
            'Create PackageData
            Dim oFileHeader As New PackageData.FileHeader(OapMajor, OapMinor, inProductName)
            Dim oDataHeader As New PackageData.DataHeader(Utility.PackageData.CCommon.DataTypeEnum.UserBox)

            htIDTable = New Hashtable

            ' As in the user packages, the file at fileName is overwritten, and the table is
            ' already new when this line runs, so a failure while opening leaves the caller an
            ' empty table.
            sw = New StreamWriter(fileName, False)
            sw.WriteLine(oFileHeader.GetLine())
            sw.WriteLine(oDataHeader.GetLine())
            ' The column header here comes from CBoxInfo rather than CUserInfo.
            sw.WriteLine(DRADEVIO.bt.psa.v4.DataObjectV67.Device.Box.CBoxInfo.GetPackageHeader())

            'PackageData Body
            For Each oBoxInfo As DRADEVIO.bt.psa.v4.DataObjectV67.Device.Box.CBoxInfo In _UserBoxList
                sw.WriteLine(normalizedForPackageData(oBoxInfo.GetPackageDataRecord))
                '更新用ID情報についてもテーブルに保持しておく
                'Also kept in a new sign-up ID table
                lineNumber += 1
                ' Records follow enumeration order of the list, so key n refers to the nth box
                ' enumerated.
                tableID = lineNumber
                ' This table holds BoxID values, not user names, so whoever reads it must know
                ' which Make function filled it.
                htIDTable(tableID) = oBoxInfo.BoxID
            Next

            sw.WriteLine("@End")

            Return True

        Catch ex As Exception

            ' An empty list still gives a package of three header lines and "@End", with an empty
            ' table and True.
            Return False

        Finally
            If (Not sw Is Nothing) Then
                Try
                    sw.Close()
                Catch ex As Exception
                End Try
                sw = Nothing
            End If
        End Try
    End Function

    ''' <summary>
    ''' Set DevRptSetPackageDataStatus message to CDevRptSetPackageDataStatus
    ''' </summary>
    ''' <param name="xmlMessage">XML Message</param>
    ''' <param name="MessageNamespace">Message namespace</param>
    ''' <returns>CDevRptSetPackageDataStatus, Nothing on failure</returns>
    ''' <remarks></remarks>
    Public Shared Function SetDevRptSetPackageDataStatus(ByVal xmlMessage As String, _
                                               ByVal MessageNamespace As String) As Message.CDevRptSetPackageDataStatus
        ' LoadXml runs before the Try, so malformed XML throws to the caller instead of returning
        ' Nothing. The resolver is cleared before loading so no external resource is fetched
        ' during the load.
        Dim ResultDoc As New System.Xml.XmlDocument
        ResultDoc.XmlResolver = Nothing
        ResultDoc.LoadXml(xmlMessage)
        Dim nsmgr As XmlNamespaceManager = New XmlNamespaceManager(ResultDoc.NameTable)
        nsmgr.AddNamespace("m", MessageNamespace)
        Dim devNode As XmlNode
        Try
            ' The element is looked up with the m prefix bound to MessageNamespace, so it must be
            ' in that namespace; the first match anywhere in the document is used.
            devNode = ResultDoc.SelectSingleNode("//m:DevRptSetPackageDataStatus", nsmgr)
            ' If no element matched, devNode is Nothing and reading OuterXml throws; the Catch
            ' turns that into a Nothing result, just as it does for a deserialization failure.
            Dim oStatus As Message.CDevRptSetPackageDataStatus = CType(CXmlSerializeUtility.GetDeserializedObject(devNode.OuterXml, GetType(Message.CDevRptSetPackageDataStatus), MessageNamespace), Message.CDevRptSetPackageDataStatus)
            Return oStatus
        Catch ex As Exception
            devNode = Nothing
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Set Device fax info to CDeviceFaxSetting
    ''' </summary>
    ''' <param name="xmlMessage">XML Message</param>
    ''' <param name="MessageNamespace">Message namespace</param>
    ''' <param name="DeviceFaxSetting">CDeviceFaxSetting</param>
    ''' <returns>Successful or not</returns>
    ''' <remarks></remarks>
    Public Shared Function SetDeviceFaxSetting(ByVal xmlMessage As String, _
                                               ByVal MessageNamespace As String, _
                                               ByRef DeviceFaxSetting As DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting.CDeviceFaxSetting) As Boolean
        ' LoadXml sits outside the Try, so malformed XML throws to the caller. Failures after
        ' loading end in the Catch, and the function then returns the Boolean default, False.
        Dim ResultDoc As New System.Xml.XmlDocument
        ResultDoc.XmlResolver = Nothing
        ResultDoc.LoadXml(xmlMessage)
        Dim nsmgr As XmlNamespaceManager = New XmlNamespaceManager(ResultDoc.NameTable)
        nsmgr.AddNamespace("m", MessageNamespace)
        Dim devNode As XmlNode
        Try
            ' This path has no prefix, so it matches only a Fax element in no namespace. Fax is
            ' only tested for existence: the DisplaySetting and Line paths below search the whole
            ' document, not just this node.
            devNode = ResultDoc.SelectSingleNode("//Fax")
            If (devNode Is Nothing) Then
                Return False
            End If
            ' Each field is copied only when its element has a text node, so an absent or empty
            ' element leaves the caller's existing value in place. With several matches, the first
            ' in document order wins.
            If ResultDoc.SelectSingleNode("//DisplaySetting/ClosedAreaRX/text()") IsNot Nothing Then
                DeviceFaxSetting.DisplaySetting.ClosedAreaRX = isNullStr(ResultDoc.SelectSingleNode("//DisplaySetting/ClosedAreaRX/text()"))
            End If
            If ResultDoc.SelectSingleNode("//DisplaySetting/ForcedMemoryReceived/text()") IsNot Nothing Then
                DeviceFaxSetting.DisplaySetting.ForcedMemoryReceived = isNullStr(ResultDoc.SelectSingleNode("//DisplaySetting/ForcedMemoryReceived/text()"))
            End If
            If ResultDoc.SelectSingleNode("//DisplaySetting/RejectCalls/text()") IsNot Nothing Then
                DeviceFaxSetting.DisplaySetting.RejectCalls = isNullStr(ResultDoc.SelectSingleNode("//DisplaySetting/RejectCalls/text()"))
            End If
            If ResultDoc.SelectSingleNode("//DisplaySetting/Relay/text()") IsNot Nothing Then
                DeviceFaxSetting.DisplaySetting.Relay = isNullStr(ResultDoc.SelectSingleNode("//DisplaySetting/Relay/text()"))
            End If
            If ResultDoc.SelectSingleNode("//DisplaySetting/ReTransmission/text()") IsNot Nothing Then
                DeviceFaxSetting.DisplaySetting.ReTransmission = isNullStr(ResultDoc.SelectSingleNode("//DisplaySetting/ReTransmission/text()"))
            End If
            If ResultDoc.SelectSingleNode("//DisplaySetting/DialIn/text()") IsNot Nothing Then
                DeviceFaxSetting.DisplaySetting.DialIn = isNullStr(ResultDoc.SelectSingleNode("//DisplaySetting/DialIn/text()"))
            End If
            If ResultDoc.SelectSingleNode("//DisplaySetting/RemoteRX/text()") IsNot Nothing Then
                DeviceFaxSetting.DisplaySetting.RemoteRX = isNullStr(ResultDoc.SelectSingleNode("//DisplaySetting/RemoteRX/text()"))
            End If
            If ResultDoc.SelectSingleNode("//DisplaySetting/NumberDisplay/text()") IsNot Nothing Then
                DeviceFaxSetting.DisplaySetting.NumberDisplay = isNullStr(ResultDoc.SelectSingleNode("//DisplaySetting/NumberDisplay/text()"))
            End If
            ' Line1 to Line4 are read independently, so a message with only Line2 updates only
            ' Line2. DisplaySetting and the Line objects must already exist; a null one throws,
            ' and False is returned with earlier fields already changed.
            If ResultDoc.SelectSingleNode("//Line1/NetworkSetting/SignalDetectionMode/text()") IsNot Nothing Then
                DeviceFaxSetting.Line1.NetworkSetting.SignalDetectionMode = isNullStr(ResultDoc.SelectSingleNode("//Line1/NetworkSetting/SignalDetectionMode/text()"))
            End If
            If ResultDoc.SelectSingleNode("//Line2/NetworkSetting/SignalDetectionMode/text()") IsNot Nothing Then
                DeviceFaxSetting.Line2.NetworkSetting.SignalDetectionMode = isNullStr(ResultDoc.SelectSingleNode("//Line2/NetworkSetting/SignalDetectionMode/text()"))
            End If
            If ResultDoc.SelectSingleNode("//Line3/NetworkSetting/SignalDetectionMode/text()") IsNot Nothing Then
                DeviceFaxSetting.Line3.NetworkSetting.SignalDetectionMode = isNullStr(ResultDoc.SelectSingleNode("//Line3/NetworkSetting/SignalDetectionMode/text()"))
            End If
            If ResultDoc.SelectSingleNode("//Line4/NetworkSetting/SignalDetectionMode/text()") IsNot Nothing Then
                DeviceFaxSetting.Line4.NetworkSetting.SignalDetectionMode = isNullStr(ResultDoc.SelectSingleNode("//Line4/NetworkSetting/SignalDetectionMode/text()"))
            End If
            ' True means the Fax element was found, not that any field was present.
            Return True
        Catch ex As Exception
            devNode = Nothing
        End Try
    End Function

    ''' <summary>
    ''' 2012/08/17 Trac#983 パネルパターン修正
    ''' Set classified information of UserAuthPanel to CAuthCustomPatternSetting
    ''' </summary>
    ''' <param name="xmlMessage">Message text</param>
    ''' <param name="MessageNamespace">Namespace text</param>
    ''' <param name="AuthCustomPatternSetting">CAuthCustomPatternSetting</param>
    ''' <returns>Return successful or not</returns>
    ''' <remarks></remarks>
    Public Shared Function SetPanelPatternSetting(ByVal xmlMessage As String, _
                                               ByVal MessageNamespace As String, _
                                               ByRef AuthCustomPatternSetting As DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth.CAuthCustomPatternSetting) As Boolean
        ' Loading sits outside the Try, as in the fax reader. A missing PatternSetting element
        ' gives False before anything is changed.
        Dim ResultDoc As New System.Xml.XmlDocument
        ResultDoc.XmlResolver = Nothing
        ResultDoc.LoadXml(xmlMessage)
        Dim nsmgr As XmlNamespaceManager = New XmlNamespaceManager(ResultDoc.NameTable)
        nsmgr.AddNamespace("m", MessageNamespace)
        Dim devNode As XmlNode
        Try
            ' Unprefixed paths match only elements in no namespace, and every later path starts
            ' again from the document root under //PatternSetting.
            devNode = ResultDoc.SelectSingleNode("//PatternSetting")
            If (devNode Is Nothing) Then
                Return False
            End If

            'Select
            'Copy
            If ResultDoc.SelectSingleNode("//PatternSetting/Select/Copy/text()") IsNot Nothing Then
                ' The Copy element fills the ForCopy property, while Scan fills Scan. Each is set
                ' only when its text node exists.
                AuthCustomPatternSetting.SelectData.ForCopy = isNullStr(ResultDoc.SelectSingleNode("//PatternSetting/Select/Copy/text()"))
            End If
            'Scan
            If ResultDoc.SelectSingleNode("//PatternSetting/Select/Scan/text()") IsNot Nothing Then
                AuthCustomPatternSetting.SelectData.Scan = isNullStr(ResultDoc.SelectSingleNode("//PatternSetting/Select/Scan/text()"))
            End If

            'CopyCustomPattern
            'Custom1
            If ResultDoc.SelectSingleNode("//PatternSetting/CopyCustomPattern/Custom1/Enable/text()") IsNot Nothing Then
                ' The Enable and Name of each custom pattern are read independently, so a message
                ' may update a name without touching its enable flag.
                AuthCustomPatternSetting.CopyCustomPattern.Custom1.Enable = isNullStr(ResultDoc.SelectSingleNode("//PatternSetting/CopyCustomPattern/Custom1/Enable/text()"))
            End If
            If ResultDoc.SelectSingleNode("//PatternSetting/CopyCustomPattern/Custom1/Name/text()") IsNot Nothing Then
                AuthCustomPatternSetting.CopyCustomPattern.Custom1.Name = isNullStr(ResultDoc.SelectSingleNode("//PatternSetting/CopyCustomPattern/Custom1/Name/text()"))
            End If

            'Custom2
            If ResultDoc.SelectSingleNode("//PatternSetting/CopyCustomPattern/Custom2/Enable/text()") IsNot Nothing Then
                AuthCustomPatternSetting.CopyCustomPattern.Custom2.Enable = isNullStr(ResultDoc.SelectSingleNode("//PatternSetting/CopyCustomPattern/Custom2/Enable/text()"))
            End If
            If ResultDoc.SelectSingleNode("//PatternSetting/CopyCustomPattern/Custom2/Name/text()") IsNot Nothing Then
                AuthCustomPatternSetting.CopyCustomPattern.Custom2.Name = isNullStr(ResultDoc.SelectSingleNode("//PatternSetting/CopyCustomPattern/Custom2/Name/text()"))
            End If

            'Custom3
            If ResultDoc.SelectSingleNode("//PatternSetting/CopyCustomPattern/Custom3/Enable/text()") IsNot Nothing Then
                AuthCustomPatternSetting.CopyCustomPattern.Custom3.Enable = isNullStr(ResultDoc.SelectSingleNode("//PatternSetting/CopyCustomPattern/Custom3/Enable/text()"))
            End If
            If ResultDoc.SelectSingleNode("//PatternSetting/CopyCustomPattern/Custom3/Name/text()") IsNot Nothing Then
                AuthCustomPatternSetting.CopyCustomPattern.Custom3.Name = isNullStr(ResultDoc.SelectSingleNode("//PatternSetting/CopyCustomPattern/Custom3/Name/text()"))
            End If
            '------------------------------------------------

            'ScanCustomPattern
            'Custom1
            If ResultDoc.SelectSingleNode("//PatternSetting/ScanCustomPattern/Custom1/Enable/text()") IsNot Nothing Then
                ' The Scan custom slots mirror the Copy ones but write to ScanCustomPattern.
                ' Nested objects such as Custom1 must already exist, or the throw is caught and
                ' False returned after earlier fields were set.
                AuthCustomPatternSetting.ScanCustomPattern.Custom1.Enable = isNullStr(ResultDoc.SelectSingleNode("//PatternSetting/ScanCustomPattern/Custom1/Enable/text()"))
            End If
            If ResultDoc.SelectSingleNode("//PatternSetting/ScanCustomPattern/Custom1/Name/text()") IsNot Nothing Then
                AuthCustomPatternSetting.ScanCustomPattern.Custom1.Name = isNullStr(ResultDoc.SelectSingleNode("//PatternSetting/ScanCustomPattern/Custom1/Name/text()"))
            End If

            'Custom2
            If ResultDoc.SelectSingleNode("//PatternSetting/ScanCustomPattern/Custom2/Enable/text()") IsNot Nothing Then
                AuthCustomPatternSetting.ScanCustomPattern.Custom2.Enable = isNullStr(ResultDoc.SelectSingleNode("//PatternSetting/ScanCustomPattern/Custom2/Enable/text()"))
            End If
            If ResultDoc.SelectSingleNode("//PatternSetting/ScanCustomPattern/Custom2/Name/text()") IsNot Nothing Then
                AuthCustomPatternSetting.ScanCustomPattern.Custom2.Name = isNullStr(ResultDoc.SelectSingleNode("//PatternSetting/ScanCustomPattern/Custom2/Name/text()"))
            End If

            'Custom3
            If ResultDoc.SelectSingleNode("//PatternSetting/ScanCustomPattern/Custom3/Enable/text()") IsNot Nothing Then
                AuthCustomPatternSetting.ScanCustomPattern.Custom3.Enable = isNullStr(ResultDoc.SelectSingleNode("//PatternSetting/ScanCustomPattern/Custom3/Enable/text()"))
            End If
            If ResultDoc.SelectSingleNode("//PatternSetting/ScanCustomPattern/Custom3/Name/text()") IsNot Nothing Then
                AuthCustomPatternSetting.ScanCustomPattern.Custom3.Name = isNullStr(ResultDoc.SelectSingleNode("//PatternSetting/ScanCustomPattern/Custom3/Name/text()"))
            End If
            '------------------------------------------------

            'EveryUserPatternEnable
            If ResultDoc.SelectSingleNode("//PatternSetting/EveryUserPatternEnable/text()") IsNot Nothing Then
                AuthCustomPatternSetting.EveryUserPatternEnable = isNullStr(ResultDoc.SelectSingleNode("//PatternSetting/EveryUserPatternEnable/text()"))
            End If
            ' True once PatternSetting exists, even if none of its children carried text.
            Return True
        Catch ex As Exception
            devNode = Nothing
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Config設定を行う
    ''' </summary>
    ''' <param name="bConfig"></param>
    ''' <param name="target"></param>
    ''' <remarks></remarks>

    Public Shared Sub SetConfigString(ByVal bConfig() As Byte, ByVal target As DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting.Permanent.Parameter.CCardAuthAttributeSetting)

        ' A null array leaves target unchanged. An empty array still writes size "0" and an empty
        ' Base64 string.
        If bConfig Is Nothing Then
            Return
        End If

        Dim b64str As String = Convert.ToBase64String(bConfig)
        ' BinarySize is the raw byte count before encoding: a 3-byte array stores "3", while its
        ' Base64 text is four characters.
        target.FelicaPrivate.BinarySize = (bConfig.Length).ToString
        target.FelicaPrivate.LoadableDriverData = b64str

    End Sub

    ''' <summary>
    ''' 2012/05/23 CardAuth対応
    ''' Config部を設定する
    ''' </summary>
    ''' <param name="config"></param>
    ''' <param name="target"></param>
    ''' <remarks></remarks>
    Public Shared Sub SetConfigToCardAuthAttributeSetting(ByVal config As Dictionary(Of String, String), ByVal target As DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting.Permanent.Parameter.CCardAuthAttributeSetting)

        'HID
        If config.ContainsKey("IDLENGTH") Then
            ' Keys are looked up exactly as given, through the dictionary's own comparer. A
            ' missing key leaves the matching target property unchanged, and a null config throws.
            target.HidIClass.IdLength = config("IDLENGTH")
        End If

        'SSFC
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

        ' Discrimination codes are written only when CODE01 is present; CODE02 to CODE10 on their
        ' own are ignored.
        If config.ContainsKey("CODE01") Then
            'コレクションが新規生成されたケースには要素を追加
            If (target.Ssfc.DiscriminationCodeList Is Nothing) OrElse (target.Ssfc.DiscriminationCodeList.Count = 0) Then
                If target.Ssfc.DiscriminationCodeList Is Nothing Then
                    target.Ssfc.DiscriminationCodeList = New DataObjectV67.Device.AdminSetting.Permanent.Parameter.CDiscriminationCodeList
                End If
                For i As Integer = 0 To 9 Step 1
                    target.Ssfc.DiscriminationCodeList.Add(New DataObjectV67.Device.AdminSetting.Permanent.Parameter.CDiscriminationCodeinf)
                Next
            End If
            ' Key CODEnn goes to index nn-1: a config with CODE01 and CODE03 sets slots 0 and 2
            ' and leaves the others as they were.
            target.Ssfc.DiscriminationCodeList(0).DiscriminationCode = config("CODE01")
            If config.ContainsKey("CODE02") Then
                target.Ssfc.DiscriminationCodeList(1).DiscriminationCode = config("CODE02")
            End If
            If config.ContainsKey("CODE03") Then
                target.Ssfc.DiscriminationCodeList(2).DiscriminationCode = config("CODE03")
            End If
            If config.ContainsKey("CODE04") Then
                target.Ssfc.DiscriminationCodeList(3).DiscriminationCode = config("CODE04")
            End If
            If config.ContainsKey("CODE05") Then
                target.Ssfc.DiscriminationCodeList(4).DiscriminationCode = config("CODE05")
            End If
            If config.ContainsKey("CODE06") Then
                target.Ssfc.DiscriminationCodeList(5).DiscriminationCode = config("CODE06")
            End If
            If config.ContainsKey("CODE07") Then
                target.Ssfc.DiscriminationCodeList(6).DiscriminationCode = config("CODE07")
            End If
            If config.ContainsKey("CODE08") Then
                target.Ssfc.DiscriminationCodeList(7).DiscriminationCode = config("CODE08")
            End If
            If config.ContainsKey("CODE09") Then
                target.Ssfc.DiscriminationCodeList(8).DiscriminationCode = config("CODE09")
            End If
            If config.ContainsKey("CODE10") Then
                target.Ssfc.DiscriminationCodeList(9).DiscriminationCode = config("CODE10")
            End If
        End If

    End Sub
    ''' <summary>
    ''' Create Network permanent setting
    ''' <param name="AndroidPanel"></param>
    ''' <param name="MessageNamespace"></param>
    ''' </summary>
    ''' <remarks></remarks>
    Public Shared Function GetPermanentSettingAndroidPanelMessage(ByVal AndroidPanel As DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting.Network.CAndroidPanel, ByVal PswcEnable As String, ByVal MessageNamespace As String) As String
        ' Elements are emitted in a fixed order, with no XML declaration. PswcEnable is inserted
        ' as given, while every AndroidPanel value passes through ToSafeHtml, so the caller
        ' supplies a PswcEnable already fit for XML text.
        Dim xmlMessage As New System.Text.StringBuilder
        xmlMessage.Append("<Network>")
        xmlMessage.Append(String.Format("<Pswc><Enable>{0}</Enable></Pswc>", PswcEnable))
        xmlMessage.Append("<AndroidPanel>")
        xmlMessage.Append(String.Format("<DisplayMethod>{0}</DisplayMethod>", ToSafeHtml(AndroidPanel.DisplayMethod)))
        xmlMessage.Append(String.Format("<ConnectionTimeout>{0}</ConnectionTimeout>", ToSafeHtml(AndroidPanel.ConnectionTimeout)))
        xmlMessage.Append(String.Format("<AllowConnection>{0}</AllowConnection>", ToSafeHtml(AndroidPanel.AllowConnection)))
        xmlMessage.Append(String.Format("<ContinuedOperationCheckDisplay>{0}</ContinuedOperationCheckDisplay>", ToSafeHtml(AndroidPanel.ContinuedOperationCheckDisplay)))
        xmlMessage.Append(String.Format("<RemoteKeyboard>{0}</RemoteKeyboard>", ToSafeHtml(AndroidPanel.RemoteKeyboard)))
        xmlMessage.Append(String.Format("<ConnectConfirmationScreen>{0}</ConnectConfirmationScreen>", ToSafeHtml(AndroidPanel.ConnectConfirmationScreen)))
        xmlMessage.Append(String.Format("<AddressBookCollaboration>{0}</AddressBookCollaboration>", ToSafeHtml(AndroidPanel.AddressBookCollaboration)))
        xmlMessage.Append(String.Format("<ScanToAndroid>{0}</ScanToAndroid>", ToSafeHtml(AndroidPanel.ScanToAndroid)))
        xmlMessage.Append(String.Format("<PreferredBootMode>{0}</PreferredBootMode>", ToSafeHtml(AndroidPanel.PreferredBootMode)))
        'KeyboardLink
        xmlMessage.Append("<KeyboardLink>")
        ' KeyboardLink and AddressLink share the same three children. Both sub-objects must be
        ' non-null, or the property access throws.
        xmlMessage.Append(String.Format("<Connectionlimit>{0}</Connectionlimit>", ToSafeHtml(AndroidPanel.KeyboardLink.Connectionlimit)))
        xmlMessage.Append(String.Format("<Nfc>{0}</Nfc>", ToSafeHtml(AndroidPanel.KeyboardLink.Nfc)))
        xmlMessage.Append(String.Format("<BluetoothLe>{0}</BluetoothLe>", ToSafeHtml(AndroidPanel.KeyboardLink.BluetoothLe)))
        xmlMessage.Append("</KeyboardLink>")
        'AddressLink
        xmlMessage.Append("<AddressLink>")
        xmlMessage.Append(String.Format("<Connectionlimit>{0}</Connectionlimit>", ToSafeHtml(AndroidPanel.AddressLink.Connectionlimit)))
        xmlMessage.Append(String.Format("<Nfc>{0}</Nfc>", ToSafeHtml(AndroidPanel.AddressLink.Nfc)))
        xmlMessage.Append(String.Format("<BluetoothLe>{0}</BluetoothLe>", ToSafeHtml(AndroidPanel.AddressLink.BluetoothLe)))
        xmlMessage.Append("</AddressLink>")
        xmlMessage.Append("</AndroidPanel>")
        xmlMessage.Append("</Network>")
        ' The result is a fragment rooted at Network. SetDeviceNetworkSetting_AndroidPanel finds
        ' both Pswc/Enable and AndroidPanel in it through its // queries.
        Return xmlMessage.ToString
    End Function
    ''' <summary>
    ''' Set Device network info to CDeviceNetworkSetting AndroidPanelParam
    ''' </summary>
    ''' <param name="xmlMessage">XML Message</param>
    ''' <param name="MessageNamespace">Message namespace</param>
    ''' <param name="DeviceNetworkSetting">CDeviceNetworkSetting</param>
    ''' <returns>Successful or not</returns>
    ''' <remarks></remarks>
    Public Shared Function SetDeviceNetworkSetting_AndroidPanel(ByVal xmlMessage As String, _
                                               ByVal MessageNamespace As String, _
                                               ByRef DeviceNetworkSetting As DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting.CDeviceNetworkSetting) As Boolean
        ' There is no Try here, so malformed XML or a deserialization error throws to the caller
        ' instead of returning False.
        Dim ResultDoc As New System.Xml.XmlDocument
        ResultDoc.XmlResolver = Nothing
        ResultDoc.LoadXml(xmlMessage)
        ' Without Pswc/Enable, False is returned. It is read before the AndroidPanel section.
        Dim pswcEnableNode As System.Xml.XmlNode = ResultDoc.SelectSingleNode("//Pswc/Enable")
        If (pswcEnableNode Is Nothing) Then
            Return False
        End If
        ' PswcEnable is set before AndroidPanel is looked at, so a later False return still leaves
        ' this value changed.
        DeviceNetworkSetting.PswcEnable = pswcEnableNode.InnerText
        Dim nsmgr As XmlNamespaceManager = New XmlNamespaceManager(ResultDoc.NameTable)
        nsmgr.AddNamespace("m", MessageNamespace)
        ' A message without AndroidPanel returns True after updating only PswcEnable, and the
        ' existing AndroidPanel object stays.
        Dim androidPanelNode As XmlNode = ResultDoc.SelectSingleNode("//AndroidPanel")
        If (androidPanelNode IsNot Nothing) Then
            Dim androidPanel = New System.Xml.Serialization.XmlSerializer(GetType(DataObjectV67.Device.AdminSetting.Network.CAndroidPanel))
            ' The serializer reads the node's own OuterXml, so the element name and namespace must
            ' match what XmlSerializer expects as the root for CAndroidPanel.
            Dim obj = androidPanel.Deserialize(New IO.StringReader(androidPanelNode.OuterXml))
            If (obj IsNot Nothing) Then
                ' The whole AndroidPanel object is replaced, not merged, so fields absent from the
                ' XML take what the deserializer leaves, not the caller's old values.
                DeviceNetworkSetting.AndroidPanel = CType(obj, DataObjectV67.Device.AdminSetting.Network.CAndroidPanel)
                Return True
            End If
            Return False
        End If
        Return True
    End Function
    ''' <summary>
    ''' Set report information senction of Certificate
    ''' </summary>
    ''' <param name="xmlMessage">XML Message</param>
    ''' <param name="MessageNamespace">Message namespace</param>
    ''' <param name="oExternalCertificateInfoList">CExternalCertificateInfoList</param>
    ''' <returns>Successful or not</returns>
    ''' <remarks></remarks>
    Public Shared Function SetExternalCertificateInfo(ByVal xmlMessage As String, _
                                               ByVal MessageNamespace As String, _
                                               ByRef oExternalCertificateInfoList As DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminInfo.CExternalCertificateInfoList, _
                                               ByVal sType As String, ByVal DateTimeSetting As DataObjectV67.Device.AdminSetting.Permanent.CDateTimeSetting) As Boolean

        ' Each ExternalCertificateInfo element found anywhere in the document becomes a new entry
        ' appended to the caller's list. The list is never cleared here, so two calls with the
        ' same message add the entries twice.
        Dim ResultDoc As New System.Xml.XmlDocument
        Dim oExternalCertificateInfo As DataObjectV67.Device.AdminInfo.ExternalCertificateInfo.CExternalCertificateInfo = Nothing
        ResultDoc.XmlResolver = Nothing
        ResultDoc.LoadXml(xmlMessage)

        Dim nsmgr As XmlNamespaceManager = New XmlNamespaceManager(ResultDoc.NameTable)
        nsmgr.AddNamespace("m", MessageNamespace)
        Dim devNode As XmlNode
        Try
            ' When no element matches, nothing is added and True is returned.
            Dim externalCertificateInfoNodes As XmlNodeList = ResultDoc.SelectNodes("//ExternalCertificateInfo")
            If externalCertificateInfoNodes Is Nothing Then
                Return False
            End If

            For Each externalCertificateInfoNode As XmlNode In externalCertificateInfoNodes

                oExternalCertificateInfo = New DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminInfo.ExternalCertificateInfo.CExternalCertificateInfo
                ' Each new object is appended after SetExternalCertificate returns, and that
                ' call's Boolean result is not consulted. sType and DateTimeSetting pass through
                ' unchanged.
                SetExternalCertificate(externalCertificateInfoNode.OuterXml, MessageNamespace, oExternalCertificateInfo, sType, DateTimeSetting)
                oExternalCertificateInfoList.Add(oExternalCertificateInfo)
            Next

            Return True
        Catch ex As Exception
            ' An exception stops the loop with earlier entries already in the list, and the
            ' function returns the Boolean default, False.
            devNode = Nothing
        End Try
    End Function
End Class
End Namespace
