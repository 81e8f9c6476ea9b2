' Converts device settings between setting objects and two outside forms: line-based package files
' and XML message fragments. The three package writers work the same way. Each one overwrites the
' target file with a file header, a data header, a column header, one normalized record per
' selected item and a closing "@End" line. Each also fills a ByRef Hashtable that maps the 1-based
' position of every record to the user name or box ID written on that row. The XML readers load
' the message with external resolution disabled, then copy single text nodes or deserialize whole
' subtrees into the caller's objects, reporting the outcome as a Boolean or a Nothing result.
' GetPermanentSettingAndroidPanelMessage builds a Network fragment whose Pswc/Enable and
' AndroidPanel elements are the ones SetDeviceNetworkSetting_AndroidPanel looks up by name.
Imports DRADEVIO.bt.psa.v4.DataObjectV65

Namespace Utility
Partial Public Class CMessageUtility

    ''' <summary>
    ''' Make User Auth Info Delete Package Data
    ''' <paramref name="htIDTable">Delete Target's User Name (key=index,value=UserName)</paramref>
    ''' </summary>
    ''' <param name="OapMajor">OAP Major Version</param>
    ''' <param name="OapMinor">OAP Minor Version</param>
    ''' <param name="inProductName">Product Name</param>
    ''' <param name="fileName">Makes Target File Name</param>
    ''' <param name="oUserInfoCollection">User Info List</param>
    ''' <param name="htIDTable">Delete Target's User Name's List</param>
    ''' <returns>True=Success/False=Failuer</returns>
    ''' <remarks>Make Package Data for Delete User Info</remarks>
    Public Shared Function MakeUserPackageDataForDelete(ByVal OapMajor As String, ByVal OapMinor As String, ByVal inProductName As String, ByVal fileName As String, ByVal oUserInfoCollection As bt.psa.v4.DataObjectV65.Device.UserAuth.CUserInfoCollection, ByRef htIDTable As Hashtable) As Boolean
        ' RecordNum counts only the records actually written and becomes the Hashtable key, so
        ' keys run 1, 2, 3 in file order with no gaps even when users are skipped.
        Dim RecordNum As Integer = 0
        Dim oFileHearder As PackageData.FileHeader
        Dim oDataHeader As PackageData.DataHeader
        Dim oSW As System.IO.StreamWriter = Nothing
        Try
            ' Both headers are built before htIDTable is replaced, so if either constructor
            ' throws, the caller's existing table is left as it was and False is returned.
            oFileHearder = New PackageData.FileHeader(OapMajor, OapMinor, inProductName)
            oDataHeader = New PackageData.DataHeader(PackageData.CCommon.DataTypeEnum.UserAuth)
            ' A fresh table replaces whatever the caller passed in; if a later step fails, the
            ' caller gets a partly filled table together with False.
            htIDTable = New Hashtable
            ' Append is False, so an existing file at fileName is overwritten, not extended; the
            ' writer uses the StreamWriter default encoding, UTF-8 without a byte order mark.
            oSW = New IO.StreamWriter(fileName, False)
            oSW.WriteLine(oFileHearder.GetLine())
            oSW.WriteLine(oDataHeader.GetLine())
            ' The column header comes from CUserInfo itself, so it lines up with the fields that
            ' GetPackageDataRecord writes for each row.
            oSW.WriteLine(DataObjectV65.Device.UserAuth.CUserInfo.GetPackageHeader())
            For Each userinfo As DataObjectV65.Device.UserAuth.CUserInfo In oUserInfoCollection
                ' Only users flagged Deleted are written; any other edit state is skipped.
                ' Example: three users where only the second is Deleted give one record row, and
                ' htIDTable holds key 1 mapped to the second user's name.
                If userinfo.EditFlag = DataObjectV65.Device.Common.CEnumDefine.EEditFlag.Deleted Then
                    ' The record is built with False as its argument and passes through
                    ' normalizedForPackageData before it is written, the same treatment every
                    ' record row in this file gets.
                    oSW.WriteLine(normalizedForPackageData(userinfo.GetPackageDataRecord(False)))
                    RecordNum += 1
                    ' Assigning through the indexer adds the key or overwrites it; RecordNum only
                    ' increases, so each record gets its own entry.
                    htIDTable(RecordNum) = userinfo.AuthUserSetting.UserName
                End If
            Next
            ' The "@End" line closes the data section. It is written only after every record has
            ' been written, so a file without it was cut short by an exception.
            oSW.WriteLine("@End")
            ' A Return inside Try still runs the Finally block, so the file is closed before the
            ' caller sees the result.
            Return True
        Catch ex As Exception
            ' Any exception, from opening the file to building a record, becomes False; the partly
            ' written file stays on disk.
            Return False
        Finally
            ' oSW is still Nothing if the StreamWriter constructor failed, so Close is called only
            ' on a writer that was actually opened.
            If oSW IsNot Nothing Then
                ' Close flushes buffered output; any error it raises is swallowed, so the Finally
                ' block never throws over the result already being returned.
                Try
                    oSW.Close()
                Catch ex As Exception
                End Try
                oSW = Nothing
            End If
        End Try
    End Function

    ''' <summary>
    ''' Make Auth Info Delete Package Data
    ''' </summary>
    ''' <param name="OapMajor">OAP Major Version</param>
    ''' <param name="OapMinor">OAP Minor Version</param>
    ''' <param name="inProductName">Product Name</param>
    ''' <param name="fileName">Makes Target File Name</param>
    ''' <param name="oUserInfoCollection">User Info List</param>
    ''' <param name="deviceAuthType">Auth Setting Type</param>
    ''' <param name="htIDTable">Delete Target's User Name's List</param>
    ''' <returns>True=Success/False=Failuer</returns>
    ''' <remarks>Make Package Data for Delete User Info</remarks>
    Public Shared Function MakeAuthDataPackageDataForDelete( _
            ByVal OapMajor As String, _
            ByVal OapMinor As String, _
            ByVal inProductName As String, _
            ByVal fileName As String, _
            ByVal oUserInfoCollection As bt.psa.v4.DataObjectV65.Device.UserAuth.CUserInfoCollection, _
            ByVal deviceAuthType As DataObjectV65.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum, _
            ByRef htIDTable As Hashtable) As Boolean

        ' Same layout and failure handling as MakeUserPackageDataForDelete, except that the data
        ' header type is AuthData and every user is written, not only the deleted ones.
        Dim RecordNum As Integer = 0
        Dim oFileHearder As PackageData.FileHeader
        Dim oDataHeader As PackageData.DataHeader
        Dim oSW As System.IO.StreamWriter = Nothing
        'AuthDataTypeのPermanent行を取得する
        Dim authType As String = "CardAuth"
        ' Only the Biometric value selects "BiometricAuth"; every other AuthDataTypeEnum value
        ' keeps the "CardAuth" default, and the chosen string is passed unchanged to every record.
        If deviceAuthType = DataObjectV65.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Biometric Then
            '「認証方式：生体認証IDを利用」
            authType = "BiometricAuth"
        End If

        Try
            oFileHearder = New PackageData.FileHeader(OapMajor, OapMinor, inProductName)
            oDataHeader = New PackageData.DataHeader(PackageData.CCommon.DataTypeEnum.AuthData)
            htIDTable = New Hashtable
            oSW = New IO.StreamWriter(fileName, False)
            oSW.WriteLine(oFileHearder.GetLine())
            oSW.WriteLine(oDataHeader.GetLine())
            ' The auth-data column header is a different one from the user package header,
            ' matching GetAuthDataPackageDataRecord rather than GetPackageDataRecord.
            oSW.WriteLine(DataObjectV65.Device.UserAuth.CUserInfo.GetAuthDataPackageHeader())
            ' There is no EditFlag filter here, so htIDTable ends with one entry per collection
            ' item. An empty collection gives a file with only the headers and "@End", plus an
            ' empty table.
            For Each userinfo As DataObjectV65.Device.UserAuth.CUserInfo In oUserInfoCollection
                oSW.WriteLine(normalizedForPackageData(userinfo.GetAuthDataPackageDataRecord(authType)))
                RecordNum += 1
                htIDTable(RecordNum) = userinfo.AuthUserSetting.UserName
            Next
            oSW.WriteLine("@End")
            Return True
        Catch ex As Exception
            Return False
        Finally
            If oSW IsNot Nothing Then
                Try
                    oSW.Close()
                Catch ex As Exception
                End Try
                oSW = Nothing
            End If
        End Try
    End Function

    ''' <summary>
    ''' Make User Box Info Package Data
    ''' <paramref name="htIDTable">Delete Target's User Name (key=index,value=UserName)</paramref>
    ''' </summary>
    ''' <param name="OapMajor">OAP Major Version</param>
    ''' <param name="OapMinor">OAP Minor Version</param>
    ''' <param name="inProductName">Product Name</param>
    ''' <param name="fileName">Makes Target File Name</param>
    ''' <param name="_UserBoxList">User Info List</param>
    ''' <param name="htIDTable">Delete Target's User Name's List</param>
    ''' <returns>True=Success/False=Failuer</returns>
    ''' <remarks>Make Package Data for Delete User Info</remarks>
    Public Shared Function MakeUserBoxPackageData(ByVal OapMajor As String, ByVal OapMinor As String, ByVal inProductName As String, ByVal fileName As String, ByVal _UserBoxList As DataObjectV65.Device.Box.CUserBoxList, ByRef htIDTable As Hashtable) As Boolean
        ' Same writer pattern with the UserBox data type: every box in the list is written, and
        ' the table maps record positions to BoxID values instead of user names.
        Dim RecordNum As Integer = 0
        Dim oFileHearder As PackageData.FileHeader
        Dim oDataHeader As PackageData.DataHeader
        Dim oSW As System.IO.StreamWriter = Nothing
        Try
            oFileHearder = New PackageData.FileHeader(OapMajor, OapMinor, inProductName)
            oDataHeader = New PackageData.DataHeader(PackageData.CCommon.DataTypeEnum.UserBox)
            htIDTable = New Hashtable
            oSW = New IO.StreamWriter(fileName, False)
            oSW.WriteLine(oFileHearder.GetLine())
            oSW.WriteLine(oDataHeader.GetLine())
            oSW.WriteLine(DataObjectV65.Device.Box.CBoxInfo.GetPackageHeader())
            For Each userbox As DataObjectV65.Device.Box.CBoxInfo In _UserBoxList
                oSW.WriteLine(normalizedForPackageData(userbox.GetPackageDataRecord))
                RecordNum += 1
                ' Example: for a two-box list, key 1 holds the first box's BoxID and key 2 the
                ' second's, matching the first and second rows after the column header.
                htIDTable(RecordNum) = userbox.BoxID
            Next
            oSW.WriteLine("@End")
            Return True
        Catch ex As Exception
            Return False
        Finally
            If oSW IsNot Nothing Then
                Try
                    oSW.Close()
                Catch ex As Exception
                End Try
                oSW = Nothing
            End If
        End Try
    End Function

    ''' <summary>
    ''' Read Set Package Data Status
    ''' </summary>
    ''' <param name="xmlMessage">XML Message</param>
    ''' <param name="MessageNamespace">Message Namespace</param>
    ''' <returns>CDevRptSetPackageDataStatus Object</returns>
    ''' <remarks>Read Set Package Data Status Objects</remarks>
    Public Shared Function SetDevRptSetPackageDataStatus(ByVal xmlMessage As String, ByVal MessageNamespace As String) As Message.CDevRptSetPackageDataStatus
        Dim oXmlDocument As New Xml.XmlDocument
        ' Setting XmlResolver to Nothing stops the document from resolving external DTDs or
        ' entities while it loads.
        oXmlDocument.XmlResolver = Nothing
        ' LoadXml sits outside the Try, so malformed XML raises to the caller instead of producing
        ' Nothing.
        oXmlDocument.LoadXml(xmlMessage)
        Dim namespaceMng As New Xml.XmlNamespaceManager(oXmlDocument.NameTable)
        ' The "m" prefix binds MessageNamespace, so the XPath below matches the namespaced
        ' DevRptSetPackageDataStatus element at any depth.
        namespaceMng.AddNamespace("m", MessageNamespace)
        Dim oNode As Xml.XmlNode
        Try
            ' If the element is absent, oNode is Nothing and reading OuterXml throws, which the
            ' Catch turns into a Nothing result; a deserialization failure ends the same way.
            oNode = oXmlDocument.SelectSingleNode("//m:DevRptSetPackageDataStatus", namespaceMng)
            ' Only the element's own OuterXml is handed over, together with the namespace, so the
            ' surrounding envelope elements take no part in deserialization.
            Dim packageStatus As Message.CDevRptSetPackageDataStatus = _
                  DirectCast(CXmlSerializeUtility.GetDeserializedObject( _
                             oNode.OuterXml, _
                             GetType(Message.CDevRptSetPackageDataStatus), _
                             MessageNamespace), _
                             Message.CDevRptSetPackageDataStatus)
            Return packageStatus
        Catch ex As Exception
            oNode = Nothing
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Device Setting - Fax Setting
    ''' </summary>
    ''' <param name="xmlMessage">A XML field of a message.</param>
    ''' <param name="MessageNamespace">Message namespace.</param>
    ''' <param name="DeviceFaxSetting">Device Fax Setting</param>
    ''' <returns>true=success/false=falure</returns>
    ''' <remarks></remarks>
    Public Shared Function SetDeviceFaxSetting(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef DeviceFaxSetting As DataObjectV65.Device.AdminSetting.CDeviceFaxSetting) As Boolean

        Dim oXmlDocument As New Xml.XmlDocument
        oXmlDocument.XmlResolver = Nothing
        ' LoadXml is outside the Try, so a parse error reaches the caller instead of becoming
        ' False.
        oXmlDocument.LoadXml(xmlMessage)
        Dim namespaceMng As New Xml.XmlNamespaceManager(oXmlDocument.NameTable)
        namespaceMng.AddNamespace("m", MessageNamespace)
        Dim oNode As Xml.XmlNode
        Try
            ' The Fax lookup uses no namespace prefix, so it matches only an unqualified Fax
            ' element; without one the method returns False and leaves DeviceFaxSetting as it was.
            oNode = oXmlDocument.SelectSingleNode("//Fax")
            If oNode Is Nothing Then Return False
            ' Every lookup below starts with //, so it searches the whole document, not just the
            ' Fax subtree. A setting is overwritten only when its element has a text node, so a
            ' missing or empty element keeps the caller's current value.
            If oXmlDocument.SelectSingleNode("//DisplaySetting/ClosedAreaRX/text()") IsNot Nothing Then
                ' The node is looked up a second time for the assignment. DisplaySetting must
                ' already exist on DeviceFaxSetting, or the resulting exception ends the method
                ' with False.
                DeviceFaxSetting.DisplaySetting.ClosedAreaRX = isNullStr(oXmlDocument.SelectSingleNode("//DisplaySetting/ClosedAreaRX/text()")) '//２００８年８月２５日(ＪＳＴ）Ｕ１＿０１３３
            End If
            If oXmlDocument.SelectSingleNode("//DisplaySetting/ForcedMemoryReceived/text()") IsNot Nothing Then
                DeviceFaxSetting.DisplaySetting.ForcedMemoryReceived = isNullStr(oXmlDocument.SelectSingleNode("//DisplaySetting/ForcedMemoryReceived/text()")) '//２００８年８月１２日(ＪＳＴ）Ｕ１＿０１３３
            End If
            If oXmlDocument.SelectSingleNode("//DisplaySetting/RejectCalls/text()") IsNot Nothing Then
                DeviceFaxSetting.DisplaySetting.RejectCalls = isNullStr(oXmlDocument.SelectSingleNode("//DisplaySetting/RejectCalls/text()")) '//２００８年８月１１日(ＪＳＴ）Ｕ１＿０１３２
            End If
            If oXmlDocument.SelectSingleNode("//DisplaySetting/Relay/text()") IsNot Nothing Then
                DeviceFaxSetting.DisplaySetting.Relay = isNullStr(oXmlDocument.SelectSingleNode("//DisplaySetting/Relay/text()")) '//２００８年８月１１日(ＪＳＴ）Ｕ１＿０１３２
            End If
            If oXmlDocument.SelectSingleNode("//DisplaySetting/ReTransmission/text()") IsNot Nothing Then
                DeviceFaxSetting.DisplaySetting.ReTransmission = isNullStr(oXmlDocument.SelectSingleNode("//DisplaySetting/ReTransmission/text()")) '//２００８年８月１２日(ＪＳＴ）Ｕ１＿０１３６
            End If
            If oXmlDocument.SelectSingleNode("//DisplaySetting/DialIn/text()") IsNot Nothing Then
                DeviceFaxSetting.DisplaySetting.DialIn = isNullStr(oXmlDocument.SelectSingleNode("//DisplaySetting/DialIn/text()")) '//２００８年９月２５日(ＪＳＴ）Ｕ１＿０１９５
            End If
            If oXmlDocument.SelectSingleNode("//DisplaySetting/RemoteRX/text()") IsNot Nothing Then
                DeviceFaxSetting.DisplaySetting.RemoteRX = isNullStr(oXmlDocument.SelectSingleNode("//DisplaySetting/RemoteRX/text()")) '//２００８年８月１２日(ＪＳＴ）Ｕ１＿０１３４
            End If
            If oXmlDocument.SelectSingleNode("//DisplaySetting/NumberDisplay/text()") IsNot Nothing Then
                DeviceFaxSetting.DisplaySetting.NumberDisplay = isNullStr(oXmlDocument.SelectSingleNode("//DisplaySetting/NumberDisplay/text()")) '//２０１１年３月７日(ＪＳＴ)　Ｕ２＿００３４
            End If
            ' Line1 through Line4 are read the same way; each Line object must already exist, and
            ' an absent LineN element leaves that line's SignalDetectionMode as it was.
            If oXmlDocument.SelectSingleNode("//Line1/NetworkSetting/SignalDetectionMode/text()") IsNot Nothing Then
                DeviceFaxSetting.Line1.NetworkSetting.SignalDetectionMode = isNullStr(oXmlDocument.SelectSingleNode("//Line1/NetworkSetting/SignalDetectionMode/text()")) '//２００８年９月３０日(ＪＳＴ)　Ｕ１＿０１９８
            End If
            If oXmlDocument.SelectSingleNode("//Line2/NetworkSetting/SignalDetectionMode/text()") IsNot Nothing Then
                DeviceFaxSetting.Line2.NetworkSetting.SignalDetectionMode = isNullStr(oXmlDocument.SelectSingleNode("//Line2/NetworkSetting/SignalDetectionMode/text()")) '//２００８年９月３０日(ＪＳＴ)　Ｕ１＿０１９８
            End If
            If oXmlDocument.SelectSingleNode("//Line3/NetworkSetting/SignalDetectionMode/text()") IsNot Nothing Then
                DeviceFaxSetting.Line3.NetworkSetting.SignalDetectionMode = isNullStr(oXmlDocument.SelectSingleNode("//Line3/NetworkSetting/SignalDetectionMode/text()")) '//２００８年９月３０日(ＪＳＴ)　Ｕ１＿０１９８
            End If
            If oXmlDocument.SelectSingleNode("//Line4/NetworkSetting/SignalDetectionMode/text()") IsNot Nothing Then
                DeviceFaxSetting.Line4.NetworkSetting.SignalDetectionMode = isNullStr(oXmlDocument.SelectSingleNode("//Line4/NetworkSetting/SignalDetectionMode/text()")) '//２００８年９月３０日(ＪＳＴ)　Ｕ１＿０１９８
            End If
            Return True
        Catch ex As Exception
            ' The Catch has no Return, so the function yields Boolean's default False; values
            ' assigned before the failure stay in DeviceFaxSetting.
            oNode = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Set the value of PanelPatternSetting from XMLMessage.
    ''' </summary>
    ''' <param name="xmlMessage">A XML field of a message.</param>
    ''' <param name="MessageNamespace">Message namespace.</param>
    ''' <param name="AuthCustomPatternSetting">The value of PanelPatternSetting</param>
    ''' <returns></returns>
    ''' <remarks>Created 2012/01/20</remarks>
    Public Shared Function SetPanelPatternSetting(ByVal xmlMessage As String,
                                           ByVal MessageNamespace As String,
                                           ByRef AuthCustomPatternSetting As DataObjectV65.Device.UserAuth.CAuthCustomPatternSetting) As Boolean

        Dim oXmlDocument As New Xml.XmlDocument
        oXmlDocument.XmlResolver = Nothing
        ' As in the other readers, a load failure here is not caught and reaches the caller.
        oXmlDocument.LoadXml(xmlMessage)
        Dim namespaceMng As New Xml.XmlNamespaceManager(oXmlDocument.NameTable)
        namespaceMng.AddNamespace("m", MessageNamespace)
        Dim oNode As Xml.XmlNode

        Try


            ' PatternSetting is required; without it the method returns False and changes nothing.
            oNode = oXmlDocument.SelectSingleNode("//PatternSetting")

            If oNode Is Nothing Then Return False


            ' Select/Copy and Select/Scan fill SelectData; each assignment happens only when the
            ' element carries text, so empty elements keep the existing values.
            If oXmlDocument.SelectSingleNode("//PatternSetting/Select/Copy/text()") IsNot Nothing Then
                AuthCustomPatternSetting.SelectData.ForCopy = isNullStr(oXmlDocument.SelectSingleNode("//PatternSetting/Select/Copy/text()"))
            End If
            If oXmlDocument.SelectSingleNode("//PatternSetting/Select/Scan/text()") IsNot Nothing Then
                AuthCustomPatternSetting.SelectData.Scan = isNullStr(oXmlDocument.SelectSingleNode("//PatternSetting/Select/Scan/text()"))
            End If

            ' Copy patterns Custom1 to Custom3 each have an Enable and a Name, read separately, so
            ' a message may update one field without the other.
            If oXmlDocument.SelectSingleNode("//PatternSetting/CopyCustomPattern/Custom1/Enable/text()") IsNot Nothing Then
                AuthCustomPatternSetting.CopyCustomPattern.Custom1.Enable = isNullStr(oXmlDocument.SelectSingleNode("//PatternSetting/CopyCustomPattern/Custom1/Enable/text()"))
            End If
            If oXmlDocument.SelectSingleNode("//PatternSetting/CopyCustomPattern/Custom1/Name/text()") IsNot Nothing Then
                AuthCustomPatternSetting.CopyCustomPattern.Custom1.Name = isNullStr(oXmlDocument.SelectSingleNode("//PatternSetting/CopyCustomPattern/Custom1/Name/text()"))
            End If
            If oXmlDocument.SelectSingleNode("//PatternSetting/CopyCustomPattern/Custom2/Enable/text()") IsNot Nothing Then
                AuthCustomPatternSetting.CopyCustomPattern.Custom2.Enable = isNullStr(oXmlDocument.SelectSingleNode("//PatternSetting/CopyCustomPattern/Custom2/Enable/text()"))
            End If
            If oXmlDocument.SelectSingleNode("//PatternSetting/CopyCustomPattern/Custom2/Name/text()") IsNot Nothing Then
                AuthCustomPatternSetting.CopyCustomPattern.Custom2.Name = isNullStr(oXmlDocument.SelectSingleNode("//PatternSetting/CopyCustomPattern/Custom2/Name/text()"))
            End If
            If oXmlDocument.SelectSingleNode("//PatternSetting/CopyCustomPattern/Custom3/Enable/text()") IsNot Nothing Then
                AuthCustomPatternSetting.CopyCustomPattern.Custom3.Enable = isNullStr(oXmlDocument.SelectSingleNode("//PatternSetting/CopyCustomPattern/Custom3/Enable/text()"))
            End If
            If oXmlDocument.SelectSingleNode("//PatternSetting/CopyCustomPattern/Custom3/Name/text()") IsNot Nothing Then
                AuthCustomPatternSetting.CopyCustomPattern.Custom3.Name = isNullStr(oXmlDocument.SelectSingleNode("//PatternSetting/CopyCustomPattern/Custom3/Name/text()"))
            End If

            ' ScanCustomPattern mirrors the copy block with the same three slots and fields; both
            ' the CopyCustomPattern and ScanCustomPattern objects must already exist on the
            ' target.
            If oXmlDocument.SelectSingleNode("//PatternSetting/ScanCustomPattern/Custom1/Enable/text()") IsNot Nothing Then
                AuthCustomPatternSetting.ScanCustomPattern.Custom1.Enable = isNullStr(oXmlDocument.SelectSingleNode("//PatternSetting/ScanCustomPattern/Custom1/Enable/text()"))
            End If
            If oXmlDocument.SelectSingleNode("//PatternSetting/ScanCustomPattern/Custom1/Name/text()") IsNot Nothing Then
                AuthCustomPatternSetting.ScanCustomPattern.Custom1.Name = isNullStr(oXmlDocument.SelectSingleNode("//PatternSetting/ScanCustomPattern/Custom1/Name/text()"))
            End If
            If oXmlDocument.SelectSingleNode("//PatternSetting/ScanCustomPattern/Custom2/Enable/text()") IsNot Nothing Then
                AuthCustomPatternSetting.ScanCustomPattern.Custom2.Enable = isNullStr(oXmlDocument.SelectSingleNode("//PatternSetting/ScanCustomPattern/Custom2/Enable/text()"))
            End If
            If oXmlDocument.SelectSingleNode("//PatternSetting/ScanCustomPattern/Custom2/Name/text()") IsNot Nothing Then
                AuthCustomPatternSetting.ScanCustomPattern.Custom2.Name = isNullStr(oXmlDocument.SelectSingleNode("//PatternSetting/ScanCustomPattern/Custom2/Name/text()"))
            End If
            If oXmlDocument.SelectSingleNode("//PatternSetting/ScanCustomPattern/Custom3/Enable/text()") IsNot Nothing Then
                AuthCustomPatternSetting.ScanCustomPattern.Custom3.Enable = isNullStr(oXmlDocument.SelectSingleNode("//PatternSetting/ScanCustomPattern/Custom3/Enable/text()"))
            End If
            If oXmlDocument.SelectSingleNode("//PatternSetting/ScanCustomPattern/Custom3/Name/text()") IsNot Nothing Then
                AuthCustomPatternSetting.ScanCustomPattern.Custom3.Name = isNullStr(oXmlDocument.SelectSingleNode("//PatternSetting/ScanCustomPattern/Custom3/Name/text()"))
            End If

            ' EveryUserPatternEnable sits directly under PatternSetting, outside both pattern
            ' lists.
            If oXmlDocument.SelectSingleNode("//PatternSetting/EveryUserPatternEnable/text()") IsNot Nothing Then
                AuthCustomPatternSetting.EveryUserPatternEnable = isNullStr(oXmlDocument.SelectSingleNode("//PatternSetting/EveryUserPatternEnable/text()"))
            End If

            Return True

        Catch ex As Exception
            oNode = Nothing
            ' An exception, such as a missing sub-object on the target, returns False after any
            ' earlier assignments have already been applied.
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Set Config String to CCardAuthAttributeSetting Object
    ''' </summary>
    ''' <param name="bConfig">Config String</param>
    ''' <param name="target">CCardAuthAttributeSetting Object</param>
    ''' <remarks>Set Config String to CCardAuthAttributeSetting Object</remarks>
    Public Shared Sub SetConfigString(ByVal bConfig As Byte(), ByVal target As DataObjectV65.Device.AdminSetting.Permanent.Parameter.CCardAuthAttributeSetting)
        ' A Nothing array leaves the target unchanged; an empty array is accepted and records size
        ' "0" with an empty Base64 string.
        If bConfig Is Nothing Then Exit Sub

        ' Base64 lets the raw bytes be stored as text in LoadableDriverData.
        Dim strConfig As String = System.Convert.ToBase64String(bConfig)

        ' BinarySize is the decimal byte count of the original data, not the length of the encoded
        ' text. Example: 3 bytes give BinarySize "3" and a 4-character Base64 string.
        target.FelicaPrivate.BinarySize = (bConfig.Length).ToString
        target.FelicaPrivate.LoadableDriverData = strConfig

    End Sub

    ''' <summary>
    ''' Set Value to CCardAuthAttributeSetting Object
    ''' </summary>
    ''' <param name="config">Config String</param>
    ''' <param name="target">CCardAuthAttributeSetting Object</param>
    ''' <remarks>Set Value to CCardAuthAttributeSetting Object</remarks>
    Public Shared Sub SetConfigToCardAuthAttributeSetting(ByVal config As Dictionary(Of String, String), ByVal target As DataObjectV65.Device.AdminSetting.Permanent.Parameter.CCardAuthAttributeSetting)
        ' Each key is copied only when it is present, so missing keys leave the target's current
        ' values alone. For a Dictionary built with the default comparer, key matching is
        ' case-sensitive.
        If config.ContainsKey("IDLENGTH") Then target.HidIClass.IdLength = config.Item("IDLENGTH")
        ' AREA through SECURITYLEVEL all fill the Ssfc part of the target and IDLENGTH fills the
        ' HidIClass part; both parts must already exist.
        If config.ContainsKey("AREA") Then target.Ssfc.AreaNo = config.Item("AREA")
        If config.ContainsKey("BUILDING") Then target.Ssfc.BuildingrNo = config.Item("BUILDING")
        If config.ContainsKey("COMPANY") Then target.Ssfc.CompanyCode = config.Item("COMPANY")
        If config.ContainsKey("FLOOR") Then target.Ssfc.FloorNo = config.Item("FLOOR")
        If config.ContainsKey("ROOM") Then target.Ssfc.RoomNo = config.Item("ROOM")
        If config.ContainsKey("SECURITYLEVEL") Then target.Ssfc.SecurityLevel = config.Item("SECURITYLEVEL")

        ' CODE02 to CODE10 are read only inside this block, so without CODE01 none of the
        ' discrimination codes are touched.
        If config.ContainsKey("CODE01") Then
            ' A missing or empty list is given ten blank entries, so indexes 0 to 9 exist for
            ' CODE01 to CODE10; a list that already has entries is reused as it is.
            If target.Ssfc.DiscriminationCodeList Is Nothing OrElse target.Ssfc.DiscriminationCodeList.Count = 0 Then
                If target.Ssfc.DiscriminationCodeList Is Nothing Then
                    target.Ssfc.DiscriminationCodeList = New DataObjectV65.Device.AdminSetting.Permanent.Parameter.CDiscriminationCodeList
                End If
                ' 0 To 9 is inclusive, which gives exactly ten entries.
                For i As Integer = 0 To 9
                    target.Ssfc.DiscriminationCodeList.Add(New DataObjectV65.Device.AdminSetting.Permanent.Parameter.CDiscriminationCodeinf)
                Next
            End If

            ' CODE01 goes to index 0, and CODEnn goes to index nn minus 1. Example: with keys
            ' CODE01 and CODE03, entries 0 and 2 are set and the other eight keep their values.
            target.Ssfc.DiscriminationCodeList.Item(0).DiscriminationCode = config.Item("CODE01")
            If config.ContainsKey("CODE02") Then target.Ssfc.DiscriminationCodeList.Item(1).DiscriminationCode = config.Item("CODE02")
            If config.ContainsKey("CODE03") Then target.Ssfc.DiscriminationCodeList.Item(2).DiscriminationCode = config.Item("CODE03")
            If config.ContainsKey("CODE04") Then target.Ssfc.DiscriminationCodeList.Item(3).DiscriminationCode = config.Item("CODE04")
            If config.ContainsKey("CODE05") Then target.Ssfc.DiscriminationCodeList.Item(4).DiscriminationCode = config.Item("CODE05")
            If config.ContainsKey("CODE06") Then target.Ssfc.DiscriminationCodeList.Item(5).DiscriminationCode = config.Item("CODE06")
            If config.ContainsKey("CODE07") Then target.Ssfc.DiscriminationCodeList.Item(6).DiscriminationCode = config.Item("CODE07")
            If config.ContainsKey("CODE08") Then target.Ssfc.DiscriminationCodeList.Item(7).DiscriminationCode = config.Item("CODE08")
            If config.ContainsKey("CODE09") Then target.Ssfc.DiscriminationCodeList.Item(8).DiscriminationCode = config.Item("CODE09")
            If config.ContainsKey("CODE10") Then target.Ssfc.DiscriminationCodeList.Item(9).DiscriminationCode = config.Item("CODE10")
        End If

    End Sub

    ''' <summary>
    ''' Get a XML field of a Android Panel Setting.
    ''' </summary>
    ''' <param name="AndroidPanel">Android Panel Setting</param>
    ''' <param name="PswcEnable">Pswc Enable</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetPermanentSettingAndroidPanelMessage(ByVal AndroidPanel As DataObjectV65.Device.AdminSetting.Network.CAndroidPanel, _
                                                                  ByVal PswcEnable As String, _
                                                                  ByVal MessageNamespace As String) As String
        ' Elements are appended in a fixed order: Pswc/Enable first, then AndroidPanel with its
        ' single-value settings, followed by KeyboardLink and AddressLink.
        Dim oMessage As New Text.StringBuilder

        oMessage.Append("<Network>")
        ' This Pswc/Enable element is the one SetDeviceNetworkSetting_AndroidPanel requires before
        ' it reads AndroidPanel.
        oMessage.Append(String.Format("<Pswc><Enable>{0}</Enable></Pswc>", PswcEnable))

        '// 2018.07.06 Upgrade.
        oMessage.Append("<AndroidPanel>")
        ' The AndroidPanel subtree built from here on is the element that
        ' SetDeviceNetworkSetting_AndroidPanel finds by name and hands to its XmlSerializer.
        oMessage.Append(String.Format("<DisplayMethod>{0}</DisplayMethod>", ToSafeHtml(AndroidPanel.DisplayMethod)))
        oMessage.Append(String.Format("<ConnectionTimeout>{0}</ConnectionTimeout>", ToSafeHtml(AndroidPanel.ConnectionTimeout)))
        oMessage.Append(String.Format("<AllowConnection>{0}</AllowConnection>", ToSafeHtml(AndroidPanel.AllowConnection)))
        oMessage.Append(String.Format("<ContinuedOperationCheckDisplay>{0}</ContinuedOperationCheckDisplay>", ToSafeHtml(AndroidPanel.ContinuedOperationCheckDisplay)))
        oMessage.Append(String.Format("<RemoteKeyboard>{0}</RemoteKeyboard>", ToSafeHtml(AndroidPanel.RemoteKeyboard)))
        oMessage.Append(String.Format("<ConnectConfirmationScreen>{0}</ConnectConfirmationScreen>", ToSafeHtml(AndroidPanel.ConnectConfirmationScreen)))
        oMessage.Append(String.Format("<AddressBookCollaboration>{0}</AddressBookCollaboration>", ToSafeHtml(AndroidPanel.AddressBookCollaboration)))
        oMessage.Append(String.Format("<ScanToAndroid>{0}</ScanToAndroid>", ToSafeHtml(AndroidPanel.ScanToAndroid)))
        oMessage.Append(String.Format("<PreferredBootMode>{0}</PreferredBootMode>", ToSafeHtml(AndroidPanel.PreferredBootMode)))

        oMessage.Append("<KeyboardLink>")
        ' KeyboardLink and AddressLink must both be non-null on AndroidPanel. Each writes the same
        ' three children, and the Connectionlimit tag is spelled with a lowercase l in both.
        oMessage.Append(String.Format("<Connectionlimit>{0}</Connectionlimit>", ToSafeHtml(AndroidPanel.KeyboardLink.Connectionlimit)))
        oMessage.Append(String.Format("<Nfc>{0}</Nfc>", ToSafeHtml(AndroidPanel.KeyboardLink.Nfc)))
        oMessage.Append(String.Format("<BluetoothLe>{0}</BluetoothLe>", ToSafeHtml(AndroidPanel.KeyboardLink.BluetoothLe)))
        oMessage.Append("</KeyboardLink>")

        oMessage.Append("<AddressLink>")
        oMessage.Append(String.Format("<Connectionlimit>{0}</Connectionlimit>", ToSafeHtml(AndroidPanel.AddressLink.Connectionlimit)))
        oMessage.Append(String.Format("<Nfc>{0}</Nfc>", ToSafeHtml(AndroidPanel.AddressLink.Nfc)))
        oMessage.Append(String.Format("<BluetoothLe>{0}</BluetoothLe>", ToSafeHtml(AndroidPanel.AddressLink.BluetoothLe)))
        oMessage.Append("</AddressLink>")

        oMessage.Append("</AndroidPanel>")
        oMessage.Append("</Network>")

        ' No XML declaration or whitespace is added; the string is a bare fragment meant to be
        ' embedded in a larger message.
        Return oMessage.ToString()

    End Function

    ''' <summary>
    ''' SetDeviceNetworkSetting_AndroidPanel.
    ''' </summary>
    ''' <param name="xmlMessage">A XML field of a message.</param>
    ''' <param name="MessageNamespace">Message namespace.</param>
    ''' <param name="DeviceNetworkSetting">Device Network Setting</param>
    ''' <returns>true=success/false=falure</returns>
    ''' <remarks></remarks>
    Public Shared Function SetDeviceNetworkSetting_AndroidPanel( _
                                                ByVal xmlMessage As String, _
                                                ByVal MessageNamespace As String, _
                                                ByRef DeviceNetworkSetting As DataObjectV65.Device.AdminSetting.CDeviceNetworkSetting) As Boolean
        Dim xmlDocument As New Xml.XmlDocument

        xmlDocument.XmlResolver = Nothing
        ' There is no Try here: a parse error or a deserialization failure raises to the caller.
        xmlDocument.LoadXml(xmlMessage)

        ' Without Pswc/Enable, False is returned. It is assigned before AndroidPanel is read, so
        ' it stays updated even when False is returned later.
        Dim pswcEnableNode As System.Xml.XmlNode = xmlDocument.SelectSingleNode("//Pswc/Enable")
        If (pswcEnableNode Is Nothing) Then
            Return False
        End If
        DeviceNetworkSetting.PswcEnable = pswcEnableNode.InnerText

        Dim nsm As New Xml.XmlNamespaceManager(xmlDocument.NameTable)

        nsm.AddNamespace("m", MessageNamespace)

        ' AndroidPanel is optional: when the element is absent, the method still returns True and
        ' DeviceNetworkSetting.AndroidPanel keeps its previous object.
        Dim oNode As Xml.XmlNode = xmlDocument.SelectSingleNode("//AndroidPanel")

        If oNode IsNot Nothing Then

            Dim obj As Object
            ' XmlSerializer checks the root element of the subtree against the CAndroidPanel
            ' mapping; a mismatch makes Deserialize throw, and the exception reaches the caller.
            Dim xmlSerializer As New System.Xml.Serialization.XmlSerializer(GetType(DataObjectV65.Device.AdminSetting.Network.CAndroidPanel))
            Dim oXmlTxtReader As New System.IO.StringReader(oNode.OuterXml)


            ' Only the OuterXml of the AndroidPanel element is deserialized, so its sibling
            ' elements under Network take no part.
            obj = xmlSerializer.Deserialize(oXmlTxtReader)

            If obj IsNot Nothing Then
                ' The property is replaced with a newly deserialized object rather than merged, so
                ' any member absent from the XML takes whatever value a freshly deserialized
                ' CAndroidPanel has.
                DeviceNetworkSetting.AndroidPanel = DirectCast(obj, DataObjectV65.Device.AdminSetting.Network.CAndroidPanel)
            Else
                Return False
            End If
        End If

        Return True

    End Function

    '▽2015/07/03 【AutoCertificate対応】
    ''' <summary>
    ''' Set External Certificate Information
    ''' </summary>
    ''' <param name="xmlMessage">Message data</param>
    ''' <param name="MessageNamespace">Message namespace</param>
    ''' <param name="oExternalCertificateInfoList">Store the node of the XML file</param>
    ''' <returns>true=success/false=falure</returns>
    ''' <remarks>Create 2015.07.03 Auto Certificate</remarks>
    Public Shared Function SetExternalCertificateInfo(ByVal xmlMessage As String, ByVal MessageNamespace As String, _
                                    ByRef oExternalCertificateInfoList As DataObjectV65.Device.AdminInfo.CExternalCertificateInfoList, _
                                    ByVal sType As String, ByVal DateTimeSetting As DataObjectV65.Device.AdminSetting.Permanent.CDateTimeSetting) As Boolean
        Dim oXmlDocument As New Xml.XmlDocument
        Dim oNodeList As Xml.XmlNodeList
        Dim oNode As Xml.XmlNode
        Dim oExternalCertificateInfo As DataObjectV65.Device.AdminInfo.ExternalCertificateInfo.CExternalCertificateInfo = Nothing
        oXmlDocument.XmlResolver = Nothing
        ' LoadXml is outside the Try, so malformed XML reaches the caller instead of becoming
        ' False.
        oXmlDocument.LoadXml(xmlMessage)
        Dim namespaceMng As New Xml.XmlNamespaceManager(oXmlDocument.NameTable)
        namespaceMng.AddNamespace("m", MessageNamespace)
        Try
            ' Every ExternalCertificateInfo element in the document is taken, at any depth and
            ' without a namespace prefix.
            oNodeList = oXmlDocument.SelectNodes("//ExternalCertificateInfo")
            If oNodeList Is Nothing Then Return False
            ' Each matched element becomes one new entry, appended in document order. The list is
            ' not cleared first, so repeated calls add to it, and a document with no matches
            ' returns True with the list unchanged.
            For Each oCertNode As Xml.XmlNode In oNodeList
                oExternalCertificateInfo = New DataObjectV65.Device.AdminInfo.ExternalCertificateInfo.CExternalCertificateInfo
                ' SetExternalCertificate receives the element's own OuterXml plus sType and
                ' DateTimeSetting, and fills the fresh object before it is added to the list.
                SetExternalCertificate(oCertNode.OuterXml, MessageNamespace, oExternalCertificateInfo, sType, DateTimeSetting)
                oExternalCertificateInfoList.Add(oExternalCertificateInfo)
            Next
            Return True
        Catch ex As Exception
            ' On an exception the function falls through to Boolean's default False, and entries
            ' appended before the failure stay in the list.
            oNode = Nothing
        End Try
    End Function
    '△2015/07/03 【AutoCertificate対応】

End Class
End Namespace
