' Converts device settings between XML message fragments, setting objects and package files. The
' Set... functions load a message into an XmlDocument and return False when the expected root
' element is missing. Otherwise they copy each child's text into the ByRef object only when that
' text is present, and turn any exception after loading into False. Two Get... functions delegate
' to CXmlSerializeUtility and return Nothing on error; a third builds the Box fragment by hand in
' the element order SetBoxPermanentSetting reads. The Make...ForDelete functions write a file of
' file header, data header, record header, one line per selected entry and "@End", and fill
' htIDTable with each record's 1-based position mapped to its entry number.
Imports System.Text

Imports System.IO

Imports System.Xml
Imports System.Xml.Schema


Imports DRADEVIO.bt.psa.v4.Utility.XmlSerialize
Imports DRADEVIO.bt.psa.v4.Utility.PackageData
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.Admin
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.DetailInfo
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.Parameter

Namespace Utility
Partial Public Class CMessageUtility
#Region "A.  ブランド independent. "
    ''' <summary>
    ''' Copies certificate verification and proxy values from the message into
    ''' DeviceNetworkSetting.CertificateVerification. It returns False when no
    ''' CertificateVerificationSetting element exists or any read or assignment throws. True means
    ''' Enable was set, while each optional field keeps its earlier value when absent.
    ''' </summary>
    Public Shared Function SetCertificateVerificationSettingEnable(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef DeviceNetworkSetting As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.CDeviceNetworkSetting) As Boolean
        Dim doc As New XmlDocument()
        ' With no resolver, LoadXml does not fetch external resources such as DTDs or entities
        ' that the message refers to.
        doc.XmlResolver = Nothing
        ' LoadXml runs before the Try, so malformed XML raises XmlException to the caller instead
        ' of producing False.
        doc.LoadXml(xmlMessage)

        Dim nsmgr As New XmlNamespaceManager(doc.NameTable)
        nsmgr.AddNamespace("m", MessageNamespace)
        Dim nodeList As XmlNode
        Try
            ' The leading "//" finds the element at any depth, and the unprefixed names in these
            ' paths match only elements that have no namespace.
            nodeList = doc.SelectSingleNode("//CertificateVerificationSetting")
            If nodeList Is Nothing Then
                Return False
            End If

            ' Enable is the one field read without a presence check. If the message has no Enable
            ' text, .Value on Nothing throws, the Catch below returns False, and nothing on
            ' DeviceNetworkSetting has been changed yet. The path is limited to
            ' CertificateVerificationSetting, so only its own Enable is used.
            DeviceNetworkSetting.CertificateVerification.Enable = doc.SelectSingleNode("//CertificateVerificationSetting/Enable/text()").Value
            ' Each optional field is looked up twice, once to test for a text node and once to
            ' read it; an element that is absent or empty (no text child) leaves the current value
            ' unchanged.
            If doc.SelectSingleNode("//CertificateVerificationSetting/TimeOut/text()") IsNot Nothing Then
                DeviceNetworkSetting.CertificateVerification.TimeOut = isNullStr(doc.SelectSingleNode("//CertificateVerificationSetting/TimeOut/text()"))
            End If
            If doc.SelectSingleNode("//CertificateVerificationSetting/ServiceAddress/text()") IsNot Nothing Then
                DeviceNetworkSetting.CertificateVerification.ServiceAddress = isNullStr(doc.SelectSingleNode("//CertificateVerificationSetting/ServiceAddress/text()"))
            End If
            ' Unlike the fields above, the Proxy paths are not anchored under
            ' CertificateVerificationSetting, so the first Proxy element anywhere in the document,
            ' in document order, supplies these values.
            If doc.SelectSingleNode("//Proxy/ServerAddress/text()") IsNot Nothing Then
                DeviceNetworkSetting.CertificateVerification.Proxy.ServerAddress = isNullStr(doc.SelectSingleNode("//Proxy/ServerAddress/text()"))
            End If
            If doc.SelectSingleNode("//Proxy/PortNo/text()") IsNot Nothing Then
                DeviceNetworkSetting.CertificateVerification.Proxy.PortNo = isNullStr(doc.SelectSingleNode("//Proxy/PortNo/text()"))
            End If
            If doc.SelectSingleNode("//Proxy/UserName/text()") IsNot Nothing Then
                DeviceNetworkSetting.CertificateVerification.Proxy.UserName = isNullStr(doc.SelectSingleNode("//Proxy/UserName/text()"))
            End If
            If doc.SelectSingleNode("//Proxy/Password/text()") IsNot Nothing Then
                DeviceNetworkSetting.CertificateVerification.Proxy.Password = isNullStr(doc.SelectSingleNode("//Proxy/Password/text()"))
            End If
            If doc.SelectSingleNode("//Proxy/AddressNotUsed/text()") IsNot Nothing Then
                DeviceNetworkSetting.CertificateVerification.Proxy.AddressNotUsed = isNullStr(doc.SelectSingleNode("//Proxy/AddressNotUsed/text()"))
            End If
            ' Reached once Enable is assigned, whichever optional fields were present.
            Return True
        Catch ex As Exception
            ' Assignments that succeeded before the exception stay on DeviceNetworkSetting, so
            ' False does not mean the object is unchanged when a later field fails.
            nodeList = Nothing
            Return False
        End Try
    End Function
    ''' <summary>
    ''' 802.1x情報をシリアライズする
    ''' </summary>
    Public Shared Function GetDeviceNetworkSetting_Ieee8021x(ByVal target As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.CDeviceNetworkSetting, ByVal MessageNamespace As String) As String

        ' Serializes only target.Ieee8021x, declared as CIeee8021x, under MessageNamespace; a
        ' Nothing target throws on the member access and is caught below like any serializer
        ' error.
        Try
            Dim serializatedXml As String = DRADEVIO.bt.psa.v4.Utility.CXmlSerializeUtility.GetSerializedXml(target.Ieee8021x, GetType(DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Network.CIeee8021x), MessageNamespace)
            Return serializatedXml
        Catch ex As Exception
            ' Failure is reported as Nothing, not an empty string, so callers must test for
            ' Nothing before using the result.
            Return Nothing
        End Try
    End Function

    ''' <summary>
    '''証明書検証設定をXMLにシリアライズする
    ''' </summary>
    Public Shared Function GetDeviceNetworkSetting_CertificateVerification(ByVal target As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.CDeviceNetworkSetting, ByVal MessageNamespace As String) As String

        ' Same pattern for target.CertificateVerification declared as CCertificateVerification;
        ' any exception, including a Nothing target, yields Nothing.
        Try
            Dim serializatedXml As String = DRADEVIO.bt.psa.v4.Utility.CXmlSerializeUtility.GetSerializedXml(target.CertificateVerification, GetType(DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Network.CCertificateVerification), MessageNamespace)
            Return serializatedXml
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

