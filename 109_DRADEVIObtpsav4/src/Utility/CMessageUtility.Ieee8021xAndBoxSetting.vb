' Moves device administration settings between XML messages, in-memory setting objects and package
' data files. The Set functions parse a message string and require one named section element to
' exist. They copy each text value they find into the passed settings object and leave fields
' whose element or text is absent unchanged. They return False when the section is missing or when
' something inside their Try throws. The Get functions produce XML text from an object, through
' CXmlSerializeUtility or by building the string directly. The Make...ForDelete functions write a
' package file of header lines, one record per selected item and an @End line, and fill a table
' that maps each record's 1-based position to that item's number.
Imports System.IO
Imports System.Text
Imports System.Xml
Imports System.Drawing.Imaging

Imports Common = DRADEVIO.bt.psa.v4.DataObjectV54.Device.Common
Imports AdminSetting = DRADEVIO.bt.psa.v4.DataObjectV54.Device.AdminSetting
Imports Address = DRADEVIO.bt.psa.v4.DataObjectV54.Device.Address

Namespace Utility
Partial Public Class CMessageUtility

#Region "Function"
#Region "通信設定"
    ''' <summary>
    ''' Fills the certificate verification part of DeviceNetworkSetting from the message. LoadXml
    ''' runs before the Try, so a malformed message throws to the caller instead of returning False.
    ''' Fields are updated in place one at a time, so if a later step throws, the earlier
    ''' assignments remain even though False is returned.
    ''' </summary>
    Public Shared Function SetCertificateVerificationSettingEnable(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef DeviceNetworkSetting As AdminSetting.CDeviceNetworkSetting) As Boolean
        Dim xmnsm As XmlNamespaceManager
        Dim doc As New Xml.XmlDocument()

        doc.LoadXml(xmlMessage)
        xmnsm = New XmlNamespaceManager(doc.NameTable)
        xmnsm.AddNamespace("m", MessageNamespace)

        Dim xcn As XmlNode
        Try
            ' The // search looks anywhere in the document, so the section may be nested at any
            ' depth, and SelectSingleNode returns the first match in document order.
            xcn = doc.SelectSingleNode("//CertificateVerificationSetting")
            If xcn Is Nothing Then
                Return False
            Else
                ' This path is limited to CertificateVerificationSetting, so only its own Enable is
                ' used. If there is none, .Value on Nothing throws, the Catch returns False, and no
                ' field has been changed yet.
                DeviceNetworkSetting.CertificateVerification.Enable = doc.SelectSingleNode("//CertificateVerificationSetting/Enable/text()").Value
                ' Each optional value is read only when its text node exists. An element that is
                ' present but empty has no text child, so it is skipped and the old field value is
                ' kept rather than cleared.
                If Not doc.SelectSingleNode("//CertificateVerificationSetting/TimeOut/text()") Is Nothing Then
                    DeviceNetworkSetting.CertificateVerification.TimeOut = isNullStr(doc.SelectSingleNode("//CertificateVerificationSetting/TimeOut/text()"))
                End If
                If Not doc.SelectSingleNode("//CertificateVerificationSetting/ServiceAddress/text()") Is Nothing Then
                    DeviceNetworkSetting.CertificateVerification.ServiceAddress = isNullStr(doc.SelectSingleNode("//CertificateVerificationSetting/ServiceAddress/text()"))
                End If
                ' These Proxy paths are not scoped under CertificateVerificationSetting, so they
                ' match Proxy elements anywhere in the message. Each field is found separately, so
                ' ServerAddress and PortNo can come from different Proxy elements when the first
                ' Proxy lacks one of them.
                If Not doc.SelectSingleNode("//Proxy/ServerAddress/text()") Is Nothing Then
                    DeviceNetworkSetting.CertificateVerification.Proxy.ServerAddress = isNullStr(doc.SelectSingleNode("//Proxy/ServerAddress/text()"))
                End If
                If Not doc.SelectSingleNode("//Proxy/PortNo/text()") Is Nothing Then
                    DeviceNetworkSetting.CertificateVerification.Proxy.PortNo = isNullStr(doc.SelectSingleNode("//Proxy/PortNo/text()"))
                End If
                If Not doc.SelectSingleNode("//Proxy/UserName/text()") Is Nothing Then
                    DeviceNetworkSetting.CertificateVerification.Proxy.UserName = isNullStr(doc.SelectSingleNode("//Proxy/UserName/text()"))
                End If
                If Not doc.SelectSingleNode("//Proxy/Password/text()") Is Nothing Then
                    DeviceNetworkSetting.CertificateVerification.Proxy.Password = isNullStr(doc.SelectSingleNode("//Proxy/Password/text()"))
                End If
                If Not doc.SelectSingleNode("//Proxy/AddressNotUsed/text()") Is Nothing Then
                    DeviceNetworkSetting.CertificateVerification.Proxy.AddressNotUsed = isNullStr(doc.SelectSingleNode("//Proxy/AddressNotUsed/text()"))
                End If
                ' True means the section existed and no step threw; it does not mean that every
                ' field was present.
                Return True
            End If
        Catch ex As Exception
            xcn = Nothing
            Return False
        End Try
    End Function
