' Reads device-setting XML replies into data objects and writes package-data files that list
' address-book, S/MIME, photo and track entries. The Set… functions load the message, locate one
' section element by descendant search, and copy only the child values that carry text onto the
' caller's object. They report a missing section or a caught exception as False.
' GetPermanentSettingBoxMessage goes the other way and builds a small XML fragment from a Box
' object. Each Make… function writes the same layout: file header, data header, item header, one
' line per selected entry and a closing "@End". It also fills htIDTable, which maps each written
' line's 1-based position to that entry's identifier, so the caller can match results back to
' entries.
Imports System.Xml
Imports System.Text
Imports System.IO

Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.Register
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserUtility.Permission
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Base

Imports DRADEVIO.bt.psa.v4.DataObjectV67

Namespace Utility
    Partial Public Class CMessageUtility

#Region "AddInfo練"
        ''' <summary>
        ''' Copies PrefixSuffix and MobilePrint from the first SystemConnection section found
        ''' anywhere in the message. Only properties whose element has text are assigned, so the
        ''' others keep whatever value the caller's object already held. It returns False when the
        ''' section is absent or an assignment throws.
        ''' </summary>
        Public Shared Function SetSystemConnectionSetting(ByVal xmlMessage As String, _
                                                          ByVal MessageNamespace As String, _
                                                          ByRef SystemConnection As AdminSetting.DetailInfo.CSystemConnection) As Boolean
            Dim xmlDoc As New XmlDocument
            ' Clearing the resolver stops LoadXml from fetching external DTDs or entities. LoadXml
            ' sits outside the Try, so malformed XML raises an exception to the caller instead of
            ' returning False.
            xmlDoc.XmlResolver = Nothing
            xmlDoc.LoadXml(xmlMessage)
            Dim xmlNameSpaceManager As New XmlNamespaceManager(xmlDoc.NameTable)
            xmlNameSpaceManager.AddNamespace("m", MessageNamespace)
            Dim xmlNode As XmlNode
            Try
                ' The "//" path matches a SystemConnection element at any depth. Only its
                ' existence is tested here, because the child lookups below use their own absolute
                ' paths.
                xmlNode = xmlDoc.SelectSingleNode("//SystemConnection")
                If xmlNode Is Nothing Then
                    Return False
                End If

                ' Selecting text() means an element that is present but empty, such as
                ' <PrefixSuffix/>, yields Nothing. Such an element therefore leaves the property
                ' unchanged rather than clearing it.
                If xmlDoc.SelectSingleNode("//SystemConnection/PrefixSuffix/text()") IsNot Nothing Then
                    SystemConnection.PrefixSuffix = isNullStr(xmlDoc.SelectSingleNode("//SystemConnection/PrefixSuffix/text()"))
                End If

                If xmlDoc.SelectSingleNode("//SystemConnection/MobilePrint/text()") IsNot Nothing Then
                    SystemConnection.MobilePrint = isNullStr(xmlDoc.SelectSingleNode("//SystemConnection/MobilePrint/text()"))
                End If

                ' This point is reached only after every optional field has been looked at.
                ' Missing child elements still count as success.
                Return True
            Catch ex As Exception
                ' An exception thrown part way through leaves the properties assigned before it in
                ' place. The caller gets False but may hold a partially updated object.
                xmlNode = Nothing
            End Try
            Return False
        End Function
#End Region