#End Region
#Region "B.  ブランド dependent. Common for VCDM "
    ''' <summary>
    ''' Fills Box.UsbList from the three UsbList children of a message containing a Box element. It
    ''' returns False when no Box element exists or on any exception after loading.
    ''' </summary>
    Public Shared Function SetBoxPermanentSetting(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef Box As CBox) As Boolean
        Dim doc As New XmlDocument()
        doc.XmlResolver = Nothing
        doc.LoadXml(xmlMessage)

        Dim nsmgr As New XmlNamespaceManager(doc.NameTable)
        nsmgr.AddNamespace("m", MessageNamespace)
        Dim nodeList As XmlNode
        Try
            '「Box」の呼び出し元では、すでにメッセージが「Box」から始まっているため
            '「Box」のみの指定は不要と判断し、条件から削除。（LA_OD_FCC）
            nodeList = doc.SelectSingleNode("//Box")
            If nodeList Is Nothing Then
                Return False
            End If
            '
            'UsbList
            nodeList = doc.SelectSingleNode("//UsbList/ScanToUsb")
            If nodeList IsNot Nothing Then
                ' nsmgr is supplied, but the path uses no "m" prefix, so the manager does not
                ' change what is matched.
                Box.UsbList.ScanToUsb = isNullStr(doc.SelectSingleNode("//UsbList/ScanToUsb/text()", nsmgr))
            End If
            nodeList = doc.SelectSingleNode("//UsbList/UsbPrint")
            If nodeList IsNot Nothing Then
                Box.UsbList.UsbPrint = isNullStr(doc.SelectSingleNode("//UsbList/UsbPrint/text()", nsmgr))
            End If
            nodeList = doc.SelectSingleNode("//UsbList/UsbToBox")
            If nodeList IsNot Nothing Then
                Box.UsbList.UsbToBox = isNullStr(doc.SelectSingleNode("//UsbList/UsbToBox/text()", nsmgr))
            End If
            ' Returns True even when none of the three UsbList children is present, leaving
            ' Box.UsbList as it was.
            Return True
        Catch ex As Exception
            nodeList = Nothing
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Copies PrefixSuffix and MobilePrint into SystemConnection when their text is present. It
    ''' returns False when no SystemConnection element exists or an exception occurs, and True
    ''' otherwise, even if neither field was present.
    ''' </summary>
    Public Shared Function SetSystemConnectionSetting(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef SystemConnection As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.DetailInfo.CSystemConnection) As Boolean
        Dim doc As New XmlDocument()
        doc.XmlResolver = Nothing
        doc.LoadXml(xmlMessage)
        Dim nsmgr As New XmlNamespaceManager(doc.NameTable)
        nsmgr.AddNamespace("m", MessageNamespace)
        Dim nodeList As XmlNode
        Try
            nodeList = doc.SelectSingleNode("//SystemConnection")
            If nodeList Is Nothing Then
                Return False
            End If
            ' Because of "//", if the message holds several SystemConnection elements, the first
            ' one in document order that has this child supplies the value.
            If doc.SelectSingleNode("//SystemConnection/PrefixSuffix/text()") IsNot Nothing Then
                SystemConnection.PrefixSuffix = isNullStr(doc.SelectSingleNode("//SystemConnection/PrefixSuffix/text()"))
            End If
            If doc.SelectSingleNode("//SystemConnection/MobilePrint/text()") IsNot Nothing Then
                SystemConnection.MobilePrint = isNullStr(doc.SelectSingleNode("//SystemConnection/MobilePrint/text()"))
            End If
            Return True
        Catch ex As Exception
            nodeList = Nothing
            Return False
        End Try
    End Function
    'Bmlinks設定
    Public Shared Function SetBmlinksSetting(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef Bmlinks As CBmlinksSetting) As Boolean
        ' Copies the BMLinks flags, ports, timeouts and names, plus the optional SetupInfo
        ' location, into Bmlinks. Each field is written only when its text node exists, so a
        ' partial message updates just the fields it carries.
        Dim doc As New XmlDocument()
        doc.XmlResolver = Nothing
        doc.LoadXml(xmlMessage)

        Dim nsmgr As New XmlNamespaceManager(doc.NameTable)
        nsmgr.AddNamespace("m", MessageNamespace)

        Dim nodeList As XmlNode
        Try
            '「BmlinksSetting」の呼び出し元では、すでにメッセージが「BmlinksSetting」から始まっているため
            '「BmlinksSetting」のみの指定は不要と判断し、条件から削除。（LA_OD_FCC）
            nodeList = doc.SelectSingleNode("//BmlinksSetting")
            If nodeList Is Nothing Then
                Return False
            End If

            ' For example, a message
            ' <BmlinksSetting><SoapPortNo>8080</SoapPortNo></BmlinksSetting> fails every test
            ' except the SoapPortNo one, so only Bmlinks.SoapPortNo is assigned (through
            ' isNullStr) and the method returns True.
            If doc.SelectSingleNode("//BmlinksSetting/EnableBmlinks/text()") IsNot Nothing Then
                Bmlinks.EnableBmlinks = isNullStr(doc.SelectSingleNode("//BmlinksSetting/EnableBmlinks/text()"))
            End If
            If doc.SelectSingleNode("//BmlinksSetting/EnablePrintSsl/text()") IsNot Nothing Then
                Bmlinks.EnablePrintSsl = isNullStr(doc.SelectSingleNode("//BmlinksSetting/EnablePrintSsl/text()"))
            End If
            If doc.SelectSingleNode("//BmlinksSetting/SoapPortNo/text()") IsNot Nothing Then
                Bmlinks.SoapPortNo = isNullStr(doc.SelectSingleNode("//BmlinksSetting/SoapPortNo/text()"))
            End If
            If doc.SelectSingleNode("//BmlinksSetting/TiffPortNo/text()") IsNot Nothing Then
                Bmlinks.TiffPortNo = isNullStr(doc.SelectSingleNode("//BmlinksSetting/TiffPortNo/text()"))
            End If
            If doc.SelectSingleNode("//BmlinksSetting/SoapSslPortNo/text()") IsNot Nothing Then
                Bmlinks.SoapSslPortNo = isNullStr(doc.SelectSingleNode("//BmlinksSetting/SoapSslPortNo/text()"))
            End If
            If doc.SelectSingleNode("//BmlinksSetting/TiffSslPortNo/text()") IsNot Nothing Then
                Bmlinks.TiffSslPortNo = isNullStr(doc.SelectSingleNode("//BmlinksSetting/TiffSslPortNo/text()"))
            End If
            If doc.SelectSingleNode("//BmlinksSetting/ClientRequestTimeOut/text()") IsNot Nothing Then
                Bmlinks.ClientRequestTimeOut = isNullStr(doc.SelectSingleNode("//BmlinksSetting/ClientRequestTimeOut/text()"))
            End If
            If doc.SelectSingleNode("//BmlinksSetting/ClientResponseTimeOut/text()") IsNot Nothing Then
                Bmlinks.ClientResponseTimeOut = isNullStr(doc.SelectSingleNode("//BmlinksSetting/ClientResponseTimeOut/text()"))
            End If
            If doc.SelectSingleNode("//BmlinksSetting/AdvertiseCacheMaxAge/text()") IsNot Nothing Then
                Bmlinks.AdvertiseCacheMaxAge = isNullStr(doc.SelectSingleNode("//BmlinksSetting/AdvertiseCacheMaxAge/text()"))
            End If
            If doc.SelectSingleNode("//BmlinksSetting/PrintServiceName/text()") IsNot Nothing Then
                Bmlinks.PrintServiceName = isNullStr(doc.SelectSingleNode("//BmlinksSetting/PrintServiceName/text()"))
            End If
            If doc.SelectSingleNode("//BmlinksSetting/FriendlyName/text()") IsNot Nothing Then
                Bmlinks.FriendlyName = isNullStr(doc.SelectSingleNode("//BmlinksSetting/FriendlyName/text()"))
            End If
            If doc.SelectSingleNode("//BmlinksSetting/EnableNotification/text()") IsNot Nothing Then
                Bmlinks.EnableNotification = isNullStr(doc.SelectSingleNode("//BmlinksSetting/EnableNotification/text()"))
            End If

            ' SetupInfo is searched anywhere in the document, not only under BmlinksSetting, and
            ' its absence is not an error; the nested If only skips the six lookups.
            nodeList = doc.SelectSingleNode("//SetupInfo")
            If nodeList IsNot Nothing Then
                If doc.SelectSingleNode("//SetupInfo/Country/text()") IsNot Nothing Then
                    ' If Bmlinks.SetupInfo is Nothing, this assignment throws and the Catch
                    ' returns False after the BmlinksSetting fields above have already been
                    ' assigned.
                    Bmlinks.SetupInfo.Country = isNullStr(doc.SelectSingleNode("//SetupInfo/Country/text()"))
                End If
                If doc.SelectSingleNode("//SetupInfo/Organization/text()") IsNot Nothing Then
                    Bmlinks.SetupInfo.Organization = isNullStr(doc.SelectSingleNode("//SetupInfo/Organization/text()"))
                End If
                If doc.SelectSingleNode("//SetupInfo/Branch/text()") IsNot Nothing Then
                    Bmlinks.SetupInfo.Branch = isNullStr(doc.SelectSingleNode("//SetupInfo/Branch/text()"))
                End If
                If doc.SelectSingleNode("//SetupInfo/Building/text()") IsNot Nothing Then
                    Bmlinks.SetupInfo.Building = isNullStr(doc.SelectSingleNode("//SetupInfo/Building/text()"))
                End If
                If doc.SelectSingleNode("//SetupInfo/Floor/text()") IsNot Nothing Then
                    Bmlinks.SetupInfo.Floor = isNullStr(doc.SelectSingleNode("//SetupInfo/Floor/text()"))
                End If
                If doc.SelectSingleNode("//SetupInfo/Block/text()") IsNot Nothing Then
                    Bmlinks.SetupInfo.Block = isNullStr(doc.SelectSingleNode("//SetupInfo/Block/text()"))
                End If
            End If

            ' True does not mean any field changed; a bare <BmlinksSetting/> returns True with
            ' Bmlinks untouched.
            Return True
        Catch ex As Exception
            nodeList = Nothing
            Return False
        End Try

    End Function
    'SSDP設定
    Public Shared Function SetSsdpSetting(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef Ssdp As CSsdpSetting) As Boolean
        ' Copies EnableSsdp and MulticastTtlValue into Ssdp under the same rules as
        ' SetBmlinksSetting. The root element is required, each field is optional, and any
        ' exception after loading becomes False.
        Dim doc As New XmlDocument()
        doc.XmlResolver = Nothing
        doc.LoadXml(xmlMessage)

        Dim nsmgr As New XmlNamespaceManager(doc.NameTable)
        nsmgr.AddNamespace("m", MessageNamespace)

        Dim nodeList As XmlNode
        Try
            '「SsdpSetting」の呼び出し元では、すでにメッセージが「SsdpSetting」から始まっているため
            '「SsdpSetting」のみの指定は不要と判断し、条件から削除。（LA_OD_FCC）
            nodeList = doc.SelectSingleNode("//SsdpSetting")
            If nodeList Is Nothing Then
                Return False
            End If

            ' Values are stored as isNullStr returns them; no range or format check is made here,
            ' for example on MulticastTtlValue.
            If doc.SelectSingleNode("//SsdpSetting/EnableSsdp/text()") IsNot Nothing Then
                Ssdp.EnableSsdp = isNullStr(doc.SelectSingleNode("//SsdpSetting/EnableSsdp/text()"))
            End If
            If doc.SelectSingleNode("//SsdpSetting/MulticastTtlValue/text()") IsNot Nothing Then
                Ssdp.MulticastTtlValue = isNullStr(doc.SelectSingleNode("//SsdpSetting/MulticastTtlValue/text()"))
            End If
            Return True
        Catch ex As Exception
            nodeList = Nothing
            Return False
        End Try

    End Function


    ''' <summary>
    ''' Builds
    ''' &lt;Box&gt;&lt;UsbList&gt;&lt;ScanToUsb&gt;…&lt;/ScanToUsb&gt;&lt;UsbPrint&gt;…&lt;/UsbPrint&gt;&lt;UsbToBox&gt;…&lt;/UsbToBox&gt;&lt;/UsbList&gt;&lt;/Box&gt;
    ''' with no XML declaration or namespace. Each value passes through ToSafeHtml before
    ''' String.Format inserts it between the tags. There is no Try, so a Nothing Box or UsbList
    ''' throws to the caller.
    ''' </summary>
    Public Shared Function GetPermanentSettingBoxMessage(ByVal Box As CBox, ByVal MessageNamespace As String) As String
        Dim sbMessage As New StringBuilder
        sbMessage.Append("<Box><UsbList>")
        sbMessage.Append(String.Format("<ScanToUsb>{0}</ScanToUsb>", ToSafeHtml(Box.UsbList.ScanToUsb)))
        sbMessage.Append(String.Format("<UsbPrint>{0}</UsbPrint>", ToSafeHtml(Box.UsbList.UsbPrint)))
        sbMessage.Append(String.Format("<UsbToBox>{0}</UsbToBox>", ToSafeHtml(Box.UsbList.UsbToBox)))
        sbMessage.Append("</UsbList></Box>")
        Return sbMessage.ToString()
    End Function

    ''' <summary>
    ''' Writes a delete package listing each Abbr in oAbbrCollection whose EditFlag is Deleted, in
    ''' collection order, and records each written record's 1-based position against its AbbrNo in
    ''' htIDTable. On any exception it returns False, and fileName may then hold a partly written
    ''' file.
    ''' </summary>
    Public Shared Function MakeAbbrPackageDataForDelete(ByVal OapMajor As String, ByVal OapMinor As String, _
                                ByVal productName As String, ByVal fileName As String, ByVal oAbbrCollection As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CAbbrCollection, _
                                ByRef htIDTable As Hashtable) As Boolean
        Dim objStreamWriter As StreamWriter = Nothing
        Dim lineCount As Integer = 0
        Try
            Dim objAbbrFileHeader As New FileHeader(OapMajor, OapMinor, productName)
            Dim objDataHeader As New DataHeader(CCommon.DataTypeEnum.Abbr)

            ' htIDTable is replaced once the headers are built, so the caller's original table is
            ' discarded even if writing fails afterwards.
            htIDTable = New Hashtable()
            ' The append argument is False, so an existing file at fileName is overwritten rather
            ' than extended; this StreamWriter constructor writes UTF-8.
            objStreamWriter = New StreamWriter(fileName, False)
            ' The three header lines come first and in this order: the file header built from
            ' OapMajor, OapMinor and productName, the data header for the Abbr data type, then the
            ' column header from CAbbr.
            objStreamWriter.WriteLine(objAbbrFileHeader.GetLine())
            objStreamWriter.WriteLine(objDataHeader.GetLine())
            objStreamWriter.WriteLine(DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CAbbr.GetPackageHeader())

            For Each objAbbr As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CAbbr In oAbbrCollection
                ' Entries with any other EditFlag are skipped without advancing lineCount, so
                ' positions count written records only.
                If objAbbr.EditFlag = CEnumDefine.EEditFlag.Deleted Then
                    objStreamWriter.WriteLine(normalizedForPackageData(objAbbr.GetPackageDataRecord()))
                    ' lineCount is raised before it is used as the key, so keys start at 1. For
                    ' example, a collection whose second and fourth entries are Deleted yields two
                    ' records and htIDTable {1: second entry's AbbrNo, 2: fourth entry's AbbrNo};
                    ' keys are Integer, so lookups must use Integer keys.
                    lineCount += 1
                    htIDTable(lineCount) = objAbbr.AbbrNo
                End If
            Next
            ' "@End" is written even when no entry was Deleted, giving a file of three header
            ' lines plus the terminator and an empty htIDTable.
            objStreamWriter.WriteLine("@End")

            Return True

        Catch ex As Exception
            Return False
        Finally
            ' Close flushes and releases the file on both paths; its own exception is swallowed,
            ' so the value chosen in Try or Catch is what the caller receives.
            If Not objStreamWriter Is Nothing Then
                Try
                    objStreamWriter.Close()
                Catch ex2 As Exception
                End Try
                objStreamWriter = Nothing
            End If
        End Try
    End Function

    ''' <summary>
    ''' Same layout, numbering and failure handling as MakeAbbrPackageDataForDelete, applied to
    ''' CGroupAbbr entries. The data header uses GroupAbbr, the column header comes from CGroupAbbr,
    ''' and htIDTable maps each position to GroupAbbrNo.
    ''' </summary>
    Public Shared Function MakeGroupAbbrPackageDataForDelete(ByVal OapMajor As String, ByVal OapMinor As String, _
                                ByVal inProductName As String, ByVal fileName As String, ByVal oGroupAbbrCollection As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CGroupAbbrCollection, _
                                ByRef htIDTable As Hashtable) As Boolean
        Dim objStreamWriter As StreamWriter = Nothing
        Dim lineCount As Integer = 0
        Try
            Dim objGroupAbbrFileHeader As New FileHeader(OapMajor, OapMinor, inProductName)
            Dim objDataHeader As New DataHeader(CCommon.DataTypeEnum.GroupAbbr)

            htIDTable = New Hashtable()
            objStreamWriter = New StreamWriter(fileName, False)
            objStreamWriter.WriteLine(objGroupAbbrFileHeader.GetLine())
            objStreamWriter.WriteLine(objDataHeader.GetLine())
            objStreamWriter.WriteLine(DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CGroupAbbr.GetPackageHeader())

            For Each objGroupAbbr As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CGroupAbbr In oGroupAbbrCollection
                If objGroupAbbr.EditFlag = CEnumDefine.EEditFlag.Deleted Then
                    objStreamWriter.WriteLine(normalizedForPackageData(objGroupAbbr.GetPackageDataRecord()))
                    lineCount += 1
                    htIDTable(lineCount) = objGroupAbbr.GroupAbbrNo
                End If
            Next
            objStreamWriter.WriteLine("@End")

            Return True

        Catch ex As Exception
            Return False
        Finally
            If Not objStreamWriter Is Nothing Then
                Try
                    objStreamWriter.Close()
                Catch ex2 As Exception
                End Try
                objStreamWriter = Nothing
            End If
        End Try
    End Function

    ''' <summary>
    ''' Same again for CProgramKey entries whose EditFlag is Deleted, with ProgramKey as the data
    ''' type and KeyNo stored in htIDTable.
    ''' </summary>
    Public Shared Function MakeProgramPackageDataForDelete(ByVal OapMajor As String, ByVal OapMinor As String, _
                                ByVal inProductName As String, ByVal fileName As String, ByVal oProgramKeyCollection As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CProgramKeyCollection, _
                                ByRef htIDTable As Hashtable) As Boolean
        Dim objStreamWriter As StreamWriter = Nothing
        Dim lineCount As Integer = 0
        Try
            Dim objProgramFileHeader As New FileHeader(OapMajor, OapMinor, inProductName)
            Dim objDataHeader As New DataHeader(CCommon.DataTypeEnum.ProgramKey)

            htIDTable = New Hashtable()
            objStreamWriter = New StreamWriter(fileName, False)
            objStreamWriter.WriteLine(objProgramFileHeader.GetLine())
            objStreamWriter.WriteLine(objDataHeader.GetLine())
            objStreamWriter.WriteLine(DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CProgramKey.GetPackageHeader())

            For Each objProgramKey As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CProgramKey In oProgramKeyCollection
                If objProgramKey.EditFlag = CEnumDefine.EEditFlag.Deleted Then
                    objStreamWriter.WriteLine(normalizedForPackageData(objProgramKey.GetPackageDataRecord()))
                    lineCount += 1
                    htIDTable(lineCount) = objProgramKey.KeyNo
                End If
            Next
            objStreamWriter.WriteLine("@End")

            Return True

        Catch ex As Exception
            Return False
        Finally
            If Not objStreamWriter Is Nothing Then
                Try
                    objStreamWriter.Close()
                Catch ex2 As Exception
                End Try
                objStreamWriter = Nothing
            End If
        End Try
    End Function

    ''' <summary>
    ''' 宛先SMIME情報を削除パッケージファイルデータの生成します。
    ''' </summary>
    ''' <param name="SMimeList">現在の機器IDに設定されている、証明書情報から本処理で使用する情報のみを切り出した
    ''' SMimeの情報</param>
    ''' <param name="oAbbrCollection">現在vcdmセッションテーブルに設定されている宛先情報</param>
    ''' <param name="htIDTable">存在する宛先数の情報。</param>
    ''' <returns>処理の成否</returns>
    ''' <remarks>SMIMEのみを設定している宛先情報は倍更情報がないため、別途さくじょする</remarks>
    Public Shared Function MakeAbbrSmimePackageDataForDelete(ByVal OapMajor As String, ByVal OapMinor As String, _
               ByVal inProductName As String, ByVal fileName As String, ByVal SMimeList As CSMimeSettingList, _
               ByVal oAbbrCollection As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CAbbrCollection, _
                               ByRef htIDTable As Hashtable) As Boolean
        Dim objStreamWriter As StreamWriter = Nothing
        Dim lineCount As Integer = 0
        Try
            Dim objAbbrFileHeader As New FileHeader(OapMajor, OapMinor, inProductName)
            Dim objDataHeader As New DataHeader(CCommon.DataTypeEnum.AbbrSmime)

            htIDTable = New Hashtable()
            objStreamWriter = New StreamWriter(fileName, False)
            objStreamWriter.WriteLine(objAbbrFileHeader.GetLine())
            objStreamWriter.WriteLine(objDataHeader.GetLine())
            ' The S/MIME column header is paired with GetSmimePackageDataRecord, which is used for
            ' each record below.
            objStreamWriter.WriteLine(DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CAbbr.GetSmimePackageHeader())

            'SMIMEの宛先は現在のsmimelistに存在する宛先情報で作成する。
            Dim tmpKey As String = ""
            Dim curIndex As Integer = 0
            Dim objAbbr As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CAbbr
            ' Records are driven by SMimeList rather than by EditFlag. Each entry whose
            ' AddressType is exactly "Abbr" (case-sensitive) is looked up by AddressNo, and only
            ' matches found in oAbbrCollection are written.
            For index As Integer = 0 To SMimeList.Count - 1
                'vcdmセッションテーブルより該当する宛名情報を検索
                If SMimeList(index).AddressType = "Abbr" Then
                    objAbbr = oAbbrCollection.ItemByAbbrNo(SMimeList(index).AddressNo)
                    ' An AddressNo with no match is skipped without advancing lineCount. An
                    ' AddressNo listed twice in SMimeList is written twice, giving keys 1 and 2
                    ' mapped to the same AbbrNo.
                    If (objAbbr IsNot Nothing) Then
                        objStreamWriter.WriteLine(normalizedForPackageData(objAbbr.GetSmimePackageDataRecord()))
                        lineCount += 1
                        htIDTable(lineCount) = objAbbr.AbbrNo
                    End If
                End If
            Next

            ' The terminator is written even when no SMimeList entry resolved, leaving htIDTable
            ' empty.
            objStreamWriter.WriteLine("@End")

            Return True

        Catch ex As Exception
            Return False
        Finally
            If Not objStreamWriter Is Nothing Then
                Try
                    objStreamWriter.Close()
                Catch ex2 As Exception
                End Try
                objStreamWriter = Nothing
            End If
        End Try
    End Function

    ''' <summary>
    ''' Program-key counterpart of MakeAbbrSmimePackageDataForDelete. It writes S/MIME records for
    ''' SMimeList entries whose AddressType is ProgramKey and that oProgramKeyCollection resolves by
    ''' AddressNo, with the same header order, 1-based numbering and failure handling.
    ''' </summary>
    Public Shared Function MakeProgramKeySmimePackageDataForDelete(ByVal OapMajor As String, ByVal OapMinor As String, _
                    ByVal inProductName As String, ByVal fileName As String, ByVal SMimeList As CSMimeSettingList, _
                    ByVal oProgramKeyCollection As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CProgramKeyCollection, _
                                    ByRef htIDTable As Hashtable) As Boolean
        Dim objStreamWriter As StreamWriter = Nothing
        Dim lineCount As Integer = 0
        Try
            Dim objAbbrFileHeader As New FileHeader(OapMajor, OapMinor, inProductName)
            Dim objDataHeader As New DataHeader(CCommon.DataTypeEnum.AbbrSmime)

            htIDTable = New Hashtable()
            objStreamWriter = New StreamWriter(fileName, False)
            objStreamWriter.WriteLine(objAbbrFileHeader.GetLine())
            objStreamWriter.WriteLine(objDataHeader.GetLine())
            objStreamWriter.WriteLine(DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CProgramKey.GetSmimePackageHeader())

            'SMIMEの宛先は現在のsmimelistに存在する宛先情報で作成する。
            Dim tmpKey As String = ""
            Dim curIndex As Integer = 0
            Dim objProgramKey As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CProgramKey
            For index As Integer = 0 To SMimeList.Count - 1
                'vcdmセッションテーブルより該当する宛名情報を検索
                If SMimeList(index).AddressType.ToUpper().Equals("PROGRAMKEY".ToUpper()) Then
                    objProgramKey = oProgramKeyCollection.ItemByKeyNo(SMimeList(index).AddressNo)
                    If (objProgramKey IsNot Nothing) Then
                        objStreamWriter.WriteLine(normalizedForPackageData(objProgramKey.GetSmimePackageDataRecord()))
                        lineCount += 1
                        ' KeyNo is stored under the running position, so htIDTable keys follow the
                        ' order of matches in SMimeList, not the order of oProgramKeyCollection.
                        htIDTable(lineCount) = objProgramKey.KeyNo
                    End If
                End If
            Next

            ' "@End" closes the file even when no entry matched.
            objStreamWriter.WriteLine("@End")

            Return True

        Catch ex As Exception
            Return False
        Finally
            If Not objStreamWriter Is Nothing Then
                Try
                    objStreamWriter.Close()
                Catch ex2 As Exception
                End Try
                objStreamWriter = Nothing
            End If
        End Try
    End Function
#End Region

End Class
End Namespace