#End Region
#Region "DeviceNetworkSettingシリアライズ"
    ''' <summary>
    ''' DeviceNetworkSetting オブジェクトを XML 表現に変換します。
    ''' </summary>
    Public Shared Function GetDeviceNetworkSetting_Ieee8021x(ByVal target As AdminSetting.CDeviceNetworkSetting, ByVal MessageNamespace As String) As String

        Dim serialized As String
        Try
            ' Serializes only the Ieee8021x sub-object, typed as CIeee8021x, into the message
            ' namespace. Any exception, including one from a Nothing target, yields Nothing, so
            ' callers must test the result for Nothing rather than catch.
            serialized = CXmlSerializeUtility.GetSerializedXml(target.Ieee8021x, GetType(AdminSetting.Network.CIeee8021x), MessageNamespace)
            Return serialized
        Catch ex As Exception
            Return Nothing
        End Try

    End Function
    ''' <summary>
    ''' Same pattern as the Ieee8021x serializer, applied to the CertificateVerification sub-object
    ''' and typed as CCertificateVerification; failure also returns Nothing.
    ''' </summary>
    Public Shared Function GetDeviceNetworkSetting_CertificateVerification(ByVal target As AdminSetting.CDeviceNetworkSetting, ByVal MessageNamespace As String) As String

        Dim serialized As String
        Try
            serialized = CXmlSerializeUtility.GetSerializedXml(target.CertificateVerification, GetType(AdminSetting.Network.CCertificateVerification), MessageNamespace)
            Return serialized
        Catch ex As Exception
            Return Nothing
        End Try

    End Function

#End Region

#Region "Permanent"
#Region "BOX"
    ''' <summary>
    ''' Reads the three USB values of a Box setting. Only the Box element is required, so a message
    ''' with no UsbList children still returns True and leaves Box untouched.
    ''' </summary>
    Public Shared Function SetBoxPermanentSetting(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef Box As AdminSetting.Permanent.CBox) As Boolean
        Dim xmnsm As XmlNamespaceManager
        Dim doc As New Xml.XmlDocument()

        doc.LoadXml(xmlMessage)
        xmnsm = New XmlNamespaceManager(doc.NameTable)
        xmnsm.AddNamespace("m", MessageNamespace)

        Dim xcn As XmlNode
        Try
            xcn = doc.SelectSingleNode("//Box")
            If xcn Is Nothing Then
                Return False
            End If

            ' Unlike the other setters, this guard tests the element, not its text. For an empty
            ' element such as <ScanToUsb/>, the text() query returns Nothing and that Nothing is
            ' what isNullStr receives, so the field is still assigned.
            xcn = doc.SelectSingleNode("//UsbList/ScanToUsb")
            If xcn IsNot Nothing Then
                Box.UsbList.ScanToUsb = isNullStr(doc.SelectSingleNode("//UsbList/ScanToUsb/text()", xmnsm))
            End If
            xcn = doc.SelectSingleNode("//UsbList/UsbPrint")
            If xcn IsNot Nothing Then
                Box.UsbList.UsbPrint = isNullStr(doc.SelectSingleNode("//UsbList/UsbPrint/text()", xmnsm))
            End If
            xcn = doc.SelectSingleNode("//UsbList/UsbToBox")
            If xcn IsNot Nothing Then
                Box.UsbList.UsbToBox = isNullStr(doc.SelectSingleNode("//UsbList/UsbToBox/text()", xmnsm))
            End If

            Return True
        Catch ex As Exception
            xcn = Nothing
            Return False
        End Try
    End Function
#End Region
#Region "システム接続"
    ''' <summary>
    ''' Copies PrefixSuffix and MobilePrint into SystemConnection when their text exists; the
    ''' SystemConnection element alone is enough for True.
    ''' </summary>
    Public Shared Function SetSystemConnectionSetting(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef SystemConnection As AdminSetting.DetailInfo.CSystemConnection) As Boolean
        Dim xmnsm As XmlNamespaceManager
        Dim doc As New Xml.XmlDocument()

        doc.LoadXml(xmlMessage)
        xmnsm = New XmlNamespaceManager(doc.NameTable)
        xmnsm.AddNamespace("m", MessageNamespace)

        Dim xcn As XmlNode
        Try
            xcn = doc.SelectSingleNode("//SystemConnection")
            If xcn Is Nothing Then
                Return False
            Else
                If Not doc.SelectSingleNode("//SystemConnection/PrefixSuffix/text()") Is Nothing Then
                    SystemConnection.PrefixSuffix = isNullStr(doc.SelectSingleNode("//SystemConnection/PrefixSuffix/text()"))
                End If
                If Not doc.SelectSingleNode("//SystemConnection/MobilePrint/text()") Is Nothing Then
                    SystemConnection.MobilePrint = isNullStr(doc.SelectSingleNode("//SystemConnection/MobilePrint/text()"))
                End If
                Return True
            End If
        Catch ex As Exception
            xcn = Nothing
            Return False
        End Try
    End Function
#End Region
#Region "Bmlinks"
    ''' <summary>
    ''' Copies up to twelve BmlinksSetting values and then up to six SetupInfo values into Bmlinks.
    ''' Each value is optional. If any assignment throws, the Catch returns False, and the fields
    ''' assigned before it keep their new values.
    ''' </summary>
    Public Shared Function SetBmlinksSetting(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef Bmlinks As AdminSetting.Network.CBmlinksSetting) As Boolean
        Dim xmnsm As XmlNamespaceManager
        Dim doc As New Xml.XmlDocument()

        doc.LoadXml(xmlMessage)
        xmnsm = New XmlNamespaceManager(doc.NameTable)
        xmnsm.AddNamespace("m", MessageNamespace)

        Dim xcn As XmlNode
        Try
            xcn = doc.SelectSingleNode("//BmlinksSetting")
            If xcn Is Nothing Then
                Return False
            Else
                ' Each check runs the same XPath twice, once to test for the text node and once to
                ' read it, so both strings must be kept identical when a path is edited.
                If Not doc.SelectSingleNode("//BmlinksSetting/EnableBmlinks/text()") Is Nothing Then
                    Bmlinks.EnableBmlinks = isNullStr(doc.SelectSingleNode("//BmlinksSetting/EnableBmlinks/text()"))
                End If
                If Not doc.SelectSingleNode("//BmlinksSetting/EnablePrintSsl/text()") Is Nothing Then
                    Bmlinks.EnablePrintSsl = isNullStr(doc.SelectSingleNode("//BmlinksSetting/EnablePrintSsl/text()"))
                End If
                If Not doc.SelectSingleNode("//BmlinksSetting/SoapPortNo/text()") Is Nothing Then
                    Bmlinks.SoapPortNo = isNullStr(doc.SelectSingleNode("//BmlinksSetting/SoapPortNo/text()"))
                End If
                If Not doc.SelectSingleNode("//BmlinksSetting/TiffPortNo/text()") Is Nothing Then
                    Bmlinks.TiffPortNo = isNullStr(doc.SelectSingleNode("//BmlinksSetting/TiffPortNo/text()"))
                End If
                If Not doc.SelectSingleNode("//BmlinksSetting/SoapSslPortNo/text()") Is Nothing Then
                    Bmlinks.SoapSslPortNo = isNullStr(doc.SelectSingleNode("//BmlinksSetting/SoapSslPortNo/text()"))
                End If
                If Not doc.SelectSingleNode("//BmlinksSetting/TiffSslPortNo/text()") Is Nothing Then
                    Bmlinks.TiffSslPortNo = isNullStr(doc.SelectSingleNode("//BmlinksSetting/TiffSslPortNo/text()"))
                End If
                If Not doc.SelectSingleNode("//BmlinksSetting/ClientRequestTimeOut/text()") Is Nothing Then
                    Bmlinks.ClientRequestTimeOut = isNullStr(doc.SelectSingleNode("//BmlinksSetting/ClientRequestTimeOut/text()"))
                End If
                If Not doc.SelectSingleNode("//BmlinksSetting/ClientResponseTimeOut/text()") Is Nothing Then
                    Bmlinks.ClientResponseTimeOut = isNullStr(doc.SelectSingleNode("//BmlinksSetting/ClientResponseTimeOut/text()"))
                End If
                If Not doc.SelectSingleNode("//BmlinksSetting/AdvertiseCacheMaxAge/text()") Is Nothing Then
                    Bmlinks.AdvertiseCacheMaxAge = isNullStr(doc.SelectSingleNode("//BmlinksSetting/AdvertiseCacheMaxAge/text()"))
                End If
                If Not doc.SelectSingleNode("//BmlinksSetting/PrintServiceName/text()") Is Nothing Then
                    Bmlinks.PrintServiceName = isNullStr(doc.SelectSingleNode("//BmlinksSetting/PrintServiceName/text()"))
                End If
                If Not doc.SelectSingleNode("//BmlinksSetting/FriendlyName/text()") Is Nothing Then
                    Bmlinks.FriendlyName = isNullStr(doc.SelectSingleNode("//BmlinksSetting/FriendlyName/text()"))
                End If
                If Not doc.SelectSingleNode("//BmlinksSetting/EnableNotification/text()") Is Nothing Then
                    Bmlinks.EnableNotification = isNullStr(doc.SelectSingleNode("//BmlinksSetting/EnableNotification/text()"))
                End If

                ' SetupInfo is searched across the whole document, not only under BmlinksSetting.
                ' Its absence is not an error: the six location fields are simply left as they
                ' were and True is still returned.
                xcn = doc.SelectSingleNode("//SetupInfo")
                If xcn IsNot Nothing Then
                    If Not doc.SelectSingleNode("//SetupInfo/Country/text()") Is Nothing Then
                        Bmlinks.SetupInfo.Country = isNullStr(doc.SelectSingleNode("//SetupInfo/Country/text()"))
                    End If
                    If Not doc.SelectSingleNode("//SetupInfo/Organization/text()") Is Nothing Then
                        Bmlinks.SetupInfo.Organization = isNullStr(doc.SelectSingleNode("//SetupInfo/Organization/text()"))
                    End If
                    If Not doc.SelectSingleNode("//SetupInfo/Branch/text()") Is Nothing Then
                        Bmlinks.SetupInfo.Branch = isNullStr(doc.SelectSingleNode("//SetupInfo/Branch/text()"))
                    End If
                    If Not doc.SelectSingleNode("//SetupInfo/Building/text()") Is Nothing Then
                        Bmlinks.SetupInfo.Building = isNullStr(doc.SelectSingleNode("//SetupInfo/Building/text()"))
                    End If
                    If Not doc.SelectSingleNode("//SetupInfo/Floor/text()") Is Nothing Then
                        Bmlinks.SetupInfo.Floor = isNullStr(doc.SelectSingleNode("//SetupInfo/Floor/text()"))
                    End If
                    If Not doc.SelectSingleNode("//SetupInfo/Block/text()") Is Nothing Then
                        Bmlinks.SetupInfo.Block = isNullStr(doc.SelectSingleNode("//SetupInfo/Block/text()"))
                    End If
                End If
                Return True
            End If
        Catch ex As Exception
            xcn = Nothing
            Return False
        End Try
    End Function
