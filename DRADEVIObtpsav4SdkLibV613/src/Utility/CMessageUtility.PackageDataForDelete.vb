' Copies settings out of device XML messages into setting objects supplied by the caller, builds a
' small Box XML fragment, and writes package data files that list address-book, program-key,
' S/MIME, photo and track entries. The three Set...Setting readers each parse the message string
' into a fresh XmlDocument and return False when their root element is absent. They overwrite only
' those properties whose element carries text. The Make...PackageData writers all use one layout:
' a file header built from the OAP major/minor pair and product name, a data header naming the
' record type, the entity's column header, one normalized record per selected entry, and a closing
' "@End" line. As each record is written, its entry's identifier is stored in htIDTable under a
' running 1-based count, so the table's keys line up with record order in the file. Every writer
' returns True after its Finally block closes the file, and False when anything inside its Try
' throws.
Imports System.IO
Imports DRADEVIO.bt.psa.v4.Utility.PackageData.CCommon
Imports DRADEVIO.bt.psa.v4.Utility.PackageData

Imports DRADEVIO.bt.psa.v4.Utility.CSDKUtil
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device



Imports digunit = DRADEVIO.bt.psa.v4.DataObjectV613.Device.Common.CEnumDefine

Namespace Utility

    Partial Public Class CMessageUtility


        '2012.06.20 ADD start ----------------------------------------------------------------
