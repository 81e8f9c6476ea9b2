' Reads setting groups out of XML messages into caller-supplied data objects, builds a Box XML
' fragment, and writes package-data files of address-book, group, program-key, S/MIME, photo and
' track records. The three Set readers follow one pattern: load the message, find a container
' element anywhere in the document, copy each child's text into the matching property when it is
' present, and report success as a Boolean. Each Make writer opens the named file for overwrite
' and writes a file header line, a data header line and a column header. It then writes one record
' line per selected item and ends with an "@End" line. While writing, it fills htIDTable with
' 1-based record positions mapped to each written item's identifier, so the caller can relate a
' position in the file to the item it came from.
Imports System.Text
Imports System.Linq
Imports System.Xml
Imports System.IO
Imports System.Security.Cryptography
Imports DRADEVIO.bt.psa.v4.DataObjectV62

Namespace Utility

    Partial Public Class CMessageUtility

        ''' <summary>
        ''' SystemConnection設定をXMLメッセージから取得する
        ''' </summary>
        ''' <param name="xmlMessage">XMLメッセージ文字列</param>
        ''' <param name="MessageNamespace">ネームスペース文字列</param>
        ''' <param name="SystemConnection">取得したSystemConnection設定情報</param>
        ''' <returns>成否</returns>
        Public Shared Function SetSystemConnectionSetting(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef SystemConnection As DataObjectV62.Device.AdminSetting.DetailInfo.CSystemConnection) As Boolean

            ' XmlResolver is cleared before loading, so external resources referenced by the
            ' message are not resolved during LoadXml.
            Dim xmlDoc As New XmlDocument
            xmlDoc.XmlResolver = Nothing
            ' LoadXml sits outside the Try block, so a malformed, empty or Nothing message raises
            ' an exception to the caller instead of returning False.
            xmlDoc.LoadXml(xmlMessage)

            Dim nsMgr As New XmlNamespaceManager(xmlDoc.NameTable)
            nsMgr.AddNamespace("m", MessageNamespace)

            Dim oNode As System.Xml.XmlNode
            Try
                ' The paths carry no prefix, so they match only elements in no namespace. The
                ' leading // takes the first SystemConnection in document order, at any depth.
                oNode = xmlDoc.SelectSingleNode("//SystemConnection")
                If oNode Is Nothing Then
                    ' A message without a SystemConnection element leaves the object untouched and
                    ' reports False.
                    Return False
                Else
                    ' Selecting text() yields Nothing for a missing or empty element, so such a
                    ' child leaves the property's current value in place rather than clearing it.
                    ' Example:
                    ' <SystemConnection><PrefixSuffix>1</PrefixSuffix><MobilePrint/></SystemConnection>
                    ' sets PrefixSuffix from the text node "1", keeps MobilePrint as it was, and
                    ' returns True.
                    If xmlDoc.SelectSingleNode("//SystemConnection/PrefixSuffix/text()") IsNot Nothing Then
                        SystemConnection.PrefixSuffix = isNullStr(xmlDoc.SelectSingleNode("//SystemConnection/PrefixSuffix/text()"))
                    End If

                    If xmlDoc.SelectSingleNode("//SystemConnection/MobilePrint/text()") IsNot Nothing Then
                        SystemConnection.MobilePrint = isNullStr(xmlDoc.SelectSingleNode("//SystemConnection/MobilePrint/text()"))
                    End If

                    ' True means only that the container element was found; it does not tell the
                    ' caller which children were present.
                    Return True
                End If
            Catch ex As Exception
                oNode = Nothing
                ' Any exception during selection or assignment, such as a Nothing SystemConnection
                ' argument, ends in False. Properties assigned before the failure keep their new
                ' values.
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Bmlinks設定をXMLメッセージから取得する
        ''' </summary>
        ''' <param name="xmlMessage">XMLメッセージ文字列</param>
        ''' <param name="MessageNamespace">ネームスペース文字列</param>
        ''' <param name="Bmlinks">取得したBmlinks設定情報</param>
        ''' <returns>成否</returns>
        Public Shared Function SetBmlinksSetting(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef Bmlinks As DataObjectV62.Device.AdminSetting.Network.CBmlinksSetting) As Boolean

            Dim xmlDoc As New XmlDocument
            xmlDoc.XmlResolver = Nothing
            xmlDoc.LoadXml(xmlMessage)

            Dim nsMgr As New XmlNamespaceManager(xmlDoc.NameTable)
            nsMgr.AddNamespace("m", MessageNamespace)

            Dim oNode As System.Xml.XmlNode
            Try
                ' Same lookup rules as SetSystemConnectionSetting: the first BmlinksSetting
                ' element in no namespace, at any depth.
                oNode = xmlDoc.SelectSingleNode("//BmlinksSetting")
                If oNode Is Nothing Then
                    Return False
                Else
                    ' Each child is read on its own with the same presence check, so a partial
                    ' BmlinksSetting updates only the properties whose elements carry text. Port
                    ' and timeout values are stored as isNullStr returns them; this method applies
                    ' no range check.
                    If xmlDoc.SelectSingleNode("//BmlinksSetting/EnableBmlinks/text()") IsNot Nothing Then
                        Bmlinks.EnableBmlinks = isNullStr(xmlDoc.SelectSingleNode("//BmlinksSetting/EnableBmlinks/text()"))
                    End If

                    If xmlDoc.SelectSingleNode("//BmlinksSetting/EnablePrintSsl/text()") IsNot Nothing Then
                        Bmlinks.EnablePrintSsl = isNullStr(xmlDoc.SelectSingleNode("//BmlinksSetting/EnablePrintSsl/text()"))
                    End If

                    If xmlDoc.SelectSingleNode("//BmlinksSetting/SoapPortNo/text()") IsNot Nothing Then
                        Bmlinks.SoapPortNo = isNullStr(xmlDoc.SelectSingleNode("//BmlinksSetting/SoapPortNo/text()"))
                    End If

                    If xmlDoc.SelectSingleNode("//BmlinksSetting/TiffPortNo/text()") IsNot Nothing Then
                        Bmlinks.TiffPortNo = isNullStr(xmlDoc.SelectSingleNode("//BmlinksSetting/TiffPortNo/text()"))
                    End If

                    If xmlDoc.SelectSingleNode("//BmlinksSetting/SoapSslPortNo/text()") IsNot Nothing Then
                        Bmlinks.SoapSslPortNo = isNullStr(xmlDoc.SelectSingleNode("//BmlinksSetting/SoapSslPortNo/text()"))
                    End If

                    If xmlDoc.SelectSingleNode("//BmlinksSetting/TiffSslPortNo/text()") IsNot Nothing Then
                        Bmlinks.TiffSslPortNo = isNullStr(xmlDoc.SelectSingleNode("//BmlinksSetting/TiffSslPortNo/text()"))
                    End If

                    If xmlDoc.SelectSingleNode("//BmlinksSetting/ClientRequestTimeOut/text()") IsNot Nothing Then
                        Bmlinks.ClientRequestTimeOut = isNullStr(xmlDoc.SelectSingleNode("//BmlinksSetting/ClientRequestTimeOut/text()"))
                    End If

                    If xmlDoc.SelectSingleNode("//BmlinksSetting/ClientResponseTimeOut/text()") IsNot Nothing Then
                        Bmlinks.ClientResponseTimeOut = isNullStr(xmlDoc.SelectSingleNode("//BmlinksSetting/ClientResponseTimeOut/text()"))
                    End If

                    If xmlDoc.SelectSingleNode("//BmlinksSetting/AdvertiseCacheMaxAge/text()") IsNot Nothing Then
                        Bmlinks.AdvertiseCacheMaxAge = isNullStr(xmlDoc.SelectSingleNode("//BmlinksSetting/AdvertiseCacheMaxAge/text()"))
                    End If

                    If xmlDoc.SelectSingleNode("//BmlinksSetting/PrintServiceName/text()") IsNot Nothing Then
                        Bmlinks.PrintServiceName = isNullStr(xmlDoc.SelectSingleNode("//BmlinksSetting/PrintServiceName/text()"))
                    End If

                    If xmlDoc.SelectSingleNode("//BmlinksSetting/FriendlyName/text()") IsNot Nothing Then
                        Bmlinks.FriendlyName = isNullStr(xmlDoc.SelectSingleNode("//BmlinksSetting/FriendlyName/text()"))
                    End If

                    If xmlDoc.SelectSingleNode("//BmlinksSetting/EnableNotification/text()") IsNot Nothing Then
                        Bmlinks.EnableNotification = isNullStr(xmlDoc.SelectSingleNode("//BmlinksSetting/EnableNotification/text()"))
                    End If

                    ' SetupInfo is looked up anywhere in the document, not only under
                    ' BmlinksSetting. Its absence is not an error: the method still returns True
                    ' and leaves SetupInfo unchanged.
                    oNode = xmlDoc.SelectSingleNode("//SetupInfo")
                    If oNode IsNot Nothing Then
                        If xmlDoc.SelectSingleNode("//SetupInfo/Country/text()") IsNot Nothing Then
                            ' Bmlinks.SetupInfo must already hold an object. If it is Nothing,
                            ' this assignment throws and the method returns False, even though the
                            ' BmlinksSetting fields above were already written.
                            Bmlinks.SetupInfo.Country = isNullStr(xmlDoc.SelectSingleNode("//SetupInfo/Country/text()"))
                        End If

                        If xmlDoc.SelectSingleNode("//SetupInfo/Organization/text()") IsNot Nothing Then
                            Bmlinks.SetupInfo.Organization = isNullStr(xmlDoc.SelectSingleNode("//SetupInfo/Organization/text()"))
                        End If

                        If xmlDoc.SelectSingleNode("//SetupInfo/Branch/text()") IsNot Nothing Then
                            Bmlinks.SetupInfo.Branch = isNullStr(xmlDoc.SelectSingleNode("//SetupInfo/Branch/text()"))
                        End If

                        If xmlDoc.SelectSingleNode("//SetupInfo/Building/text()") IsNot Nothing Then
                            Bmlinks.SetupInfo.Building = isNullStr(xmlDoc.SelectSingleNode("//SetupInfo/Building/text()"))
                        End If

                        If xmlDoc.SelectSingleNode("//SetupInfo/Floor/text()") IsNot Nothing Then
                            Bmlinks.SetupInfo.Floor = isNullStr(xmlDoc.SelectSingleNode("//SetupInfo/Floor/text()"))
                        End If

                        If xmlDoc.SelectSingleNode("//SetupInfo/Block/text()") IsNot Nothing Then
                            Bmlinks.SetupInfo.Block = isNullStr(xmlDoc.SelectSingleNode("//SetupInfo/Block/text()"))
                        End If
                    End If

                    Return True
                End If
            Catch ex As Exception
                oNode = Nothing
                ' As in the other readers, the catch reports False without undoing assignments
                ' already made to Bmlinks.
                Return False
            End Try
        End Function

        ''' <summary>
        ''' SSDP設定をXMLメッセージから取得する
        ''' </summary>
        ''' <param name="xmlMessage">>XMLメッセージ文字列</param>
        ''' <param name="MessageNamespace">ネームスペース文字列</param>
        ''' <param name="Ssdp">>取得したSSDP設定情報</param>
        ''' <returns>>成否</returns>
        Public Shared Function SetSsdpSetting(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef Ssdp As DataObjectV62.Device.AdminSetting.Network.CSsdpSetting) As Boolean

            Dim xmlDoc As New XmlDocument
            xmlDoc.XmlResolver = Nothing
            xmlDoc.LoadXml(xmlMessage)

            Dim nsMgr As New XmlNamespaceManager(xmlDoc.NameTable)
            nsMgr.AddNamespace("m", MessageNamespace)

            Dim oNode As System.Xml.XmlNode
            Try
                ' The same lookup rules as the other readers apply: the first SsdpSetting element
                ' in no namespace, at any depth.
                oNode = xmlDoc.SelectSingleNode("//SsdpSetting")
                If oNode Is Nothing Then
                    Return False
                Else
                    ' Only EnableSsdp and MulticastTtlValue are copied. For example,
                    ' <SsdpSetting><MulticastTtlValue>4</MulticastTtlValue></SsdpSetting> changes
                    ' only MulticastTtlValue and returns True.
                    If xmlDoc.SelectSingleNode("//SsdpSetting/EnableSsdp/text()") IsNot Nothing Then
                        Ssdp.EnableSsdp = isNullStr(xmlDoc.SelectSingleNode("//SsdpSetting/EnableSsdp/text()"))
                    End If

                    If xmlDoc.SelectSingleNode("//SsdpSetting/MulticastTtlValue/text()") IsNot Nothing Then
                        Ssdp.MulticastTtlValue = isNullStr(xmlDoc.SelectSingleNode("//SsdpSetting/MulticastTtlValue/text()"))
                    End If

                    Return True
                End If
            Catch ex As Exception
                oNode = Nothing
                ' Failures report False, and any property already assigned keeps its new value.
                Return False
            End Try
        End Function


        ''' <summary>
        ''' Boxの情報を取得し、XMLメッセージを設定する
        ''' </summary>
        ''' <param name="Box">XMLメッセージに設定する値を格納した構造体</param>
        ''' <returns>XMLメッセージパート文字列</returns>
        Public Shared Function GetPermanentSettingBoxMessage(ByVal Box As DataObjectV62.Device.AdminSetting.Permanent.CBox, ByVal MessageNamespace As String) As String

            ' The fragment is built as plain text rather than through an XmlDocument. Each value
            ' therefore goes through ToSafeHtml before it is placed between tags, and the elements
            ' appear exactly in the order appended here.
            Dim xmlMeg As New System.Text.StringBuilder
            xmlMeg.Append("<Box><UsbList>")

            ' Box and Box.UsbList must not be Nothing; with no Try block, a Nothing reference
            ' raises to the caller. The result has the form
            ' <Box><UsbList><ScanToUsb>..</ScanToUsb><UsbPrint>..</UsbPrint><UsbToBox>..</UsbToBox></UsbList></Box>.
            xmlMeg.Append(String.Format("<ScanToUsb>{0}</ScanToUsb>", ToSafeHtml(Box.UsbList.ScanToUsb)))
            xmlMeg.Append(String.Format("<UsbPrint>{0}</UsbPrint>", ToSafeHtml(Box.UsbList.UsbPrint)))
            xmlMeg.Append(String.Format("<UsbToBox>{0}</UsbToBox>", ToSafeHtml(Box.UsbList.UsbToBox)))
            xmlMeg.Append("</UsbList></Box>")

            Return xmlMeg.ToString
        End Function

        ''' <summary>
        ''' 削除用ユーザーデータ作成（アドレス帳所）
        ''' </summary>
        ''' <param name="OapMajor">システムファイルフォーマットバージョン</param>
        ''' <param name="OapMinor">データファイルフォーマットバージョン</param>
        ''' <param name="productName">製品名</param>
        ''' <param name="fileName">出力ファイル名称</param>
        ''' <param name="oAbbrCollection">アドレスデータセット</param>
        ''' <param name="htIDTable">IDのハッシュテーブル</param>
        ''' <remarks>アドレス帳データの削除用ファイルを作成する</remarks>
        Public Shared Function MakeAbbrPackageDataForDelete(ByVal OapMajor As String, ByVal OapMinor As String, ByVal productName As String, ByVal fileName As String,
                                                        ByVal oAbbrCollection As DataObjectV62.Device.Address.CAbbrCollection, ByRef htIDTable As Hashtable) As Boolean

            Dim dhd As Utility.PackageData.DataHeader
            Dim fhd As Utility.PackageData.FileHeader
            Dim fs As StreamWriter = Nothing
            Dim cnt As Integer = 0

            Try
                fhd = New Utility.PackageData.FileHeader(OapMajor, OapMinor, productName)
                dhd = New Utility.PackageData.DataHeader(Utility.PackageData.CCommon.DataTypeEnum.Abbr)
                ' htIDTable is replaced with a fresh table before the file is opened. Whatever the
                ' caller passed in is therefore discarded, even when the method later fails.
                htIDTable = New Hashtable
                ' Append is False, so an existing file at fileName is overwritten. A bad path or a
                ' locked file throws here and becomes a False result.
                fs = New StreamWriter(fileName, False)

                ' The three header lines must come before the records, in this order: the file
                ' header built from the format versions and product name, the data header naming
                ' the record type, then the column header from CAbbr.
                fs.WriteLine(fhd.GetLine())
                fs.WriteLine(dhd.GetLine())
                fs.WriteLine(DataObjectV62.Device.Address.CAbbr.GetPackageHeader())

                For Each oAbbr As DataObjectV62.Device.Address.CAbbr In oAbbrCollection
                    ' Only entries marked Deleted are written. An empty or all-unchanged
                    ' collection yields a file with just the three header lines and @End, an empty
                    ' htIDTable, and True.
                    If oAbbr.EditFlag = DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Deleted Then
                        fs.WriteLine(CMessageUtility.normalizedForPackageData(oAbbr.GetPackageDataRecord))
                        ' The counter is incremented after the write, so keys start at 1 and
                        ' follow record order. Example: if only the second and fourth entries are
                        ' Deleted, with AbbrNo 12 and 40, the file gets two records and htIDTable
                        ' holds {1: 12, 2: 40}.
                        cnt += 1
                        htIDTable(cnt) = oAbbr.AbbrNo
                    End If
                Next
                ' The @End line closes the record block. It is written even when no record was
                ' selected.
                fs.WriteLine("@End")

                Return True
            Catch ex As Exception
                ' On any failure, the file may be left partly written and htIDTable partly filled;
                ' the caller sees only False.
                Return False
            Finally
                If fs IsNot Nothing Then
                    Try
                        ' Closing flushes buffered lines. An error here is swallowed and does not
                        ' change the result already chosen in the Try or Catch.
                        fs.Close()
                    Catch ex As Exception
                        'NOP
                    End Try
                    fs = Nothing
                End If
            End Try
        End Function

        ''' <summary>
        ''' 削除用ユーザーデータ作成（グループ宛先帳）
        ''' </summary>
        ''' <param name="OapMajor">システムファイルフォーマットバージョン</param>
        ''' <param name="OapMinor">データファイルフォーマットバージョン</param>
        ''' <param name="inProductName">製品名</param>
        ''' <param name="fileName">出力ファイル名称</param>
        ''' <param name="oGroupAbbrCollection">グループ宛先データセット</param>
        ''' <param name="htIDTable">IDのハッシュテーブル</param>
        ''' <remarks>グループ宛先帳データの削除用ファイルを作成する</remarks>
        Public Shared Function MakeGroupAbbrPackageDataForDelete(ByVal OapMajor As String, ByVal OapMinor As String, ByVal inProductName As String,
                                                                ByVal fileName As String, ByVal oGroupAbbrCollection As DataObjectV62.Device.Address.CGroupAbbrCollection,
                                                                ByRef htIDTable As Hashtable) As Boolean

            Dim dhd As Utility.PackageData.DataHeader
            Dim fhd As Utility.PackageData.FileHeader
            Dim fs As StreamWriter = Nothing
            Dim cnt As Integer = 0

            Try
                fhd = New Utility.PackageData.FileHeader(OapMajor, OapMinor, inProductName)
                ' The layout is the same as in MakeAbbrPackageDataForDelete, with the GroupAbbr
                ' data type and the column header from CGroupAbbr.
                dhd = New Utility.PackageData.DataHeader(Utility.PackageData.CCommon.DataTypeEnum.GroupAbbr)
                htIDTable = New Hashtable
                fs = New StreamWriter(fileName, False)

                fs.WriteLine(fhd.GetLine())
                fs.WriteLine(dhd.GetLine())
                fs.WriteLine(DataObjectV62.Device.Address.CGroupAbbr.GetPackageHeader())
                For Each oGroupAbbr As DataObjectV62.Device.Address.CGroupAbbr In oGroupAbbrCollection
                    ' Only Deleted groups are written. htIDTable maps each record's 1-based
                    ' position to its GroupAbbrNo, with the same empty-collection and failure
                    ' behaviour as the address-book writer.
                    If oGroupAbbr.EditFlag = DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Deleted Then
                        fs.WriteLine(CMessageUtility.normalizedForPackageData(oGroupAbbr.GetPackageDataRecord))
                        cnt += 1
                        htIDTable(cnt) = oGroupAbbr.GroupAbbrNo
                    End If
                Next
                fs.WriteLine("@End")

                Return True
            Catch ex As Exception
                Return False
            Finally
                If fs IsNot Nothing Then
                    Try
                        ' A close failure is swallowed here as well, so the Boolean result
                        ' reflects only the Try or Catch path.
                        fs.Close()
                    Catch ex As Exception
                        'NOP
                    End Try
                    fs = Nothing
                End If
            End Try
        End Function

        ''' <summary>
        ''' 削除用ユーザーデータ作成（プログラム宛先）
        ''' </summary>
        ''' <param name="OapMajor">システムファイルフォーマットバージョン</param>
        ''' <param name="OapMinor">データファイルフォーマットバージョン</param>
        ''' <param name="inProductName">製品名</param>
        ''' <param name="fileName">出力ファイル名称</param>
        ''' <param name="oProgramKeyCollection">プログラム宛先データセット</param>
        ''' <param name="htIDTable">IDのハッシュテーブル</param>
        ''' <remarks>プログラム宛先データの削除用ファイルを作成する</remarks>
        Public Shared Function MakeProgramPackageDataForDelete(ByVal OapMajor As String, ByVal OapMinor As String, ByVal inProductName As String, ByVal fileName As String, ByVal oProgramKeyCollection As DataObjectV62.Device.Address.CProgramKeyCollection, ByRef htIDTable As Hashtable) As Boolean

            Dim dhd As Utility.PackageData.DataHeader
            Dim fhd As Utility.PackageData.FileHeader
            Dim fs As StreamWriter = Nothing
            Dim cnt As Integer = 0

            Try
                fhd = New Utility.PackageData.FileHeader(OapMajor, OapMinor, inProductName)
                ' The same sequence again for program keys: ProgramKey data header, CProgramKey
                ' column header, Deleted entries only.
                dhd = New Utility.PackageData.DataHeader(Utility.PackageData.CCommon.DataTypeEnum.ProgramKey)
                htIDTable = New Hashtable
                fs = New StreamWriter(fileName, False)
                fs.WriteLine(fhd.GetLine())
                fs.WriteLine(dhd.GetLine())
                fs.WriteLine(DataObjectV62.Device.Address.CProgramKey.GetPackageHeader())
                For Each oProgramKey As DataObjectV62.Device.Address.CProgramKey In oProgramKeyCollection
                    If oProgramKey.EditFlag = DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Deleted Then
                        fs.WriteLine(CMessageUtility.normalizedForPackageData(oProgramKey.GetPackageDataRecord))
                        cnt += 1
                        ' The stored identifier is KeyNo. For example, Deleted keys 3 and 7, in
                        ' that collection order, give {1: 3, 2: 7}.
                        htIDTable(cnt) = oProgramKey.KeyNo
                    End If
                Next
                fs.WriteLine("@End")

                Return True
            Catch ex As Exception
                Return False
            Finally
                If fs IsNot Nothing Then
                    Try
                        fs.Close()
                    Catch ex As Exception
                        'NOP
                    End Try
                    fs = Nothing
                End If
            End Try
        End Function

        ''' <summary>
        ''' 削除用ユーザーデータ作成（アドレス帳・暗号化設定）
        ''' </summary>
        ''' <param name="OapMajor">システムファイルフォーマットバージョン</param>
        ''' <param name="OapMinor">データファイルフォーマットバージョン</param>
        ''' <param name="inProductName">製品名</param>
        ''' <param name="fileName">出力ファイル名称</param>
        ''' <param name="SMimeList">届先設定リスト</param>
        ''' <param name="oAbbrCollection">アドレスデータセット</param>
        ''' <param name="htIDTable">IDのハッシュテーブル</param>
        ''' <remarks>アドレス帳の暗号化データの削除用ファイルを作成する</remarks>
        Public Shared Function MakeAbbrSmimePackageDataForDelete(ByVal OapMajor As String, ByVal OapMinor As String, ByVal inProductName As String, ByVal fileName As String, ByVal SMimeList As DataObjectV62.Device.Address.Parameter.CSMimeSettingList, ByVal oAbbrCollection As DataObjectV62.Device.Address.CAbbrCollection, ByRef htIDTable As Hashtable) As Boolean
            Dim dhd As Utility.PackageData.DataHeader
            Dim fhd As Utility.PackageData.FileHeader
            Dim fs As StreamWriter = Nothing
            Dim cnt As Integer = 0
            Try
                fhd = New Utility.PackageData.FileHeader(OapMajor, OapMinor, inProductName)
                dhd = New Utility.PackageData.DataHeader(Utility.PackageData.CCommon.DataTypeEnum.AbbrSmime)
                htIDTable = New Hashtable
                fs = New StreamWriter(fileName, False)

                fs.WriteLine(fhd.GetLine())
                fs.WriteLine(dhd.GetLine())
                ' The column header comes from the S/MIME variant, matching the
                ' GetSmimePackageDataRecord lines written below.
                fs.WriteLine(DataObjectV62.Device.Address.CAbbr.GetSmimePackageHeader())

                Dim oAbbr As DataObjectV62.Device.Address.CAbbr
                Dim sAbbrNum As String
                Dim cnt2 As Integer
                sAbbrNum = ""
                cnt2 = 0
                ' Records follow SMimeList order, not collection order, and no EditFlag is
                ' checked. An empty list yields only the headers and @End; a Nothing list throws
                ' and returns False.
                For index As Integer = 0 To SMimeList.Count - 1
                    ' Only entries whose AddressType equals "Abbr" under the = operator are taken;
                    ' the program-key variant upper-cases both sides instead.
                    If SMimeList(index).AddressType = "Abbr" Then
                        ' If ItemByAbbrNo returns Nothing, the entry is skipped without using a
                        ' key. An address listed twice is written twice under two keys. Example:
                        ' entries (Abbr, 5) and (ProgramKey, 5), with abbreviation 5 present, give
                        ' one record and {1: that entry's AbbrNo}.
                        oAbbr = oAbbrCollection.ItemByAbbrNo(SMimeList(index).AddressNo)
                        If oAbbr IsNot Nothing Then
                            fs.WriteLine(normalizedForPackageData(oAbbr.GetSmimePackageDataRecord))

                            cnt += 1
                            htIDTable(cnt) = oAbbr.AbbrNo
                        End If
                    End If
                Next
                ' @End follows the last S/MIME record, or the headers when no entry matched.
                fs.WriteLine("@End")
                Return True
            Catch ex As Exception
                Return False
            Finally
                If fs IsNot Nothing Then
                    Try
                        fs.Close()
                    Catch ex As Exception
                        'NOP
                    End Try
                    fs = Nothing
                End If
            End Try
        End Function

        ''' <summary>
        ''' 削除用ユーザーデータ作成（プログラム宛先帳・暗号化設定）
        ''' </summary>
        ''' <param name="OapMajor">システムファイルフォーマットバージョン</param>
        ''' <param name="OapMinor">データファイルフォーマットバージョン</param>
        ''' <param name="inProductName">製品名</param>
        ''' <param name="fileName">出力ファイル名称</param>
        ''' <param name="SMimeList">届先設定リスト</param>
        ''' <param name="oProgramKeyCollection">アドレスデータセット</param>
        ''' <param name="htIDTable">IDのハッシュテーブル</param>
        ''' <remarks>プログラム宛先帳の暗号化データの削除用ファイルを作成する</remarks>
        Public Shared Function MakeProgramKeySmimePackageDataForDelete(ByVal OapMajor As String, ByVal OapMinor As String, ByVal inProductName As String, ByVal fileName As String, ByVal SMimeList As DataObjectV62.Device.Address.Parameter.CSMimeSettingList, ByVal oProgramKeyCollection As DataObjectV62.Device.Address.CProgramKeyCollection, ByRef htIDTable As Hashtable) As Boolean
            Dim dhd As Utility.PackageData.DataHeader
            Dim fhd As Utility.PackageData.FileHeader
            Dim fs As StreamWriter = Nothing
            Dim cnt As Integer = 0
            Try
                fhd = New Utility.PackageData.FileHeader(OapMajor, OapMinor, inProductName)
                dhd = New Utility.PackageData.DataHeader(Utility.PackageData.CCommon.DataTypeEnum.AbbrSmime)
                htIDTable = New Hashtable
                fs = New StreamWriter(fileName, False)

                fs.WriteLine(fhd.GetLine())
                fs.WriteLine(dhd.GetLine())
                ' The column header comes from CProgramKey's S/MIME variant, so the records below
                ' use GetSmimePackageDataRecord to match it.
                fs.WriteLine(DataObjectV62.Device.Address.CProgramKey.GetSmimePackageHeader())

                Dim oProgramKey As DataObjectV62.Device.Address.CProgramKey
                Dim sAbbrNum As String
                Dim cnt2 As Integer
                sAbbrNum = ""
                cnt2 = 0
                For index As Integer = 0 To SMimeList.Count - 1
                    ' Both sides are upper-cased, so AddressType values such as ProgramKey or
                    ' programkey all match. Other types, including Abbr, are skipped.
                    If SMimeList(index).AddressType.ToUpper.Equals("PROGRAMKEY".ToUpper) Then
                        ' Resolution and counting work as in MakeAbbrSmimePackageDataForDelete. An
                        ' entry for which ItemByKeyNo returns Nothing is skipped, and htIDTable
                        ' maps 1-based positions to KeyNo.
                        oProgramKey = oProgramKeyCollection.ItemByKeyNo(SMimeList(index).AddressNo)
                        If oProgramKey IsNot Nothing Then
                            fs.WriteLine(normalizedForPackageData(oProgramKey.GetSmimePackageDataRecord))

                            cnt += 1
                            htIDTable(cnt) = oProgramKey.KeyNo
                        End If
                    End If
                Next
                fs.WriteLine("@End")
                Return True
            Catch ex As Exception
                Return False
            Finally
                If fs IsNot Nothing Then
                    Try
                        fs.Close()
                    Catch ex As Exception
                        'NOP
                    End Try
                    fs = Nothing
                End If
            End Try
        End Function

        ''' <summary>
        ''' ユーザーデータ作成（アドレス帳・写真）
        ''' </summary>
        ''' <param name="OapMajor">システムファイルフォーマットバージョン</param>
        ''' <param name="OapMinor">データファイルフォーマットバージョン</param>
        ''' <param name="inProductName">製品名</param>
        ''' <param name="fileName">出力ファイル名称</param>
        ''' <param name="oAbbrCollection">アドレス帳データセット</param>
        ''' <param name="htIDTable">IDのハッシュテーブル</param>
        ''' <remarks>アドレス帳データの写真データのユーザーデータファイルを作成する</remarks>
        Public Shared Function MakeAbbrPhotoPackageData(ByVal OapMajor As String, ByVal OapMinor As String, ByVal inProductName As String, ByVal fileName As String, ByVal oAbbrCollection As DataObjectV62.Device.Address.CAbbrCollection, ByRef htIDTable As Hashtable) As Boolean
            Dim dhd As Utility.PackageData.DataHeader
            Dim fhd As Utility.PackageData.FileHeader
            Dim ls_PhotoData As String
            Dim fs As StreamWriter = Nothing

            Dim cnt As Integer = 0

            Try
                fhd = New Utility.PackageData.FileHeader(OapMajor, OapMinor, inProductName)
                ' This writer selects records to send rather than to delete. It uses the Photo
                ' data type and the photo column header.
                dhd = New Utility.PackageData.DataHeader(Utility.PackageData.CCommon.DataTypeEnum.Photo)
                htIDTable = New Hashtable

                fs = New StreamWriter(fileName, False)
                fs.WriteLine(fhd.GetLine())
                fs.WriteLine(dhd.GetLine())
                fs.WriteLine(DataObjectV62.Device.Address.CAbbr.GetPhotoPackageHeader())

                For Each oAbbr As DataObjectV62.Device.Address.CAbbr In oAbbrCollection
                    ' An entry qualifies when its photo edit flag, not the address's own EditFlag,
                    ' is Appended or Modified. Any other photo flag is skipped.
                    If oAbbr.SendConfiguration.AddressInfo.PhotoEditFlag = DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Appended _
                    OrElse oAbbr.SendConfiguration.AddressInfo.PhotoEditFlag = DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Modified Then
                        ls_PhotoData = oAbbr.SendConfiguration.AddressInfo.PhotoData
                        ' A flagged entry with Nothing or empty PhotoData is skipped and gets no
                        ' key. Example: A (Modified, data present), B (Appended, empty) and C
                        ' (Modified, data present) give two records, with keys 1 for A's AbbrNo
                        ' and 2 for C's.
                        If ls_PhotoData IsNot Nothing AndAlso ls_PhotoData.Length > 0 Then
                            fs.WriteLine(normalizedForPackageData(oAbbr.GetPhotoPackageDataRecord()))

                            cnt += 1
                            htIDTable(cnt) = oAbbr.AbbrNo
                        End If
                    End If
                Next
                fs.WriteLine("@End")

            Catch ex As Exception
                ' Failures return False here. Success falls through to the Return True after the
                ' Finally block, so callers see the same results as from the other writers.
                Return False
            Finally
                If fs IsNot Nothing Then
                    Try
                        fs.Close()
                    Catch ex As Exception
                        'NOP
                    End Try
                    fs = Nothing
                End If
            End Try

            Return True
        End Function

        ''' <summary>
        ''' 削除用ユーザーデータ作成（履歴）
        ''' </summary>
        ''' <param name="OapMajor">システムファイルフォーマットバージョン</param>
        ''' <param name="OapMinor">データファイルフォーマットバージョン</param>
        ''' <param name="inProductName">製品名</param>
        ''' <param name="fileName">出力ファイル名称</param>
        ''' <param name="oTrackInfoCollection">履歴データセット</param>
        ''' <param name="htIDTable">IDのハッシュテーブル</param>
        ''' <remarks>履歴データの削除用ファイルを作成する</remarks>
        Public Shared Function MakeTrackPackageDataForDelete(ByVal OapMajor As String, ByVal OapMinor As String, ByVal inProductName As String, ByVal fileName As String, ByVal oTrackInfoCollection As DataObjectV62.Device.UserAuth.CTrackInfoCollection, ByRef htIDTable As Hashtable) As Boolean

            Dim dhd As Utility.PackageData.DataHeader
            Dim fhd As Utility.PackageData.FileHeader
            Dim fs As StreamWriter = Nothing
            Dim cnt As Integer = 0

            Try
                fhd = New Utility.PackageData.FileHeader(OapMajor, OapMinor, inProductName)
                dhd = New Utility.PackageData.DataHeader(Utility.PackageData.CCommon.DataTypeEnum.Track)
                htIDTable = New Hashtable
                fs = New StreamWriter(fileName, False)
                fs.WriteLine(fhd.GetLine())
                fs.WriteLine(dhd.GetLine())
                ' The column header comes from CTrackInfo and must precede the track records.
                fs.WriteLine(DataObjectV62.Device.UserAuth.CTrackInfo.GetPackageHeader())

                For Each oTrackInfo As DataObjectV62.Device.UserAuth.CTrackInfo In oTrackInfoCollection
                    If oTrackInfo.EditFlag = DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Deleted Then
                        ' GetPackageDataRecord is called with False here, unlike the parameterless
                        ' calls in the other writers; what the argument changes is defined in
                        ' CTrackInfo.
                        fs.WriteLine(CMessageUtility.normalizedForPackageData(oTrackInfo.GetPackageDataRecord(False)))
                        cnt += 1
                        ' Track entries are identified by TrackSetting.TrackName, so htIDTable
                        ' values here are names, not numbers. Two Deleted entries with the same
                        ' name still get separate position keys.
                        htIDTable(cnt) = oTrackInfo.TrackSetting.TrackName
                    End If
                Next
                ' @End closes the track record block, even when no entry was Deleted.
                fs.WriteLine("@End")

                Return True
            Catch ex As Exception
                Return False
            Finally
                If fs IsNot Nothing Then
                    Try
                        fs.Close()
                    Catch ex As Exception
                        'NOP
                    End Try
                    fs = Nothing
                End If
            End Try
        End Function

    End Class

End Namespace