#End Region
#Region "SSDP"
    ''' <summary>
    ''' Copies EnableSsdp and MulticastTtlValue under the same rules as the other setters: the
    ''' section is required, each value is optional, and missing or empty text keeps the previous
    ''' value.
    ''' </summary>
    Public Shared Function SetSsdpSetting(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef Ssdp As AdminSetting.Network.CSsdpSetting) As Boolean
        Dim xmnsm As XmlNamespaceManager
        Dim doc As New Xml.XmlDocument()

        doc.LoadXml(xmlMessage)
        xmnsm = New XmlNamespaceManager(doc.NameTable)
        xmnsm.AddNamespace("m", MessageNamespace)

        Dim xcn As XmlNode
        Try
            xcn = doc.SelectSingleNode("//SsdpSetting")
            If xcn Is Nothing Then
                Return False
            Else
                If Not doc.SelectSingleNode("//SsdpSetting/EnableSsdp/text()") Is Nothing Then
                    Ssdp.EnableSsdp = isNullStr(doc.SelectSingleNode("//SsdpSetting/EnableSsdp/text()"))
                End If
                If Not doc.SelectSingleNode("//SsdpSetting/MulticastTtlValue/text()") Is Nothing Then
                    Ssdp.MulticastTtlValue = isNullStr(doc.SelectSingleNode("//SsdpSetting/MulticastTtlValue/text()"))
                End If
                Return True
            End If
        Catch ex As Exception
            xcn = Nothing
            Return False
        End Try
    End Function
#End Region
#End Region

#End Region

#Region "PackageData"

    ''' <summary>
    ''' Builds the Box fragment by hand instead of through the serializer. The element names and
    ''' nesting match the paths that SetBoxPermanentSetting reads, and each value passes through
    ''' ToSafeHtml before it is placed between its tags.
    ''' </summary>
    Public Shared Function GetPermanentSettingBoxMessage(ByVal Box As AdminSetting.Permanent.CBox, ByVal MessageNamespace As String) As String
        Dim messages As New StringBuilder

        ' For values 1, 0 and 1 that ToSafeHtml leaves as they are, the result is the single
        ' string
        ' <Box><UsbList><ScanToUsb>1</ScanToUsb><UsbPrint>0</UsbPrint><UsbToBox>1</UsbToBox></UsbList></Box>.
        messages.Append("<Box><UsbList>")
        messages.Append(String.Format("<ScanToUsb>{0}</ScanToUsb>", ToSafeHtml(Box.UsbList.ScanToUsb)))
        messages.Append(String.Format("<UsbPrint>{0}</UsbPrint>", ToSafeHtml(Box.UsbList.UsbPrint)))
        messages.Append(String.Format("<UsbToBox>{0}</UsbToBox>", ToSafeHtml(Box.UsbList.UsbToBox)))
        messages.Append("</UsbList></Box>")

        Return messages.ToString
    End Function