#Region "SystemConnection"

        ''' <summary>
        ''' Reads PrefixSuffix and MobilePrint from the message into SystemConnection, which must
        ''' already be an object, because only its properties are assigned. If it is Nothing and a
        ''' child has text, the assignment throws and the method returns False. It returns False
        ''' when no SystemConnection element exists, and True otherwise, even when neither child had
        ''' text.
        ''' </summary>
        Public Overloads Shared Function SetSystemConnectionSetting(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef SystemConnection As DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminSetting.DetailInfo.CSystemConnection) As Boolean

            Dim xmlDocument As New Xml.XmlDocument
            ' With no resolver, LoadXml does not fetch external DTDs or entities that the message
            ' may reference.
            xmlDocument.XmlResolver = Nothing
            ' LoadXml runs before the Try, so a message that is not well-formed XML raises an
            ' XmlException to the caller instead of producing False.
            xmlDocument.LoadXml(xmlMessage)
            Dim xmlNameSpaceManagerObject As New Xml.XmlNamespaceManager(xmlDocument.NameTable)
            xmlNameSpaceManagerObject.AddNamespace("m", MessageNamespace)

            Dim node As Xml.XmlNode

            Try

                ' The leading // finds the element at any depth, and SelectSingleNode gives the
                ' first match in document order. The name has no prefix, so XPath matches it only
                ' on an element outside any namespace.
                node = xmlDocument.SelectSingleNode("//SystemConnection")

                If node Is Nothing Then Return False

                ' An empty element such as <PrefixSuffix/> has no text node, so the query yields
                ' Nothing and the property keeps whatever value the caller had set. The child path
                ' also starts with //, so it can match a PrefixSuffix under any SystemConnection,
                ' not only the one found above.
                If xmlDocument.SelectSingleNode("//SystemConnection/PrefixSuffix/text()") IsNot Nothing Then
                    SystemConnection.PrefixSuffix = isNullStr(xmlDocument.SelectSingleNode("//SystemConnection/PrefixSuffix/text()"))
                End If

                If xmlDocument.SelectSingleNode("//SystemConnection/MobilePrint/text()") IsNot Nothing Then
                    SystemConnection.MobilePrint = isNullStr(xmlDocument.SelectSingleNode("//SystemConnection/MobilePrint/text()"))
                End If

                ' True only means the root element exists; it says nothing about how many
                ' properties were written.
                Return True

            Catch ex As Exception
                ' Properties assigned before a failing step stay assigned, so the caller's object
                ' may be partly updated when False is returned.
                node = Nothing
                Return False
            End Try

        End Function

#End Region
        '2012.06.20 ADD end ------------------------------------------------------------------


#Region "Util Method"

#Region "SetBmlinksSetting"

        ''' <summary>
        ''' Fills Bmlinks from the first BmlinksSetting element and, when present, from a SetupInfo
        ''' element anywhere in the message. A missing BmlinksSetting gives False, absent or empty
        ''' child text leaves a property unchanged, and any exception gives False.
        ''' </summary>
        Public Overloads Shared Function SetBmlinksSetting(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef Bmlinks As DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminSetting.Network.CBmlinksSetting) As Boolean

            Dim xmlDocument As New Xml.XmlDocument
            xmlDocument.XmlResolver = Nothing
            xmlDocument.LoadXml(xmlMessage)
            Dim xmlNameSpaceManagerObject As New Xml.XmlNamespaceManager(xmlDocument.NameTable)
            xmlNameSpaceManagerObject.AddNamespace("m", MessageNamespace)

            Dim node As Xml.XmlNode

            Try

                node = xmlDocument.SelectSingleNode("//BmlinksSetting")

                If node Is Nothing Then Return False

                ' All twelve BmlinksSetting fields use the same test-then-assign pair, and the
                ' text query runs twice per field. Port numbers, time-outs and flags get no range
                ' or format check of their own in this method.
                If xmlDocument.SelectSingleNode("//BmlinksSetting/EnableBmlinks/text()") IsNot Nothing Then
                    Bmlinks.EnableBmlinks = isNullStr(xmlDocument.SelectSingleNode("//BmlinksSetting/EnableBmlinks/text()"))
                End If

                If xmlDocument.SelectSingleNode("//BmlinksSetting/EnablePrintSsl/text()") IsNot Nothing Then
                    Bmlinks.EnablePrintSsl = isNullStr(xmlDocument.SelectSingleNode("//BmlinksSetting/EnablePrintSsl/text()"))
                End If

                If xmlDocument.SelectSingleNode("//BmlinksSetting/SoapPortNo/text()") IsNot Nothing Then
                    Bmlinks.SoapPortNo = isNullStr(xmlDocument.SelectSingleNode("//BmlinksSetting/SoapPortNo/text()"))
                End If

                If xmlDocument.SelectSingleNode("//BmlinksSetting/TiffPortNo/text()") IsNot Nothing Then
                    Bmlinks.TiffPortNo = isNullStr(xmlDocument.SelectSingleNode("//BmlinksSetting/TiffPortNo/text()"))
                End If

                If xmlDocument.SelectSingleNode("//BmlinksSetting/SoapSslPortNo/text()") IsNot Nothing Then
                    Bmlinks.SoapSslPortNo = isNullStr(xmlDocument.SelectSingleNode("//BmlinksSetting/SoapSslPortNo/text()"))
                End If

                If xmlDocument.SelectSingleNode("//BmlinksSetting/TiffSslPortNo/text()") IsNot Nothing Then
                    Bmlinks.TiffSslPortNo = isNullStr(xmlDocument.SelectSingleNode("//BmlinksSetting/TiffSslPortNo/text()"))
                End If

                If xmlDocument.SelectSingleNode("//BmlinksSetting/ClientRequestTimeOut/text()") IsNot Nothing Then
                    Bmlinks.ClientRequestTimeOut = isNullStr(xmlDocument.SelectSingleNode("//BmlinksSetting/ClientRequestTimeOut/text()"))
                End If

                If xmlDocument.SelectSingleNode("//BmlinksSetting/ClientResponseTimeOut/text()") IsNot Nothing Then
                    Bmlinks.ClientResponseTimeOut = isNullStr(xmlDocument.SelectSingleNode("//BmlinksSetting/ClientResponseTimeOut/text()"))
                End If

                If xmlDocument.SelectSingleNode("//BmlinksSetting/AdvertiseCacheMaxAge/text()") IsNot Nothing Then
                    Bmlinks.AdvertiseCacheMaxAge = isNullStr(xmlDocument.SelectSingleNode("//BmlinksSetting/AdvertiseCacheMaxAge/text()"))
                End If

                If xmlDocument.SelectSingleNode("//BmlinksSetting/PrintServiceName/text()") IsNot Nothing Then
                    Bmlinks.PrintServiceName = isNullStr(xmlDocument.SelectSingleNode("//BmlinksSetting/PrintServiceName/text()"))
                End If

                If xmlDocument.SelectSingleNode("//BmlinksSetting/FriendlyName/text()") IsNot Nothing Then
                    Bmlinks.FriendlyName = isNullStr(xmlDocument.SelectSingleNode("//BmlinksSetting/FriendlyName/text()"))
                End If

                If xmlDocument.SelectSingleNode("//BmlinksSetting/EnableNotification/text()") IsNot Nothing Then
                    Bmlinks.EnableNotification = isNullStr(xmlDocument.SelectSingleNode("//BmlinksSetting/EnableNotification/text()"))
                End If

                ' node is reused for SetupInfo. The path is not anchored under BmlinksSetting, so
                ' the first SetupInfo anywhere in the message is read. When it is missing, the six
                ' setup fields are skipped and the method still returns True.
                node = xmlDocument.SelectSingleNode("//SetupInfo")
                If node IsNot Nothing Then

                    If xmlDocument.SelectSingleNode("//SetupInfo/Country/text()") IsNot Nothing Then
                        ' Bmlinks.SetupInfo must already exist. If it is Nothing and Country has
                        ' text, this throws and False is returned, with the BmlinksSetting fields
                        ' above already written.
                        Bmlinks.SetupInfo.Country = isNullStr(xmlDocument.SelectSingleNode("//SetupInfo/Country/text()"))
                    End If

                    If xmlDocument.SelectSingleNode("//SetupInfo/Organization/text()") IsNot Nothing Then
                        Bmlinks.SetupInfo.Organization = isNullStr(xmlDocument.SelectSingleNode("//SetupInfo/Organization/text()"))
                    End If
                    If xmlDocument.SelectSingleNode("//SetupInfo/Branch/text()") IsNot Nothing Then
                        Bmlinks.SetupInfo.Branch = isNullStr(xmlDocument.SelectSingleNode("//SetupInfo/Branch/text()"))
                    End If
                    If xmlDocument.SelectSingleNode("//SetupInfo/Building/text()") IsNot Nothing Then
                        Bmlinks.SetupInfo.Building = isNullStr(xmlDocument.SelectSingleNode("//SetupInfo/Building/text()"))
                    End If
                    If xmlDocument.SelectSingleNode("//SetupInfo/Floor/text()") IsNot Nothing Then
                        Bmlinks.SetupInfo.Floor = isNullStr(xmlDocument.SelectSingleNode("//SetupInfo/Floor/text()"))
                    End If
                    If xmlDocument.SelectSingleNode("//SetupInfo/Block/text()") IsNot Nothing Then
                        Bmlinks.SetupInfo.Block = isNullStr(xmlDocument.SelectSingleNode("//SetupInfo/Block/text()"))
                    End If

                End If

                Return True

            Catch ex As Exception
                node = Nothing
                Return False
            End Try

        End Function

