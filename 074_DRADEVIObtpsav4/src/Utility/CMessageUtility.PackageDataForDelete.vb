' Writes delete and registration package data files for S/MIME settings on abbreviated and
' program-key addresses, address photos, tracks, users, authentication data and user boxes, and
' reads two kinds of XML messages from the device. Each Make function writes a file header, a data
' header, a column header, one normalized line per selected record, and then "@End". Each also
' fills htIDTable so that the 1-based row number points to that record's identifier. The Make
' functions return True on success and False on any exception, and the writer is closed in
' Finally. The XML readers load the message with external resolution off, then either deserialize
' one status element or copy selected fax text values into a settings object the caller passes in.
Imports System
Imports System.Xml
Imports DRADEVIO.bt.psa.v4.DataObjectV55.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device.PrintAccount
Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device.AdminSetting
Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device.Box
Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device.JobTemplate


Imports System.IO

Namespace Utility
Partial Public Class CMessageUtility
#Region "パッケージデータ作成処理（UserBox）"
    ''' <summary>
    ''' PackageData作成処理(AbbrSmime)
    ''' </summary>
    ''' <param name="OapMajor"></param>
    ''' <param name="OapMinor"></param>
    ''' <param name="inProductName"></param>
    ''' <param name="fileName"></param>
    ''' <param name="SMimeList"></param>
    ''' <param name="oAbbrCollection"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function MakeAbbrSmimePackageDataForDelete(ByVal OapMajor As String, _
                                                ByVal OapMinor As String, _
                                                ByVal inProductName As String, _
                                                ByVal fileName As String, _
                                                ByVal SMimeList As CSMimeSettingList, _
                                                ByVal oAbbrCollection As CAbbrCollection, ByRef htIDTable As Hashtable) As Boolean
        ' The writer is declared outside Try so the Finally block can close it even when an
        ' exception is thrown after the file has been opened.
        Dim writer As StreamWriter = Nothing
        ' The count is raised before it is used as the htIDTable key, so keys start at 1 and
        ' follow the order of the data rows. For example, two matching S/MIME entries give keys 1
        ' and 2.
        Dim intDataCount As Integer = 0
        Try
            Dim FileHeader As PackageData.FileHeader
            ' The file header is built from the OAP major and minor version strings and the
            ' product name, and it is always the first line of the file.
            FileHeader = New PackageData.FileHeader(OapMajor, OapMinor, inProductName)
            Dim DataHeader As PackageData.DataHeader
            DataHeader = New PackageData.DataHeader(PackageData.CCommon.DataTypeEnum.AbbrSmime)

            ' The table is replaced before the file is opened. If the file cannot be created, the
            ' caller gets this new empty table along with the False result.
            htIDTable = New Hashtable

            ' The False argument means an existing file at fileName is overwritten rather than
            ' appended to.
            writer = New StreamWriter(fileName, False)

            ' The lines must be written in this order: file header, data header, record column
            ' header, data rows, then "@End".
            writer.WriteLine(FileHeader.GetLine())
            writer.WriteLine(DataHeader.GetLine())

            writer.WriteLine(CAbbr.GetSmimePackageHeader())
            Dim sLine As String = ""
            Dim i As Integer = 0
            'Smime設定が割りついているかの判定。
            For j As Integer = 0 To SMimeList.Count - 1
                ' Only entries whose AddressType is exactly "Abbr" are considered, and the
                ' comparison is case-sensitive. The program-key variant compares without regard to
                ' case.
                If (SMimeList.Item(j).AddressType = "Abbr") Then
                    ' The S/MIME entry's AddressNo is matched against abbreviation numbers. An
                    ' entry with no matching abbreviation returns Nothing and is skipped, so it
                    ' writes no row and uses no key.
                    Dim oAbbr As DataObjectV55.Device.Address.CAbbr = oAbbrCollection.ItemByAbbrNo(SMimeList.Item(j).AddressNo)
                    If (oAbbr Is Nothing = False) Then
                        'データ行を書く
                        writer.WriteLine(normalizedForPackageData(oAbbr.GetSmimePackageDataRecord()))
                        intDataCount = intDataCount + 1

                        ' This lets row N of the file be traced back to the AbbrNo of the address
                        ' it came from.
                        htIDTable(intDataCount) = oAbbr.AbbrNo
                    End If
                End If
            Next

            ' The terminator is reached only when every row was written. An exception skips it,
            ' and the function returns False.
            writer.WriteLine("@End")

            Return True
        Catch ex As Exception
            ' Any exception is swallowed here, including an I/O error or a Nothing list or
            ' collection. The caller sees only False and a partly filled htIDTable.
            Return False
        Finally
            If writer Is Nothing = False Then
                ' Errors from Close are ignored so that the Finally block never throws over the
                ' True or False result.
                Try
                    writer.Close()
                Catch ex As Exception
                Finally
                    writer = Nothing
                End Try
            End If
        End Try
    End Function

    ''' <summary>
    ''' PackageData作成処理(ProgramKeySmime)
    ''' </summary>
    ''' <param name="OapMajor"></param>
    ''' <param name="OapMinor"></param>
    ''' <param name="inProductName"></param>
    ''' <param name="fileName"></param>
    ''' <param name="SMimeList"></param>
    ''' <param name="oProgramKeyCollection"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function MakeProgramKeySmimePackageDataForDelete(ByVal OapMajor As String, _
                                                ByVal OapMinor As String, _
                                                ByVal inProductName As String, _
                                                ByVal fileName As String, _
                                                ByVal SMimeList As CSMimeSettingList, _
                                                ByVal oProgramKeyCollection As CProgramKeyCollection, ByRef htIDTable As Hashtable) As Boolean
        Dim writer As StreamWriter = Nothing
        Dim intDataCount As Integer = 0
        Try
            Dim FileHeader As PackageData.FileHeader
            FileHeader = New PackageData.FileHeader(OapMajor, OapMinor, inProductName)
            Dim DataHeader As PackageData.DataHeader
            ' The data header uses the same AbbrSmime data type as the abbreviation variant.
            DataHeader = New PackageData.DataHeader(PackageData.CCommon.DataTypeEnum.AbbrSmime)

            htIDTable = New Hashtable

            writer = New StreamWriter(fileName, False)

            writer.WriteLine(FileHeader.GetLine())
            writer.WriteLine(DataHeader.GetLine())

            writer.WriteLine(CProgramKey.GetSmimePackageHeader())
            Dim sLine As String = ""
            Dim i As Integer = 0
            'Smime設定が割りついているかの判定。
            For j As Integer = 0 To SMimeList.Count - 1
                ' The match ignores case, so "ProgramKey", "PROGRAMKEY" and "programkey" all
                ' qualify. A Nothing AddressType throws, which ends the function with False.
                If SMimeList.Item(j).AddressType.ToUpper().Equals("PROGRAMKEY".ToUpper()) Then
                    ' The S/MIME entry's AddressNo is looked up by program key number. Entries
                    ' with no match are skipped without using a key.
                    Dim oProgramKey As CProgramKey = oProgramKeyCollection.ItemByKeyNo(SMimeList.Item(j).AddressNo)
                    If (oProgramKey Is Nothing = False) Then
                        'データ行を書く
                        writer.WriteLine(normalizedForPackageData(oProgramKey.GetSmimePackageDataRecord()))
                        intDataCount = intDataCount + 1

                        ' The row number maps to the program key's KeyNo.
                        htIDTable(intDataCount) = oProgramKey.KeyNo
                    End If
                End If
            Next

            writer.WriteLine("@End")

            Return True
        Catch ex As Exception
            ' As in the other builders, the exception is discarded and only False reaches the
            ' caller.
            Return False
        Finally
            If writer Is Nothing = False Then
                Try
                    writer.Close()
                Catch ex As Exception
                Finally
                    writer = Nothing
                End Try
            End If
        End Try
    End Function

    ''' <summary>
    ''' PackageData作成処理(AbbrPhoto)
    ''' </summary>
    ''' <param name="OapMajor"></param>
    ''' <param name="OapMinor"></param>
    ''' <param name="inProductName"></param>
    ''' <param name="fileName"></param>
    ''' <param name="oAbbrCollection"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function MakeAbbrPhotoPackageData(ByVal OapMajor As String, _
                                                ByVal OapMinor As String, _
                                                ByVal inProductName As String, _
                                                ByVal fileName As String, _
                                                ByVal oAbbrCollection As CAbbrCollection, ByRef htIDTable As Hashtable) As Boolean
        Dim writer As StreamWriter = Nothing
        Dim intDataCount As Integer = 0
        Dim strImageData As String

        Try
            Dim FileHeader As PackageData.FileHeader
            FileHeader = New PackageData.FileHeader(OapMajor, OapMinor, inProductName)
            Dim DataHeader As PackageData.DataHeader
            ' This builder writes photos that are being added or registered, so it uses the Photo
            ' data type rather than a delete filter.
            DataHeader = New PackageData.DataHeader(PackageData.CCommon.DataTypeEnum.Photo)

            htIDTable = New Hashtable

            writer = New StreamWriter(fileName, False)

            writer.WriteLine(FileHeader.GetLine())
            writer.WriteLine(DataHeader.GetLine())

            writer.WriteLine(CAbbr.GetPhotoPackageHeader())
            'データ行を書く
            For Each oAbbr As CAbbr In oAbbrCollection
                ' Only addresses whose photo edit flag is Appended or Registered are considered.
                ' Every other flag value produces no row.
                If oAbbr.SendConfiguration.AddressInfo.PhotoEditFlag = DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Appended OrElse oAbbr.SendConfiguration.AddressInfo.PhotoEditFlag = DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Registered Then
                    'データが存在する場合だけ出力する
                    strImageData = oAbbr.SendConfiguration.AddressInfo.PhotoData
                    ' An address with Nothing or empty photo data is skipped even when its flag
                    ' qualifies. The row count can therefore be lower than the number of flagged
                    ' addresses.
                    If strImageData Is Nothing = False AndAlso strImageData.Length > 0 Then
                        writer.WriteLine(normalizedForPackageData(oAbbr.GetPhotoPackageDataRecord()))
                        intDataCount = intDataCount + 1

                        ' The row number maps to the AbbrNo of the address whose photo was
                        ' written.
                        htIDTable(intDataCount) = oAbbr.AbbrNo
                    End If
                End If
            Next

            writer.WriteLine("@End")

            Return True
        Catch ex As Exception
            Return False
        Finally
            If writer Is Nothing = False Then
                Try
                    writer.Close()
                Catch ex As Exception
                Finally
                    writer = Nothing
                End Try
            End If
        End Try
    End Function

    ''' <summary>
    ''' PackageData作成(Track)
    ''' </summary>
    ''' <param name="OapMajor"></param>
    ''' <param name="OapMinor"></param>
    ''' <param name="inProductName"></param>
    ''' <param name="fileName"></param>
    ''' <param name="oTrackInfoCollection"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function MakeTrackPackageDataForDelete(ByVal OapMajor As String, _
                                                ByVal OapMinor As String, _
                                                ByVal inProductName As String, _
                                                ByVal fileName As String, _
                                                ByVal oTrackInfoCollection As DataObjectV55.Device.UserAuth.CTrackInfoCollection, ByRef htIDTable As Hashtable) As Boolean
        Dim writer As StreamWriter = Nothing
        Dim intDataCount As Integer = 0
        Try
            Dim FileHeader As PackageData.FileHeader
            FileHeader = New PackageData.FileHeader(OapMajor, OapMinor, inProductName)
            Dim DataHeader As PackageData.DataHeader
            ' The Track data type tells the reader of the file which record layout follows the
            ' column header.
            DataHeader = New PackageData.DataHeader(PackageData.CCommon.DataTypeEnum.Track)

            htIDTable = New Hashtable

            writer = New StreamWriter(fileName, False)

            writer.WriteLine(FileHeader.GetLine())
            writer.WriteLine(DataHeader.GetLine())

            writer.WriteLine(DataObjectV55.Device.UserAuth.CTrackInfo.GetPackageHeader())

            For Each oTrackInfo As DataObjectV55.Device.UserAuth.CTrackInfo In oTrackInfoCollection
                ' Only tracks whose EditFlag is Deleted are written. Tracks with any other flag
                ' are left out of the delete package.
                If oTrackInfo.EditFlag = DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Deleted Then
                    ' The user delete builder passes the same False argument to
                    ' GetPackageDataRecord.
                    writer.WriteLine(normalizedForPackageData(oTrackInfo.GetPackageDataRecord(False)))
                    intDataCount = intDataCount + 1

                    ' The key is the track name from TrackSetting. Because the key is the row
                    ' number, two rows with the same name still get separate entries.
                    htIDTable(intDataCount) = oTrackInfo.TrackSetting.TrackName
                End If
            Next

            writer.WriteLine("@End")

            Return True
        Catch ex As Exception
            Return False
        Finally
            If writer Is Nothing = False Then
                Try
                    writer.Close()
                Catch ex As Exception
                Finally
                    writer = Nothing
                End Try
            End If
        End Try
    End Function
    ''' <summary>
    ''' PackageData作成(SSOUser)
    ''' </summary>
    ''' <param name="OapMajor"></param>
    ''' <param name="OapMinor"></param>
    ''' <param name="inProductName"></param>
    ''' <param name="fileName"></param>
    ''' <param name="oUserInfoCollection"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function MakeUserPackageDataForDelete(ByVal OapMajor As String, _
                                                ByVal OapMinor As String, _
                                                ByVal inProductName As String, _
                                                ByVal fileName As String, _
                                                ByVal oUserInfoCollection As DataObjectV55.Device.UserAuth.CUserInfoCollection, ByRef htIDTable As Hashtable) As Boolean
        Dim writer As StreamWriter = Nothing
        Dim intDataCount As Integer = 0
        Try
            Dim FileHeader As PackageData.FileHeader
            FileHeader = New PackageData.FileHeader(OapMajor, OapMinor, inProductName)
            Dim DataHeader As PackageData.DataHeader
            ' The data header is UserAuth, and the rows come from CUserInfo's package header and
            ' record methods.
            DataHeader = New PackageData.DataHeader(PackageData.CCommon.DataTypeEnum.UserAuth)

            htIDTable = New Hashtable

            writer = New StreamWriter(fileName, False)

            writer.WriteLine(FileHeader.GetLine())
            writer.WriteLine(DataHeader.GetLine())

            writer.WriteLine(DataObjectV55.Device.UserAuth.CUserInfo.GetPackageHeader())

            For Each oUserInfo As DataObjectV55.Device.UserAuth.CUserInfo In oUserInfoCollection
                ' Only users whose EditFlag is Deleted are written, using the same filter as the
                ' track builder.
                If oUserInfo.EditFlag = DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Deleted Then
                    writer.WriteLine(normalizedForPackageData(oUserInfo.GetPackageDataRecord(False)))
                    intDataCount = intDataCount + 1

                    ' The row number maps to the user name from AuthUserSetting.
                    htIDTable(intDataCount) = oUserInfo.AuthUserSetting.UserName
                End If
            Next

            writer.WriteLine("@End")

            Return True
        Catch ex As Exception
            Return False
        Finally
            If writer Is Nothing = False Then
                Try
                    writer.Close()
                Catch ex As Exception
                Finally
                    writer = Nothing
                End Try
            End If
        End Try
    End Function

    ''' <summary>
    ''' PackageData作成(認証データ)
    ''' </summary>
    ''' <param name="OapMajor"></param>
    ''' <param name="OapMinor"></param>
    ''' <param name="inProductName"></param>
    ''' <param name="fileName"></param>
    ''' <param name="oUserInfoCollection"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function MakeAuthDataPackageDataForDelete(ByVal OapMajor As String, _
                                                ByVal OapMinor As String, _
                                                ByVal inProductName As String, _
                                                ByVal fileName As String, _
                                                ByVal oUserInfoCollection As DataObjectV55.Device.UserAuth.CUserInfoCollection, _
                                                ByVal deviceAuthType As CAuthDeviceSetting.AuthDataTypeEnum, _
                                                ByRef htIDTable As Hashtable) As Boolean
        Dim writer As StreamWriter = Nothing
        Dim intDataCount As Integer = 0
        ' Every value of deviceAuthType other than Biometric is written as "CardAuth". Only
        ' Biometric gives "BiometricAuth".
        Dim sAuthDataType As String = "CardAuth"
        If deviceAuthType = CAuthDeviceSetting.AuthDataTypeEnum.Biometric Then
            sAuthDataType = "BiometricAuth"
        End If
        Try
            Dim FileHeader As PackageData.FileHeader
            FileHeader = New PackageData.FileHeader(OapMajor, OapMinor, inProductName)
            Dim DataHeader As PackageData.DataHeader
            ' This file uses the AuthData type and its own column header, which is separate from
            ' the UserAuth user rows.
            DataHeader = New PackageData.DataHeader(PackageData.CCommon.DataTypeEnum.AuthData)

            htIDTable = New Hashtable

            writer = New StreamWriter(fileName, False)

            writer.WriteLine(FileHeader.GetLine())
            writer.WriteLine(DataHeader.GetLine())

            writer.WriteLine(DataObjectV55.Device.UserAuth.CUserInfo.GetAuthDataPackageHeader())

            ' Every user in the collection is written, with no edit flag filter. This differs from
            ' MakeUserPackageDataForDelete, so the caller must pass only the users it wants
            ' included.
            For Each oUserInfo As DataObjectV55.Device.UserAuth.CUserInfo In oUserInfoCollection
                ' The same authentication type string is passed for every row, so one file holds a
                ' single authentication type.
                writer.WriteLine(normalizedForPackageData(oUserInfo.GetAuthDataPackageDataRecord(sAuthDataType)))
                intDataCount = intDataCount + 1

                ' The row number maps to the user name, in the same order as the rows in the
                ' collection.
                htIDTable(intDataCount) = oUserInfo.AuthUserSetting.UserName
            Next

            writer.WriteLine("@End")

            Return True
        Catch ex As Exception
            Return False
        Finally
            If writer Is Nothing = False Then
                Try
                    writer.Close()
                Catch ex As Exception
                Finally
                    writer = Nothing
                End Try
            End If
        End Try
    End Function

    ''' <summary>
    ''' PackageData作成(UserBox)
    ''' </summary>
    ''' <param name="OapMajor"></param>
    ''' <param name="OapMinor"></param>
    ''' <param name="inProductName"></param>
    ''' <param name="fileName"></param>
    ''' <param name="_UserBoxList"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function MakeUserBoxPackageData(ByVal OapMajor As String, _
                                                ByVal OapMinor As String, _
                                                ByVal inProductName As String, _
                                                ByVal fileName As String, _
                                                ByVal _UserBoxList As CUserBoxList, ByRef htIDTable As Hashtable) As Boolean
        Dim writer As StreamWriter = Nothing
        Dim intDataCount As Integer = 0
        Try
            Dim FileHeader As PackageData.FileHeader
            FileHeader = New PackageData.FileHeader(OapMajor, OapMinor, inProductName)

            Dim DataHeader As PackageData.DataHeader
            DataHeader = New PackageData.DataHeader(PackageData.CCommon.DataTypeEnum.UserBox)

            htIDTable = New Hashtable

            writer = New StreamWriter(fileName, False)

            writer.WriteLine(FileHeader.GetLine())
            writer.WriteLine(DataHeader.GetLine())

            writer.WriteLine(CBoxInfo.GetPackageHeader())

            ' Every box in the list is written, with no edit flag filter. An empty list produces a
            ' file with only headers and "@End".
            For Each oBoxInfo As CBoxInfo In _UserBoxList
                writer.WriteLine(normalizedForPackageData(oBoxInfo.GetPackageDataRecord()))
                intDataCount = intDataCount + 1

                ' The row number maps to the box's BoxID.
                htIDTable(intDataCount) = oBoxInfo.BoxID
            Next

            writer.WriteLine("@End")

            Return True
        Catch ex As Exception
            Return False
        Finally
            If writer Is Nothing = False Then
                Try
                    writer.Close()
                Catch ex As Exception
                Finally
                    writer = Nothing
                End Try
            End If
        End Try
    End Function