#Region "Book"
#Region "Abbr"
    ''' <summary>
    ''' Writes a package file of the CAbbr entries whose EditFlag is Deleted and records which
    ''' AbbrNo each data line carries. Any exception returns False and may leave a partly written
    ''' file. The table is replaced only after both headers are constructed, so a failure before
    ''' that leaves the caller's table as it was.
    ''' </summary>
    Public Shared Function MakeAbbrPackageDataForDelete(ByVal OapMajor As String, ByVal OapMinor As String, ByVal productName As String, ByVal fileName As String, ByVal oAbbrCollection As Address.CAbbrCollection, ByRef htIDTable As Hashtable) As Boolean
        Dim sw As System.IO.StreamWriter = Nothing
        Dim currentNo As Integer = 0

        Try
            Dim fileHeader As New PackageData.FileHeader(OapMajor, OapMinor, productName)
            Dim dataHeader As New PackageData.DataHeader(PackageData.CCommon.DataTypeEnum.Abbr)

            ' A fresh table is assigned to the ByRef argument, which discards whatever the caller
            ' passed in.
            htIDTable = New Hashtable()

            ' Append is False, so an existing file at fileName is overwritten, not extended.
            sw = New System.IO.StreamWriter(fileName, False)
            ' The line order is file header, data header built from the Abbr type, column header,
            ' records and then @End.
            sw.WriteLine(fileHeader.GetLine)
            sw.WriteLine(dataHeader.GetLine)
            sw.WriteLine(Address.CAbbr.GetPackageHeader)

            ' For entries with AbbrNo 5 (Deleted), 7 (not deleted) and 9 (Deleted), two records
            ' are written and htIDTable becomes {1: 5, 2: 9}. Keys start at 1 and count only
            ' written records, so key n is the n-th line after the column header. With no Deleted
            ' entries, the file holds only headers and @End, the table is empty and True is
            ' returned.
            For Each oAbbr As Address.CAbbr In oAbbrCollection
                If oAbbr.EditFlag = Common.CEnumDefine.EEditFlag.Deleted Then
                    sw.WriteLine(normalizedForPackageData(oAbbr.GetPackageDataRecord))
                    currentNo += 1
                    htIDTable(currentNo) = oAbbr.AbbrNo
                End If
            Next

            ' @End is written only when the loop finishes without throwing, so a file that lacks
            ' it was cut short by an exception.
            sw.WriteLine("@End")
            Return True
        Catch ex As Exception
            Return False
        Finally
            ' Close runs whether or not writing failed, and any error from Close itself is
            ' swallowed so that it cannot replace the function's result.
            If sw IsNot Nothing Then
                Try
                    sw.Close()
                Catch ignore As Exception
                End Try
                sw = Nothing
            End If
        End Try

    End Function