#End Region


#Region "SetSsdpSetting"

        ''' <summary>
        ''' Reads only EnableSsdp and MulticastTtlValue from the first SsdpSetting element. An
        ''' SsdpSetting with neither child still returns True and leaves Ssdp unchanged.
        ''' </summary>
        Public Overloads Shared Function SetSsdpSetting(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef Ssdp As DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminSetting.Network.CSsdpSetting) As Boolean

            Dim xmlDocument As New Xml.XmlDocument
            xmlDocument.XmlResolver = Nothing
            xmlDocument.LoadXml(xmlMessage)
            Dim xmlNameSpaceManagerObject As New Xml.XmlNamespaceManager(xmlDocument.NameTable)
            xmlNameSpaceManagerObject.AddNamespace("m", MessageNamespace)

            Dim node As Xml.XmlNode

            Try

                node = xmlDocument.SelectSingleNode("//SsdpSetting")

                If node Is Nothing Then Return False

                If xmlDocument.SelectSingleNode("//SsdpSetting/EnableSsdp/text()") IsNot Nothing Then
                    Ssdp.EnableSsdp = isNullStr(xmlDocument.SelectSingleNode("//SsdpSetting/EnableSsdp/text()"))
                End If

                If xmlDocument.SelectSingleNode("//SsdpSetting/MulticastTtlValue/text()") IsNot Nothing Then
                    Ssdp.MulticastTtlValue = isNullStr(xmlDocument.SelectSingleNode("//SsdpSetting/MulticastTtlValue/text()"))
                End If

                Return True

            Catch ex As Exception
                node = Nothing
                Return False
            End Try

        End Function

#End Region

#End Region


        '2012.12.17 START ----------------------------------------------------------------
#Region "PermanentBox"
#Region "No-11 Box info"

#Region "Box"

        ''' <summary>
        ''' ボックス情報から設定情報を表すXMLメッセージを生成する
        ''' </summary>
        ''' <param name="Box">ボックス情報</param>
        ''' <param name="MessageNamespace">名前空間</param>
        ''' <returns>設定情報を表すXMLメッセージ</returns>
        Public Overloads Shared Function GetPermanentSettingBoxMessage(ByVal Box As DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminSetting.Permanent.CBox, _
                                                ByVal MessageNamespace As String) As String
            ' The fragment has a fixed shape and order. With values a, b and c it is
            ' <Box><UsbList><ScanToUsb>a</ScanToUsb><UsbPrint>b</UsbPrint><UsbToBox>c</UsbToBox></UsbList></Box>,
            ' with no XML declaration or namespace attribute.
            Dim builder As New System.Text.StringBuilder

            'usbリスト
            'ADD 2013/05/15 Permanent Box
#Region "usbリスト"
            builder.Append("<Box><UsbList>")
            ' Each value goes through ToSafeHtml before it is placed between tags, so the element
            ' text is whatever that helper returns, not the raw property.
            builder.Append(String.Format("<ScanToUsb>{0}</ScanToUsb>", ToSafeHtml(Box.UsbList.ScanToUsb)))
            builder.Append(String.Format("<UsbPrint>{0}</UsbPrint>", ToSafeHtml(Box.UsbList.UsbPrint)))
            builder.Append(String.Format("<UsbToBox>{0}</UsbToBox>", ToSafeHtml(Box.UsbList.UsbToBox)))
            builder.Append("</UsbList></Box>")
