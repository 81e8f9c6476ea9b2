' Reads device setting values out of XML messages into data objects, builds a small Box settings
' XML fragment, and writes package data files that list address, group, program key, S/MIME, photo
' and track records. The three Set readers each load the message into an XmlDocument and return
' False when their root element is absent. They copy a child's text into the ByRef object only
' when that child has a text node, so missing elements keep the object's prior values. The Make
' writers share one layout: a file header line, a data header line, a column header line, one
' normalized record per selected item, and a closing @End line. Each writer also replaces
' htIDTable with a new Hashtable that maps the 1-based position of every written record to that
' item's identifier, so a caller can match per-record results back to items. Writers return True
' after @End is written and False on any exception, and they close the stream in Finally when it
' was opened.
Option Strict On
Imports System.IO
Imports System.Text
Imports System.Xml
Imports System.Text.UTF8Encoding
Imports ICSharpCode.SharpZipLib.Zip

Imports DRADEVIO.bt.psa.v4.DataObjectV65
Imports DRADEVIO.bt.psa.v4.DataObjectV23
Imports DRADEVIO.bt.psa.v4.Utility.PackageData

Namespace Utility
    Partial Public Class CMessageUtility
#Region "ContactManagement関連"

#Region "System Connection関連情報を処理する"
        ''' <summary>
        ''' System Connection情報のSetResourceMessageを読み込む
        ''' </summary>
        ''' <param name="xmlMessage"></param>
        ''' <param name="MessageNamespace"></param>
        ''' <param name="SystemConnection"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function SetSystemConnectionSetting(ByVal xmlMessage As String, _
                                            ByVal MessageNamespace As String, _
                                            ByRef SystemConnection As DataObjectV65.Device.AdminSetting.DetailInfo.CSystemConnection) As Boolean
            ' The document is built fresh on every call, so nothing is shared between the three
            ' readers or across calls.
            Dim xmlDocument As New XmlDocument()
            Dim xmlNameSpaceManager As XmlNamespaceManager
            ' LoadXml sits outside the Try, so a message that is not well-formed XML raises an
            ' exception to the caller instead of producing a False return.
            xmlDocument.LoadXml(xmlMessage)
            xmlNameSpaceManager = New XmlNamespaceManager(xmlDocument.NameTable)
            xmlNameSpaceManager.AddNamespace("m", MessageNamespace)
            Dim wk As XmlNode

            ' Every XPath below starts with //, so it matches the first element of that name
            ' anywhere in the document, at any depth.
            Try
                ' /SystemConnection
                wk = xmlDocument.SelectSingleNode("//SystemConnection")
                ' Without a SystemConnection element the method reports failure and leaves
                ' SystemConnection untouched. This is the only check that tells a wrong message
                ' apart from a message with no values.
                If wk Is Nothing Then
                    Return False
                End If

                ' /SystemConnection/PrefixSuffix
                If Not xmlDocument.SelectSingleNode("//SystemConnection/PrefixSuffix/text()") Is Nothing Then
                    ' The text() step makes the guard fail both for a missing element and for an
                    ' empty one such as <PrefixSuffix/>. In either case the existing PrefixSuffix
                    ' value is kept rather than cleared.
                    SystemConnection.PrefixSuffix = isNullStr(xmlDocument.SelectSingleNode("//SystemConnection/PrefixSuffix/text()"))
                End If
                ' /SystemConnection/MobilePrint
                If Not xmlDocument.SelectSingleNode("//SystemConnection/MobilePrint/text()") Is Nothing Then
                    SystemConnection.MobilePrint = isNullStr(xmlDocument.SelectSingleNode("//SystemConnection/MobilePrint/text()"))
                End If

            Catch ex As Exception
                ' Fields assigned before the failure stay assigned, because SystemConnection is
                ' modified in place, so a False result can come with a partly updated object.
                wk = Nothing
                Return False
            End Try

            ' True means only that the root element was found, even if none of its children
            ' carried a value.
            Return True

        End Function

        ''' <summary>
        ''' BMLinksSetting情報のSetResourceMessageを読み込む
        ''' </summary>
        ''' <param name="xmlMessage"></param>
        ''' <param name="MessageNamespace"></param>
        ''' <param name="Bmlinks"></param>
        ''' <returns></returns>
        ''' <remarks>v3.0</remarks>
        Public Shared Function SetBmlinksSetting(ByVal xmlMessage As String, _
                                            ByVal MessageNamespace As String, _
                                            ByRef Bmlinks As DataObjectV65.Device.AdminSetting.Network.CBmlinksSetting) As Boolean
            ' Uses the same load-and-select pattern as SetSystemConnectionSetting, applied to the
            ' BmlinksSetting block and a SetupInfo block.
            Dim xmlDocument As New XmlDocument()
            Dim xmlNameSpaceManager As XmlNamespaceManager
            xmlDocument.LoadXml(xmlMessage)
            xmlNameSpaceManager = New XmlNamespaceManager(xmlDocument.NameTable)
            xmlNameSpaceManager.AddNamespace("m", MessageNamespace)
            Dim wk As XmlNode

            Try
                ' /BmlinksSetting
                wk = xmlDocument.SelectSingleNode("//BmlinksSetting")
                ' Only a missing BmlinksSetting element fails the call; each child below is
                ' optional.
                If wk Is Nothing Then
                    Return False
                End If

                ' /BmlinksSetting/EnableBmlinks
                If Not xmlDocument.SelectSingleNode("//BmlinksSetting/EnableBmlinks/text()") Is Nothing Then
                    ' Values are stored as isNullStr returns them; the port numbers and timeouts
                    ' below are copied the same way, with no range or numeric check in this
                    ' method.
                    Bmlinks.EnableBmlinks = isNullStr(xmlDocument.SelectSingleNode("//BmlinksSetting/EnableBmlinks/text()"))
                End If
                ' /BmlinksSetting/EnablePrintSsl
                If Not xmlDocument.SelectSingleNode("//BmlinksSetting/EnablePrintSsl/text()") Is Nothing Then
                    Bmlinks.EnablePrintSsl = isNullStr(xmlDocument.SelectSingleNode("//BmlinksSetting/EnablePrintSsl/text()"))
                End If
                ' /BmlinksSetting/SoapPortNo
                If Not xmlDocument.SelectSingleNode("//BmlinksSetting/SoapPortNo/text()") Is Nothing Then
                    Bmlinks.SoapPortNo = isNullStr(xmlDocument.SelectSingleNode("//BmlinksSetting/SoapPortNo/text()"))
                End If
                ' /BmlinksSetting/TiffPortNo
                If Not xmlDocument.SelectSingleNode("//BmlinksSetting/TiffPortNo/text()") Is Nothing Then
                    Bmlinks.TiffPortNo = isNullStr(xmlDocument.SelectSingleNode("//BmlinksSetting/TiffPortNo/text()"))
                End If
                ' /BmlinksSetting/SoapSslPortNo
                If Not xmlDocument.SelectSingleNode("//BmlinksSetting/SoapSslPortNo/text()") Is Nothing Then
                    Bmlinks.SoapSslPortNo = isNullStr(xmlDocument.SelectSingleNode("//BmlinksSetting/SoapSslPortNo/text()"))
                End If
                ' /BmlinksSetting/TiffSslPortNo
                If Not xmlDocument.SelectSingleNode("//BmlinksSetting/TiffSslPortNo/text()") Is Nothing Then
                    Bmlinks.TiffSslPortNo = isNullStr(xmlDocument.SelectSingleNode("//BmlinksSetting/TiffSslPortNo/text()"))
                End If
                ' /BmlinksSetting/ClientRequestTimeOut
                If Not xmlDocument.SelectSingleNode("//BmlinksSetting/ClientRequestTimeOut/text()") Is Nothing Then
                    Bmlinks.ClientRequestTimeOut = isNullStr(xmlDocument.SelectSingleNode("//BmlinksSetting/ClientRequestTimeOut/text()"))
                End If
                ' /BmlinksSetting/ClientResponseTimeOut
                If Not xmlDocument.SelectSingleNode("//BmlinksSetting/ClientResponseTimeOut/text()") Is Nothing Then
                    Bmlinks.ClientResponseTimeOut = isNullStr(xmlDocument.SelectSingleNode("//BmlinksSetting/ClientResponseTimeOut/text()"))
                End If
                ' /BmlinksSetting/AdvertiseCacheMaxAge
                If Not xmlDocument.SelectSingleNode("//BmlinksSetting/AdvertiseCacheMaxAge/text()") Is Nothing Then
                    Bmlinks.AdvertiseCacheMaxAge = isNullStr(xmlDocument.SelectSingleNode("//BmlinksSetting/AdvertiseCacheMaxAge/text()"))
                End If
                ' /BmlinksSetting/PrintServiceName
                If Not xmlDocument.SelectSingleNode("//BmlinksSetting/PrintServiceName/text()") Is Nothing Then
                    Bmlinks.PrintServiceName = isNullStr(xmlDocument.SelectSingleNode("//BmlinksSetting/PrintServiceName/text()"))
                End If
                ' /BmlinksSetting/FriendlyName
                If Not xmlDocument.SelectSingleNode("//BmlinksSetting/FriendlyName/text()") Is Nothing Then
                    Bmlinks.FriendlyName = isNullStr(xmlDocument.SelectSingleNode("//BmlinksSetting/FriendlyName/text()"))
                End If
                ' /BmlinksSetting/EnableNotification
                If Not xmlDocument.SelectSingleNode("//BmlinksSetting/EnableNotification/text()") Is Nothing Then
                    Bmlinks.EnableNotification = isNullStr(xmlDocument.SelectSingleNode("//BmlinksSetting/EnableNotification/text()"))
                End If

                ' //SetupInfo
                wk = xmlDocument.SelectSingleNode("//SetupInfo")
                ' SetupInfo is searched anywhere in the document, not only inside BmlinksSetting,
                ' and its absence does not fail the call; the location fields then keep their
                ' previous values.
                If wk IsNot Nothing Then
                    If Not xmlDocument.SelectSingleNode("//SetupInfo/Country/text()") Is Nothing Then
                        ' If Bmlinks.SetupInfo is Nothing when a SetupInfo value is present, this
                        ' assignment throws and the method returns False after the earlier fields
                        ' were already set.
                        Bmlinks.SetupInfo.Country = isNullStr(xmlDocument.SelectSingleNode("//SetupInfo/Country/text()"))
                    End If
                    If Not xmlDocument.SelectSingleNode("//SetupInfo/Organization/text()") Is Nothing Then
                        Bmlinks.SetupInfo.Organization = isNullStr(xmlDocument.SelectSingleNode("//SetupInfo/Organization/text()"))
                    End If
                    If Not xmlDocument.SelectSingleNode("//SetupInfo/Branch/text()") Is Nothing Then
                        Bmlinks.SetupInfo.Branch = isNullStr(xmlDocument.SelectSingleNode("//SetupInfo/Branch/text()"))
                    End If
                    If Not xmlDocument.SelectSingleNode("//SetupInfo/Building/text()") Is Nothing Then
                        Bmlinks.SetupInfo.Building = isNullStr(xmlDocument.SelectSingleNode("//SetupInfo/Building/text()"))
                    End If
                    If Not xmlDocument.SelectSingleNode("//SetupInfo/Floor/text()") Is Nothing Then
                        Bmlinks.SetupInfo.Floor = isNullStr(xmlDocument.SelectSingleNode("//SetupInfo/Floor/text()"))
                    End If
                    If Not xmlDocument.SelectSingleNode("//SetupInfo/Block/text()") Is Nothing Then
                        Bmlinks.SetupInfo.Block = isNullStr(xmlDocument.SelectSingleNode("//SetupInfo/Block/text()"))
                    End If
                End If
            Catch ex As Exception
                ' As in the other readers, a failure partway through leaves Bmlinks holding
                ' whatever fields were assigned before the exception.
                wk = Nothing
                Return False
            End Try

            ' True is also returned when SetupInfo was absent.
            Return True

        End Function

        ''' <summary>
        ''' SsdpSetting情報のSetResourceMessageを読み込む
        ''' </summary>
        ''' <param name="xmlMessage"></param>
        ''' <param name="MessageNamespace"></param>
        ''' <param name="Ssdp"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function SetSsdpSetting(ByVal xmlMessage As String, _
                                            ByVal MessageNamespace As String, _
                                            ByRef Ssdp As DataObjectV65.Device.AdminSetting.Network.CSsdpSetting) As Boolean
            ' Reads the two SSDP values with the same present-or-keep rule as the readers above.
            Dim xmlDocument As New XmlDocument()
            Dim xmlNameSpaceManager As XmlNamespaceManager
            xmlDocument.LoadXml(xmlMessage)
            xmlNameSpaceManager = New XmlNamespaceManager(xmlDocument.NameTable)
            xmlNameSpaceManager.AddNamespace("m", MessageNamespace)
            Dim wk As XmlNode

            Try
                ' /SsdpSetting
                wk = xmlDocument.SelectSingleNode("//SsdpSetting")
                ' A message without SsdpSetting returns False before Ssdp is touched.
                If wk Is Nothing Then
                    Return False
                End If

                ' /SsdpSetting/EnableSsdp
                If Not xmlDocument.SelectSingleNode("//SsdpSetting/EnableSsdp/text()") Is Nothing Then
                    ' A TTL value is copied as given; this method applies no bounds.
                    Ssdp.EnableSsdp = isNullStr(xmlDocument.SelectSingleNode("//SsdpSetting/EnableSsdp/text()"))
                End If
                ' /SsdpSetting/MulticastTtlValue
                If Not xmlDocument.SelectSingleNode("//SsdpSetting/MulticastTtlValue/text()") Is Nothing Then
                    Ssdp.MulticastTtlValue = isNullStr(xmlDocument.SelectSingleNode("//SsdpSetting/MulticastTtlValue/text()"))
                End If

            Catch ex As Exception
                wk = Nothing
                ' False is returned for any exception raised while selecting or assigning, for
                ' example when Ssdp is Nothing and a value is found.
                Return False
            End Try

            Return True

        End Function

