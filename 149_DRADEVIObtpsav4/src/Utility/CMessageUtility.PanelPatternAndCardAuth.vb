' Builds package-data text files from device collections (address book photos, tracks, users,
' authentication data, user boxes) and parses incoming XML messages into package-status, fax and
' panel-pattern objects. It also has small helpers that copy card-authentication configuration and
' build an Android panel network fragment. Every package writer emits the same layout: a file
' header line, a data header line for its data type, a column header line from the record class,
' one normalized line per selected record, then "@End". While writing, each writer fills a
' Hashtable that maps the 1-based position of each written record to that record's identifying
' value. The XML readers load the message, look up elements by path and copy only those that are
' present, so absent elements leave the target's existing values in place.
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common
Imports DRADEVIO.bt.psa.v4.Utility.Message
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device
Imports DRADEVIO.bt.psa.v4.DataConvertV53.Data
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.Box
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Network

Namespace Utility
Partial Public Class CMessageUtility

#Region "Package Data"

    ''' <summary>
    ''' 宛先の一覧をアドレス帳一括登録データ(宛先画像)生成用に変換します.
    ''' </summary>
    ''' <param name="OapMajor">[IN]OAPのMajorヘッダーフィールド値</param>
    ''' <param name="OapMinor">[IN]OAPのMinorヘッダーフィールド値</param>
    ''' <param name="inProductName">[IN]ProductName値</param>
    ''' <param name="fileName">[IN]書き込み先ファイル名</param>
    ''' <param name="oAbbrCollection">[IN]宛先コレクション</param>
    ''' <param name="htIDTable">[OUT]SetPackageDataに渡すIdAttr数値とデータIDとの対応表</param>
    ''' <returns>成功した場合True.失敗した場合False</returns>
    Public Shared Function MakeAbbrPhotoPackageData(ByVal OapMajor As String, ByVal OapMinor As String, ByVal inProductName As String, ByVal fileName As String, _
                                               ByVal oAbbrCollection As CAbbrCollection, _
                                               ByRef htIDTable As Hashtable) As Boolean

        ' Counts written records. It is raised only after a line is written, so the keys in
        ' htIDTable run 1, 2, 3 and so on with no gaps, in the same order as the records in the
        ' file.
        Dim intID As Integer = 0
        ' Declared outside the Try so the Finally block can close it even when an exception is
        ' raised partway through writing.
        Dim sw As System.IO.StreamWriter = Nothing
        ' fileHeader holds a DataHeader and dataHeader holds a FileHeader. The FileHeader line,
        ' built from the OAP major/minor values and the product name, is written first, and the
        ' DataHeader line follows it.
        Dim fileHeader As PackageData.DataHeader
        Dim dataHeader As PackageData.FileHeader
        Dim photoData As String
        Try
            dataHeader = New PackageData.FileHeader(OapMajor, OapMinor, inProductName)
            ' DataTypeEnum.Photo tags the data header line. The writers in this region differ
            ' mainly in this type, the column header and which records they select.
            fileHeader = New PackageData.DataHeader(PackageData.CCommon.DataTypeEnum.Photo)

            '名称とデータIDとの対応づけに使用するIdAttrとアドレス帳No(データID)との対応表
            htIDTable = New Hashtable()

            ' The False argument opens the file for overwrite, so any earlier content at fileName
            ' is replaced rather than appended to.
            sw = New System.IO.StreamWriter(fileName, False)

            'ファイルヘッダー書き込み
            sw.WriteLine(dataHeader.GetLine())
            'データヘッダー書き込み
            sw.WriteLine(fileHeader.GetLine())


            ' The photo column header comes from the shared CAbbr method, which keeps it paired
            ' with the lines that GetPhotoPackageDataRecord produces below.
            sw.WriteLine(CAbbr.GetPhotoPackageHeader())
            ' Example: five entries, where two are Appended with photo data, one is NotRegistered
            ' with Nothing as PhotoData, and two carry other flags. These give two record lines
            ' and htIDTable {1: first AbbrNo, 2: second AbbrNo}.
            For Each oAbbr As CAbbr In oAbbrCollection
                ' 編集情報が"登録"あるいは"編集"のデータ
                If oAbbr.SendConfiguration.AddressInfo.PhotoEditFlag = CEnumDefine.EEditFlag.Appended _
                    OrElse oAbbr.SendConfiguration.AddressInfo.PhotoEditFlag = CEnumDefine.EEditFlag.NotRegistered Then
                    photoData = oAbbr.SendConfiguration.AddressInfo.PhotoData
                    ' An entry whose photo data is Nothing or zero-length is skipped even when its
                    ' flag qualifies, so it neither gets a line nor uses up an ID.
                    If photoData IsNot Nothing AndAlso 0 < photoData.Length Then
                        sw.WriteLine(normalizedForPackageData(oAbbr.GetPhotoPackageDataRecord()))
                        intID += 1
                        ' The table value is the address book number, which lets the caller map
                        ' each numeric position back to its entry.
                        htIDTable(intID) = oAbbr.AbbrNo
                    End If
                End If
            Next
            ' The terminator is written only after the loop finishes, so a file cut short by an
            ' exception has no @End line.
            sw.WriteLine("@End")
            Return True
        Catch ex As Exception
            ' Any exception, from file creation to record building, becomes False. By then the
            ' file may already hold some lines and htIDTable may hold the entries written so far.
            ' If construction of a header fails, htIDTable is left as the caller passed it.
            Return False

        Finally
            If sw IsNot Nothing Then
                Try
                    ' Errors while closing, which flushes buffered text, are swallowed, so the
                    ' return value reflects only the work in the Try block.
                    sw.Close()
                Catch ex As Exception
                End Try
                sw = Nothing
            End If
        End Try

    End Function

    ''' <summary>
    ''' トラックの一覧を変更情報付きのトラックデータに変換する.
    ''' </summary>
    ''' <param name="OapMajor">[IN]OAPのMajorヘッダーフィールド値</param>
    ''' <param name="OapMinor">[IN]OAPのMinorヘッダーフィールド値</param>
    ''' <param name="inProductName">[IN]ProductName値</param>
    ''' <param name="fileName">[IN]書き込み先ファイル名</param>
    ''' <param name="oTrackInfoCollection">[IN]トラック配列</param>
    ''' <param name="htIDTable">[OUT]SetPackageDataに渡すIdAttr数値とデータIDとの対応表</param>
    ''' <returns>成功した場合True.失敗した場合False</returns>
    Public Shared Function MakeTrackPackageDataForDelete(ByVal OapMajor As String, ByVal OapMinor As String, ByVal inProductName As String, ByVal fileName As String, _
                                               ByVal oTrackInfoCollection As CTrackInfoCollection, _
                                               ByRef htIDTable As Hashtable) As Boolean

        Dim intID As Integer = 0
        Dim sw As System.IO.StreamWriter = Nothing
        Dim fileHeader As PackageData.DataHeader
        Dim dataHeader As PackageData.FileHeader
        Try
            dataHeader = New PackageData.FileHeader(OapMajor, OapMinor, inProductName)
            fileHeader = New PackageData.DataHeader(PackageData.CCommon.DataTypeEnum.Track)

            '名称とデータIDとの対応づけに使用するIdAttrとアドレス帳No(データID)との対応表
            htIDTable = New Hashtable()

            sw = New System.IO.StreamWriter(fileName, False)
            'ファイルヘッダー書き込み
            sw.WriteLine(dataHeader.GetLine())

            'データヘッダー書き込み
            sw.WriteLine(fileHeader.GetLine())

            sw.WriteLine(CTrackInfo.GetPackageHeader())
            ' Only entries flagged Deleted are written; added and edited tracks are ignored here.
            ' Example: tracks A (Deleted), B (Appended), C (Deleted) produce two lines and
            ' htIDTable {1: A's name, 2: C's name}.
            For Each oTrackInfo As CTrackInfo In oTrackInfoCollection
                ' 編集情報が"Delete"のデータ
                If oTrackInfo.EditFlag = CEnumDefine.EEditFlag.Deleted Then
                    sw.WriteLine(normalizedForPackageData(oTrackInfo.GetPackageDataRecord(False)))
                    intID += 1
                    ' Tracks are keyed by name rather than by number, so two deleted tracks
                    ' sharing a name would map two IDs to the same value.
                    htIDTable(intID) = oTrackInfo.TrackSetting.TrackName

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

    ''' <summary>
    ''' ユーザー認証設定の一覧を変更情報付きのユーザー認証データに変換する.
    ''' </summary>
    ''' <param name="OapMajor">[IN]OAPのMajorヘッダーフィールド値</param>
    ''' <param name="OapMinor">[IN]OAPのMinorヘッダーフィールド値</param>
    ''' <param name="inProductName">[IN]ProductName値</param>
    ''' <param name="fileName">[IN]書き込み先ファイル名</param>
    ''' <param name="oUserInfoCollection">[IN]ユーザー認証設定コレクション</param>
    ''' <param name="htIDTable">[OUT]SetPackageDataに渡すIdAttr数値とデータIDとの対応表</param>
    ''' <returns>成功した場合True.失敗した場合False</returns>
    Public Shared Function MakeUserPackageDataForDelete(ByVal OapMajor As String, ByVal OapMinor As String, ByVal inProductName As String, ByVal fileName As String, _
                                              ByVal oUserInfoCollection As CUserInfoCollection, _
                                              ByRef htIDTable As Hashtable) As Boolean

        Dim intID As Integer = 0
        Dim sw As System.IO.StreamWriter = Nothing
        Dim fileHeader As PackageData.DataHeader
        Dim dataHeader As PackageData.FileHeader
        Try
            dataHeader = New PackageData.FileHeader(OapMajor, OapMinor, inProductName)
            fileHeader = New PackageData.DataHeader(PackageData.CCommon.DataTypeEnum.UserAuth)

            '名称とデータIDとの対応づけに使用するIdAttrとアドレス帳No(データID)との対応表
            htIDTable = New Hashtable()

            sw = New System.IO.StreamWriter(fileName, False)
            'ファイルヘッダー書き込み
            sw.WriteLine(dataHeader.GetLine())

            'データヘッダー書き込み
            sw.WriteLine(fileHeader.GetLine())

            ' Uses the same filter as the track writer: only Deleted users get a line, and each
            ' line's ID maps to the user's name.
            sw.WriteLine(CUserInfo.GetPackageHeader())
            For Each oUserInfo As CUserInfo In oUserInfoCollection
                ' 編集情報が"Delete"のデータ
                If oUserInfo.EditFlag = CEnumDefine.EEditFlag.Deleted Then
                    sw.WriteLine(normalizedForPackageData(oUserInfo.GetPackageDataRecord(False)))
                    intID += 1
                    htIDTable(intID) = oUserInfo.AuthUserSetting.UserName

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

    ''' <summary>
    ''' ユーザー認証設定の一覧を認証データに変換する.
    ''' </summary>
    ''' <param name="OapMajor">[IN]OAPのMajorヘッダーフィールド値</param>
    ''' <param name="OapMinor">[IN]OAPのMinorヘッダーフィールド値</param>
    ''' <param name="inProductName">[IN]ProductName値</param>
    ''' <param name="fileName">[IN]書き込み先ファイル名</param>
    ''' <param name="oUserInfoCollection">[IN]ユーザー認証設定コレクション</param>
    ''' <param name="deviceAuthType">[IN]設定されている認証タイプ列挙値</param>
    ''' <param name="htIDTable">[OUT]SetPackageDataに渡すIdAttr数値とデータIDとの対応表</param>
    ''' <returns>成功した場合True.失敗した場合False</returns>
    Public Shared Function MakeAuthDataPackageDataForDelete(ByVal OapMajor As String, ByVal OapMinor As String, ByVal inProductName As String, ByVal fileName As String, _
                                              ByVal oUserInfoCollection As CUserInfoCollection, _
                                              ByVal deviceAuthType As CAuthDeviceSetting.AuthDataTypeEnum, _
                                              ByRef htIDTable As Hashtable) As Boolean

        Dim intID As Integer = 0
        Dim sw As System.IO.StreamWriter = Nothing
        Dim fileHeader As PackageData.DataHeader
        Dim dataHeader As PackageData.FileHeader
        ' Computed before the Try: any auth type other than Biometric yields "CardAuth".
        Dim AuthDataTypeStr As String = "CardAuth"
        If deviceAuthType = CAuthDeviceSetting.AuthDataTypeEnum.Biometric Then
            AuthDataTypeStr = "BiometricAuth"
        End If

        Try
            dataHeader = New PackageData.FileHeader(OapMajor, OapMinor, inProductName)
            fileHeader = New PackageData.DataHeader(PackageData.CCommon.DataTypeEnum.AuthData)

            '名称とデータIDとの対応づけに使用するIdAttrとアドレス帳No(データID)との対応表
            htIDTable = New Hashtable()

            sw = New System.IO.StreamWriter(fileName, False)
            'ファイルヘッダー書き込み
            sw.WriteLine(dataHeader.GetLine())

            'データヘッダー書き込み
            sw.WriteLine(fileHeader.GetLine())

            ' This is the authentication-data column header, not the user header, so the lines
            ' below must come from GetAuthDataPackageDataRecord.
            sw.WriteLine(CUserInfo.GetAuthDataPackageHeader())
            ' There is no edit-flag filter here, so every user in the collection is written. An
            ' empty collection still gives a file with headers and @End and an empty table.
            For Each oUserInfo As CUserInfo In oUserInfoCollection
                ' The same type string is passed for every record, so one file never mixes
                ' "CardAuth" and "BiometricAuth" entries.
                sw.WriteLine(normalizedForPackageData(oUserInfo.GetAuthDataPackageDataRecord(AuthDataTypeStr)))
                intID += 1
                htIDTable(intID) = oUserInfo.AuthUserSetting.UserName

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

    ''' <summary>
    ''' ユーザーボックスをユーザーボックスデータに変換する. 
    ''' </summary>
    ''' <param name="OapMajor">[IN]OAPのMajorヘッダーフィールド値</param>
    ''' <param name="OapMinor">[IN]OAPのMinorヘッダーフィールド値</param>
    ''' <param name="inProductName">[IN]ProductName値</param>
    ''' <param name="fileName">[IN]書き込み先ファイル名</param>
    ''' <param name="_UserBoxList">[IN]ユーザーボックスリスト</param>
    ''' <param name="htIDTable">[OUT]SetPackageDataに渡すIdAttr数値とデータIDとの対応表</param>
    ''' <returns>成功した場合True.失敗した場合False</returns>
    Public Shared Function MakeUserBoxPackageData(ByVal OapMajor As String, ByVal OapMinor As String, ByVal inProductName As String, ByVal fileName As String, _
                                           ByVal _UserBoxList As CUserBoxList, _
                                           ByRef htIDTable As Hashtable) As Boolean

        Dim intID As Integer = 0
        Dim sw As System.IO.StreamWriter = Nothing
        Dim fileHeader As PackageData.DataHeader
        Dim dataHeader As PackageData.FileHeader
        Try
            dataHeader = New PackageData.FileHeader(OapMajor, OapMinor, inProductName)
            fileHeader = New PackageData.DataHeader(PackageData.CCommon.DataTypeEnum.UserBox)

            '名称とデータIDとの対応づけに使用するIdAttrとアドレス帳No(データID)との対応表
            htIDTable = New Hashtable()

            sw = New System.IO.StreamWriter(fileName, False)
            'ファイルヘッダー書き込み
            sw.WriteLine(dataHeader.GetLine())

            'データヘッダー書き込み
            sw.WriteLine(fileHeader.GetLine())

            sw.WriteLine(CBoxInfo.GetPackageHeader())
            ' Every box in the list is written without filtering, and each ID maps to the box's
            ' BoxID. The file order follows the list's enumeration order.
            For Each _UserBox As CBoxInfo In _UserBoxList
                sw.WriteLine(normalizedForPackageData(_UserBox.GetPackageDataRecord()))
                intID += 1
                htIDTable(intID) = _UserBox.BoxID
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


#End Region 'Package Data

    ''' <summary>
    ''' XML形式のメッセージから,DevRptSetPackageDataStatusメッセージを取得する.
    ''' </summary>
    ''' <param name="xmlMessage">取得元のXmlメッセージ.</param>
    ''' <param name="MessageNamespace">MessageNamespace.</param>
    ''' <returns>正常な場合、クラスにセットして返す。異常の場合はNothingが返る</returns>
    Public Shared Function SetDevRptSetPackageDataStatus(ByVal xmlMessage As String, ByVal MessageNamespace As String) As CDevRptSetPackageDataStatus
        Dim xmlDoc As New System.Xml.XmlDocument
        ' Loading runs before the Try, so text that is not well-formed XML raises an exception to
        ' the caller instead of returning Nothing.
        xmlDoc.LoadXml(xmlMessage)
        Dim xmlNameSpaceManager As New System.Xml.XmlNamespaceManager(xmlDoc.NameTable)
        ' Binding the prefix "m" to the caller's namespace makes the XPath below match the status
        ' element only in that namespace.
        xmlNameSpaceManager.AddNamespace("m", MessageNamespace)
        Dim xmlNode As System.Xml.XmlNode
        Dim proc As CDevRptSetPackageDataStatus
        Try
            ' If no such element exists, xmlNode is Nothing and reading OuterXml throws. The Catch
            ' turns that into a Nothing result.
            xmlNode = xmlDoc.SelectSingleNode("//m:DevRptSetPackageDataStatus", xmlNameSpaceManager)
            '逆シリアル化して設定
            proc = CType(CXmlSerializeUtility.GetDeserializedObject(xmlNode.OuterXml, GetType(CDevRptSetPackageDataStatus), MessageNamespace), CDevRptSetPackageDataStatus)
            Return proc
        Catch ex As Exception
            xmlNode = Nothing
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Device-Fax Setting Change受信時のXMLパース
    ''' </summary>
    ''' <param name="xmlMessage">[IN]XMLメッセージ内容</param>
    ''' <param name="MessageNamespace">[IN]XMLメッセージの名前空間</param>
    ''' <param name="DeviceFaxSetting">[IN/OUT]結果を反映するDeviceFax設定</param>
    ''' <returns>成功の場合True</returns>
    Public Shared Function SetDeviceFaxSetting(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef DeviceFaxSetting As CDeviceFaxSetting) As Boolean

        Dim xmlDoc As New System.Xml.XmlDocument
        xmlDoc.LoadXml(xmlMessage)
        Dim xmlNameSpaceManager As New System.Xml.XmlNamespaceManager(xmlDoc.NameTable)
        xmlNameSpaceManager.AddNamespace("m", MessageNamespace)
        Dim xmlNode As System.Xml.XmlNode
        Try
            ' The Fax element is looked up without the namespace prefix, so it matches only a Fax
            ' element in no namespace. When none is found the method returns False and leaves
            ' DeviceFaxSetting untouched.
            xmlNode = xmlDoc.SelectSingleNode("//Fax")
            If xmlNode Is Nothing Then Return False

            'Fax/DisplaySetting
            If xmlDoc.SelectSingleNode("//DisplaySetting/ClosedAreaRX/text()") IsNot Nothing Then
                DeviceFaxSetting.DisplaySetting.ClosedAreaRX = isNullStr(xmlDoc.SelectSingleNode("//DisplaySetting/ClosedAreaRX/text()"))
            End If
            If xmlDoc.SelectSingleNode("//DisplaySetting/ForcedMemoryReceived/text()") IsNot Nothing Then
                DeviceFaxSetting.DisplaySetting.ForcedMemoryReceived = isNullStr(xmlDoc.SelectSingleNode("//DisplaySetting/ForcedMemoryReceived/text()"))
            End If
            If xmlDoc.SelectSingleNode("//DisplaySetting/RejectCalls/text()") IsNot Nothing Then
                DeviceFaxSetting.DisplaySetting.RejectCalls = isNullStr(xmlDoc.SelectSingleNode("//DisplaySetting/RejectCalls/text()"))
            End If
            If xmlDoc.SelectSingleNode("//DisplaySetting/Relay/text()") IsNot Nothing Then
                DeviceFaxSetting.DisplaySetting.Relay = isNullStr(xmlDoc.SelectSingleNode("//DisplaySetting/Relay/text()"))
            End If
            If xmlDoc.SelectSingleNode("//DisplaySetting/ReTransmission/text()") IsNot Nothing Then
                DeviceFaxSetting.DisplaySetting.ReTransmission = isNullStr(xmlDoc.SelectSingleNode("//DisplaySetting/ReTransmission/text()"))
            End If
            If xmlDoc.SelectSingleNode("//DisplaySetting/DialIn/text()") IsNot Nothing Then
                DeviceFaxSetting.DisplaySetting.DialIn = isNullStr(xmlDoc.SelectSingleNode("//DisplaySetting/DialIn/text()"))
            End If
            If xmlDoc.SelectSingleNode("//DisplaySetting/RemoteRX/text()") IsNot Nothing Then
                DeviceFaxSetting.DisplaySetting.RemoteRX = isNullStr(xmlDoc.SelectSingleNode("//DisplaySetting/RemoteRX/text()"))
            End If
            If xmlDoc.SelectSingleNode("//DisplaySetting/NumberDisplay/text()") IsNot Nothing Then
                DeviceFaxSetting.DisplaySetting.NumberDisplay = isNullStr(xmlDoc.SelectSingleNode("//DisplaySetting/NumberDisplay/text()"))
            End If

            '傍受検知音
            If xmlDoc.SelectSingleNode("//Line1/NetworkSetting/SignalDetectionMode/text()") IsNot Nothing Then
                DeviceFaxSetting.Line1.NetworkSetting.SignalDetectionMode = isNullStr(xmlDoc.SelectSingleNode("//Line1/NetworkSetting/SignalDetectionMode/text()"))
            End If
            If xmlDoc.SelectSingleNode("//Line2/NetworkSetting/SignalDetectionMode/text()") IsNot Nothing Then
                DeviceFaxSetting.Line2.NetworkSetting.SignalDetectionMode = isNullStr(xmlDoc.SelectSingleNode("//Line2/NetworkSetting/SignalDetectionMode/text()"))
            End If
            If xmlDoc.SelectSingleNode("//Line3/NetworkSetting/SignalDetectionMode/text()") IsNot Nothing Then
                DeviceFaxSetting.Line3.NetworkSetting.SignalDetectionMode = isNullStr(xmlDoc.SelectSingleNode("//Line3/NetworkSetting/SignalDetectionMode/text()"))
            End If
            If xmlDoc.SelectSingleNode("//Line4/NetworkSetting/SignalDetectionMode/text()") IsNot Nothing Then
                DeviceFaxSetting.Line4.NetworkSetting.SignalDetectionMode = isNullStr(xmlDoc.SelectSingleNode("//Line4/NetworkSetting/SignalDetectionMode/text()"))
            End If

            Return True
        Catch ex As Exception
            ' Fields assigned before an exception stay assigned, so a False result can still
            ' follow a partial update.
            xmlNode = Nothing
            Return False
        End Try
    End Function

    ''' <summary>
    ''' パネル背景変更通知XmlをCAuthCustomPatternSettingに格納する
    ''' </summary>
    ''' <param name="xmlMessage">[IN]xml文字列</param>
    ''' <param name="MessageNamespace">[IN]XmlNamespace</param>
    ''' <param name="AuthCustomPatternSetting">[OUT]格納先CAuthCustomPatternSetting</param>
    ''' <returns>成功した場合、True</returns>
    Public Shared Function SetPanelPatternSetting(ByVal xmlMessage As String, ByVal MessageNamespace As String, _
                                             ByRef AuthCustomPatternSetting As CAuthCustomPatternSetting) As Boolean
        Dim xmlDoc As New System.Xml.XmlDocument
        xmlDoc.LoadXml(xmlMessage)
        Dim xmlNameSpaceManager As New System.Xml.XmlNamespaceManager(xmlDoc.NameTable)
        xmlNameSpaceManager.AddNamespace("m", MessageNamespace)
        Dim xmlNode As System.Xml.XmlNode
        Try
            'Pattern Data
            xmlNode = xmlDoc.SelectSingleNode("//PatternSetting")
            If xmlNode Is Nothing Then Return False

            'Select Setting
            If xmlDoc.SelectSingleNode("//PatternSetting/Select/Copy/text()") IsNot Nothing Then
                AuthCustomPatternSetting.SelectData.ForCopy = isNullStr(xmlDoc.SelectSingleNode("//PatternSetting/Select/Copy/text()"))
            End If
            If xmlDoc.SelectSingleNode("//PatternSetting/Select/Scan/text()") IsNot Nothing Then
                AuthCustomPatternSetting.SelectData.Scan = isNullStr(xmlDoc.SelectSingleNode("//PatternSetting/Select/Scan/text()"))
            End If

            'Copy
            If xmlDoc.SelectSingleNode("//PatternSetting/CopyCustomPattern/Custom1/Enable/text()") IsNot Nothing Then
                AuthCustomPatternSetting.CopyCustomPattern.Custom1.Enable = isNullStr(xmlDoc.SelectSingleNode("//PatternSetting/CopyCustomPattern/Custom1/Enable/text()"))
            End If
            If xmlDoc.SelectSingleNode("//PatternSetting/CopyCustomPattern/Custom1/Name/text()") IsNot Nothing Then
                AuthCustomPatternSetting.CopyCustomPattern.Custom1.Name = isNullStr(xmlDoc.SelectSingleNode("//PatternSetting/CopyCustomPattern/Custom1/Name/text()"))
            End If
            If xmlDoc.SelectSingleNode("//PatternSetting/CopyCustomPattern/Custom2/Enable/text()") IsNot Nothing Then
                AuthCustomPatternSetting.CopyCustomPattern.Custom2.Enable = isNullStr(xmlDoc.SelectSingleNode("//PatternSetting/CopyCustomPattern/Custom2/Enable/text()"))
            End If
            If xmlDoc.SelectSingleNode("//PatternSetting/CopyCustomPattern/Custom2/Name/text()") IsNot Nothing Then
                AuthCustomPatternSetting.CopyCustomPattern.Custom2.Name = isNullStr(xmlDoc.SelectSingleNode("//PatternSetting/CopyCustomPattern/Custom2/Name/text()"))
            End If
            If xmlDoc.SelectSingleNode("//PatternSetting/CopyCustomPattern/Custom3/Enable/text()") IsNot Nothing Then
                AuthCustomPatternSetting.CopyCustomPattern.Custom3.Enable = isNullStr(xmlDoc.SelectSingleNode("//PatternSetting/CopyCustomPattern/Custom3/Enable/text()"))
            End If
            If xmlDoc.SelectSingleNode("//PatternSetting/CopyCustomPattern/Custom3/Name/text()") IsNot Nothing Then
                AuthCustomPatternSetting.CopyCustomPattern.Custom3.Name = isNullStr(xmlDoc.SelectSingleNode("//PatternSetting/CopyCustomPattern/Custom3/Name/text()"))
            End If

            'Scan
            If xmlDoc.SelectSingleNode("//PatternSetting/ScanCustomPattern/Custom1/Enable/text()") IsNot Nothing Then
                AuthCustomPatternSetting.ScanCustomPattern.Custom1.Enable = isNullStr(xmlDoc.SelectSingleNode("//PatternSetting/ScanCustomPattern/Custom1/Enable/text()"))
            End If
            If xmlDoc.SelectSingleNode("//PatternSetting/ScanCustomPattern/Custom1/Name/text()") IsNot Nothing Then
                AuthCustomPatternSetting.ScanCustomPattern.Custom1.Name = isNullStr(xmlDoc.SelectSingleNode("//PatternSetting/ScanCustomPattern/Custom1/Name/text()"))
            End If
            If xmlDoc.SelectSingleNode("//PatternSetting/ScanCustomPattern/Custom2/Enable/text()") IsNot Nothing Then
                AuthCustomPatternSetting.ScanCustomPattern.Custom2.Enable = isNullStr(xmlDoc.SelectSingleNode("//PatternSetting/ScanCustomPattern/Custom2/Enable/text()"))
            End If
            If xmlDoc.SelectSingleNode("//PatternSetting/ScanCustomPattern/Custom2/Name/text()") IsNot Nothing Then
                AuthCustomPatternSetting.ScanCustomPattern.Custom2.Name = isNullStr(xmlDoc.SelectSingleNode("//PatternSetting/ScanCustomPattern/Custom2/Name/text()"))
            End If
            If xmlDoc.SelectSingleNode("//PatternSetting/ScanCustomPattern/Custom3/Enable/text()") IsNot Nothing Then
                AuthCustomPatternSetting.ScanCustomPattern.Custom3.Enable = isNullStr(xmlDoc.SelectSingleNode("//PatternSetting/ScanCustomPattern/Custom3/Enable/text()"))
            End If
            If xmlDoc.SelectSingleNode("//PatternSetting/ScanCustomPattern/Custom3/Name/text()") IsNot Nothing Then
                AuthCustomPatternSetting.ScanCustomPattern.Custom3.Name = isNullStr(xmlDoc.SelectSingleNode("//PatternSetting/ScanCustomPattern/Custom3/Name/text()"))
            End If

            'EveryUserPatternEnable
            If xmlDoc.SelectSingleNode("//PatternSetting/EveryUserPatternEnable/text()") IsNot Nothing Then
                AuthCustomPatternSetting.EveryUserPatternEnable = isNullStr(xmlDoc.SelectSingleNode("//PatternSetting/EveryUserPatternEnable/text()"))
            End If

            Return True
        Catch ex As Exception
            ' As with the fax reader, values assigned before an exception remain in
            ' AuthCustomPatternSetting.
            xmlNode = Nothing
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Stores raw bytes on FelicaPrivate as Base64 text, together with the original byte count
    ''' written as a decimal string. Example: a 3-byte array gives BinarySize "3" and a 4-character
    ''' Base64 string.
    ''' </summary>
    Public Shared Sub SetConfigString(ByVal bConfig As Byte(), ByVal target As CCardAuthAttributeSetting)
        ' A Nothing array leaves target untouched; otherwise both fields are overwritten.
        If bConfig Is Nothing Then Return

        Dim sz As String = Convert.ToBase64String(bConfig)
        target.FelicaPrivate.BinarySize = bConfig.Length.ToString()
        target.FelicaPrivate.LoadableDriverData = sz
    End Sub

    ''' <summary>
    ''' Copies known keys from a parsed configuration into the card-auth settings. A key that is
    ''' absent leaves the matching property as it was, and values are assigned as given. Keys are
    ''' matched by the dictionary's own comparer, so with the default comparer they must be upper
    ''' case as written here.
    ''' </summary>
    Public Shared Sub SetConfigToCardAuthAttributeSetting(ByVal config As Dictionary(Of String, String), ByVal target As CCardAuthAttributeSetting)
        ' IDLENGTH goes to HidIClass; every other key in this method fills Ssfc.
        If config.ContainsKey("IDLENGTH") Then target.HidIClass.IdLength = config("IDLENGTH")
        If config.ContainsKey("AREA") Then target.Ssfc.AreaNo = config("AREA")
        If config.ContainsKey("BUILDING") Then target.Ssfc.BuildingrNo = config("BUILDING")
        If config.ContainsKey("COMPANY") Then target.Ssfc.CompanyCode = config("COMPANY")
        If config.ContainsKey("FLOOR") Then target.Ssfc.FloorNo = config("FLOOR")
        If config.ContainsKey("ROOM") Then target.Ssfc.RoomNo = config("ROOM")
        If config.ContainsKey("SECURITYLEVEL") Then target.Ssfc.SecurityLevel = config("SECURITYLEVEL")
        ' The ten discrimination codes are handled only when CODE01 is present. CODE02 to CODE10
        ' are ignored if CODE01 is absent.
        If config.ContainsKey("CODE01") Then
            ' When the list is missing or empty, it is created and filled with ten blank entries
            ' so that indices 0 to 9 exist for CODE01 to CODE10. A list that already has entries
            ' is reused as it is.
            If target.Ssfc.DiscriminationCodeList Is Nothing _
                OrElse target.Ssfc.DiscriminationCodeList.Count = 0 Then
                If target.Ssfc.DiscriminationCodeList Is Nothing Then
                    target.Ssfc.DiscriminationCodeList = New CDiscriminationCodeList
                End If
                For n As Integer = 0 To 9
                    target.Ssfc.DiscriminationCodeList.Add(New CDiscriminationCodeinf)
                Next
            End If
            ' Example: with keys CODE01 and CODE03, entries 0 and 2 are set, and entries 1 and 3
            ' to 9 keep whatever they held.
            target.Ssfc.DiscriminationCodeList(0).DiscriminationCode = config("CODE01")
            If config.ContainsKey("CODE02") Then target.Ssfc.DiscriminationCodeList(1).DiscriminationCode = config("CODE02")
            If config.ContainsKey("CODE03") Then target.Ssfc.DiscriminationCodeList(2).DiscriminationCode = config("CODE03")
            If config.ContainsKey("CODE04") Then target.Ssfc.DiscriminationCodeList(3).DiscriminationCode = config("CODE04")
            If config.ContainsKey("CODE05") Then target.Ssfc.DiscriminationCodeList(4).DiscriminationCode = config("CODE05")
            If config.ContainsKey("CODE06") Then target.Ssfc.DiscriminationCodeList(5).DiscriminationCode = config("CODE06")
            If config.ContainsKey("CODE07") Then target.Ssfc.DiscriminationCodeList(6).DiscriminationCode = config("CODE07")
            If config.ContainsKey("CODE08") Then target.Ssfc.DiscriminationCodeList(7).DiscriminationCode = config("CODE08")
            If config.ContainsKey("CODE09") Then target.Ssfc.DiscriminationCodeList(8).DiscriminationCode = config("CODE09")
            If config.ContainsKey("CODE10") Then target.Ssfc.DiscriminationCodeList(9).DiscriminationCode = config("CODE10")
        End If
    End Sub

    ''' <summary>
    ''' Builds an XML fragment rooted at Network that holds the Pswc enable flag, then an
    ''' AndroidPanel element with the display method and connection timeout, always in that fixed
    ''' order. The fragment carries no namespace declaration.
    ''' </summary>
    Public Shared Function GetPermanentSettingAndroidPanelMessage(ByVal AndroidPanel As CAndroidPanel, ByVal PswcEnable As String, ByVal MessageNamespace As String) As String
        Dim sb As New System.Text.StringBuilder
        sb.Append("<Network>")
        sb.Append(String.Format("<Pswc><Enable>{0}</Enable></Pswc>", PswcEnable))
        sb.Append("<AndroidPanel>")
        ' Panel values pass through ToSafeHtml before being placed between tags, while PswcEnable
        ' above is inserted as given.
        sb.Append(String.Format("<DisplayMethod>{0}</DisplayMethod>", ToSafeHtml(AndroidPanel.DisplayMethod)))
        sb.Append(String.Format("<ConnectionTimeout>{0}</ConnectionTimeout>", ToSafeHtml(AndroidPanel.ConnectionTimeout)))
        sb.Append("</AndroidPanel>")
        sb.Append("</Network>")
        Return sb.ToString
    End Function

End Class
End Namespace