#End Region

            Return builder.ToString()

        End Function

#End Region

#End Region
#End Region
        '2012.12.17 End ------------------------------------------------------------------

#Region "No.20  Address book - delete "

#Region " No.8(1)abbreviation package data oap and v3.2.0.5"

#Region "MakeAbbrPackageDataForDelete"

        '------------------------------------------------------------------------
        ' 機能 : 宛先情報（短縮）から、パッケージングデータを作成する
        '------------------------------------------------------------------------
        Public Overloads Shared Function MakeAbbrPackageDataForDelete(ByVal OapMajor As String, _
                                                           ByVal OapMinor As String, _
                                                           ByVal productName As String, _
                                                           ByVal fileName As String, _
                                                           ByVal oAbbrCollection As DRADEVIO.bt.psa.v4.DataObjectV613.Device.Address.CAbbrCollection, _
                                                           ByRef htIDTable As Hashtable) As Boolean

            ' Declared outside the Try so that the Finally block can close whatever writer was
            ' opened, even when the failure happens mid-loop.
            Dim sw As StreamWriter = Nothing
            ' Counts the records written so far; each new value becomes the htIDTable key, so keys
            ' run 1, 2, 3 in file order.
            Dim wk_count As Integer = 0

            Try
                ' The file header carries the OAP version pair and product name; the data header
                ' selects the Abbr record type.
                Dim fheader As New DRADEVIO.bt.psa.v4.Utility.PackageData.FileHeader(OapMajor, OapMinor, productName)
                Dim dheader As New DRADEVIO.bt.psa.v4.Utility.PackageData.DataHeader(DRADEVIO.bt.psa.v4.Utility.PackageData.CCommon.DataTypeEnum.Abbr)

                ' The caller's table is replaced, not cleared, before the file opens. After a
                ' later failure the caller still holds this new, possibly partial table while the
                ' method returns False.
                htIDTable = New Hashtable()

                ' Append is False, so an existing file at fileName is overwritten. A bad path or
                ' locked file throws here, and the method returns False with an empty table.
                sw = New StreamWriter(fileName, False)

                ' Order is fixed: file header, data header, CAbbr column header, then one row per
                ' selected entry, then @End.
                sw.WriteLine(fheader.GetLine())
                sw.WriteLine(dheader.GetLine())
                sw.WriteLine(DRADEVIO.bt.psa.v4.DataObjectV613.Device.Address.CAbbr.GetPackageHeader())

                ' Every entry is visited, but only those whose EditFlag is Deleted produce a row.
                ' Appended, modified or unchanged entries are left out of this file.
                For Each oAbbr As DRADEVIO.bt.psa.v4.DataObjectV613.Device.Address.CAbbr In oAbbrCollection

                    '数量削除のデータのみ出力する
                    If oAbbr.EditFlag = digunit.EEditFlag.Deleted Then
                        ' One line per deleted entry; the record text passes through
                        ' normalizedForPackageData before it is written.
                        sw.WriteLine(normalizedForPackageData(oAbbr.GetPackageDataRecord()))

                        wk_count = wk_count + 1
                        ' For example, if only the entries with AbbrNo 5 and 12 are Deleted, in
                        ' that collection order, the file gets two rows and the table becomes {1:
                        ' 5, 2: 12}. A collection with no deleted entries yields the headers, @End
                        ' and an empty table, and still returns True.
                        htIDTable(wk_count) = oAbbr.AbbrNo
                    End If

                Next

                ' @End is written only after the loop completes, so a file left by a run that
                ' threw midway has no terminator.
                sw.WriteLine("@End")

            Catch ex As Exception
                ' The Finally block still runs after this Return, so the writer is closed before
                ' False reaches the caller.
                Return False
            Finally
                If sw IsNot Nothing Then
                    Try
                        ' Close flushes buffered lines to the file. Any error it raises is
                        ' swallowed here, so the method's result is not changed by a failed close.
                        sw.Close()
                    Catch ex As Exception
                        '無視
                    End Try
                    sw = Nothing
                End If
            End Try

            ' Reached only when no exception escaped the Try.
            Return True

        End Function

#End Region

#End Region


#Region " No.9(1)group abbreviation package data oap and v3.2.0.5"

