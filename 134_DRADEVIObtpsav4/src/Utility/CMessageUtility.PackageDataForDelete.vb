' Converts device admin settings between XML message text and data objects, and writes address
' book package files that list entries to delete or photos to send. The Set functions load a
' received message into an XmlDocument and search for each element anywhere in it. They copy only
' the values that are present into the caller's object, and return False when the root element is
' missing. The Get functions go the other way and build an XML fragment. The Make functions each
' write one package file in a fixed order: file header, data header, column header, one record per
' selected item, then an @End line. They also fill a table that maps each 1-based record number to
' the item's ID, so later results can be matched back to items.
Imports System.Xml
Imports System.Xml.XPath
Imports System.IO
Imports System.Text
Imports DRADEVIO.bt.psa.v4.DataObjectV74
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device

Namespace Utility
Partial Public Class CMessageUtility

#Region " メッセージ変換 "
    ''' ================================================================================
    ''' <summary>デバイスネットワーク(証明書検証)用のSerialized XML を取得する </summary>
    ''' <param name="target">   [In]オブジェクト</param>
    ''' <param name="MessageNamespace">   [In]名前空間</param>
    ''' <returns>Serialized XML(成功時)/ 空文字列(失敗時)
    ''' </returns>
    ''' <remarks></remarks>
    ''' Created    2012/03/23
    ''' -----------------------------------------------------------------------------
    Public Shared Function GetDeviceNetworkSetting_CertificateVerification(ByVal target As Device.AdminSetting.CDeviceNetworkSetting, _
                                                                           ByVal MessageNamespace As String) As String
        ' Any exception, including the NullReferenceException raised when target is Nothing,
        ' becomes a Nothing result instead of reaching the caller.
        Try
            ' Only the CertificateVerification member of the network setting is serialized, as
            ' type CCertificateVerification, into the given namespace.
            Return CXmlSerializeUtility.GetSerializedXml(target.CertificateVerification, GetType(Device.AdminSetting.Network.CCertificateVerification), MessageNamespace)
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    ''' <summary>BOX SETTING、個人認証情報(デバイス)の受信Messageを、Object内の項目を設定する関数</summary>
    ''' <param name="xmlMessage">SOAP受信Message</param>
    ''' <param name="MessageNamespace">名前空間</param>
    ''' <param name="Box">Object</param>
    ''' <returns>True(Success) / False(Fail)</returns>
    ''' <remarks></remarks>
    ''' <hitory>
    ''' 2012/04/16   新規作成
    ''' </hitory>
    Public Overloads Shared Function SetBoxPermanentSetting(ByVal xmlMessage As String _
                                                            , ByVal MessageNamespace As String _
                                                            , ByRef Box As Device.AdminSetting.Permanent.CBox) As Boolean
        ' LoadXml runs before the Try, so a malformed message throws to the caller instead of
        ' giving False.
        Dim doc = New XmlDocument
        doc.LoadXml(xmlMessage)
        Dim ns = New XmlNamespaceManager(doc.NameTable)
        ' Unprefixed names in the paths below match only elements that are in no namespace; none
        ' of these paths use the m prefix registered here.
        ns.AddNamespace("m", MessageNamespace)
        Try
            ' The // search finds a Box element at any depth. Without one the object is left
            ' untouched and False is returned.
            If doc.SelectSingleNode("//Box") Is Nothing Then
                Return False
            End If
            ' Each field is overwritten only when its element exists, so settings missing from the
            ' message keep their previous values. The test is on the element, not on its text, so
            ' an empty ScanToUsb element passes a Nothing node to isNullStr.
            If doc.SelectSingleNode("//UsbList/ScanToUsb") IsNot Nothing Then
                Box.UsbList.ScanToUsb = isNullStr(doc.SelectSingleNode("//UsbList/ScanToUsb/text()", ns))
            End If
            If doc.SelectSingleNode("//UsbList/UsbPrint") IsNot Nothing Then
                Box.UsbList.UsbPrint = isNullStr(doc.SelectSingleNode("//UsbList/UsbPrint/text()", ns))
            End If
            If doc.SelectSingleNode("//UsbList/UsbToBox") IsNot Nothing Then
                Box.UsbList.UsbToBox = isNullStr(doc.SelectSingleNode("//UsbList/UsbToBox/text()", ns))
            End If
            ' If any step throws, the Catch has no Return, so the function ends with the Boolean
            ' default, False.
            Return True
        Catch ex As System.Exception
        End Try
      End Function

	''' <summary>システム接続設定(デバイス)の受信Messageを、Object内の項目を設定する関数</summary>
    ''' <param name="xmlMessage">SOAP受信Message</param>
    ''' <param name="Box">Object</param>
    ''' <returns>True(Success) / False(Fail)</returns>
    ''' <remarks></remarks>
    ''' <hitory>
    ''' 2012/04/17   新規作成
    ''' </hitory>
    Public Overloads Shared Function SetSystemConnectionSetting(ByVal xmlMessage As String _
                                                            , ByVal MessageNamespace As String _
                                                            , ByRef SystemConnection As Device.AdminSetting.DetailInfo.CSystemConnection) As Boolean
        ' As in the Box parser, a parse error in LoadXml reaches the caller because it sits
        ' outside the Try.
        Dim doc = New XmlDocument
        doc.LoadXml(xmlMessage)
        Dim ns = New XmlNamespaceManager(doc.NameTable)
        ns.AddNamespace("m", MessageNamespace)
        Try
            ' Without a SystemConnection element nothing is changed and False is returned.
            If doc.SelectSingleNode("//SystemConnection") Is Nothing Then
                Return False
            End If
            ' Here the test is on the text node, so an empty element leaves the field unchanged;
            ' the Box parser tests the element itself instead. These paths are evaluated without
            ' the namespace manager.
            If doc.SelectSingleNode("//SystemConnection/PrefixSuffix/text()") IsNot Nothing Then
                SystemConnection.PrefixSuffix = isNullStr(doc.SelectSingleNode("//SystemConnection/PrefixSuffix/text()"))
            End If
            If doc.SelectSingleNode("//SystemConnection/MobilePrint/text()") IsNot Nothing Then
                SystemConnection.MobilePrint = isNullStr(doc.SelectSingleNode("//SystemConnection/MobilePrint/text()"))
            End If
            Return True
        Catch ex As Exception
            ' Errors after loading are reported as False. Fields assigned before the error keep
            ' their new values.
            Return False
        End Try
    End Function

	''' <summary>Bmlinks設定(デバイス)の受信Messageを、Object内の項目を設定する関数</summary>
    ''' <param name="xmlMessage">SOAP受信Message</param>
    ''' <returns>True(Success) / False(Fail)</returns>
    ''' <remarks></remarks>
    ''' <hitory>
    ''' 2014/05/09   新規作成
    ''' </hitory>
	Public Overloads Shared Function SetBmlinksSetting(ByVal xmlMessage As String, _
                                                        ByVal MessageNamespace As String, _
                                                        ByRef Bmlinks As DataObjectV74.Device.AdminSetting.Network.CBmlinksSetting) As Boolean
        Dim doc = New XmlDocument
        doc.LoadXml(xmlMessage)
        Dim ns = New XmlNamespaceManager(doc.NameTable)
        ns.AddNamespace("m", MessageNamespace)
        Try
            ' A message with no BmlinksSetting element changes nothing and yields False.
            If doc.SelectSingleNode("//BmlinksSetting") Is Nothing Then
                Return False
            End If
            ' All twelve BmlinksSetting fields follow the same rule: a field is set only when its
            ' element has a text node, and otherwise keeps its current value.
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
            ' SetupInfo is searched from the document root, not under BmlinksSetting, so the first
            ' SetupInfo anywhere in the message supplies the location fields. If there is none,
            ' those fields stay as they were and the call still returns True.
            If doc.SelectSingleNode("//SetupInfo") IsNot Nothing Then
                If doc.SelectSingleNode("//SetupInfo/Country/text()") IsNot Nothing Then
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
            Return True
        Catch ex As System.Exception
            ' Any exception raised after the document loaded becomes False, and fields assigned
            ' before it stay changed.
            Return False
        End Try
    End Function

    ''' <summary>SsdpSetting設定(デバイス)の受信Messageを、Object内の項目を設定する関数</summary>
    ''' <param name="xmlMessage">SOAP受信Message</param>
    ''' <returns>True(Success) / False(Fail)</returns>
    ''' <remarks></remarks>
    ''' <hitory>
    ''' 2014/05/09   新規作成
    ''' </hitory>
    Public Overloads Shared Function SetSsdpSetting(ByVal xmlMessage As String, _
                                                        ByVal MessageNamespace As String, _
                                                        ByRef Ssdp As DataObjectV74.Device.AdminSetting.Network.CSsdpSetting) As Boolean
        Dim doc = New XmlDocument
        doc.LoadXml(xmlMessage)
        Dim ns = New XmlNamespaceManager(doc.NameTable)
        ns.AddNamespace("m", MessageNamespace)
        Try
            ' Without an SsdpSetting element the object is untouched and False is returned.
            If doc.SelectSingleNode("//SsdpSetting") Is Nothing Then
                Return False
            End If
            ' EnableSsdp and MulticastTtlValue are copied independently, each only when its
            ' element carries text, so a message holding just one of them updates just that field.
            If doc.SelectSingleNode("//SsdpSetting/EnableSsdp/text()") IsNot Nothing Then
                Ssdp.EnableSsdp = isNullStr(doc.SelectSingleNode("//SsdpSetting/EnableSsdp/text()"))
            End If
            If doc.SelectSingleNode("//SsdpSetting/MulticastTtlValue/text()") IsNot Nothing Then
                Ssdp.MulticastTtlValue = isNullStr(doc.SelectSingleNode("//SsdpSetting/MulticastTtlValue/text()"))
            End If
            Return True
        Catch ex As System.Exception
            Return False
        End Try
    End Function