#Region "Network練"
#Region "Bmlinks"
        ''' <summary>
        ''' Fills a Bmlinks settings object from the BmlinksSetting section and then from an
        ''' optional SetupInfo section. It follows the same present-only rule as the other Set…
        ''' functions. It fails only when BmlinksSetting itself is missing or an assignment throws.
        ''' </summary>
        Public Shared Function SetBmlinksSetting(ByVal xmlMessage As String, _
                                                 ByVal MessageNamespace As String, _
                                                 ByRef Bmlinks As AdminSetting.Network.CBmlinksSetting) As Boolean
            Dim xmlDoc As New XmlDocument
            xmlDoc.XmlResolver = Nothing
            xmlDoc.LoadXml(xmlMessage)
            Dim xmlNameSpaceManager As New XmlNamespaceManager(xmlDoc.NameTable)
            xmlNameSpaceManager.AddNamespace("m", MessageNamespace)
            Dim xmlNode As XmlNode
            Try
                xmlNode = xmlDoc.SelectSingleNode("//BmlinksSetting")
                If xmlNode Is Nothing Then
                    Return False
                End If

                ' Each of the eleven BmlinksSetting children is handled independently. For
                ' example, a message carrying only SoapPortNo and FriendlyName changes those two
                ' properties and leaves the other nine untouched.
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

                ' SetupInfo is searched across the whole document, not only beneath
                ' BmlinksSetting, so a SetupInfo element in another section would be read too. Its
                ' absence is not an error, and the function still returns True.
                xmlNode = xmlDoc.SelectSingleNode("//SetupInfo")
                If xmlNode IsNot Nothing Then
                    If xmlDoc.SelectSingleNode("//SetupInfo/Country/text()") IsNot Nothing Then
                        ' Bmlinks.SetupInfo must already exist on the passed object. If it is
                        ' Nothing, this assignment throws and the function returns False, with the
                        ' BmlinksSetting fields above already set.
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
            Catch ex As Exception
                xmlNode = Nothing
            End Try
            Return False
        End Function

        ''' <summary>
        ''' Copies EnableSsdp and MulticastTtlValue from the SsdpSetting section, using the same
        ''' text-only, present-only rule. It returns False only for a missing section or an
        ''' exception.
        ''' </summary>
        Public Shared Function SetSsdpSetting(ByVal xmlMessage As String, _
                                      ByVal MessageNamespace As String, _
                                      ByRef Ssdp As AdminSetting.Network.CSsdpSetting) As Boolean
            Dim xmlDoc As New XmlDocument
            xmlDoc.XmlResolver = Nothing
            xmlDoc.LoadXml(xmlMessage)
            Dim xmlNameSpaceManager As New XmlNamespaceManager(xmlDoc.NameTable)
            xmlNameSpaceManager.AddNamespace("m", MessageNamespace)
            Dim xmlNode As XmlNode
            Try
                xmlNode = xmlDoc.SelectSingleNode("//SsdpSetting")
                If xmlNode Is Nothing Then
                    Return False
                End If

                If xmlDoc.SelectSingleNode("//SsdpSetting/EnableSsdp/text()") IsNot Nothing Then
                    Ssdp.EnableSsdp = isNullStr(xmlDoc.SelectSingleNode("//SsdpSetting/EnableSsdp/text()"))
                End If

                If xmlDoc.SelectSingleNode("//SsdpSetting/MulticastTtlValue/text()") IsNot Nothing Then
                    Ssdp.MulticastTtlValue = isNullStr(xmlDoc.SelectSingleNode("//SsdpSetting/MulticastTtlValue/text()"))
                End If

                Return True
            Catch ex As Exception
                xmlNode = Nothing
            End Try
            Return False
        End Function
#End Region
#End Region