#End Region
#Region "GroupAbbr"
    ''' <summary>
    ''' Same file layout and numbering as MakeAbbrPackageDataForDelete, using the GroupAbbr data
    ''' type, the CGroupAbbr column header and GroupAbbrNo as the table value.
    ''' </summary>
    Public Shared Function MakeGroupAbbrPackageDataForDelete(ByVal OapMajor As String, ByVal OapMinor As String, ByVal inProductName As String, ByVal fileName As String, ByVal oGroupAbbrCollection As Address.CGroupAbbrCollection, ByRef htIDTable As Hashtable) As Boolean
        Dim sw As System.IO.StreamWriter = Nothing
        Dim currentNo As Integer = 0

        Try
            Dim fileHeader As New PackageData.FileHeader(OapMajor, OapMinor, inProductName)
            Dim dataHeader As New PackageData.DataHeader(PackageData.CCommon.DataTypeEnum.GroupAbbr)

            htIDTable = New Hashtable()

            sw = New System.IO.StreamWriter(fileName, False)
            sw.WriteLine(fileHeader.GetLine)
            sw.WriteLine(dataHeader.GetLine)
            sw.WriteLine(Address.CGroupAbbr.GetPackageHeader)

            ' Only entries flagged Deleted are written; the others are skipped without using up a
            ' record number.
            For Each oGroupAbbr As Address.CGroupAbbr In oGroupAbbrCollection
                If oGroupAbbr.EditFlag = Common.CEnumDefine.EEditFlag.Deleted Then
                    sw.WriteLine(normalizedForPackageData(oGroupAbbr.GetPackageDataRecord))
                    currentNo += 1
                    htIDTable(currentNo) = oGroupAbbr.GroupAbbrNo
                End If
            Next

            sw.WriteLine("@End")
            Return True
        Catch ex As Exception
            Return False
        Finally
            If sw IsNot Nothing Then
                Try
                    sw.Close()
                Catch ignore As Exception
                End Try
                sw = Nothing
            End If
        End Try

    End Function
