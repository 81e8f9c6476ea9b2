' Turns XML device messages into settings objects for program keys, boxes, addresses, group
' addresses, error info, authentication and device authentication. Most methods load the text into
' an XmlDocument with no resolver and hand its root, or a selected subtree, to an XmlSerializer
' for the matching type. Several then set the result's EditFlag to Registered. Where the
' serializer output is not used as is, values are re-read by XPath and written over the object:
' address ranges, function limits and card types. SetProgramKeyList calls SetProgramKey once per
' ProgramKey element and merges the results into an existing collection by KeyNo, while SetBox
' fills the passed object field by field instead of replacing it.
Option Explicit On

Imports System.Xml
Imports System.Xml.Serialization

Imports DRADEVIO.bt.psa.v4.Data
Imports DRADEVIO.bt.psa.v4.DataObjectV69
Imports DRADEVIO.bt.psa.v4.DataObjectV69.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV69.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV69.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV69.Device.Box
Imports DRADEVIO.bt.psa.v4.DataObjectV69.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV69.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminSetting.Permanent.Parameter

Namespace Utility
Partial Public Class CMessageUtility
    '''-------------------------------------------------------------------------
    ''' <summary>プログラムキー情報を設定する</summary>
    ''' <param name="xmlMessage">(INP ) XMLデータ</param>
    ''' <param name="MessageNamespace">(INP ) XMLデータのネームスペース</param>
    ''' <param name="ProgramKeyCollection">(I/O ) プログラムキー情報コレクション</param>
    ''' <return>int            : 件数、0:不正またはエラー</return>
    ''' <remarks>プログラムキー情報を設定する</remarks>
    '''-------------------------------------------------------------------------
    Public Shared Function SetProgramKeyList(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef ProgramKeyCollection As CProgramKeyCollection _
     , ByVal isCompactXPS As Boolean, ByVal isHdd As Boolean) As Integer

        ' Merges program keys from a message into an existing collection. Each ProgramKey element
        ' is parsed on its own, and when its KeyNo matches an entry already in the collection,
        ' that entry is overwritten; keys with no match are dropped and nothing is ever added.
        Dim doc As New XmlDocument()
        Dim nsMgr As XmlNamespaceManager

        'ドキュメント作成
        doc.PreserveWhitespace = True
        ' With XmlResolver set to Nothing, the document does not resolve external DTDs or entities
        ' while loading.
        doc.XmlResolver = Nothing
        ' LoadXml runs before the Try, so malformed XML reaches the caller as an exception instead
        ' of a 0 result.
        doc.LoadXml(xmlMessage)

        '名前空間の登録
        nsMgr = New XmlNamespaceManager(doc.NameTable)
        nsMgr.AddNamespace("m", MessageNamespace)

        ' A missing collection gives 0, the same value the Catch returns, so the result alone does
        ' not tell this case apart from a failure.
        If ProgramKeyCollection Is Nothing = True Then
            Return 0
        End If

        Try
            Dim ProgramKeyNode As XmlNodeList
            Dim ProgramKeyInfoNode As XmlNode
            Dim ProgramKeyInfo_work As CProgramKey

            '録おり対象ノードｌを取得
            ProgramKeyNode = doc.SelectNodes("//ProgramKey")

            ' ProgramKey elements are found anywhere in the document. Each one's OuterXml is
            ' passed alone, so SetProgramKey sees that element as its root.
            For Each ProgramKeyInfoNode In ProgramKeyNode
                ProgramKeyInfo_work = New CProgramKey
                ' The Boolean result is not checked. If SetProgramKey throws, the Catch returns 0,
                ' but entries replaced on earlier passes stay replaced.
                SetProgramKey(ProgramKeyInfoNode.OuterXml, MessageNamespace, ProgramKeyInfo_work, isCompactXPS, isHdd)

                Dim index As Integer
                ' This is a linear search by KeyNo, and Exit For stops at the first match, so if
                ' KeyNo is duplicated in the collection only the earliest entry is updated.
                For index = 0 To ProgramKeyCollection.Count - 1
                    If ProgramKeyInfo_work.KeyNo = ProgramKeyCollection.Item(index).KeyNo Then
                        ' ChgDecimalpoint runs only for keys that found a match, and before the
                        ' copy is stored, so the stored entry carries its changes.
                        ChgDecimalpoint(ProgramKeyInfo_work)
                        ProgramKeyCollection.Item(index) = ProgramKeyInfo_work.Copy
                        Exit For
                    End If
                Next
            Next
            ' Returns how many ProgramKey elements the message held, not how many entries were
            ' updated. With 3 elements of which 2 match, the result is still 3; a message with
            ' none gives 0.
            Return ProgramKeyNode.Count
        Catch excep As Exception
            Return 0
        End Try

    End Function

    '''-------------------------------------------------------------------------
    ''' <summary>Setting the CBoxInfo from XML message</summary>
    ''' <param name="xmlMessage">(INP) XML Data</param>
    ''' <param name="MessageNamespace">(INP) Namespace Specification</param>
    ''' <param name="Box">(I/O) Box</param>
    ''' <return>boolean      : (True) Normal (except) Abnormal</return>
    ''' <remarks>Settings box information from the XML message</remarks>
    '''-------------------------------------------------------------------------
    Public Shared Function SetBox(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef box As CBoxInfo) As Boolean

        ' Writes into the object the caller passed rather than replacing it, so optional fields
        ' absent from the message keep their earlier values.
        Dim doc As New XmlDocument()
        Dim nsMgr As XmlNamespaceManager
        doc.XmlResolver = Nothing
        doc.LoadXml(xmlMessage)
        nsMgr = New XmlNamespaceManager(doc.NameTable)
        nsMgr.AddNamespace("m", MessageNamespace)
        Dim tmpNode As XmlNode

        Try
            '属性が存在する場合
            tmpNode = doc.SelectSingleNode("//BoxInfo")
            ' Without a BoxInfo element the method returns False and changes nothing.
            If Not tmpNode Is Nothing = True Then
                ' BoxID, Attribute, Type, Name and SearchKey are required. If any of their text
                ' nodes is missing, .Value on Nothing throws and the Catch leads to False, with
                ' fields set before the failure left in place.
                box.BoxID = doc.SelectSingleNode("//BoxInfo/BoxID/text()").Value
                box.ComInf.BoxAttribute.Attribute = doc.SelectSingleNode("//BoxInfo/BoxAttribute/Attribute/text()").Value
                box.ComInf.BoxAttribute.BoxType = doc.SelectSingleNode("//BoxInfo/BoxAttribute/Type/text()").Value
                box.ComInf.BoxName = doc.SelectSingleNode("//BoxInfo/Name/text()").Value
                box.SearchKey = doc.SelectSingleNode("//BoxInfo/SearchKey/text()").Value
                ' UserName and TrackID are tested only for the element. ServerName is tested for
                ' both the element and its text, so an empty ServerName element leaves
                ' box.ServerName unchanged.
                tmpNode = doc.SelectSingleNode("//BoxInfo/UserName")
                If Not tmpNode Is Nothing = True Then
                    box.CreateInf.UserName = doc.SelectSingleNode("//BoxInfo/UserName/text()").Value
                End If
                tmpNode = doc.SelectSingleNode("//BoxInfo/ServerName")
                If Not tmpNode Is Nothing = True Then
                    If Not doc.SelectSingleNode("//BoxInfo/ServerName/text()") Is Nothing = True Then
                        box.ServerName = doc.SelectSingleNode("//BoxInfo/ServerName/text()").Value
                    End If
                End If
                tmpNode = doc.SelectSingleNode("//BoxInfo/TrackID")
                If Not tmpNode Is Nothing = True Then
                    box.TrackID = doc.SelectSingleNode("//BoxInfo/TrackID/text()").Value
                End If
                ' These four fields are tested on the text node alone, so a missing or empty
                ' element keeps the current value.
                If Not doc.SelectSingleNode("//BoxInfo/CreatorName/text()") Is Nothing = True Then
                    box.CreateInf.CreatorName = doc.SelectSingleNode("//BoxInfo/CreatorName/text()").Value
                End If
                If Not doc.SelectSingleNode("//BoxInfo/ValidPassword/text()") Is Nothing = True Then
                    box.ValidPassword = doc.SelectSingleNode("//BoxInfo/ValidPassword/text()").Value
                End If
                If Not doc.SelectSingleNode("//BoxInfo/GenFormatAutoCnv/text()") Is Nothing = True Then
                    box.GenFormatAutoCnv = doc.SelectSingleNode("//BoxInfo/GenFormatAutoCnv/text()").Value
                End If
                If Not doc.SelectSingleNode("//BoxInfo/SmbEncryption/text()") Is Nothing = True Then
                    box.SmbEncryption = doc.SelectSingleNode("//BoxInfo/SmbEncryption/text()").Value
                End If
            Else
                '属性が存在しない場合、返却がFalse
                Return False
            End If
            Return True
        Catch excep As Exception
            ' After an exception the Catch only clears the local. Execution then passes End Try
            ' and reaches End Function, so the function returns the default False.
            tmpNode = Nothing
        Finally
            ' Finally runs on every path, including after the Return statements, and drops the
            ' local references.
            tmpNode = Nothing
            doc = Nothing
            nsMgr = Nothing
        End Try

    End Function

    '''-------------------------------------------------------------------------
    ''' <summary>アドレス情報を設定する</summary>
    ''' <param name="xmlMessage">(INP ) XMLデータ</param>
    ''' <param name="MessageNamespace">(INP ) XMLデータのネームスペース</param>
    ''' <param name="Abbr">(I/O ) アドレス情報</param>
    ''' <return>boolean      : (True) Normal (except) Abnormal</return>
    ''' <remarks>アドレス情報を設定する</remarks>
    '''-------------------------------------------------------------------------
    Public Shared Function SetAbbr(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef Abbr As CAbbr) As Boolean

        ' Replaces the caller's CAbbr with one deserialized from the whole message. The document's
        ' root element must be the one XmlSerializer expects for CAbbr, or Deserialize throws, and
        ' this method does not catch that.
        Dim xmlDoc As New XmlDocument()
        Dim nodeReader As XmlNodeReader
        Dim xs As XmlSerializer
        Dim wkObj As Object

        'ドキュメント作成
        xmlDoc.PreserveWhitespace = True
        xmlDoc.XmlResolver = Nothing
        xmlDoc.LoadXml(xmlMessage)

        '作成したドキュメントからノード読込の作成
        nodeReader = New XmlNodeReader(xmlDoc.DocumentElement)

        'XmlSerializer作成
        xs = New XmlSerializer(GetType(CAbbr))

        'XML文字列の逆シリアライズ（オブジェクトへ変換）
        wkObj = xs.Deserialize(nodeReader)

        ' Only a non-Nothing result replaces the ByRef argument. Otherwise the caller keeps its
        ' object and gets False.
        If wkObj Is Nothing = False Then
            Abbr = CType(wkObj, CAbbr)
            ' The deserialized EditFlag is replaced, so every address read this way counts as
            ' registered.
            Abbr.EditFlag = CEnumDefine.EEditFlag.Registered
            Return True
        End If

        Return False
    End Function

    '''-------------------------------------------------------------------------
    ''' <summary>エラー情報を設定する</summary>
    ''' <param name="xmlMessage">(INP ) XMLデータ</param>
    ''' <param name="MessageNamespace">(INP ) XMLデータのネームスペース</param>
    ''' <param name="ErrorInfo">(I/O ) エラー情報</param>
    ''' <return>boolean      : (True) Normal (except) Abnormal</return>
    ''' <remarks>エラー情報を設定する</remarks>
    '''-------------------------------------------------------------------------
    Public Shared Function SetErrorInfo(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef ErrorInfo As CSetErrorInfo) As Boolean

        ' Uses the same load-and-deserialize path as SetAbbr, but returns the result as read, with
        ' no edit flag changed.
        Dim xmlDoc As New XmlDocument()
        Dim nodeReader As XmlNodeReader
        Dim xs As XmlSerializer
        Dim wkObj As Object

        'ドキュメント作成
        xmlDoc.PreserveWhitespace = True
        xmlDoc.XmlResolver = Nothing
        xmlDoc.LoadXml(xmlMessage)

        '作成したドキュメントからノード読込の作成
        nodeReader = New XmlNodeReader(xmlDoc.DocumentElement)

        'XmlSerializer作成
        xs = New XmlSerializer(GetType(CSetErrorInfo))

        'XML文字列の逆シリアライズ（オブジェクトへ変換）
        wkObj = xs.Deserialize(nodeReader)

        If wkObj Is Nothing = False Then
            ErrorInfo = CType(wkObj, CSetErrorInfo)
            Return True
        End If

        Return False
    End Function

    '''-------------------------------------------------------------------------
    ''' <summary>グループアドレス情報を設定する</summary>
    ''' <param name="xmlMessage">(INP ) XMLデータ</param>
    ''' <param name="MessageNamespace">(INP ) XMLデータのネームスペース</param>
    ''' <param name="GroupAbbr">(I/O ) グループアドレス情報</param>
    ''' <return>boolean      : (True) Normal (except) Abnormal</return>
    ''' <remarks>グループアドレス情報を設定する</remarks>
    '''-------------------------------------------------------------------------
    Public Shared Function SetGroupAbbr(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef GroupAbbr As CGroupAbbr) As Boolean

        ' Deserializes straight from the raw string through a StringReader instead of a loaded
        ' XmlDocument, so none of the XmlDocument settings used elsewhere in this file take part
        ' here.
        Dim xs As XmlSerializer
        Dim wkObj As Object

        'XmlSerializer作成
        xs = New XmlSerializer(GetType(CGroupAbbr))

        'XML文字列の逆シリアライズ（オブジェクトへ変換）
        wkObj = xs.Deserialize(New System.IO.StringReader(xmlMessage))

        If wkObj Is Nothing = False Then
            GroupAbbr = CType(wkObj, CGroupAbbr)
            ' As in SetAbbr, the group is marked Registered whatever flag the XML carried.
            GroupAbbr.EditFlag = CEnumDefine.EEditFlag.Registered
            Return True
        End If

        Return False
    End Function

    '''-------------------------------------------------------------------------
    ''' <summary>プログラムキー情報を設定する</summary>
    ''' <param name="xmlMessage">(INP ) XMLデータ</param>
    ''' <param name="MessageNamespace">(INP ) XMLデータのネームスペース</param>
    ''' <param name="ProgramKey">(I/O ) プログラムキー情報</param>
    ''' <param name="isCompactXPS">(INP ) CompactXPSがサポートされているか</param>
    ''' <param name="IsHdd">(INP ) HDDが搭載されているか</param>
    ''' <return>boolean      : (True) Normal (except) Abnormal</return>
    ''' <remarks>プログラムキー情報を設定する</remarks>
    '''-------------------------------------------------------------------------
    Public Shared Function SetProgramKey(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef ProgramKey As CProgramKey _
     , Optional ByVal isCompactXPS As Boolean = True, Optional ByVal IsHdd As Boolean = True) As Boolean
        ' Deserializes one program key from a message whose root is its element, then lowers the
        ' scan file format to one the device supports. Both Optional flags default to True, which
        ' leaves the format as read.
        Dim xmlDoc As New XmlDocument()
        Dim nodeReader As XmlNodeReader
        Dim xs As XmlSerializer
        Dim wkObj As Object

        'ドキュメント作成
        xmlDoc.PreserveWhitespace = True
        xmlDoc.XmlResolver = Nothing
        xmlDoc.LoadXml(xmlMessage)

        '作成したドキュメントからノード読込の作成
        nodeReader = New XmlNodeReader(xmlDoc.DocumentElement)

        'XmlSerializer作成
        xs = New XmlSerializer(GetType(CProgramKey))

        'XML文字列の逆シリアライズ（オブジェクトへ変換）
        wkObj = xs.Deserialize(nodeReader)

        If wkObj Is Nothing = False Then
            ProgramKey = CType(wkObj, CProgramKey)
            ' Example: with isCompactXPS False, a key read with FileFormat "CompactXps" comes back
            ' as "Pdf". Any other format, including "Xps", passes this step unchanged.
            If isCompactXPS = False Then
                With ProgramKey.ScanConfiguration
                    If .FileFormat = "CompactXps" Then
                        .FileFormat = "Pdf"
                    End If
                End With
            End If
            ' With IsHdd False, "Xps" becomes "Pdf". The two checks are independent, so with both
            ' flags False either XPS variant ends as "Pdf".
            If IsHdd = False Then
                With ProgramKey.ScanConfiguration
                    If .FileFormat = "Xps" Then
                        .FileFormat = "Pdf"
                    End If
                End With
            End If
            ' The flag is set after the format change, so the adjusted key is the one marked
            ' Registered.
            ProgramKey.EditFlag = CEnumDefine.EEditFlag.Registered
            Return True
        End If

        Return False
    End Function

    '''-------------------------------------------------------------------------
    ''' <summary>認証情報を設定する</summary>
    ''' <param name="xmlMessage">(INP ) XMLデータ</param>
    ''' <param name="MessageNamespace">(INP ) XMLデータのネームスペース</param>
    ''' <param name="AuthSetting">(I/O ) 認証情報</param>
    ''' <return>boolean      : (True) Normal (except) Abnormal</return>
    ''' <remarks>認証情報を設定する</remarks>
    '''-------------------------------------------------------------------------
    Public Shared Function SetAuthentication(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef AuthSetting As CAuthSetting) As Boolean
        ' Builds a CAuthSetting from the AuthSetting element and marks it and its sub-settings
        ' Registered. It then reads from the XML, by XPath, the IP address ranges and function
        ' limits, writing them over what the serializer produced.
        Dim doc As New XmlDocument()
        Dim nsMgr As XmlNamespaceManager

        Dim xs As XmlSerializer
        Dim wkObj As Object

        doc.XmlResolver = Nothing
        doc.LoadXml(xmlMessage)

        nsMgr = New XmlNamespaceManager(doc.NameTable)
        nsMgr.AddNamespace("m", MessageNamespace)

        Dim tmpNode As XmlNode

        ' The first AuthSetting element anywhere in the document is used. If there is none,
        ' tmpNode is Nothing and reading OuterXml throws; this method has no Try to catch it.
        tmpNode = doc.SelectSingleNode("//AuthSetting")
        xs = New XmlSerializer(GetType(CAuthSetting))
        wkObj = xs.Deserialize(New System.IO.StringReader(tmpNode.OuterXml))

        If wkObj Is Nothing = False Then
            AuthSetting = CType(wkObj, CAuthSetting)
            ' Seven flags are set to Registered here: the setting's own four edit flags and those
            ' of its search, strengthened-auth and server-group sub-settings.
            AuthSetting.EditFlag = CEnumDefine.EEditFlag.Registered
            AuthSetting.ServerEditFlag = CEnumDefine.EEditFlag.Registered
            AuthSetting.ExtensionServerEditFlag = CEnumDefine.EEditFlag.Registered
            AuthSetting.JobExecutionEditFlag = CEnumDefine.EEditFlag.Registered
            AuthSetting.AuthDataSearch.EditFlag = CEnumDefine.EEditFlag.Registered
            AuthSetting.StrengthenAuthSetting.EditFlag = CEnumDefine.EEditFlag.Registered
            AuthSetting.ServerGroupSetting.EditFlag = CEnumDefine.EEditFlag.Registered

            ' The address range list is rebuilt from the XML. The list the serializer produced is
            ' cleared first, so the result holds one entry per AddressRange element, in document
            ' order.
            Dim AddressRangeList As XmlNodeList = doc.SelectNodes("//AuthSetting/CommonMode/IPAddressRangeSettings/IPAddressRangeList/AddressRange")
            Dim AddressRange As XmlNode

            AuthSetting.CommonMode.IPAddressRangeSettings.IPAddressRangeList.Clear()

            For Each AddressRange In AddressRangeList
                ' Each range is loaded into its own document so the //AddressRange paths below see
                ' only this range. Run on the main document, they would return the first range
                ' every time.
                Dim workDoc As New XmlDocument()
                workDoc.LoadXml(AddressRange.OuterXml)

                Dim AddressRange_work As New CAddressRange()

                Dim Index As XmlNode = workDoc.SelectSingleNode("//AddressRange/Index/text()")

                ' If the Index, StartAddress or EndAddress text is missing, that property keeps
                ' whatever a new CAddressRange holds.
                If Index IsNot Nothing Then
                    AddressRange_work.Index = CStr(Index.Value)
                End If

                Dim StartAddress As XmlNode = workDoc.SelectSingleNode("//AddressRange/StartAddress/text()")

                If StartAddress IsNot Nothing Then
                    AddressRange_work.StartAddress = CStr(StartAddress.Value)
                End If

                Dim EndAddress As XmlNode = workDoc.SelectSingleNode("//AddressRange/EndAddress/text()")

                If EndAddress IsNot Nothing Then
                    AddressRange_work.EndAddress = CStr(EndAddress.Value)
                End If

                AuthSetting.CommonMode.IPAddressRangeSettings.IPAddressRangeList.Add(AddressRange_work.Copy())
            Next

            Dim iIdx As Integer
            ' In the six server-group lists, only entries with IsEntryInfo True are marked
            ' Registered. Other entries keep the EditFlag they were deserialized with.
            For iIdx = 0 To AuthSetting.ServerGroupSetting.AuthenticationServerInfoList.Count - 1 Step 1
                If AuthSetting.ServerGroupSetting.AuthenticationServerInfoList.Item(iIdx).IsEntryInfo = True Then
                    AuthSetting.ServerGroupSetting.AuthenticationServerInfoList.Item(iIdx).EditFlag = CEnumDefine.EEditFlag.Registered
                End If
            Next
            For iIdx = 0 To AuthSetting.ServerGroupSetting.ServerGroupInfoList.Count - 1 Step 1
                If AuthSetting.ServerGroupSetting.ServerGroupInfoList.Item(iIdx).IsEntryInfo = True Then
                    AuthSetting.ServerGroupSetting.ServerGroupInfoList.Item(iIdx).EditFlag = CEnumDefine.EEditFlag.Registered
                End If
            Next
            For iIdx = 0 To AuthSetting.ServerGroupSetting.IccServerGroupInfoList.Count - 1 Step 1
                If AuthSetting.ServerGroupSetting.IccServerGroupInfoList.Item(iIdx).IsEntryInfo = True Then
                    AuthSetting.ServerGroupSetting.IccServerGroupInfoList.Item(iIdx).EditFlag = CEnumDefine.EEditFlag.Registered
                End If
            Next
            For iIdx = 0 To AuthSetting.ServerGroupSetting.IccServerGroupServerInfoList.Count - 1 Step 1
                If AuthSetting.ServerGroupSetting.IccServerGroupServerInfoList.Item(iIdx).IsEntryInfo = True Then
                    AuthSetting.ServerGroupSetting.IccServerGroupServerInfoList.Item(iIdx).EditFlag = CEnumDefine.EEditFlag.Registered
                End If
            Next
            For iIdx = 0 To AuthSetting.ServerGroupSetting.SimpleServerGroupInfoList.Count - 1 Step 1
                If AuthSetting.ServerGroupSetting.SimpleServerGroupInfoList.Item(iIdx).IsEntryInfo = True Then
                    AuthSetting.ServerGroupSetting.SimpleServerGroupInfoList.Item(iIdx).EditFlag = CEnumDefine.EEditFlag.Registered
                End If
            Next
            For iIdx = 0 To AuthSetting.ServerGroupSetting.SimpleServerGroupServerInfoList.Count - 1 Step 1
                If AuthSetting.ServerGroupSetting.SimpleServerGroupServerInfoList.Item(iIdx).IsEntryInfo = True Then
                    AuthSetting.ServerGroupSetting.SimpleServerGroupServerInfoList.Item(iIdx).EditFlag = CEnumDefine.EEditFlag.Registered
                End If
            Next
            With AuthSetting.AuthMode.ServerSetting.FunctionLimit
                ' AddressManualInput is the one optional limit. When its text node is absent,
                ' IsEnableAddressManualInput is set to False and EnableAddressManualInput keeps
                ' its deserialized value.
                tmpNode = doc.SelectSingleNode("//AuthSetting/AuthMode/ServerSetting/FunctionLimit/AddressManualInput/text()")
                If Not tmpNode Is Nothing Then
                    .EnableAddressManualInput = CStr(tmpNode.Value)
                Else
                    .IsEnableAddressManualInput = False
                End If

                ' The other limits are required. A missing text node makes .Value throw, and the
                ' exception leaves the method after the caller's variable already refers to the
                ' partly updated object.
                .EnableBox = CStr(doc.SelectSingleNode("//AuthSetting/AuthMode/ServerSetting/FunctionLimit/Box/text()").Value)
                .EnableCopy = CStr(doc.SelectSingleNode("//AuthSetting/AuthMode/ServerSetting/FunctionLimit/Copy/text()").Value)
                .EnableFaxSend = CStr(doc.SelectSingleNode("//AuthSetting/AuthMode/ServerSetting/FunctionLimit/Fax/text()").Value)
                .EnablePrint = CStr(doc.SelectSingleNode("//AuthSetting/AuthMode/ServerSetting/FunctionLimit/Print/text()").Value)
                .EnablePrintSend = CStr(doc.SelectSingleNode("//AuthSetting/AuthMode/ServerSetting/FunctionLimit/PrintSend/text()").Value)
                .EnableScan = CStr(doc.SelectSingleNode("//AuthSetting/AuthMode/ServerSetting/FunctionLimit/Scan/text()").Value)
                ' EnableCopy2, EnableFaxSend2, EnablePrint2, EnablePrintSend2 and EnableScan2 read
                ' the same elements as their unnumbered partners, so each pair starts with equal
                ' values.
                .EnableCopy2 = CStr(doc.SelectSingleNode("//AuthSetting/AuthMode/ServerSetting/FunctionLimit/Copy/text()").Value)
                .EnableFaxSend2 = CStr(doc.SelectSingleNode("//AuthSetting/AuthMode/ServerSetting/FunctionLimit/Fax/text()").Value)
                .EnablePrint2 = CStr(doc.SelectSingleNode("//AuthSetting/AuthMode/ServerSetting/FunctionLimit/Print/text()").Value)
                .EnablePrintSend2 = CStr(doc.SelectSingleNode("//AuthSetting/AuthMode/ServerSetting/FunctionLimit/PrintSend/text()").Value)
                .EnableScan2 = CStr(doc.SelectSingleNode("//AuthSetting/AuthMode/ServerSetting/FunctionLimit/Scan/text()").Value)
                .EnableScanToUsb = CStr(doc.SelectSingleNode("//AuthSetting/AuthMode/ServerSetting/FunctionLimit/ScanToUsb/text()").Value)
                .EnableWebBrowser = CStr(doc.SelectSingleNode("//AuthSetting/AuthMode/ServerSetting/FunctionLimit/WebBrowser/text()").Value)
                .EnableMobilePrint = CStr(doc.SelectSingleNode("//AuthSetting/AuthMode/ServerSetting/FunctionLimit/MobilePrint/text()").Value)
                .EnableUsbRead = CStr(doc.SelectSingleNode("//AuthSetting/AuthMode/ServerSetting/FunctionLimit/UsbRead/text()").Value)
                .EnableFileUpload = CStr(doc.SelectSingleNode("//AuthSetting/AuthMode/ServerSetting/FunctionLimit/FileUpload/text()").Value)
                .EnableFileDownload = CStr(doc.SelectSingleNode("//AuthSetting/AuthMode/ServerSetting/FunctionLimit/FileDownload/text()").Value)

                ' This is called after every limit field is filled, so it works from the values
                ' just read. It receives the whole ServerSetting, not only FunctionLimit.
                SetConvertToServerFunctionSetting(AuthSetting.AuthMode.ServerSetting)
            End With
            ' The match ignores case: "None", "NONE" and "none" all become "Disable", and any
            ' other value is kept. A Nothing value would throw on ToUpper.
            If AuthSetting.AuthMode.AuthCasheFunction.ToUpper.Equals("NONE") Then
                AuthSetting.AuthMode.AuthCasheFunction = "Disable"
            End If

            Return True
        End If

        Return False
    End Function

    '''-------------------------------------------------------------------------
    ''' <summary>本体認証機器設定を設定する</summary>
    ''' <param name="xmlMessage">(INP ) XMLデータ</param>
    ''' <param name="MessageNamespace">(INP ) XMLデータのネームスペース</param>
    ''' <param name="AuthDeviceSetting">(I/O ) 本体認証機器設定</param>
    ''' <return>boolean      : (True) Normal (except) Abnormal</return>
    ''' <remarks>本体認証機器設定を設定する</remarks>
    '''-------------------------------------------------------------------------
    Public Shared Function SetAuthDevice(ByVal xmlMessage As String, ByVal MessageNamespace As String _
     , ByRef AuthDeviceSetting As CAuthDeviceSetting, ByVal cardType As String) As Boolean
        ' Builds a CAuthDeviceSetting from the AuthDevice element. For card authentication, it
        ' also fills the enabled card type list from the XML and settles which types go into
        ' CardType and CardType2.
        Dim doc As New XmlDocument()
        Dim nsMgr As XmlNamespaceManager

        Dim xs As XmlSerializer
        Dim wkObj As Object

        doc.XmlResolver = Nothing
        doc.LoadXml(xmlMessage)

        '名前空間の登録
        nsMgr = New XmlNamespaceManager(doc.NameTable)
        nsMgr.AddNamespace("m", MessageNamespace)

        Dim tmpNode As XmlNode

        ' As in SetAuthentication, a message without an AuthDevice element leaves tmpNode as
        ' Nothing, and OuterXml throws.
        tmpNode = doc.SelectSingleNode("//AuthDevice")

        xs = New XmlSerializer(GetType(CAuthDeviceSetting))

        'XML文字列の逆シリアライズ（オブジェクトへ変換）
        wkObj = xs.Deserialize(New System.IO.StringReader(tmpNode.OuterXml))

        If wkObj Is Nothing = False Then
            'パラメタ設定
            AuthDeviceSetting = CType(wkObj, CAuthDeviceSetting)
            ' Card handling runs only when DeviceAuthMethod is exactly "CardAuth". For any other
            ' method, the deserialized object is returned as is.
            If AuthDeviceSetting.DeviceAuthMethod = "CardAuth" Then
                Dim EnableCardTypeList As XmlNodeList = doc.SelectNodes("//AuthDevice/CardAuthSetting/EnableCardTypeList/EnableCardType")
                Dim EnableCardType As XmlNode
                ' Each EnableCardType node is loaded into its own document so the path sees only
                ' this entry. Its CardType is appended to the list already on the object, and a
                ' missing CardType text throws.
                For Each EnableCardType In EnableCardTypeList
                    Dim EnableCardtype_work As XmlDocument = New XmlDocument()
                    EnableCardtype_work.LoadXml(EnableCardType.OuterXml)
                    Dim EnableCardTypeInfo As CEnableCardType = New CEnableCardType
                    EnableCardTypeInfo.CardType = EnableCardtype_work.SelectSingleNode("//EnableCardType/CardType/text()").Value
                    AuthDeviceSetting.CardAuthSetting.EnableCardTypeList.Add(EnableCardTypeInfo.Copy)
                Next
                ' CardType and CardType2 are adjusted only when IsCard is set and at least one
                ' type is enabled. Otherwise both keep their deserialized values.
                If AuthDeviceSetting.IsCard AndAlso AuthDeviceSetting.CardAuthSetting.EnableCardTypeList.Count > 0 Then
                    Dim check As Boolean = False
                    Dim checkAndroid As Boolean = False
                    Dim EnableCardTypeItem As CEnableCardType
                    ' This first pass only records whether both of the two specially handled card
                    ' types are enabled. Continue For moves on to the next item.
                    For Each EnableCardTypeItem In AuthDeviceSetting.CardAuthSetting.EnableCardTypeList
                        If EnableCardTypeItem.CardType = "Mifare" Then
                            check = True
                            Continue For
                        Else
                            If EnableCardTypeItem.CardType = "Android" Then
                                checkAndroid = True
                                Continue For
                            End If
                        End If
                    Next
                    ' When both special types are enabled, the first one fills an empty CardType
                    ' and the second one fills an empty CardType2. Values already present are
                    ' kept.
                    If check AndAlso checkAndroid Then
                        If String.IsNullOrEmpty(AuthDeviceSetting.CardAuthSetting.CardType) Then
                            AuthDeviceSetting.CardAuthSetting.CardType = "Mifare"
                        End If
                        If String.IsNullOrEmpty(AuthDeviceSetting.CardAuthSetting.CardType2) Then
                            AuthDeviceSetting.CardAuthSetting.CardType2 = "Android"
                        End If
                    Else
                        ' Here, not both special types are enabled. The first ordinary type fills
                        ' an empty CardType, and later items see it as non-empty. A listed special
                        ' type is written to CardType2. Example: for the list Ssfc plus one
                        ' special type, CardType becomes Ssfc and CardType2 becomes the special
                        ' type.
                        For Each EnableCardTypeItem In AuthDeviceSetting.CardAuthSetting.EnableCardTypeList

                            If String.IsNullOrEmpty(AuthDeviceSetting.CardAuthSetting.CardType) Then
                                If EnableCardTypeItem.CardType <> "Mifare" AndAlso EnableCardTypeItem.CardType <> "Android" Then
                                    AuthDeviceSetting.CardAuthSetting.CardType = EnableCardTypeItem.CardType
                                End If
                            End If
                            If EnableCardTypeItem.CardType = "Mifare" Then
                                AuthDeviceSetting.CardAuthSetting.CardType2 = "Mifare"
                            Else
                                If EnableCardTypeItem.CardType = "Android" Then
                                    AuthDeviceSetting.CardAuthSetting.CardType2 = "Android"
                                End If
                            End If
                            If "Ssfc".Equals(EnableCardTypeItem.CardType) Then
                                ' The IsNullOrEmpty test followed by String.Empty turns a Nothing
                                ' company code into an empty string, and a non-empty code is kept.
                                If String.IsNullOrEmpty(AuthDeviceSetting.CardAuthSetting.CardAuthAttributeSetting.Ssfc.CompanyCode) Then
                                    AuthDeviceSetting.CardAuthSetting.CardAuthAttributeSetting.Ssfc.CompanyCode = String.Empty
                                End If

                                ' Discrimination codes are appended once for each Ssfc entry met
                                ' in the loop. Reassigning EnableCardTypeList does not affect the
                                ' enclosing For Each, which walks the object's list and not this
                                ' node list.
                                EnableCardTypeList = doc.SelectNodes("//AuthDevice/CardAuthSetting/CardAuthAttributeSetting/Ssfc/DiscriminationCodeList/DiscriminationCode")
                                For Each EnableCardType In EnableCardTypeList
                                    Dim DiscriminationCode_work As XmlDocument = New XmlDocument()
                                    DiscriminationCode_work.LoadXml(EnableCardType.OuterXml)
                                    Dim DiscriminationCode As CDiscriminationCodeinf = New CDiscriminationCodeinf
                                    DiscriminationCode.DiscriminationCode = DiscriminationCode_work.SelectSingleNode("//DiscriminationCode/text()").Value
                                    AuthDeviceSetting.CardAuthSetting.CardAuthAttributeSetting.Ssfc.DiscriminationCodeList.Add(DiscriminationCode)
                                Next
                            End If
                        Next
                    End If
                    ' A CardType2 with no CardType is moved up. Example: with only one special
                    ' type enabled, the loop above leaves CardType empty and CardType2 set, so the
                    ' pair ends as that type in CardType and an empty CardType2.
                    If Not String.IsNullOrEmpty(AuthDeviceSetting.CardAuthSetting.CardType2) AndAlso String.IsNullOrEmpty(AuthDeviceSetting.CardAuthSetting.CardType) Then
                        AuthDeviceSetting.CardAuthSetting.CardType = AuthDeviceSetting.CardAuthSetting.CardType2
                        AuthDeviceSetting.CardAuthSetting.CardType2 = String.Empty
                    Else
                        ' This branch sees a non-empty CardType2 only when CardType is also
                        ' non-empty, so Equals never runs on Nothing. A second type equal to the
                        ' first is cleared.
                        If Not String.IsNullOrEmpty(AuthDeviceSetting.CardAuthSetting.CardType2) AndAlso AuthDeviceSetting.CardAuthSetting.CardType.Equals(AuthDeviceSetting.CardAuthSetting.CardType2) Then
                            AuthDeviceSetting.CardAuthSetting.CardType2 = String.Empty
                        End If
                    End If
                End If
            End If

            Return True
        End If

        Return False
    End Function

End Class
End Namespace