#Region "Permanent"
        ''' <summary>
        ''' Builds a fixed Box/UsbList fragment with the elements ScanToUsb, UsbPrint and UsbToBox
        ''' in that order. The result has no XML declaration and no namespace prefix. There is no
        ''' Try here, so a Nothing Box or UsbList raises an exception to the caller.
        ''' </summary>
        Public Shared Function GetPermanentSettingBoxMessage(ByVal Box As AdminSetting.Permanent.CBox, _
                                                             ByVal MessageNamespace As String) As String

            Dim Message As New StringBuilder

            Message.Append("<Box><UsbList>")
            ' Each value goes through ToSafeHtml before it is placed between the tags.
            ' String.Format inserts it verbatim, so only that call keeps markup characters in a
            ' value from breaking the fragment.
            Message.Append(String.Format("<ScanToUsb>{0}</ScanToUsb>", ToSafeHtml(Box.UsbList.ScanToUsb)))
            Message.Append(String.Format("<UsbPrint>{0}</UsbPrint>", ToSafeHtml(Box.UsbList.UsbPrint)))
            Message.Append(String.Format("<UsbToBox>{0}</UsbToBox>", ToSafeHtml(Box.UsbList.UsbToBox)))
            Message.Append("</UsbList></Box>")

            Return Message.ToString
        End Function
#End Region

#Region "アドレス帳関連 登録"
        ''' <remarks>【Return】 Hashtable     
        '''                          Key=IDTableNo, Value=AddressNo </remarks>
        Public Shared Function MakeAbbrPackageDataForDelete(ByVal OapMajor As String, _
                                        ByVal OapMinor As String, _
                                        ByVal productName As String, _
                                        ByVal fileName As String, _
                                        ByVal oAbbrCollection As CAbbrCollection, _
                                        ByRef htIDTable As Hashtable) As Boolean
            ' Writes one package line for each CAbbr whose EditFlag is Deleted, in collection
            ' order. It returns True once "@End" has been written.
            Dim fileStream As StreamWriter = Nothing

            ' The counter is incremented only when a line is written, so htIDTable keys run 1, 2,
            ' 3… in output order. For example, entries 5 (Deleted), 7 (unchanged) and 9 (Deleted)
            ' give two data lines and htIDTable {1→5, 2→9}.
            Dim idTableNo As Integer = 0

            Try
                'File Header
                Dim fih As New PackageData.FileHeader(OapMajor, OapMinor, productName)
                Dim dh As New PackageData.DataHeader(PackageData.CCommon.DataTypeEnum.Abbr)

                ' A new table replaces whatever the caller passed in. It is created before the
                ' file opens, so a later failure still leaves the caller with this fresh table,
                ' possibly partly filled.
                htIDTable = New Hashtable()

                ' Passing False truncates any existing file at this path rather than appending to
                ' it. The header, data and "@End" lines below must go out in this order, because
                ' the file layout is header lines, item header, data lines, then the end label.
                fileStream = New StreamWriter(fileName, False)

                ' File header
                fileStream.WriteLine(fih.GetLine())
                ' Data header
                fileStream.WriteLine(dh.GetLine())

                ' item header
                fileStream.WriteLine(CAbbr.GetPackageHeader())

                ' item data
                For Each oAbbr As CAbbr In oAbbrCollection
                    'if EditFlag=Delete, Output PackageData 
                    If oAbbr.EditFlag = DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Deleted Then
                        ' Every data line passes through normalizedForPackageData before it is
                        ' written. The key is assigned after the write, so htIDTable never lists
                        ' an entry whose line failed to be written.
                        fileStream.WriteLine(normalizedForPackageData(oAbbr.GetPackageDataRecord))
                        idTableNo += 1
                        htIDTable(idTableNo) = oAbbr.AbbrNo
                    End If
                Next

                ' write end label
                fileStream.WriteLine("@End")

                ' The Finally block still runs after this Return, so the file is closed before the
                ' caller sees True.
                Return True
            Catch ex As Exception
                ' Any failure, such as an unwritable path, a Nothing collection or an exception
                ' from a record builder, yields False. The file may remain on disk with only part
                ' of its lines, because nothing removes it.
                Return False
            Finally
                If fileStream IsNot Nothing Then
                    ' Close flushes the buffered lines and releases the file. Any exception from
                    ' it is swallowed so that the return value already chosen in the Try or Catch
                    ' stands.
                    Try : fileStream.Close() : Catch : End Try
                    fileStream = Nothing
                End If
            End Try
        End Function

        ''' <summary>
        ''' Same layout and selection rule as MakeAbbrPackageDataForDelete, applied to group entries
        ''' with EditFlag Deleted. Here htIDTable values are GroupAbbrNo.
        ''' </summary>
        Public Shared Function MakeGroupAbbrPackageDataForDelete(ByVal OapMajor As String, _
                                                           ByVal OapMinor As String, _
                                                           ByVal inProductName As String, _
                                                           ByVal fileName As String, _
                                                           ByVal oGroupAbbrCollection As CGroupAbbrCollection, _
                                                           ByRef htIDTable As Hashtable) As Boolean
            Dim fileStream As StreamWriter = Nothing

            Dim idTableNo As Integer = 0

            Try
                'File Header
                Dim fih As New PackageData.FileHeader(OapMajor, OapMinor, inProductName)
                Dim dh As New PackageData.DataHeader(PackageData.CCommon.DataTypeEnum.GroupAbbr)

                htIDTable = New Hashtable()

                fileStream = New StreamWriter(fileName, False)

                ' File header
                fileStream.WriteLine(fih.GetLine())
                ' Data header
                fileStream.WriteLine(dh.GetLine())

                ' item header
                fileStream.WriteLine(CGroupAbbr.GetPackageHeader())

                ' item data
                For Each oGroupAbbr As CGroupAbbr In oGroupAbbrCollection
                    'if EditFlag=Delete, Output PackageData 
                    If oGroupAbbr.EditFlag = DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Deleted Then
                        fileStream.WriteLine(normalizedForPackageData(oGroupAbbr.GetPackageDataRecord))
                        idTableNo += 1
                        htIDTable(idTableNo) = oGroupAbbr.GroupAbbrNo
                    End If
                Next

                ' write end label
                fileStream.WriteLine("@End")

                Return True
            Catch ex As Exception
                Return False
            Finally
                If fileStream IsNot Nothing Then
                    Try : fileStream.Close() : Catch : End Try
                    fileStream = Nothing
                End If
            End Try
        End Function

        ''' <summary>
        ''' Same layout and selection rule, applied to program keys with EditFlag Deleted. The
        ''' htIDTable values are KeyNo.
        ''' </summary>
        Public Shared Function MakeProgramPackageDataForDelete(ByVal OapMajor As String, _
                                                          ByVal OapMinor As String, _
                                                          ByVal inProductName As String, _
                                                          ByVal fileName As String, _
                                                          ByVal oProgramKeyCollection As CProgramKeyCollection, _
                                                          ByRef htIDTable As Hashtable) As Boolean
            Dim fileStream As StreamWriter = Nothing

            Dim idTableNo As Integer = 0

            Try
                'File Header
                Dim fih As New PackageData.FileHeader(OapMajor, OapMinor, inProductName)
                Dim dh As New PackageData.DataHeader(PackageData.CCommon.DataTypeEnum.ProgramKey)

                htIDTable = New Hashtable()

                fileStream = New StreamWriter(fileName, False)

                ' File header
                fileStream.WriteLine(fih.GetLine())
                ' Data header
                fileStream.WriteLine(dh.GetLine())

                ' item header
                fileStream.WriteLine(CProgramKey.GetPackageHeader())

                ' item data
                For Each oProgramKey As CProgramKey In oProgramKeyCollection
                    'if EditFlag=Delete, Output PackageData 
                    If oProgramKey.EditFlag = DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Deleted Then
                        fileStream.WriteLine(normalizedForPackageData(oProgramKey.GetPackageDataRecord))
                        idTableNo += 1
                        htIDTable(idTableNo) = oProgramKey.KeyNo
                    End If
                Next

                ' write end label
                fileStream.WriteLine("@End")

                Return True
            Catch ex As Exception
                Return False
            Finally
                If fileStream IsNot Nothing Then
                    Try : fileStream.Close() : Catch : End Try
                    fileStream = Nothing
                End If
            End Try
        End Function

        ''' <summary>
        ''' Unlike the EditFlag-driven functions, the lines here are chosen by walking SMimeList in
        ''' index order. Only entries whose AddressType is "Abbr" are used, and each is resolved to
        ''' a CAbbr through ItemByAbbrNo.
        ''' </summary>
        Public Shared Function MakeAbbrSmimePackageDataForDelete(ByVal OapMajor As String, _
                                                         ByVal OapMinor As String, _
                                                         ByVal inProductName As String, _
                                                         ByVal fileName As String, _
                                                         ByVal SMimeList As CSMimeSettingList, _
                                                         ByVal oAbbrCollection As CAbbrCollection, _
                                                         ByRef htIDTable As Hashtable) As Boolean
            Dim fileStream As StreamWriter = Nothing

            Dim idTableNo As Integer = 0

            Try
                'File Header
                Dim fih As New PackageData.FileHeader(OapMajor, OapMinor, inProductName)
                Dim dh As New PackageData.DataHeader(PackageData.CCommon.DataTypeEnum.AbbrSmime)

                htIDTable = New Hashtable()

                fileStream = New StreamWriter(fileName, False)

                ' File header
                fileStream.WriteLine(fih.GetLine())
                ' Data header
                fileStream.WriteLine(dh.GetLine())

                ' item header
                fileStream.WriteLine(CAbbr.GetSmimePackageHeader())

                Dim oAbbr As CAbbr
                Dim bufID As Integer
                Dim bufType As String

                Dim i As Integer
                bufType = ""
                bufID = 0


                ' item data
                For i = 0 To SMimeList.Count - 1
                    ' This is a plain "=" string comparison against "Abbr". The program-key
                    ' variant upper-cases both sides instead.
                    If SMimeList.Item(i).AddressType = "Abbr" Then
                        ' An AddressNo that matches no entry in oAbbrCollection returns Nothing
                        ' and is skipped without error. For example, S/MIME entries for numbers 3,
                        ' 8 and 3, where 8 is unknown, produce two lines and htIDTable {1→3, 2→3},
                        ' because duplicates in the list are written again.
                        oAbbr = oAbbrCollection.ItemByAbbrNo(SMimeList.Item(i).AddressNo)
                        If oAbbr IsNot Nothing Then
                            fileStream.WriteLine(normalizedForPackageData(oAbbr.GetSmimePackageDataRecord))
                            idTableNo += 1
                            htIDTable(idTableNo) = oAbbr.AbbrNo
                        End If
                    End If
                Next

                ' write end label
                fileStream.WriteLine("@End")

                Return True
            Catch ex As Exception
                Return False
            Finally
                If fileStream IsNot Nothing Then
                    Try : fileStream.Close() : Catch : End Try
                    fileStream = Nothing
                End If
            End Try
        End Function

        ''' <summary>
        ''' Mirrors MakeAbbrSmimePackageDataForDelete for program keys. It walks SMimeList, keeps
        ''' the program-key entries and resolves each one through ItemByKeyNo.
        ''' </summary>
        Public Shared Function MakeProgramKeySmimePackageDataForDelete(ByVal OapMajor As String, _
                                                 ByVal OapMinor As String, _
                                                 ByVal inProductName As String, _
                                                 ByVal fileName As String, _
                                                 ByVal SMimeList As CSMimeSettingList, _
                                                 ByVal oProgramKeyCollection As CProgramKeyCollection, _
                                                 ByRef htIDTable As Hashtable) As Boolean
            Dim fileStream As StreamWriter = Nothing

            Dim idTableNo As Integer = 0

            Try
                'File Header
                Dim fih As New PackageData.FileHeader(OapMajor, OapMinor, inProductName)
                Dim dh As New PackageData.DataHeader(PackageData.CCommon.DataTypeEnum.AbbrSmime)

                htIDTable = New Hashtable()

                fileStream = New StreamWriter(fileName, False)

                ' File header
                fileStream.WriteLine(fih.GetLine())
                ' Data header
                fileStream.WriteLine(dh.GetLine())

                ' item header
                fileStream.WriteLine(CProgramKey.GetSmimePackageHeader())

                Dim oProgramKey As CProgramKey
                Dim bufID As Integer
                Dim bufType As String

                Dim i As Integer
                bufType = ""
                bufID = 0


                ' item data
                For i = 0 To SMimeList.Count - 1
                    ' Both sides are upper-cased, so "ProgramKey", "PROGRAMKEY" and "programkey"
                    ' all match. An AddressType of Nothing would throw on ToUpper, and the
                    ' function would then return False.
                    If SMimeList.Item(i).AddressType.ToUpper.Equals("PROGRAMKEY".ToUpper) Then
                        ' Entries whose KeyNo is not found in the collection are skipped. The
                        ' counter therefore still counts only lines actually written.
                        oProgramKey = oProgramKeyCollection.ItemByKeyNo(SMimeList.Item(i).AddressNo)
                        If oProgramKey IsNot Nothing Then
                            fileStream.WriteLine(normalizedForPackageData(oProgramKey.GetSmimePackageDataRecord))
                            idTableNo += 1
                            htIDTable(idTableNo) = oProgramKey.KeyNo
                        End If
                    End If
                Next

                ' write end label
                fileStream.WriteLine("@End")

                Return True
            Catch ex As Exception
                Return False
            Finally
                If fileStream IsNot Nothing Then
                    Try : fileStream.Close() : Catch : End Try
                    fileStream = Nothing
                End If
            End Try
        End Function

        ''' <summary>
        ''' Writes photo lines for entries whose photo edit flag is Appended or Modified. Deleted
        ''' entries are not selected here, in contrast to the other Make… functions.
        ''' </summary>
        Public Shared Function MakeAbbrPhotoPackageData(ByVal OapMajor As String, _
                                 ByVal OapMinor As String, _
                                 ByVal inProductName As String, _
                                 ByVal fileName As String, _
                                 ByVal oAbbrCollection As CAbbrCollection, _
                                 ByRef htIDTable As Hashtable) As Boolean
            Dim fileStream As StreamWriter = Nothing

            Dim idTableNo As Integer = 0
            Dim fileData As String

            Try
                'File Header
                Dim fih As New PackageData.FileHeader(OapMajor, OapMinor, inProductName)
                Dim dh As New PackageData.DataHeader(PackageData.CCommon.DataTypeEnum.Photo)

                htIDTable = New Hashtable()

                fileStream = New StreamWriter(fileName, False)

                ' File header
                fileStream.WriteLine(fih.GetLine())
                ' Data header
                fileStream.WriteLine(dh.GetLine())

                ' item header
                fileStream.WriteLine(CAbbr.GetPhotoPackageHeader())

                ' item data
                For Each oAbbr As CAbbr In oAbbrCollection
                    'if EditFlag=UPDATE, Output PackageData 
                    If oAbbr.SendConfiguration.AddressInfo.PhotoEditFlag = DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Appended _
                    OrElse oAbbr.SendConfiguration.AddressInfo.PhotoEditFlag = DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Modified Then
                        ' A flagged entry is written only if its PhotoData string is non-empty.
                        ' For example, an entry flagged Modified with an empty PhotoData produces
                        ' no line and no htIDTable key, and the next written entry takes the
                        ' following number.
                        fileData = oAbbr.SendConfiguration.AddressInfo.PhotoData
                        If fileData IsNot Nothing AndAlso fileData.Length > 0 Then
                            fileStream.WriteLine(normalizedForPackageData(oAbbr.GetPhotoPackageDataRecord))
                            idTableNo += 1
                            htIDTable(idTableNo) = oAbbr.AbbrNo
                        End If
                    End If
                Next

                ' write end label
                fileStream.WriteLine("@End")

                Return True
            Catch ex As Exception
                Return False
            Finally
                If fileStream IsNot Nothing Then
                    Try : fileStream.Close() : Catch : End Try
                    fileStream = Nothing
                End If
            End Try
        End Function