#End Region
#Region "Program"
    ''' <summary>
    ''' Same pattern for program keys: the ProgramKey data type, the CProgramKey column header and
    ''' KeyNo as the table value.
    ''' </summary>
    Public Shared Function MakeProgramPackageDataForDelete(ByVal OapMajor As String, ByVal OapMinor As String, ByVal inProductName As String, ByVal fileName As String, ByVal oProgramKeyCollection As Address.CProgramKeyCollection, ByRef htIDTable As Hashtable) As Boolean
        Dim sw As System.IO.StreamWriter = Nothing
        Dim currentNo As Integer = 0

        Try
            Dim fileHeader As New PackageData.FileHeader(OapMajor, OapMinor, inProductName)
            Dim dataHeader As New PackageData.DataHeader(PackageData.CCommon.DataTypeEnum.ProgramKey)

            htIDTable = New Hashtable()

            sw = New System.IO.StreamWriter(fileName, False)
            sw.WriteLine(fileHeader.GetLine)
            sw.WriteLine(dataHeader.GetLine)
            sw.WriteLine(Address.CProgramKey.GetPackageHeader)

            For Each oProgramKey As Address.CProgramKey In oProgramKeyCollection
                If oProgramKey.EditFlag = Common.CEnumDefine.EEditFlag.Deleted Then
                    sw.WriteLine(normalizedForPackageData(oProgramKey.GetPackageDataRecord))
                    currentNo += 1
                    htIDTable(currentNo) = oProgramKey.KeyNo
                End If
            Next

            sw.WriteLine("@End")
            Return True
        Catch ex As Exception
            Return False
        Finally
            If sw IsNot Nothing Then
                Try
                    sw.Close()
                Catch ignore As Exception
                End Try
                sw = Nothing
            End If
        End Try

    End Function