#End Region

#Region "パッケージデータ作成処理レスポンス"
    ''' <summary>
    ''' DevRptSetPackageDataStatusコマンド解析処理
    ''' </summary>
    ''' <param name="xmlMessage">xmlメッセージ</param>
    ''' <returns>DevRptSetPackageDataStatus　オブジェクト</returns>
    ''' <remarks></remarks>
    Public Shared Function SetDevRptSetPackageDataStatus(ByVal xmlMessage As String, ByVal MessageNamespace As String) As Message.CDevRptSetPackageDataStatus
        Dim doc As New XmlDocument()
        ' With no resolver, LoadXml does not fetch external DTDs or entities that the message
        ' refers to.
        doc.XmlResolver = Nothing
        ' Loading happens outside Try, so malformed XML throws to the caller instead of returning
        ' Nothing.
        doc.LoadXml(xmlMessage)
        'xmlパース
        Dim xnManager As XmlNamespaceManager = New XmlNamespaceManager(doc.NameTable)
        ' The "m" prefix is needed because XPath cannot match elements in a namespace by an
        ' unprefixed name.
        xnManager.AddNamespace("m", MessageNamespace)
        Dim xnList As XmlNode
        Try
            ' The "//" path finds the first DevRptSetPackageDataStatus element anywhere in the
            ' document. If there is none, xnList is Nothing, OuterXml throws, and the function
            ' returns Nothing.
            xnList = doc.SelectSingleNode("//m:DevRptSetPackageDataStatus", xnManager)
            Dim DevRptSetPackageDataStatus As Message.CDevRptSetPackageDataStatus
            ' Only the matched element's own XML is deserialized, using the message namespace, so
            ' any surrounding envelope content is ignored.
            DevRptSetPackageDataStatus = CXmlSerializeUtility.GetDeserializedObject(xnList.OuterXml, GetType(Message.CDevRptSetPackageDataStatus), MessageNamespace)
            Return DevRptSetPackageDataStatus
        Catch ex As Exception
            xnList = Nothing
            Return Nothing
        End Try
    End Function