#Region "MakeGroupAbbrPackageDataForDelete"

        '------------------------------------------------------------------------
        ' 機能 : グループ宛先情報（短縮）から、パッケージングデータを作成する
        '------------------------------------------------------------------------
        Public Overloads Shared Function MakeGroupAbbrPackageDataForDelete(ByVal OapMajor As String, _
                                                                                    ByVal OapMinor As String, _
                                                                                    ByVal inProductName As String, _
                                                                                    ByVal fileName As String, _
                                                                                    ByVal oGroupAbbrCollection As DRADEVIO.bt.psa.v4.DataObjectV613.Device.Address.CGroupAbbrCollection, _
                                                                                    ByRef htIDTable As Hashtable) As Boolean


            Dim sw As StreamWriter = Nothing
            Dim wk_count As Integer = 0

            Try

                Dim fheader As New DRADEVIO.bt.psa.v4.Utility.PackageData.FileHeader(OapMajor, OapMinor, inProductName)
                ' The data header selects GroupAbbr and the column header comes from CGroupAbbr,
                ' so headers and rows describe group entries.
                Dim dheader As New DRADEVIO.bt.psa.v4.Utility.PackageData.DataHeader(DRADEVIO.bt.psa.v4.Utility.PackageData.CCommon.DataTypeEnum.GroupAbbr)
                htIDTable = New Hashtable()

                sw = New StreamWriter(fileName, False)
                sw.WriteLine(fheader.GetLine())
                sw.WriteLine(dheader.GetLine())
                sw.WriteLine(DRADEVIO.bt.psa.v4.DataObjectV613.Device.Address.CGroupAbbr.GetPackageHeader())

                For Each oGroupAbbr As DRADEVIO.bt.psa.v4.DataObjectV613.Device.Address.CGroupAbbr In oGroupAbbrCollection

                    '数量削除のデータのみ出力する
                    If oGroupAbbr.EditFlag = digunit.EEditFlag.Deleted Then
                        sw.WriteLine(normalizedForPackageData(oGroupAbbr.GetPackageDataRecord()))

                        wk_count = wk_count + 1
                        ' Values are GroupAbbrNo under the running count; for example, deleted
                        ' groups 2 and 9, in that order, give {1: 2, 2: 9}.
                        htIDTable(wk_count) = oGroupAbbr.GroupAbbrNo
                    End If

                Next

                ' Written once every group has been checked; a failure before this point leaves
                ' the file without it.
                sw.WriteLine("@End")

            Catch ex As Exception
                Return False
            Finally
                If sw IsNot Nothing Then
                    Try
                        sw.Close()
                    Catch ex As Exception
                        '無視
                    End Try
                    sw = Nothing
                End If
            End Try

            Return True

        End Function

#End Region

#End Region


#Region " No.10(1)abbreviation package data oap "
#Region "MakeProgramPackageDataForDelete"

        '------------------------------------------------------------------------
        ' 機能 : プログラム情報（短縮）から、パッケージングデータを作成する
        '------------------------------------------------------------------------
        Public Overloads Shared Function MakeProgramPackageDataForDelete(ByVal OapMajor As String, _
                                                                                    ByVal OapMinor As String, _
                                                                                    ByVal inProductName As String, _
                                                                                    ByVal fileName As String, _
                                                                                    ByVal oProgramKeyCollection As DRADEVIO.bt.psa.v4.DataObjectV613.Device.Address.CProgramKeyCollection, _
                                                                                    ByRef htIDTable As Hashtable) As Boolean


            Dim sw As StreamWriter = Nothing
            Dim wk_count As Integer = 0

            Try
                Dim fheader As New DRADEVIO.bt.psa.v4.Utility.PackageData.FileHeader(OapMajor, OapMinor, inProductName)
                ' Selects the ProgramKey record type, with the column header coming from
                ' CProgramKey.
                Dim dheader As New DRADEVIO.bt.psa.v4.Utility.PackageData.DataHeader(DRADEVIO.bt.psa.v4.Utility.PackageData.CCommon.DataTypeEnum.ProgramKey)

                htIDTable = New Hashtable()

                sw = New StreamWriter(fileName, False)

                sw.WriteLine(fheader.GetLine())
                sw.WriteLine(dheader.GetLine())
                sw.WriteLine(DRADEVIO.bt.psa.v4.DataObjectV613.Device.Address.CProgramKey.GetPackageHeader())


                ' Only program keys whose EditFlag is Deleted are written, and each one's KeyNo is
                ' stored under the running count.
                For Each oProgramKey As DRADEVIO.bt.psa.v4.DataObjectV613.Device.Address.CProgramKey In oProgramKeyCollection


                    '数量削除のデータのみ出力する
                    If oProgramKey.EditFlag = digunit.EEditFlag.Deleted Then
                        sw.WriteLine(normalizedForPackageData(oProgramKey.GetPackageDataRecord()))

                        wk_count = wk_count + 1
                        htIDTable(wk_count) = oProgramKey.KeyNo
                    End If

                Next

                sw.WriteLine("@End")

            Catch ex As Exception
                Return False
            Finally
                If sw IsNot Nothing Then
                    Try
                        sw.Close()
                    Catch ex As Exception
                        '無視
                    End Try
                    sw = Nothing
                End If
            End Try

            Return True


        End Function