#End Region
#Region "SMime"
#Region "Abbr"
    ''アドレス帳のアドレスで作成している宛先のS/MIME情報をファイル出力する用
    ''アドレス帳一覧のみを複写する用
    Public Shared Function MakeAbbrSmimePackageDataForDelete(ByVal OapMajor As String, ByVal OapMinor As String, ByVal inProductName As String, ByVal fileName As String, ByVal SMimeList As Address.Parameter.CSMimeSettingList, ByVal oAbbrCollection As Address.CAbbrCollection, ByRef htIDTable As Hashtable) As Boolean
        Dim sw As System.IO.StreamWriter = Nothing
        Dim currentNo As Integer = 0

        Try
            Dim fileHeader As New PackageData.FileHeader(OapMajor, OapMinor, inProductName)
            ' The data header uses the AbbrSmime type and the column header comes from
            ' GetSmimePackageHeader, so this file uses the S/MIME record layout rather than the
            ' plain one.
            Dim dataHeader As New PackageData.DataHeader(PackageData.CCommon.DataTypeEnum.AbbrSmime)

            htIDTable = New Hashtable()

            sw = New System.IO.StreamWriter(fileName, False)
            sw.WriteLine(fileHeader.GetLine)
            sw.WriteLine(dataHeader.GetLine)
            sw.WriteLine(Address.CAbbr.GetSmimePackageHeader)

            Dim oAbbr As Address.CAbbr
            Dim beforeKey As String = ""
            Dim beforeKeyNo As Integer = 0
            ' Walks SMimeList rather than the collection, so the output order and count follow the
            ' list. Each entry's S/MIME record is written whatever its EditFlag. Two list entries
            ' naming the same AddressNo produce two records and two table keys holding the same
            ' AbbrNo.
            For i As Integer = 0 To SMimeList.Count - 1
                ' The match is case-sensitive, so only an AddressType of exactly Abbr qualifies.
                If SMimeList(i).AddressType = "Abbr" Then
                    oAbbr = oAbbrCollection.ItemByAbbrNo(SMimeList(i).AddressNo)
                    ' VB reads this as (oAbbr Is Nothing) = False, so the record is written only
                    ' when the lookup found an entry; an unknown AddressNo is skipped and takes no
                    ' record number.
                    If oAbbr Is Nothing = False Then
                        sw.WriteLine(normalizedForPackageData(oAbbr.GetSmimePackageDataRecord))
                        currentNo += 1
                        htIDTable(currentNo) = oAbbr.AbbrNo
                    End If
                End If
            Next

            sw.WriteLine("@End")
            Return True
        Catch ex As Exception
            Return False
        Finally
            If sw IsNot Nothing Then
                Try
                    sw.Close()
                Catch ignore As Exception
                End Try
                sw = Nothing
            End If
        End Try

    End Function