#End Region

#Region "デバイス設定設定を設定"
    ''' <summary>
    ''' デバイス設定各アイテムを設定する
    ''' </summary>
    ''' <param name="xmlMessage"></param>
    ''' <param name="MessageNamespace"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function SetDeviceFaxSetting(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef DeviceFaxSetting As DataObjectV55.Device.AdminSetting.CDeviceFaxSetting) As Boolean
        Dim doc As New XmlDocument()
        doc.XmlResolver = Nothing
        ' As above, a load failure is not caught and reaches the caller.
        doc.LoadXml(xmlMessage)
        'xmlパース
        Dim xnManager As XmlNamespaceManager = New XmlNamespaceManager(doc.NameTable)
        ' The prefix is registered, but the unprefixed paths below match only elements that have
        ' no namespace.
        xnManager.AddNamespace("m", MessageNamespace)
        Dim xnList As XmlNode
        Try
            ' A Fax element must exist somewhere in the document. If it does not, the function
            ' returns False before DeviceFaxSetting is touched.
            xnList = doc.SelectSingleNode("//Fax")
            If xnList Is Nothing Then
                Return False
            End If

            ' A value is copied only when its element has a text node. A missing or empty element
            ' leaves the existing value unchanged. The paths search the whole document, not just
            ' the Fax element.
            If (doc.SelectSingleNode("//DisplaySetting/ClosedAreaRX/text()") Is Nothing = False) Then
                ' The value of the text node is passed through isNullStr before it is assigned.
                DeviceFaxSetting.DisplaySetting.ClosedAreaRX = isNullStr(doc.SelectSingleNode("//DisplaySetting/ClosedAreaRX/text()"))
            End If

            If (doc.SelectSingleNode("//DisplaySetting/ForcedMemoryReceived/text()") Is Nothing = False) Then
                DeviceFaxSetting.DisplaySetting.ForcedMemoryReceived = isNullStr(doc.SelectSingleNode("//DisplaySetting/ForcedMemoryReceived/text()"))
            End If

            If (doc.SelectSingleNode("//DisplaySetting/RejectCalls/text()") Is Nothing = False) Then
                DeviceFaxSetting.DisplaySetting.RejectCalls = isNullStr(doc.SelectSingleNode("//DisplaySetting/RejectCalls/text()"))
            End If

            If (doc.SelectSingleNode("//DisplaySetting/Relay/text()") Is Nothing = False) Then
                DeviceFaxSetting.DisplaySetting.Relay = isNullStr(doc.SelectSingleNode("//DisplaySetting/Relay/text()"))
            End If

            If (doc.SelectSingleNode("//DisplaySetting/ReTransmission/text()") Is Nothing = False) Then
                DeviceFaxSetting.DisplaySetting.ReTransmission = isNullStr(doc.SelectSingleNode("//DisplaySetting/ReTransmission/text()"))
            End If

            If (doc.SelectSingleNode("//DisplaySetting/DialIn/text()") Is Nothing = False) Then
                DeviceFaxSetting.DisplaySetting.DialIn = isNullStr(doc.SelectSingleNode("//DisplaySetting/DialIn/text()"))
            End If

            If (doc.SelectSingleNode("//DisplaySetting/RemoteRX/text()") Is Nothing = False) Then
                DeviceFaxSetting.DisplaySetting.RemoteRX = isNullStr(doc.SelectSingleNode("//DisplaySetting/RemoteRX/text()"))
            End If

            If (doc.SelectSingleNode("//DisplaySetting/NumberDisplay/text()") Is Nothing = False) Then
                DeviceFaxSetting.DisplaySetting.NumberDisplay = isNullStr(doc.SelectSingleNode("//DisplaySetting/NumberDisplay/text()"))
            End If

            If (doc.SelectSingleNode("//Line1/NetworkSetting/SignalDetectionMode/text()") Is Nothing = False) Then
                DeviceFaxSetting.Line1.NetworkSetting.SignalDetectionMode = isNullStr(doc.SelectSingleNode("//Line1/NetworkSetting/SignalDetectionMode/text()"))
            End If

            If (doc.SelectSingleNode("//Line2/NetworkSetting/SignalDetectionMode/text()") Is Nothing = False) Then
                DeviceFaxSetting.Line2.NetworkSetting.SignalDetectionMode = isNullStr(doc.SelectSingleNode("//Line2/NetworkSetting/SignalDetectionMode/text()"))
            End If

            If (doc.SelectSingleNode("//Line3/NetworkSetting/SignalDetectionMode/text()") Is Nothing = False) Then
                DeviceFaxSetting.Line3.NetworkSetting.SignalDetectionMode = isNullStr(doc.SelectSingleNode("//Line3/NetworkSetting/SignalDetectionMode/text()"))
            End If

            If (doc.SelectSingleNode("//Line4/NetworkSetting/SignalDetectionMode/text()") Is Nothing = False) Then
                DeviceFaxSetting.Line4.NetworkSetting.SignalDetectionMode = isNullStr(doc.SelectSingleNode("//Line4/NetworkSetting/SignalDetectionMode/text()"))
            End If

            ' True is returned whenever Fax exists, even if none of the setting elements were
            ' present.
            Return True
        Catch ex As Exception
            ' An exception, such as a Nothing DisplaySetting or Line sub-object, returns False.
            ' Values assigned before the failure stay in DeviceFaxSetting.
            xnList = Nothing
            Return False
        End Try
    End Function

#End Region
End Class
End Namespace