#End Region

#Region " 送信用XML生成 "
    ''' ==========================================================================
    ''' <summary>BOX SETTING(Device)情報から、Message文字列を作成</summary>
    ''' <returns>Message文字列</returns>
    ''' <remarks></remarks>
    ''' <hitory>
    ''' 2012/04/18 新規作成
    ''' </hitory>
    Public Overloads Shared Function GetPermanentSettingBoxMessage(ByVal Box As Device.AdminSetting.Permanent.CBox, _
                                                                   ByVal MessageNamespace As String, _
                                                                   ByVal Device As CDevice) As String
        ' The fragment is built as text rather than serialized, so which elements appear, and in
        ' what order, depends on the device checks below.
        Dim returnMessage As New StringBuilder()
        returnMessage.Append("<Box><UsbList>")
        ' The checks run in order. A device for which IsSparrow_MFP_Device is True gets only
        ' UsbToBox. Otherwise, one for which IsSparrow_1_2_SFP_Device is True gets only UsbPrint.
        ' Any other device gets all three elements, in the order ScanToUsb, UsbPrint, UsbToBox.
        ' Because the MFP test comes first, a device passing both tests is handled as MFP.
        If Device.IsSparrow_MFP_Device() Then
            ' Each value goes through ToSafeHtml before it is placed inside the element text.
            returnMessage.Append(String.Format("<UsbToBox>{0}</UsbToBox>", ToSafeHtml(Box.UsbList.UsbToBox)))
        ElseIf Device.IsSparrow_1_2_SFP_Device() Then
            returnMessage.Append(String.Format("<UsbPrint>{0}</UsbPrint>", ToSafeHtml(Box.UsbList.UsbPrint)))
        Else
            returnMessage.Append(String.Format("<ScanToUsb>{0}</ScanToUsb>", ToSafeHtml(Box.UsbList.ScanToUsb)))
            returnMessage.Append(String.Format("<UsbPrint>{0}</UsbPrint>", ToSafeHtml(Box.UsbList.UsbPrint)))
            returnMessage.Append(String.Format("<UsbToBox>{0}</UsbToBox>", ToSafeHtml(Box.UsbList.UsbToBox)))
        End If
        ' The closing tags are written after every branch, so the result is one Box element
        ' wrapping one UsbList.
        returnMessage.Append("</UsbList></Box>")
        Return returnMessage.ToString()
    End Function
#End Region

#Region " 本体側アドレス帳情報入力（ユーティリティ側アドレス帳情報出力）："
    ''' ==========================================================================
    ''' <summary>削除すべき「アドレス帳」の設定情報をパッケージデータに作成する関数</summary>
    ''' <returns>True(作成成功)/False(作成失敗)</returns>
    ''' <remarks></remarks>
    Public Shared Function MakeAbbrPackageDataForDelete(ByVal OapMajor As String, _
                                                        ByVal OapMinor As String, _
                                                        ByVal productName As String, _
                                                        ByVal fileName As String, _
                                                        ByVal oAbbrCollection As Device.Address.CAbbrCollection, _
                                                        ByRef htIDTable As Hashtable) As Boolean
        ' Declared outside the Try so that Finally can close whatever stream was opened, even when
        ' writing fails halfway.
        Dim sw As StreamWriter = Nothing
        Try
            Dim fh As New PackageData.FileHeader(OapMajor, OapMinor, productName)
            Dim dh As New PackageData.DataHeader(PackageData.CCommon.DataTypeEnum.[Abbr])
            Dim RecordCnt As Integer = 0
            ' A new table is assigned before the file opens. On a later failure it may already
            ' hold entries for the records written so far.
            htIDTable = New Hashtable
            ' Append is False, so an existing file at fileName is overwritten.
            sw = New StreamWriter(fileName, False)
            ' The three header lines must come before the records: the file header built from
            ' OapMajor, OapMinor and the product name, then the data header naming the Abbr type,
            ' then the column header from CAbbr.
            sw.WriteLine(fh.GetLine)
            sw.WriteLine(dh.GetLine)
            sw.WriteLine(Address.CAbbr.GetPackageHeader(False))

            For Each oData As Device.Address.CAbbr In oAbbrCollection
                ' Only entries flagged Deleted are written. Other entries are skipped and take no
                ' record number.
                If oData.EditFlag = CEnumDefine.EEditFlag.Deleted Then
                    ' The record is built with the same False argument given to the column header,
                    ' and passes through normalizedForPackageData before it is written.
                    sw.WriteLine(normalizedForPackageData(oData.GetPackageDataRecord(False)))
                    RecordCnt = RecordCnt + 1
                    ' The counter is incremented before use, so keys start at 1 and match each
                    ' record's position after the headers. For example, if only the third and
                    ' seventh entries are Deleted, the table maps 1 to the third entry's AbbrNo
                    ' and 2 to the seventh's.
                    htIDTable(RecordCnt) = oData.AbbrNo
                End If
            Next
            ' The @End line is written even when no entry qualified, which gives a file with
            ' headers only and an empty table.
            sw.WriteLine("@End")
            Return True
        Catch ex As Exception
            ' Any failure returns False and may leave a partly written file on disk; the stream is
            ' still closed in Finally.
            Return False
        Finally
            If sw IsNot Nothing Then
                Try
                    ' An error while closing, which also flushes buffered text, is swallowed, so
                    ' the result already chosen stands.
                    sw.Close()
                Catch ex As Exception
                End Try
                sw = Nothing
            End If
        End Try
    End Function

    ''' ==========================================================================
    ''' <summary>削除すべき「グループ」の設定情報をパッケージデータに作成する関数</summary>
    ''' <returns>True(作成成功)/False(作成失敗)</returns>
    ''' <remarks></remarks>
    Public Shared Function MakeGroupAbbrPackageDataForDelete(ByVal OapMajor As String, _
                                                            ByVal OapMinor As String, _
                                                            ByVal inProductName As String, _
                                                            ByVal fileName As String, _
                                                            ByVal oGroupAbbrCollection As Device.Address.CGroupAbbrCollection, _
                                                            ByRef htIDTable As Hashtable) As Boolean
        Dim sw As StreamWriter = Nothing

        Try
            Dim fh As New PackageData.FileHeader(OapMajor, OapMinor, inProductName)
            ' Same layout as the address book deletion file, except that the data header names
            ' GroupAbbr and the column header comes from CGroupAbbr.
            Dim dh As New PackageData.DataHeader(PackageData.CCommon.DataTypeEnum.[GroupAbbr])
            Dim RecordCnt As Integer = 0
            htIDTable = New Hashtable
            sw = New StreamWriter(fileName, False)
            sw.WriteLine(fh.GetLine)
            sw.WriteLine(dh.GetLine)
            sw.WriteLine(Address.CGroupAbbr.GetPackageHeader(False))

            For Each oData As Device.Address.CGroupAbbr In oGroupAbbrCollection
                ' Only Deleted groups are written, and the table maps each 1-based record number
                ' to the group's GroupAbbrNo.
                If oData.EditFlag = CEnumDefine.EEditFlag.Deleted Then
                    sw.WriteLine(normalizedForPackageData(oData.GetPackageDataRecord(False)))
                    RecordCnt = RecordCnt + 1
                    htIDTable(RecordCnt) = oData.GroupAbbrNo
                End If
            Next
            ' @End follows the last record even when no group was written.
            sw.WriteLine("@End")
            Return True
        Catch ex As Exception
            Return False
        Finally
            If sw IsNot Nothing Then
                Try
                    sw.Close()
                Catch ex As Exception
                End Try
                sw = Nothing
            End If
        End Try
    End Function

    ''' ==========================================================================
    ''' <summary>削除すべき「プログラムキー」の設定情報をパッケージデータに作成する関数</summary>
    ''' <returns>True(作成成功)/False(作成失敗)</returns>
    ''' <remarks></remarks>

    Public Shared Function MakeProgramPackageDataForDelete(ByVal OapMajor As String, _
                                                            ByVal OapMinor As String, _
                                                            ByVal inProductName As String, _
                                                            ByVal fileName As String, _
                                                            ByVal oProgramKeyCollection As Device.Address.CProgramKeyCollection, _
                                                            ByRef htIDTable As Hashtable) As Boolean
        Dim sw As StreamWriter = Nothing

        Try
            Dim fh As New PackageData.FileHeader(OapMajor, OapMinor, inProductName)
            ' Uses the ProgramKey data type and column header; otherwise the file is laid out like
            ' the address book deletion file.
            Dim dh As New PackageData.DataHeader(PackageData.CCommon.DataTypeEnum.[ProgramKey])
            Dim RecordCnt As Integer = 0
            htIDTable = New Hashtable
            sw = New StreamWriter(fileName, False)
            sw.WriteLine(fh.GetLine)
            sw.WriteLine(dh.GetLine)
            sw.WriteLine(Address.CProgramKey.GetPackageHeader(False))

            For Each oData As Device.Address.CProgramKey In oProgramKeyCollection
                If oData.EditFlag = CEnumDefine.EEditFlag.Deleted Then
                    sw.WriteLine(normalizedForPackageData(oData.GetPackageDataRecord(False)))
                    RecordCnt = RecordCnt + 1
                    ' Record numbers map to KeyNo, so results reported by record position can be
                    ' traced back to program keys.
                    htIDTable(RecordCnt) = oData.KeyNo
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
                Catch ex As Exception
                End Try
                sw = Nothing
            End If
        End Try
    End Function

    ''' ==========================================================================
    ''' <summary>削除すべき「アドレス帳」のSMIME情報をパッケージデータに作成する関数</summary>
    ''' <returns>True(作成成功)/False(作成失敗)</returns>
    ''' <remarks></remarks>
    ''' 2010/08/02
    Public Shared Function MakeAbbrSmimePackageDataForDelete(ByVal OapMajor As String, _
                                                             ByVal OapMinor As String, _
                                                             ByVal inProductName As String, _
                                                             ByVal fileName As String, _
                                                             ByVal SMimeList As Device.Address.Parameter.CSMimeSettingList, _
                                                             ByVal oAbbrCollection As Device.Address.CAbbrCollection, _
                                                             ByRef htIDTable As Hashtable) As Boolean
        Dim sw As StreamWriter = Nothing
        ' Holds the address book entry found for the current S/MIME setting, reassigned on each
        ' pass.
        Dim oAbbr As Device.Address.CAbbr

        Try
            Dim fh As New PackageData.FileHeader(OapMajor, OapMinor, inProductName)
            Dim dh As New PackageData.DataHeader(PackageData.CCommon.DataTypeEnum.[AbbrSmime])
            Dim RecordCnt As Integer = 0
            htIDTable = New Hashtable
            sw = New StreamWriter(fileName, False)
            sw.WriteLine(fh.GetLine)
            sw.WriteLine(dh.GetLine)
            ' The column header comes from the S/MIME variant on CAbbr, matching the S/MIME
            ' records written below.
            sw.WriteLine(Device.Address.CAbbr.GetSmimePackageHeader(False))

            ' The loop walks the S/MIME list, not the address book, so records follow the list's
            ' order. An address number listed twice yields two records under two keys.
            For i As Integer = 0 To SMimeList.Count - 1
                ' Settings whose AddressType is Nothing are skipped before comparing. The match
                ' against Abbr uses plain string equality rather than the upper-case comparison
                ' used for program keys.
                If Not SMimeList(i).AddressType Is Nothing AndAlso SMimeList(i).AddressType = "Abbr" Then
                    oAbbr = oAbbrCollection.ItemByAbbrNo(SMimeList(i).AddressNo)
                    ' A setting whose AddressNo has no matching entry in the collection is
                    ' skipped, with no record and no table entry.
                    If oAbbr IsNot Nothing Then
                        ' Every matched entry is written whatever its EditFlag, so the contents of
                        ' the S/MIME list alone decide what goes into the file.
                        sw.WriteLine(normalizedForPackageData(oAbbr.GetSmimePackageDataRecord(False)))
                        RecordCnt = RecordCnt + 1
                        htIDTable(RecordCnt) = oAbbr.AbbrNo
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
                Catch ex As Exception
                End Try
                sw = Nothing
            End If
        End Try
    End Function

    ''' ==========================================================================
    ''' <summary>削除すべき「プログラムキー」のSMIME情報をパッケージデータに作成する関数</summary>
    ''' <returns>True(作成成功)/False(作成失敗)</returns>
    ''' <remarks></remarks>

    Public Shared Function MakeProgramKeySmimePackageDataForDelete(ByVal OapMajor As String, _
                                                                   ByVal OapMinor As String, _
                                                                   ByVal inProductName As String, _
                                                                   ByVal fileName As String, _
                                                                   ByVal SMimeList As Device.Address.Parameter.CSMimeSettingList, _
                                                                   ByVal oProgramKeyCollection As Device.Address.CProgramKeyCollection, _
                                                                   ByRef htIDTable As Hashtable) As Boolean
        Dim sw As StreamWriter = Nothing
        ' Holds the program key found for the current S/MIME setting, reassigned on each pass.
        Dim oProgramKey As Device.Address.CProgramKey

        Try
            Dim fh As New PackageData.FileHeader(OapMajor, OapMinor, inProductName)
            Dim dh As New PackageData.DataHeader(PackageData.CCommon.DataTypeEnum.[AbbrSmime])
            Dim RecordCnt As Integer = 0
            htIDTable = New Hashtable
            sw = New StreamWriter(fileName, False)
            sw.WriteLine(fh.GetLine)
            sw.WriteLine(dh.GetLine)
            ' The column header comes from the S/MIME variant on CProgramKey, matching the records
            ' written below.
            sw.WriteLine(Device.Address.CProgramKey.GetSmimePackageHeader(False))

            For i As Integer = 0 To SMimeList.Count - 1
                ' The match ignores case. Entries whose AddressType is Nothing are skipped.
                If Not SMimeList(i).AddressType Is Nothing AndAlso SMimeList(i).AddressType.ToUpper.Equals("PROGRAMKEY".ToUpper) Then
                    ' The lookup is by KeyNo. Unmatched numbers are skipped without taking a
                    ' record number.
                    oProgramKey = oProgramKeyCollection.ItemByKeyNo(SMimeList(i).AddressNo)
                    If oProgramKey IsNot Nothing Then
                        sw.WriteLine(normalizedForPackageData(oProgramKey.GetSmimePackageDataRecord(False)))
                        RecordCnt = RecordCnt + 1
                        ' Keys are 1-based record positions, as in the other package writers.
                        htIDTable(RecordCnt) = oProgramKey.KeyNo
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
                Catch ex As Exception
                End Try
                sw = Nothing
            End If
        End Try
    End Function
    ''' ==========================================================================
    ''' <summary>アドレス帳の顔写真をパッケージデータに作成する関数</summary>
    ''' <returns>True(作成成功)/False(作成失敗)</returns>
    ''' <remarks></remarks>
    Public Shared Function MakeAbbrPhotoPackageData(ByVal OapMajor As String, _
                                              ByVal OapMinor As String, _
                                              ByVal inProductName As String, _
                                              ByVal fileName As String, _
                                              ByVal oAbbrCollection As Device.Address.CAbbrCollection, _
                                              ByRef htIDTable As Hashtable) As Boolean
        Dim sw As StreamWriter = Nothing
        ' Holds the current entry's photo text so it can be tested before the record is written.
        Dim photoDataStr As String

        Try
            Dim fh As New PackageData.FileHeader(OapMajor, OapMinor, inProductName)
            ' The data type is Photo. The photo column header is called without an argument,
            ' unlike the deletion headers.
            Dim dh As New PackageData.DataHeader(PackageData.CCommon.DataTypeEnum.[Photo])
            Dim RecordCnt As Integer = 0
            htIDTable = New Hashtable
            sw = New StreamWriter(fileName, False)
            sw.WriteLine(fh.GetLine)
            sw.WriteLine(dh.GetLine)
            sw.WriteLine(Device.Address.CAbbr.GetPhotoPackageHeader)

            ' Unlike the deletion writers, selection uses the photo's own edit flag under
            ' SendConfiguration.AddressInfo, not the entry's EditFlag.
            For Each oData As Device.Address.CAbbr In oAbbrCollection
                '編集属性が「1：登録」「0：内容の変更無し」の場合は顔写真情報とみなす。
                '2の場合、削除属性なので顔写真を送ってしまうとエラー
                If oData.SendConfiguration.AddressInfo.PhotoEditFlag = CEnumDefine.EEditFlag.Appended OrElse oData.SendConfiguration.AddressInfo.PhotoEditFlag = CEnumDefine.EEditFlag.Registered Then
                    photoDataStr = oData.SendConfiguration.AddressInfo.PhotoData
                    ' An entry whose photo is Nothing or empty is skipped even when its flag
                    ' qualifies, so only entries carrying photo data take a record number.
                    If photoDataStr IsNot Nothing AndAlso photoDataStr.Length > 0 Then
                        sw.WriteLine(normalizedForPackageData(oData.GetPhotoPackageDataRecord))
                        RecordCnt = RecordCnt + 1
                        ' For example, if two entries qualify by flag but only the second has
                        ' photo data, the table holds a single key, 1, mapped to the second
                        ' entry's AbbrNo.
                        htIDTable(RecordCnt) = oData.AbbrNo
                    End If
                End If
            Next
            ' @End is written even when no photo qualified, leaving only the headers and an empty
            ' table.
            sw.WriteLine("@End")
            Return True
        Catch ex As Exception
            Return False
        Finally
            ' Finally closes the stream on both the success and the failure path, and ignores
            ' errors from Close, as in the other writers.
            If sw IsNot Nothing Then
                Try
                    sw.Close()
                Catch ex As Exception
                End Try
                sw = Nothing
            End If
        End Try
    End Function
#End Region
End Class
End Namespace