#End Region

#Region "OAPIPermanent関連"
        ''' <summary>
        ''' ボックス登録(Box)を作成する
        ''' </summary>
        ''' <param name="Box"></param>
        ''' <param name="MessageNamespace"></param>
        ''' <returns></returns>
        ''' <remarks>v3.2</remarks>
        Public Shared Function GetPermanentSettingBoxMessage( _
                 ByVal Box As DataObjectV65.Device.AdminSetting.Permanent.CBox, _
                 ByVal MessageNamespace As String) As String
            ' Builds the fragment by string concatenation, passing each value through ToSafeHtml
            ' before it is placed between tags.
            Dim buf As New StringBuilder

            ' Element order is fixed: ScanToUsb, UsbPrint, then UsbToBox, all inside UsbList
            ' inside Box.
            buf.Append("<Box>").Append("<UsbList>")
            ' If ToSafeHtml returns 1 for ScanToUsb, this line appends <ScanToUsb>1</ScanToUsb>.
            buf.Append(String.Format("<ScanToUsb>{0}</ScanToUsb>", ToSafeHtml(Box.UsbList.ScanToUsb)))
            buf.Append(String.Format("<UsbPrint>{0}</UsbPrint>", ToSafeHtml(Box.UsbList.UsbPrint)))
            buf.Append(String.Format("<UsbToBox>{0}</UsbToBox>", ToSafeHtml(Box.UsbList.UsbToBox)))
            buf.Append("</UsbList>").Append("</Box>")

            ' The result is a fragment with no XML declaration and no namespace attribute. There
            ' is no Try here, so a null Box or Box.UsbList throws to the caller.
            Return buf.ToString

        End Function
#End Region

        ''' <summary>
        ''' パッケージデーター作成 Abbr情報の削除対象レコードの作成
        ''' </summary>
        ''' <param name="OapMajor"></param>
        ''' <param name="OapMinor"></param>
        ''' <param name="productName"></param>
        ''' <param name="fileName"></param>
        ''' <param name="oAbbrCollection"></param>
        ''' <param name="htIDTable"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function MakeAbbrPackageDataForDelete(ByVal OapMajor As String, _
                                        ByVal OapMinor As String, _
                                        ByVal productName As String, _
                                        ByVal fileName As String, _
                                        ByVal oAbbrCollection As DataObjectV65.Device.Address.CAbbrCollection, _
                                        ByRef htIDTable As Hashtable) _
                                                As Boolean
            ' Declared outside the Try so that Finally can close it however the method exits.
            Dim swWriter As StreamWriter = Nothing
            ' Counts the data records written; each value becomes the 1-based key in htIDTable.
            Dim count As Integer = 0
            Try
                'ファイルオープン
                Dim FileHeader As New FileHeader(OapMajor, OapMinor, productName)
                Dim DataHeader As New DataHeader(CCommon.DataTypeEnum.Abbr)
                ' The caller's table is replaced, not appended to, before the file is opened. If
                ' opening fails, the caller still receives an empty table along with False.
                htIDTable = New Hashtable
                ' Append is False, so an existing file at fileName is overwritten rather than
                ' extended.
                swWriter = New StreamWriter(fileName, False)

                ' The order is file header, data header typed as Abbr, column header, records,
                ' then @End. Every Make method below writes this same sequence.
                swWriter.WriteLine(FileHeader.GetLine())
                swWriter.WriteLine(DataHeader.GetLine())

                'ヘッダー行を作成
                swWriter.WriteLine(DataObjectV65.Device.Address.CAbbr.GetPackageHeader())

                '削除対象のIDを全て加える
                For Each Abbr As DataObjectV65.Device.Address.CAbbr In oAbbrCollection
                    ' Only items flagged Deleted are written; other items in the same collection
                    ' are skipped. A collection with no deletions yields a file with headers and
                    ' @End only.
                    If Abbr.EditFlag = DataObjectV65.Device.Common.CEnumDefine.EEditFlag.Deleted Then
                        'データー行を作成
                        swWriter.WriteLine(normalizedForPackageData(Abbr.GetPackageDataRecord()))
                        count += 1
                        ' Example: if the second and fifth items are Deleted with AbbrNo 12 and
                        ' 40, the file gets two records and htIDTable becomes {1: 12, 2: 40},
                        ' matching record order. Duplicate AbbrNo values would get separate keys
                        ' because the key is the counter, not the ID.
                        htIDTable(count) = Abbr.AbbrNo
                    End If
                Next

                '終了行を作成
                swWriter.WriteLine("@End")

                ' Reached only after @End is written; buffered output is flushed when Finally
                ' closes the writer.
                Return True
            Catch ex As Exception
                ' Any exception, including an I/O error or a null collection, returns False. The
                ' file may then exist with only some of its lines, and htIDTable may hold entries
                ' for records written before the failure.
                Return False
            Finally
                If swWriter IsNot Nothing Then
                    Try
                        ' Errors from Close are swallowed, so the Boolean result reflects only
                        ' what happened in the Try block.
                        swWriter.Close()
                    Catch ex As Exception
                    End Try
                    swWriter = Nothing
                End If
            End Try
        End Function

        ''' <summary>
        ''' パッケージデーター作成 GroupAbbr情報の削除対象レコードの作成
        ''' </summary>
        ''' <param name="OapMajor"></param>
        ''' <param name="OapMinor"></param>
        ''' <param name="inProductName"></param>
        ''' <param name="fileName"></param>
        ''' <param name="oGroupAbbrCollection"></param>
        ''' <param name="htIDTable"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function MakeGroupAbbrPackageDataForDelete(ByVal OapMajor As String, _
                                        ByVal OapMinor As String, _
                                        ByVal inProductName As String, _
                                        ByVal fileName As String, _
                                        ByVal oGroupAbbrCollection As DataObjectV65.Device.Address.CGroupAbbrCollection, _
                                        ByRef htIDTable As Hashtable) _
                                                As Boolean
            ' Uses the same file layout and ID-table contract as MakeAbbrPackageDataForDelete,
            ' with the GroupAbbr data type and column header.
            Dim swWriter As StreamWriter = Nothing
            Dim count As Integer = 0
            Try
                'ファイルオープン
                Dim FileHeader As New FileHeader(OapMajor, OapMinor, inProductName)
                Dim DataHeader As New DataHeader(CCommon.DataTypeEnum.GroupAbbr)
                htIDTable = New Hashtable
                swWriter = New StreamWriter(fileName, False)

                swWriter.WriteLine(FileHeader.GetLine())
                swWriter.WriteLine(DataHeader.GetLine())

                'ヘッダー行を作成
                swWriter.WriteLine(DataObjectV65.Device.Address.CGroupAbbr.GetPackageHeader())

                '削除対象のIDを全て加える
                For Each aGroupy As DataObjectV65.Device.Address.CGroupAbbr In oGroupAbbrCollection
                    ' Only Deleted group entries produce records; every other entry is ignored.
                    If aGroupy.EditFlag = DataObjectV65.Device.Common.CEnumDefine.EEditFlag.Deleted Then
                        'データー行を作成
                        swWriter.WriteLine(normalizedForPackageData(aGroupy.GetPackageDataRecord()))
                        count += 1
                        ' Keys run from 1 to count in write order and the values are GroupAbbrNo,
                        ' so the table lines up with the data rows of the file.
                        htIDTable(count) = aGroupy.GroupAbbrNo
                    End If
                Next

                '終了行を作成
                swWriter.WriteLine("@End")

                Return True
            Catch ex As Exception
                ' On failure the partly written file is not deleted and stays at fileName.
                Return False
            Finally
                If swWriter IsNot Nothing Then
                    Try
                        swWriter.Close()
                    Catch ex As Exception
                    End Try
                    swWriter = Nothing
                End If
            End Try
        End Function

        ''' <summary>
        ''' パッケージデーター作成 Program情報の削除対象レコードの作成
        ''' </summary>
        ''' <param name="OapMajor"></param>
        ''' <param name="OapMinor"></param>
        ''' <param name="inProductName"></param>
        ''' <param name="fileName"></param>
        ''' <param name="oProgramKeyCollection"></param>
        ''' <param name="htIDTable"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function MakeProgramPackageDataForDelete(ByVal OapMajor As String, _
                                        ByVal OapMinor As String, _
                                        ByVal inProductName As String, _
                                        ByVal fileName As String, _
                                        ByVal oProgramKeyCollection As DataObjectV65.Device.Address.CProgramKeyCollection, _
                                        ByRef htIDTable As Hashtable) _
                                                As Boolean
            ' Uses the same layout as the other delete writers, with ProgramKey as the data type.
            Dim swWriter As StreamWriter = Nothing
            Dim count As Integer = 0
            Try
                'ファイルオープン
                Dim FileHeader As New FileHeader(OapMajor, OapMinor, inProductName)
                Dim DataHeader As New DataHeader(CCommon.DataTypeEnum.ProgramKey)
                htIDTable = New Hashtable
                swWriter = New StreamWriter(fileName, False)

                swWriter.WriteLine(FileHeader.GetLine())
                swWriter.WriteLine(DataHeader.GetLine())

                'ヘッダー行を作成
                swWriter.WriteLine(DataObjectV65.Device.Address.CProgramKey.GetPackageHeader())

                '削除対象のIDを全て加える
                For Each Program As DataObjectV65.Device.Address.CProgramKey In oProgramKeyCollection
                    ' Only Deleted program keys are written.
                    If Program.EditFlag = DataObjectV65.Device.Common.CEnumDefine.EEditFlag.Deleted Then
                        'データー行を作成
                        swWriter.WriteLine(normalizedForPackageData(Program.GetPackageDataRecord()))
                        count += 1
                        ' Program keys are identified in the ID table by KeyNo.
                        htIDTable(count) = Program.KeyNo
                    End If
                Next

                '終了行を作成
                swWriter.WriteLine("@End")

                Return True
            Catch ex As Exception
                Return False
            Finally
                If swWriter IsNot Nothing Then
                    Try
                        swWriter.Close()
                    Catch ex As Exception
                    End Try
                    swWriter = Nothing
                End If
            End Try
        End Function

        ''' <summary>
        ''' Abbr SMimeパッケージデータ作成 SMime削除対象レコードの作成
        ''' </summary>
        ''' <param name="OapMajor"></param>
        ''' <param name="OapMinor"></param>
        ''' <param name="inProductName"></param>
        ''' <param name="fileName"></param>
        ''' <param name="SMimeList"></param>
        ''' <param name="oAbbrCollection"></param>
        ''' <param name="htIDTable"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function MakeAbbrSmimePackageDataForDelete(ByVal OapMajor As String, _
                                        ByVal OapMinor As String, _
                                        ByVal inProductName As String, _
                                        ByVal fileName As String, _
                                        ByVal SMimeList As List(Of DataObjectV65.Device.Address.Parameter.CSMimeSetting), _
                                        ByVal oAbbrCollection As DataObjectV65.Device.Address.CAbbrCollection, _
                                        ByRef htIDTable As Hashtable) _
                                                As Boolean
            ' Unlike the plain delete writers, this one chooses records by walking SMimeList, not
            ' by the EditFlag on the address entries.
            Dim swWriter As StreamWriter = Nothing
            Dim count As Integer = 0
            Try
                'ファイルオープン
                Dim FileHeader As New FileHeader(OapMajor, OapMinor, inProductName)
                Dim DataHeader As New DataHeader(CCommon.DataTypeEnum.AbbrSmime)
                htIDTable = New Hashtable
                swWriter = New StreamWriter(fileName, False)

                swWriter.WriteLine(FileHeader.GetLine())
                swWriter.WriteLine(DataHeader.GetLine())

                'ヘッダー行を作成
                swWriter.WriteLine(DataObjectV65.Device.Address.CAbbr.GetSmimePackageHeader())

                '削除対象のIDを全て加える
                Dim tmpFilter As String = ""
                Dim tmpNo As Integer = 0
                Dim Abbr As DataObjectV65.Device.Address.CAbbr
                ' SMimeList order drives record order and htIDTable keys. An empty list produces a
                ' file with headers and @End only, and a null list makes Count throw, so False is
                ' returned.
                For i As Integer = 0 To SMimeList.Count - 1
                    ' The comparison is exact and case-sensitive, so an AddressType of abbr or
                    ' ABBR is skipped here, unlike the ProgramKey variant, which compares in upper
                    ' case.
                    If SMimeList(i).AddressType = "Abbr" Then
                        ' Each matching setting is resolved to its address entry through
                        ' ItemByAbbrNo, using the setting's AddressNo.
                        Abbr = oAbbrCollection.ItemByAbbrNo(SMimeList(i).AddressNo)
                        ' Settings whose AddressNo finds no entry are skipped silently and do not
                        ' advance count, so the keys stay contiguous.
                        If Abbr IsNot Nothing Then
                            'データー行を作成
                            swWriter.WriteLine(normalizedForPackageData(Abbr.GetSmimePackageDataRecord()))
                            count += 1
                            ' Example: for settings (Abbr, 3), (ProgramKey, 7), (Abbr, 99 with no
                            ' entry) and (Abbr, 8), two records are written. htIDTable gets keys 1
                            ' and 2, holding the AbbrNo of the entries found for 3 and 8.
                            htIDTable(count) = Abbr.AbbrNo
                        End If
                    End If
                Next

                '終了行を作成
                swWriter.WriteLine("@End")

                Return True
            Catch ex As Exception
                ' False is returned on any exception, and the file may end after the last record
                ' written.
                Return False
            Finally
                If swWriter IsNot Nothing Then
                    Try
                        swWriter.Close()
                    Catch ex As Exception
                    End Try
                    swWriter = Nothing
                End If
            End Try
        End Function

        ''' <summary>
        ''' ProgramKey SMimeパッケージデータ作成 SMime削除対象レコードの作成
        ''' </summary>
        ''' <param name="OapMajor"></param>
        ''' <param name="OapMinor"></param>
        ''' <param name="inProductName"></param>
        ''' <param name="fileName"></param>
        ''' <param name="SMimeList"></param>
        ''' <param name="oProgramKeyCollection"></param>
        ''' <param name="htIDTable"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function MakeProgramKeySmimePackageDataForDelete(ByVal OapMajor As String, _
                                        ByVal OapMinor As String, _
                                        ByVal inProductName As String, _
                                        ByVal fileName As String, _
                                        ByVal SMimeList As List(Of DataObjectV65.Device.Address.Parameter.CSMimeSetting), _
                                        ByVal oProgramKeyCollection As DataObjectV65.Device.Address.CProgramKeyCollection, _
                                        ByRef htIDTable As Hashtable) _
                                                As Boolean
            ' Mirrors MakeAbbrSmimePackageDataForDelete, but selects ProgramKey settings and
            ' writes the ProgramKey S/MIME column header and records.
            Dim swWriter As StreamWriter = Nothing
            Dim count As Integer = 0
            Try
                'ファイルオープン
                Dim FileHeader As New FileHeader(OapMajor, OapMinor, inProductName)
                Dim DataHeader As New DataHeader(CCommon.DataTypeEnum.AbbrSmime)
                htIDTable = New Hashtable
                swWriter = New StreamWriter(fileName, False)

                swWriter.WriteLine(FileHeader.GetLine())
                swWriter.WriteLine(DataHeader.GetLine())

                'ヘッダー行を作成
                swWriter.WriteLine(DataObjectV65.Device.Address.CProgramKey.GetSmimePackageHeader())

                '削除対象のIDを全て加える
                Dim tmpFilter As String = ""
                Dim tmpNo As Integer = 0
                Dim Program As DataObjectV65.Device.Address.CProgramKey
                For i As Integer = 0 To SMimeList.Count - 1
                    ' Both sides are upper-cased, so ProgramKey, programkey and PROGRAMKEY all
                    ' match. A null AddressType throws here and ends the method with False.
                    If SMimeList(i).AddressType.ToUpper.Equals("PROGRAMKEY".ToUpper) Then
                        ' Looked up by KeyNo; a key that is not found is skipped without using up
                        ' a counter value.
                        Program = oProgramKeyCollection.ItemByKeyNo(SMimeList(i).AddressNo)
                        If Program IsNot Nothing Then
                            'データー行を作成
                            swWriter.WriteLine(normalizedForPackageData(Program.GetSmimePackageDataRecord()))
                            count += 1
                            ' Values are KeyNo, keyed by 1-based write order.
                            htIDTable(count) = Program.KeyNo
                        End If
                    End If
                Next

                '終了行を作成
                swWriter.WriteLine("@End")

                Return True
            Catch ex As Exception
                Return False
            Finally
                If swWriter IsNot Nothing Then
                    Try
                        swWriter.Close()
                    Catch ex As Exception
                    End Try
                    swWriter = Nothing
                End If
            End Try
        End Function

        ''' <summary>
        ''' パッケージデーター作成 Abbr写真情報の変更対象レコードの作成
        ''' </summary>
        ''' <param name="OapMajor"></param>
        ''' <param name="OapMinor"></param>
        ''' <param name="inProductName"></param>
        ''' <param name="fileName"></param>
        ''' <param name="oAbbrCollection"></param>
        ''' <param name="htIDTable"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function MakeAbbrPhotoPackageData(ByVal OapMajor As String, _
                                        ByVal OapMinor As String, _
                                        ByVal inProductName As String, _
                                        ByVal fileName As String, _
                                        ByVal oAbbrCollection As DataObjectV65.Device.Address.CAbbrCollection, _
                                        ByRef htIDTable As Hashtable) _
                                                As Boolean
            ' Although it sits among the delete writers, this one selects entries whose photo was
            ' added or changed and writes their photo records.
            Dim swWriter As StreamWriter = Nothing
            Dim count As Integer = 0
            Dim photo As String
            Try
                'ファイルオープン
                Dim FileHeader As New FileHeader(OapMajor, OapMinor, inProductName)
                Dim DataHeader As New DataHeader(CCommon.DataTypeEnum.Photo)
                htIDTable = New Hashtable
                swWriter = New StreamWriter(fileName, False)

                swWriter.WriteLine(FileHeader.GetLine())
                swWriter.WriteLine(DataHeader.GetLine())

                'ヘッダー行を作成
                swWriter.WriteLine(DataObjectV65.Device.Address.CAbbr.GetPhotoPackageHeader())

                For Each Abbr As DataObjectV65.Device.Address.CAbbr In oAbbrCollection
                    ' Selection uses PhotoEditFlag on the address info, not the entry's own
                    ' EditFlag, so an entry can be written here while its other fields are
                    ' unchanged.
                    If Abbr.SendConfiguration.AddressInfo.PhotoEditFlag = DataObjectV65.Device.Common.CEnumDefine.EEditFlag.Appended _
                                OrElse Abbr.SendConfiguration.AddressInfo.PhotoEditFlag = DataObjectV65.Device.Common.CEnumDefine.EEditFlag.Modified Then
                        photo = Abbr.SendConfiguration.AddressInfo.PhotoData
                        ' An Appended or Modified entry whose PhotoData is null or empty produces
                        ' no record and takes no counter value.
                        If photo IsNot Nothing AndAlso photo.Length > 0 Then
                            'データー行を作成
                            swWriter.WriteLine(normalizedForPackageData(Abbr.GetPhotoPackageDataRecord()))
                            count += 1
                            ' Example: entries with AbbrNo 4 (Appended, photo present), 6
                            ' (Modified, empty photo) and 9 (Modified, photo present) give two
                            ' records and htIDTable {1: 4, 2: 9}.
                            htIDTable(count) = Abbr.AbbrNo
                        End If
                    End If
                Next

                '終了行を作成
                swWriter.WriteLine("@End")

                Return True
            Catch ex As Exception
                ' Any exception, such as a null SendConfiguration or AddressInfo on some entry,
                ' returns False, and the file may be incomplete.
                Return False
            Finally
                If swWriter IsNot Nothing Then
                    Try
                        swWriter.Close()
                    Catch ex As Exception
                    End Try
                    swWriter = Nothing
                End If
            End Try
        End Function

        ''' <summary>
        ''' パッケージデータ作成 Track情報の削除対象レコードの作成
        ''' </summary>
        ''' <param name="OapMajor"></param>
        ''' <param name="OapMinor"></param>
        ''' <param name="inProductName"></param>
        ''' <param name="fileName"></param>
        ''' <param name="oTrackInfoCollection"></param>
        ''' <param name="htIDTable"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function MakeTrackPackageDataForDelete(ByVal OapMajor As String, _
                                        ByVal OapMinor As String, _
                                        ByVal inProductName As String, _
                                        ByVal fileName As String, _
                                        ByVal oTrackInfoCollection As DataObjectV65.Device.UserAuth.CTrackInfoCollection, _
                                        ByRef htIDTable As Hashtable) _
                                                As Boolean
            ' Uses the same delete layout for user-auth track entries, whose identifier in the ID
            ' table is a name rather than a number.
            Dim swWriter As StreamWriter = Nothing
            Dim count As Integer = 0
            Try
                'ファイルオープン
                Dim FileHeader As New FileHeader(OapMajor, OapMinor, inProductName)
                Dim DataHeader As New DataHeader(CCommon.DataTypeEnum.Track)
                htIDTable = New Hashtable
                swWriter = New StreamWriter(fileName, False)

                swWriter.WriteLine(FileHeader.GetLine())
                swWriter.WriteLine(DataHeader.GetLine())

                'ヘッダー行を作成
                swWriter.WriteLine(DataObjectV65.Device.UserAuth.CTrackInfo.GetPackageHeader())

                '削除対象のIDを全て加える
                For Each TrackInfo As DataObjectV65.Device.UserAuth.CTrackInfo In oTrackInfoCollection
                    ' Only Deleted tracks are written.
                    If TrackInfo.EditFlag = DataObjectV65.Device.Common.CEnumDefine.EEditFlag.Deleted Then
                        'データー行を作成
                        swWriter.WriteLine(normalizedForPackageData(TrackInfo.GetPackageDataRecord(False)))
                        count += 1
                        ' The ID table stores TrackSetting.TrackName, so its values are names; two
                        ' deleted tracks with the same name still get distinct keys 1 and 2.
                        htIDTable(count) = TrackInfo.TrackSetting.TrackName
                    End If
                Next

                '終了行を作成
                swWriter.WriteLine("@End")

                Return True
            Catch ex As Exception
                ' False is returned on any exception, including a null TrackSetting on a deleted
                ' entry.
                Return False
            Finally
                If swWriter IsNot Nothing Then
                    Try
                        swWriter.Close()
                    Catch ex As Exception
                    End Try
                    swWriter = Nothing
                End If
            End Try
        End Function

#End Region

    End Class
End Namespace