#End Region
#Region "Program"
    ''' <summary>
    ''' Counterpart of the Abbr S/MIME writer for program keys. Its data header also uses the
    ''' AbbrSmime type, while the column header and records come from CProgramKey.
    ''' </summary>
    Public Shared Function MakeProgramKeySmimePackageDataForDelete(ByVal OapMajor As String, ByVal OapMinor As String, ByVal inProductName As String, ByVal fileName As String, ByVal SMimeList As Address.Parameter.CSMimeSettingList, ByVal oProgramKeyCollection As Address.CProgramKeyCollection, ByRef htIDTable As Hashtable) As Boolean
        Dim sw As System.IO.StreamWriter = Nothing
        Dim currentNo As Integer = 0

        Try
            Dim fileHeader As New PackageData.FileHeader(OapMajor, OapMinor, inProductName)
            Dim dataHeader As New PackageData.DataHeader(PackageData.CCommon.DataTypeEnum.AbbrSmime)

            htIDTable = New Hashtable()

            sw = New System.IO.StreamWriter(fileName, False)
            sw.WriteLine(fileHeader.GetLine)
            sw.WriteLine(dataHeader.GetLine)
            sw.WriteLine(Address.CProgramKey.GetSmimePackageHeader)

            Dim oProgramKey As Address.CProgramKey
            Dim beforeKey As String = ""
            Dim beforeKeyNo As Integer = 0
            For i As Integer = 0 To SMimeList.Count - 1
                ' The match is case-insensitive because AddressType is upper-cased before the
                ' compare, so ProgramKey, programkey and PROGRAMKEY all match, whereas the Abbr
                ' version compares exactly. A Nothing AddressType throws here, and the function
                ' then returns False.
                If SMimeList(i).AddressType.ToUpper.Equals("PROGRAMKEY".ToUpper) Then
                    ' Lookup is by KeyNo; a number with no matching key returns Nothing and is
                    ' skipped without consuming a record number.
                    oProgramKey = oProgramKeyCollection.ItemByKeyNo(SMimeList(i).AddressNo)
                    If oProgramKey Is Nothing = False Then
                        sw.WriteLine(normalizedForPackageData(oProgramKey.GetSmimePackageDataRecord))
                        currentNo += 1
                        htIDTable(currentNo) = oProgramKey.KeyNo
                    End If
                End If
            Next

            sw.WriteLine("@End")
            Return True
        Catch ex As Exception
            Return False
        Finally
            If sw IsNot Nothing Then
                Try
                    sw.Close()
                Catch ignore As Exception
                End Try
                sw = Nothing
            End If
        End Try

    End Function
#End Region


#End Region

#End Region

#End Region

End Class
End Namespace