#End Region

#End Region

        '------------------------------------------------------------------------
        ' 機能 : 宛先情報（短縮）S/MIME データを、パッケージング形式の文字列で書き出す
        '------------------------------------------------------------------------


#Region " No.12(5)abbreviation package data oap "

#Region "MakeAbbrSmimePackageDataForDelete"

        ''' <summary>
        ''' Rows here are chosen by SMimeList, not by EditFlag. Each list item of address type Abbr
        ''' names an AbbrNo, which is looked up in oAbbrCollection and written as an S/MIME record.
        ''' </summary>
        Public Overloads Shared Function MakeAbbrSmimePackageDataForDelete(ByVal OapMajor As String, _
                                                                                    ByVal OapMinor As String, _
                                                                                    ByVal inProductName As String, _
                                                                                    ByVal fileName As String, _
                                                                                    ByVal SMimeList As List(Of DRADEVIO.bt.psa.v4.DataObjectV613.Device.Address.Parameter.CSMimeSetting), _
                                                                                    ByVal oAbbrCollection As DRADEVIO.bt.psa.v4.DataObjectV613.Device.Address.CAbbrCollection, _
                                                                                    ByRef htIDTable As Hashtable) As Boolean

            Dim sw As StreamWriter = Nothing
            Dim wk_count As Integer = 0

            Try

                Dim fheader As New DRADEVIO.bt.psa.v4.Utility.PackageData.FileHeader(OapMajor, OapMinor, inProductName)
                Dim dheader As New DRADEVIO.bt.psa.v4.Utility.PackageData.DataHeader(DRADEVIO.bt.psa.v4.Utility.PackageData.CCommon.DataTypeEnum.AbbrSmime)

                htIDTable = New Hashtable()


                sw = New StreamWriter(fileName, False)
                sw.WriteLine(fheader.GetLine())
                sw.WriteLine(dheader.GetLine())
                sw.WriteLine(DRADEVIO.bt.psa.v4.DataObjectV613.Device.Address.CAbbr.GetSmimePackageHeader())

                Dim abbr_no As String = ""
                Dim sno As Integer = 0
                Dim oAbbr As DRADEVIO.bt.psa.v4.DataObjectV613.Device.Address.CAbbr

                ' The file follows SMimeList order, not collection order. An empty list writes
                ' only headers and @End; a Nothing list throws on Count and gives False.
                For i As Integer = 0 To SMimeList.Count - 1
                    ' The type test is an exact, case-sensitive string comparison, so an item
                    ' typed abbr or ABBR is skipped.
                    If SMimeList.Item(i).AddressType = "Abbr" Then
                        ' A list item whose AddressNo has no match in the collection returns
                        ' Nothing and is skipped, with no row and no table entry.
                        oAbbr = oAbbrCollection.ItemByAbbrNo(SMimeList.Item(i).AddressNo)
                        If oAbbr IsNot Nothing Then
                            ' An AddressNo that appears twice in the list yields two identical
                            ' rows and two table entries, because nothing here tracks what was
                            ' already written.
                            sw.WriteLine(normalizedForPackageData(oAbbr.GetSmimePackageDataRecord()))

                            wk_count = wk_count + 1
                            htIDTable(wk_count) = oAbbr.AbbrNo
                        End If

                        '2011.09.02 ADD start ------------------------------------------
#Region "対象件数最大件数制限"

                        ' The cap is checked after every Abbr item, but wk_count rises only when a
                        ' row was written. The loop therefore stops right after the ALL_NO-th row:
                        ' with a limit of 3 and five matching items, rows 1 to 3 are written and
                        ' items 4 and 5 are dropped.
                        If wk_count >= DataObjectV613.Device.Common.CDefinitionList.ALL_NO Then
                            Exit For
                        End If

#End Region
                        '2011.09.02 ADD end ------------------------------------------

                    End If
                Next
                ' The terminator is written after both a full pass and an early exit at the cap.
                sw.WriteLine("@End")
            Catch ex As Exception
                Return False
            Finally
                If sw IsNot Nothing Then
                    Try
                        sw.Close()
                    Catch ex As Exception
                        '無視
                    End Try
                    sw = Nothing
                End If
            End Try

            Return True


        End Function
#End Region

#End Region