#End Region

#Region "運用管理-利用ログ"
        ''' <summary>
        '''【パッケージファイル】Track保存
        ''' </summary>
        ''' <param name="OapMajor">OAPバージョン(Major)</param>
        ''' <param name="OapMinor">OAPバージョン(Minor)</param>
        ''' <param name="inProductName">製品(ファイル)</param>
        ''' <param name="fileName">パッケージファイル名</param>
        ''' <param name="oTrackInfoCollection">CTrackInfoCollection</param>
        ''' <param name="htIDTable">Hashtable Key=IDTableNo, Value=Track</param>
        ''' <returns>boolean</returns>
        Public Shared Function MakeTrackPackageDataForDelete(ByVal OapMajor As String, _
                                                            ByVal OapMinor As String, _
                                                            ByVal inProductName As String, _
                                                            ByVal fileName As String, _
                                                            ByVal oTrackInfoCollection As CTrackInfoCollection, _
                                                            ByRef htIDTable As Hashtable) As Boolean
            ' Writes one line per track entry whose EditFlag is Deleted, in collection order.
            ' Unlike the address functions, htIDTable maps each position to the entry's TrackName
            ' rather than to a number field.
            Dim fileStream As StreamWriter = Nothing

            Dim idTableNo As Integer = 0

            Try
                'File Header
                Dim fih As New PackageData.FileHeader(OapMajor, OapMinor, inProductName)
                Dim dh As New PackageData.DataHeader(PackageData.CCommon.DataTypeEnum.Track)

                htIDTable = New Hashtable()

                fileStream = New StreamWriter(fileName, False)

                ' File header
                fileStream.WriteLine(fih.GetLine())
                ' Data header
                fileStream.WriteLine(dh.GetLine())

                ' item header
                fileStream.WriteLine(CTrackInfo.GetPackageHeader())

                ' item data
                For Each oTrack As CTrackInfo In oTrackInfoCollection
                    'if EditFlag=Delete, Output PackageData 
                    If oTrack.EditFlag = DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Deleted Then
                        ' The record is built with the argument False, while the item header comes
                        ' from the parameterless GetPackageHeader. The two must agree on column
                        ' layout for the file to be read back correctly.
                        fileStream.WriteLine(normalizedForPackageData(oTrack.GetPackageDataRecord(False)))
                        idTableNo += 1
                        'ユーザーの連番(userSeq)となる。
                        htIDTable(idTableNo) = oTrack.TrackSetting.TrackName
                    End If
                Next

                ' write end label
                fileStream.WriteLine("@End")

                ' As in the other Make… functions, Finally closes the writer after this Return. It
                ' also closes it after the Catch below returns False.
                Return True
            Catch ex As Exception
                Return False
            Finally
                If fileStream IsNot Nothing Then
                    Try : fileStream.Close() : Catch : End Try
                    fileStream = Nothing
                End If
            End Try
        End Function
#End Region
    End Class
End Namespace