#Region " No.13(5)abbreviation package data oap "
#Region "MakeProgramKeySmimePackageDataForDelete"
        ''' <summary>
        ''' Program-key counterpart of the S/MIME writer above. SMimeList items whose address type
        ''' is ProgramKey, in any letter case, are looked up by KeyNo and written as S/MIME records
        ''' in list order.
        ''' </summary>
        Public Overloads Shared Function MakeProgramKeySmimePackageDataForDelete(ByVal OapMajor As String, _
                                                                                   ByVal OapMinor As String, _
                                                                                   ByVal inProductName As String, _
                                                                                   ByVal fileName As String, _
                                                                                   ByVal SMimeList As List(Of DRADEVIO.bt.psa.v4.DataObjectV613.Device.Address.Parameter.CSMimeSetting), _
                                                                                   ByVal oProgramKeyCollection As DRADEVIO.bt.psa.v4.DataObjectV613.Device.Address.CProgramKeyCollection, _
                                                                                   ByRef htIDTable As Hashtable) As Boolean

            Dim sw As StreamWriter = Nothing
            Dim wk_count As Integer = 0

            Try

                Dim fheader As New DRADEVIO.bt.psa.v4.Utility.PackageData.FileHeader(OapMajor, OapMinor, inProductName)
                Dim dheader As New DRADEVIO.bt.psa.v4.Utility.PackageData.DataHeader(DRADEVIO.bt.psa.v4.Utility.PackageData.CCommon.DataTypeEnum.AbbrSmime)

                htIDTable = New Hashtable()

                sw = New StreamWriter(fileName, False)
                sw.WriteLine(fheader.GetLine())
                sw.WriteLine(dheader.GetLine())
                sw.WriteLine(DRADEVIO.bt.psa.v4.DataObjectV613.Device.Address.CProgramKey.GetSmimePackageHeader())

                Dim program_no As String = ""
                Dim sno As Integer = 0
                Dim oProgramKey As DRADEVIO.bt.psa.v4.DataObjectV613.Device.Address.CProgramKey

                For i As Integer = 0 To SMimeList.Count - 1
                    ' Both sides are upper-cased, so programkey, ProgramKey and PROGRAMKEY all
                    ' match. An item whose AddressType is Nothing throws here, which ends the
                    ' method with False.
                    If SMimeList.Item(i).AddressType.ToUpper.Equals("PROGRAMKEY".ToUpper) Then
                        ' Items with no matching KeyNo produce no row and do not advance the
                        ' count.
                        oProgramKey = oProgramKeyCollection.ItemByKeyNo(SMimeList.Item(i).AddressNo)
                        If oProgramKey IsNot Nothing Then
                            sw.WriteLine(normalizedForPackageData(oProgramKey.GetSmimePackageDataRecord()))

                            wk_count = wk_count + 1
                            htIDTable(wk_count) = oProgramKey.KeyNo

                            '2011.09.02 ADD start ------------------------------------------
#Region "対象件数最大件数制限"

                            ' Here the cap check sits inside the match branch, so it runs only
                            ' after a row is written; the loop ends as soon as ALL_NO rows exist.
                            If wk_count >= DataObjectV613.Device.Common.CDefinitionList.ALL_NO Then
                                Exit For
                            End If

#End Region
                            '2011.09.02 ADD end ------------------------------------------

                        End If
                    End If

                Next
                sw.WriteLine("@End")

            Catch ex As Exception
                Return False
            Finally
                If sw IsNot Nothing Then
                    Try
                        sw.Close()
                    Catch ex As Exception
                        '無視
                    End Try
                    sw = Nothing
                End If
            End Try

            Return True

        End Function
#End Region
#End Region


#Region " No.14 (3)abbreviation photo package data oap "
#Region "MakeAbbrPhotoPackageData"
        ''' <summary>
        ''' Rows are chosen by photo state rather than by deletion. An abbreviation is written when
        ''' its photo edit flag is Appended or Modified and it carries non-empty photo data.
        ''' </summary>
        Public Overloads Shared Function MakeAbbrPhotoPackageData(ByVal OapMajor As String, _
                                                   ByVal OapMinor As String, _
                                                   ByVal inProductName As String, _
                                                   ByVal fileName As String, _
                                                   ByVal oAbbrCollection As DRADEVIO.bt.psa.v4.DataObjectV613.Device.Address.CAbbrCollection, _
                                                   ByRef htIDTable As Hashtable) As Boolean

            Dim sw As StreamWriter = Nothing
            Dim wk_count As Integer = 0

            ' Holds the current entry's photo data so that its presence can be tested before a row
            ' is written.
            Dim value As String

            Try

                Dim fheader As New DRADEVIO.bt.psa.v4.Utility.PackageData.FileHeader(OapMajor, OapMinor, inProductName)
                Dim dheader As New DRADEVIO.bt.psa.v4.Utility.PackageData.DataHeader(DRADEVIO.bt.psa.v4.Utility.PackageData.CCommon.DataTypeEnum.Photo)

                htIDTable = New Hashtable()

                sw = New StreamWriter(fileName, False)
                sw.WriteLine(fheader.GetLine())
                sw.WriteLine(dheader.GetLine())
                sw.WriteLine(DRADEVIO.bt.psa.v4.DataObjectV613.Device.Address.CAbbr.GetPhotoPackageHeader())

                For Each oAbbr As DRADEVIO.bt.psa.v4.DataObjectV613.Device.Address.CAbbr In oAbbrCollection

                    ' 2011.7.27 ADD start --------------------------------------------------------------
                    If (oAbbr.SendConfiguration.AddressInfo.PhotoEditFlag = digunit.EEditFlag.Appended _
                           OrElse oAbbr.SendConfiguration.AddressInfo.PhotoEditFlag = digunit.EEditFlag.Modified) Then

                        value = oAbbr.SendConfiguration.AddressInfo.PhotoData

                        ' A flagged entry whose photo data is Nothing or an empty string produces
                        ' no row and no table entry; for example, a Modified entry with empty data
                        ' is left out.
                        If value IsNot Nothing AndAlso value.Length > 0 Then
                            sw.WriteLine(normalizedForPackageData(oAbbr.GetPhotoPackageDataRecord()))

                            wk_count = wk_count + 1
                            ' The running count maps to AbbrNo, matching the photo rows in file
                            ' order.
                            htIDTable(wk_count) = oAbbr.AbbrNo

                        End If
                        ' 2011.7.27 ADD end   --------------------------------------------------------------
                    End If
                Next

                sw.WriteLine("@End")

            Catch ex As Exception
                Return False
            Finally
                If sw IsNot Nothing Then
                    Try
                        sw.Close()
                    Catch ex As Exception
                        '無視
                    End Try
                    sw = Nothing
                End If
            End Try

            Return True

        End Function
#End Region
#End Region

#End Region

#Region "No.109(1)Track package data oap"
#Region "MakeTrackPackageDataForDelete"

        '------------------------------------------------------------------------
        ' 機能 : トラック情報から、パッケージングデータを作成する
        '------------------------------------------------------------------------
        Public Overloads Shared Function MakeTrackPackageDataForDelete(ByVal OapMajor As String, _
                                                                                    ByVal OapMinor As String, _
                                                                                    ByVal inProductName As String, _
                                                                                    ByVal fileName As String, _
                                                                                    ByVal oTrackInfoCollection As DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.CTrackInfoCollection, _
                                                                                    ByRef htIDTable As Hashtable) As Boolean


            Dim sw As StreamWriter = Nothing
            Dim wk_count As Integer = 0

            Try

                Dim fheader As New DRADEVIO.bt.psa.v4.Utility.PackageData.FileHeader(OapMajor, OapMinor, inProductName)
                ' Selects the Track record type; the column header comes from CTrackInfo.
                Dim dheader As New DRADEVIO.bt.psa.v4.Utility.PackageData.DataHeader(DRADEVIO.bt.psa.v4.Utility.PackageData.CCommon.DataTypeEnum.Track)

                htIDTable = New Hashtable()

                sw = New StreamWriter(fileName, False)
                sw.WriteLine(fheader.GetLine())
                sw.WriteLine(dheader.GetLine())
                sw.WriteLine(DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.CTrackInfo.GetPackageHeader())

                ' Only track entries whose EditFlag is Deleted are written.
                For Each oTrackInfo As DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.CTrackInfo In oTrackInfoCollection

                    '数量削除のデータのみ出力する
                    If oTrackInfo.EditFlag = digunit.EEditFlag.Deleted Then
                        sw.WriteLine(normalizedForPackageData(oTrackInfo.GetPackageDataRecord(False)))

                        wk_count = wk_count + 1
                        ' Tracks are keyed by name rather than number, so table values are
                        ' TrackName strings; for example, deleted tracks A and B give {1: A, 2:
                        ' B}. If TrackSetting is Nothing, this line throws after the entry's row
                        ' was already written, and the method returns False.
                        htIDTable(wk_count) = oTrackInfo.TrackSetting.TrackName
                    End If

                Next

                sw.WriteLine("@End")

            Catch ex As Exception
                Return False
            Finally
                If sw IsNot Nothing Then
                    Try
                        sw.Close()
                    Catch ex As Exception
                        '無視
                    End Try
                    sw = Nothing
                End If
            End Try

            ' True is also returned when no track was Deleted; the file then holds only the three
            ' header lines and @End.
            Return True

        End Function

#End Region
#End Region


    End Class

End Namespace
