' Writes device package-data text files for deleted tracks and users, for authentication data and
' for user boxes, and reads device reply XML into settings objects. Each package writer emits a
' file header line, a data header line and a column header line, then one normalized record line
' per item, then an "@End" line. While writing, it fills a hashtable that maps each 1-based record
' number to the name or ID of the item on that line. The XML readers look up fixed element paths
' and copy any text found onto the caller's object, so fields whose element is absent keep their
' value. Card-auth configuration comes either from a key/value dictionary or from a binary blob;
' the blob is rewritten from its old layout when a block of type &H34 is found, then stored as
' Base64 with its byte length.
Imports System.IO
Imports System.Xml

Imports DRADEVIO.bt.psa.v4.Utility.PackageData
Imports DRADEVIO.bt.psa.v4.DataObjectV74
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminSetting
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminSetting.Permanent

Namespace Utility
    Partial Public Class CMessageUtility

#Region "パッケージデータ作成(削除)"

        '###############################################################################################################
        '# パッケージデータ作成(削除)
        '###############################################################################################################
        Public Shared Function MakeTrackPackageDataForDelete(ByVal OapMajor As String, ByVal OapMinor As String _
                                                             , ByVal inProductName As String, ByVal fileName As String _
                                                             , ByVal oTrackInfoCollection As CTrackInfoCollection _
                                                             , ByRef htIDTable As Hashtable) As Boolean
            ' Builds the Track package file listing only tracks whose edit flag is Deleted, and
            ' returns True once "@End" is written or False on any exception; a file cut short by a
            ' failure is left on disk as far as it got.
            Dim clsSw As StreamWriter = Nothing
            Dim clsFileHeader As FileHeader
            Dim clsDataHeader As DataHeader
            Dim iRecordNumber As Integer = 0

            Try
                ' The three header lines come first, in this order, before any record; a record's
                ' line is its record number plus three.
                clsFileHeader = New FileHeader(OapMajor, OapMinor, inProductName)
                clsDataHeader = New DataHeader(CCommon.DataTypeEnum.Track)
                ' The caller's table is replaced here, before the file is opened, so a failure to
                ' open the file still hands back a new empty table, while a failure in the header
                ' constructors above leaves the caller's reference untouched.
                htIDTable = New Hashtable
                ' False overwrites an existing file instead of appending to it.
                clsSw = New StreamWriter(fileName, False)
                clsSw.WriteLine(clsFileHeader.GetLine())
                clsSw.WriteLine(clsDataHeader.GetLine())
                clsSw.WriteLine(CTrackInfo.GetPackageHeader())
                For Each oTrack As CTrackInfo In oTrackInfoCollection
                    ' 編集フラグが削除であれば出力
                    If (oTrack.EditFlag = Device.Common.CEnumDefine.EEditFlag.Deleted) Then
                        ' Record number and table entry advance only for lines actually written.
                        ' With tracks A (Deleted), B (unchanged) and C (Deleted), the table
                        ' becomes {1: A, 2: C}.
                        clsSw.WriteLine(normalizedForPackageData(oTrack.GetPackageDataRecord(False)))
                        iRecordNumber += 1
                        htIDTable(iRecordNumber) = oTrack.TrackSetting.TrackName
                    End If
                Next
                ' The terminator is written even when no track qualified, so an empty collection
                ' yields three header lines plus "@End" and an empty table.
                clsSw.WriteLine("@End")
                Return True
            Catch ex As Exception
                ' The exception is swallowed; the Boolean is the only failure signal the caller
                ' receives.
                Return False
            Finally
                If (clsSw IsNot Nothing) Then
                    Try
                        ' Closing flushes buffered lines to disk; an error while closing is
                        ' ignored so that it cannot replace the result already chosen in the Try
                        ' or Catch.
                        clsSw.Close()
                    Catch ex As Exception
                    End Try
                    clsSw = Nothing
                End If
            End Try
        End Function

        Public Shared Function MakeUserPackageDataForDelete(ByVal OapMajor As String, ByVal OapMinor As String _
                                                             , ByVal inProductName As String, ByVal fileName As String _
                                                             , ByVal oUserInfoCollection As CUserInfoCollection _
                                                             , ByRef htIDTable As Hashtable) As Boolean
            ' Same flow as the track version, but for user-authentication records: only users
            ' flagged Deleted are written, and each line's record number is keyed to the user's
            ' name.
            Dim clsSw As StreamWriter = Nothing
            Dim clsFileHeader As FileHeader
            Dim clsDataHeader As DataHeader
            Dim iRecordNumber As Integer = 0

            Try
                clsFileHeader = New FileHeader(OapMajor, OapMinor, inProductName)
                clsDataHeader = New DataHeader(CCommon.DataTypeEnum.UserAuth)
                htIDTable = New Hashtable
                clsSw = New StreamWriter(fileName, False)
                clsSw.WriteLine(clsFileHeader.GetLine())
                clsSw.WriteLine(clsDataHeader.GetLine())
                ' The header and the record call must agree on their Boolean arguments so that
                ' each record's columns line up with the header written here.
                clsSw.WriteLine(CUserInfo.GetPackageHeader(False))
                For Each oUser As CUserInfo In oUserInfoCollection
                    ' 編集フラグが削除であれば出力
                    If (oUser.EditFlag = Device.Common.CEnumDefine.EEditFlag.Deleted) Then
                        clsSw.WriteLine(normalizedForPackageData(oUser.GetPackageDataRecord(False, False)))
                        iRecordNumber += 1
                        ' If two deleted users share a name, both entries hold that name under
                        ' different record numbers; keys are numbers, so no entry is overwritten.
                        htIDTable(iRecordNumber) = oUser.AuthUserSetting.UserName
                    End If
                Next
                clsSw.WriteLine("@End")
                Return True
            Catch ex As Exception
                Return False
            Finally
                If (clsSw IsNot Nothing) Then
                    Try
                        clsSw.Close()
                    Catch ex As Exception
                    End Try
                    clsSw = Nothing
                End If
            End Try
        End Function
        '認証データ
        Public Shared Function MakeAuthDataPackageDataForDelete(ByVal OapMajor As String, ByVal OapMinor As String _
                                                             , ByVal inProductName As String, ByVal fileName As String _
                                                             , ByVal oUserInfoCollection As CUserInfoCollection _
                                                             , ByVal deviceAuthType As CAuthDeviceSetting.AuthDataTypeEnum _
                                                             , ByVal bioType As String _
                                                             , ByRef htIDTable As Hashtable) As Boolean
            ' Writes an AuthData package covering every user in the collection, with no edit-flag
            ' filter, so the record count always equals the collection size when the method
            ' succeeds.
            Dim clsSw As StreamWriter = Nothing
            Dim clsFileHeader As FileHeader
            Dim clsDataHeader As DataHeader
            Dim iRecordNumber As Integer = 0
            ' The mode string is fixed before the Try block: "BiometricAuth" only for the
            ' Biometric device type, and "CardAuth" for any other value of the enum.
            Dim pass As String = "CardAuth"
            If (deviceAuthType = CAuthDeviceSetting.AuthDataTypeEnum.Biometric) Then
                pass = "BiometricAuth"
            End If

            Try
                clsFileHeader = New FileHeader(OapMajor, OapMinor, inProductName)
                clsDataHeader = New DataHeader(CCommon.DataTypeEnum.AuthData)
                htIDTable = New Hashtable
                clsSw = New StreamWriter(fileName, False)
                clsSw.WriteLine(clsFileHeader.GetLine())
                clsSw.WriteLine(clsDataHeader.GetLine())
                'クレデンシャルだけID
                clsSw.WriteLine(CUserInfo.GetAuthDataPackageHeader(False))
                'クレデンシャルの場合USERNAMEを使用
                For Each oUser As CUserInfo In oUserInfoCollection
                    ' The mode string, device type and bioType are passed unchanged to each user's
                    ' record builder, so every line in one file uses the same auth mode.
                    clsSw.WriteLine(normalizedForPackageData(oUser.GetAuthDataPackageDataRecord(pass, deviceAuthType, bioType, False)))
                    iRecordNumber += 1
                    ' Keyed by user name, as for user deletion, so callers can map a reported line
                    ' number back to a user.
                    htIDTable(iRecordNumber) = oUser.AuthUserSetting.UserName
                Next
                clsSw.WriteLine("@End")
                Return True
            Catch ex As Exception
                Return False
            Finally
                If (clsSw IsNot Nothing) Then
                    Try
                        clsSw.Close()
                    Catch ex As Exception
                    End Try
                    clsSw = Nothing
                End If
            End Try
        End Function

        ''' <summary>
        ''' パッケージデータ作成
        ''' </summary>
        ''' <param name="OapMajor"></param>
        ''' <param name="OapMinor"></param>
        ''' <param name="inProductName"></param>
        ''' <param name="fileName"></param>
        ''' <param name="_UserBoxList"></param>
        ''' <param name="htIDTable"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function MakeUserBoxPackageData(ByVal OapMajor As String, ByVal OapMinor As String _
                                                           , ByVal inProductName As String, ByVal fileName As String _
                                                           , ByVal _UserBoxList As Device.Box.CUserBoxList _
                                                           , ByRef htIDTable As Hashtable) As Boolean
            ' Writes a UserBox package for every box in the list, unfiltered, keying each record
            ' number to the box's BoxID rather than to a name.
            Dim clsSw As StreamWriter = Nothing
            Dim clsFileHeader As FileHeader
            Dim clsDataHeader As DataHeader
            Dim iRecordNumber As Integer = 0

            Try
                clsFileHeader = New FileHeader(OapMajor, OapMinor, inProductName)
                clsDataHeader = New DataHeader(CCommon.DataTypeEnum.UserBox)
                htIDTable = New Hashtable
                clsSw = New StreamWriter(fileName, False)
                clsSw.WriteLine(clsFileHeader.GetLine())
                clsSw.WriteLine(clsDataHeader.GetLine())
                ' The column header comes from a shared method on the box type, so its columns
                ' match what each box's record builder emits below.
                clsSw.WriteLine(Device.Box.CBoxInfo.GetPackageHeader())
                For Each oUserBox As Device.Box.CBoxInfo In _UserBoxList
                    ' Each record passes through the same normalizing step as the other package
                    ' writers before being written.
                    clsSw.WriteLine(normalizedForPackageData(oUserBox.GetPackageDataRecord()))
                    iRecordNumber += 1
                    ' The table stores the BoxID as returned, without converting it to text.
                    htIDTable(iRecordNumber) = oUserBox.BoxID
                Next
                clsSw.WriteLine("@End")
                Return True
            Catch ex As Exception
                Return False
            Finally
                If (clsSw IsNot Nothing) Then
                    Try
                        clsSw.Close()
                    Catch ex As Exception
                    End Try
                    clsSw = Nothing
                End If
            End Try
        End Function

#End Region

#Region "結果データ 設定処理"

        '###############################################################################################################
        '# 結果データ 設定処理
        '###############################################################################################################

        ''' <summary>
        ''' DevRptSetPackageDataStatusメッセージからオブジェクトを生成します。
        ''' </summary>
        ''' <param name="xmlMessage">メッセージ(xml)</param>
        ''' <param name="MessageNamespace">メッセージのネームスペース</param>
        ''' <returns>実行結果オブジェクト</returns>
        ''' <remarks></remarks>
        Public Shared Function SetDevRptSetPackageDataStatus(ByVal xmlMessage As String, ByVal MessageNamespace As String) As Message.CDevRptSetPackageDataStatus
            ' Parses a DevRptSetPackageDataStatus reply into its message object, returning Nothing
            ' when the element is missing or cannot be deserialized.
            Dim xml As New XmlDocument
            Dim nsmgr As XmlNamespaceManager
            Dim rtn As Message.CDevRptSetPackageDataStatus

            ' LoadXml sits outside the Try, so malformed XML throws to the caller instead of
            ' producing Nothing.
            xml.LoadXml(xmlMessage)
            nsmgr = New XmlNamespaceManager(xml.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)

            Try
                ' The "m" prefix binds the search to the given namespace. A missing element makes
                ' SelectSingleNode return Nothing, and the OuterXml access then throws, which the
                ' Catch turns into Nothing. The element's full markup, tags included, is what gets
                ' deserialized.
                rtn = CXmlSerializeUtility.GetDeserializedObject( _
                        xml.SelectSingleNode("//m:DevRptSetPackageDataStatus", nsmgr).OuterXml _
                        , GetType(Message.CDevRptSetPackageDataStatus), MessageNamespace)
            Catch ex As Exception
                ' Covers both a missing element and a deserialization failure; callers cannot tell
                ' the two apart.
                rtn = Nothing
            End Try

            Return rtn
        End Function

        ''' <summary>
        ''' Device(Fax)の情報を設定する
        ''' </summary>
        ''' <param name="xmlMessage"></param>
        ''' <param name="MessageNamespace"></param>
        ''' <param name="DeviceFaxSetting"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function SetDeviceFaxSetting(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef DeviceFaxSetting As CDeviceFaxSetting) As Boolean
            Dim xml As New XmlDocument
            Dim nsmgr As XmlNamespaceManager

            ' As in the other readers, a parse error here is thrown, not returned as False. The
            ' namespace manager is built, but the paths below carry no prefix and are evaluated
            ' without it, so they match only elements that are in no namespace.
            xml.LoadXml(xmlMessage)
            nsmgr = New XmlNamespaceManager(xml.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)

            Try
                ' Each path begins with "//", so the first matching element anywhere in the
                ' document is used, not only one inside Fax.
                If xml.SelectSingleNode("//Fax") Is Nothing Then
                    Return False
                End If
                'Fax設定共通
                If xml.SelectSingleNode("//DisplaySetting/ClosedAreaRX/text()") IsNot Nothing Then
                    ' A field is overwritten only when its element has a text node; an absent or
                    ' empty element leaves the existing value as it was, which makes this a merge
                    ' rather than a full replace.
                    DeviceFaxSetting.DisplaySetting.ClosedAreaRX = isNullStr(xml.SelectSingleNode("//DisplaySetting/ClosedAreaRX/text()"))
                End If
                If xml.SelectSingleNode("//DisplaySetting/ForcedMemoryReceived/text()") IsNot Nothing Then
                    DeviceFaxSetting.DisplaySetting.ForcedMemoryReceived = isNullStr(xml.SelectSingleNode("//DisplaySetting/ForcedMemoryReceived/text()"))
                End If
                If xml.SelectSingleNode("//DisplaySetting/RejectCalls/text()") IsNot Nothing Then
                    DeviceFaxSetting.DisplaySetting.RejectCalls = isNullStr(xml.SelectSingleNode("//DisplaySetting/RejectCalls/text()"))
                End If
                If xml.SelectSingleNode("//DisplaySetting/Relay/text()") IsNot Nothing Then
                    DeviceFaxSetting.DisplaySetting.Relay = isNullStr(xml.SelectSingleNode("//DisplaySetting/Relay/text()"))
                End If
                If xml.SelectSingleNode("//DisplaySetting/ReTransmission/text()") IsNot Nothing Then
                    DeviceFaxSetting.DisplaySetting.ReTransmission = isNullStr(xml.SelectSingleNode("//DisplaySetting/ReTransmission/text()"))
                End If
                If xml.SelectSingleNode("//DisplaySetting/DialIn/text()") IsNot Nothing Then
                    DeviceFaxSetting.DisplaySetting.DialIn = isNullStr(xml.SelectSingleNode("//DisplaySetting/DialIn/text()"))
                End If
                If xml.SelectSingleNode("//DisplaySetting/RemoteRX/text()") IsNot Nothing Then
                    DeviceFaxSetting.DisplaySetting.RemoteRX = isNullStr(xml.SelectSingleNode("//DisplaySetting/RemoteRX/text()"))
                End If
                If xml.SelectSingleNode("//DisplaySetting/NumberDisplay/text()") IsNot Nothing Then
                    DeviceFaxSetting.DisplaySetting.NumberDisplay = isNullStr(xml.SelectSingleNode("//DisplaySetting/NumberDisplay/text()"))
                End If

                '回線1～4設定
                If xml.SelectSingleNode("//Line1/NetworkSetting/SignalDetectionMode/text()") IsNot Nothing Then
                    ' The four line blocks differ only in the LineN element name, and each is
                    ' applied independently, so a reply carrying only Line1 and Line3 updates just
                    ' those two.
                    DeviceFaxSetting.Line1.NetworkSetting.SignalDetectionMode = _
                        isNullStr(xml.SelectSingleNode("//Line1/NetworkSetting/SignalDetectionMode/text()"))
                End If
                If xml.SelectSingleNode("//Line2/NetworkSetting/SignalDetectionMode/text()") IsNot Nothing Then
                    DeviceFaxSetting.Line2.NetworkSetting.SignalDetectionMode = _
                        isNullStr(xml.SelectSingleNode("//Line2/NetworkSetting/SignalDetectionMode/text()"))
                End If
                If xml.SelectSingleNode("//Line3/NetworkSetting/SignalDetectionMode/text()") IsNot Nothing Then
                    DeviceFaxSetting.Line3.NetworkSetting.SignalDetectionMode = _
                        isNullStr(xml.SelectSingleNode("//Line3/NetworkSetting/SignalDetectionMode/text()"))
                End If
                If xml.SelectSingleNode("//Line4/NetworkSetting/SignalDetectionMode/text()") IsNot Nothing Then
                    DeviceFaxSetting.Line4.NetworkSetting.SignalDetectionMode = _
                        isNullStr(xml.SelectSingleNode("//Line4/NetworkSetting/SignalDetectionMode/text()"))
                End If

                ' Reached only when every present field was assigned without an exception.
                Return True

            Catch ex As Exception
                '変換失敗
            End Try

            ' Reached only after an exception; fields assigned before the failing one keep their
            ' new values in the caller's object.
            Return False

        End Function

        ''' <summary>
        ''' 認証カスタムパターン設定 設定処理
        ''' </summary>
        ''' <param name="xmlMessage"></param>
        ''' <param name="MessageNamespace"></param>
        ''' <param name="AuthCustomPatternSetting"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function SetPanelPatternSetting(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef AuthCustomPatternSetting As CAuthCustomPatternSetting) As Boolean
            ' Copies the authentication panel pattern settings (selection, three copy and three
            ' scan custom patterns, and the per-user pattern flag) from a reply, returning False
            ' if PatternSetting is absent or if an assignment throws.
            Dim xml As New XmlDocument
            Dim nsmgr As XmlNamespaceManager

            xml.LoadXml(xmlMessage)
            nsmgr = New XmlNamespaceManager(xml.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)

            Try
                ' Same rule as the fax reader: without the root element, nothing in the object is
                ' touched.
                If xml.SelectSingleNode("//PatternSetting") Is Nothing Then
                    Return False
                End If

                ' 認証パネルパターン選択
                If xml.SelectSingleNode("//PatternSetting/Select/Copy/text()") IsNot Nothing Then
                    ' Each value follows the same rule as the fax reader: it is assigned only when
                    ' its text node exists, so an absent element leaves the prior setting in
                    ' place.
                    AuthCustomPatternSetting.SelectData.ForCopy = isNullStr(xml.SelectSingleNode("//PatternSetting/Select/Copy/text()"))
                End If
                If xml.SelectSingleNode("//PatternSetting/Select/Scan/text()") IsNot Nothing Then
                    AuthCustomPatternSetting.SelectData.Scan = isNullStr(xml.SelectSingleNode("//PatternSetting/Select/Scan/text()"))
                End If
                ' コピー認証パネルパターン
                If xml.SelectSingleNode("//PatternSetting/CopyCustomPattern/Custom1/Enable/text()") IsNot Nothing Then
                    AuthCustomPatternSetting.CopyCustomPattern.Custom1.Enable = isNullStr(xml.SelectSingleNode("//PatternSetting/CopyCustomPattern/Custom1/Enable/text()"))
                End If
                If xml.SelectSingleNode("//PatternSetting/CopyCustomPattern/Custom1/Name/text()") IsNot Nothing Then
                    AuthCustomPatternSetting.CopyCustomPattern.Custom1.Name = isNullStr(xml.SelectSingleNode("//PatternSetting/CopyCustomPattern/Custom1/Name/text()"))
                End If
                If xml.SelectSingleNode("//PatternSetting/CopyCustomPattern/Custom2/Enable/text()") IsNot Nothing Then
                    AuthCustomPatternSetting.CopyCustomPattern.Custom2.Enable = isNullStr(xml.SelectSingleNode("//PatternSetting/CopyCustomPattern/Custom2/Enable/text()"))
                End If
                If xml.SelectSingleNode("//PatternSetting/CopyCustomPattern/Custom2/Name/text()") IsNot Nothing Then
                    AuthCustomPatternSetting.CopyCustomPattern.Custom2.Name = isNullStr(xml.SelectSingleNode("//PatternSetting/CopyCustomPattern/Custom2/Name/text()"))
                End If
                If xml.SelectSingleNode("//PatternSetting/CopyCustomPattern/Custom3/Enable/text()") IsNot Nothing Then
                    AuthCustomPatternSetting.CopyCustomPattern.Custom3.Enable = isNullStr(xml.SelectSingleNode("//PatternSetting/CopyCustomPattern/Custom3/Enable/text()"))
                End If
                If xml.SelectSingleNode("//PatternSetting/CopyCustomPattern/Custom3/Name/text()") IsNot Nothing Then
                    AuthCustomPatternSetting.CopyCustomPattern.Custom3.Name = isNullStr(xml.SelectSingleNode("//PatternSetting/CopyCustomPattern/Custom3/Name/text()"))
                End If
                ' スキャン認証パネルパターン
                If xml.SelectSingleNode("//PatternSetting/ScanCustomPattern/Custom1/Enable/text()") IsNot Nothing Then
                    AuthCustomPatternSetting.ScanCustomPattern.Custom1.Enable = isNullStr(xml.SelectSingleNode("//PatternSetting/ScanCustomPattern/Custom1/Enable/text()"))
                End If
                If xml.SelectSingleNode("//PatternSetting/ScanCustomPattern/Custom1/Name/text()") IsNot Nothing Then
                    AuthCustomPatternSetting.ScanCustomPattern.Custom1.Name = isNullStr(xml.SelectSingleNode("//PatternSetting/ScanCustomPattern/Custom1/Name/text()"))
                End If
                If xml.SelectSingleNode("//PatternSetting/ScanCustomPattern/Custom2/Enable/text()") IsNot Nothing Then
                    AuthCustomPatternSetting.ScanCustomPattern.Custom2.Enable = isNullStr(xml.SelectSingleNode("//PatternSetting/ScanCustomPattern/Custom2/Enable/text()"))
                End If
                If xml.SelectSingleNode("//PatternSetting/ScanCustomPattern/Custom2/Name/text()") IsNot Nothing Then
                    AuthCustomPatternSetting.ScanCustomPattern.Custom2.Name = isNullStr(xml.SelectSingleNode("//PatternSetting/ScanCustomPattern/Custom2/Name/text()"))
                End If
                If xml.SelectSingleNode("//PatternSetting/ScanCustomPattern/Custom3/Enable/text()") IsNot Nothing Then
                    AuthCustomPatternSetting.ScanCustomPattern.Custom3.Enable = isNullStr(xml.SelectSingleNode("//PatternSetting/ScanCustomPattern/Custom3/Enable/text()"))
                End If
                If xml.SelectSingleNode("//PatternSetting/ScanCustomPattern/Custom3/Name/text()") IsNot Nothing Then
                    AuthCustomPatternSetting.ScanCustomPattern.Custom3.Name = isNullStr(xml.SelectSingleNode("//PatternSetting/ScanCustomPattern/Custom3/Name/text()"))
                End If
                ' カスタマイズ項目設定
                If xml.SelectSingleNode("//PatternSetting/EveryUserPatternEnable/text()") IsNot Nothing Then
                    ' Read from directly under PatternSetting, outside the Copy and Scan custom
                    ' pattern blocks.
                    AuthCustomPatternSetting.EveryUserPatternEnable = isNullStr(xml.SelectSingleNode("//PatternSetting/EveryUserPatternEnable/text()"))
                End If

                ' As in the fax reader, a failure partway through returns False but leaves earlier
                ' assignments in the caller's object.
                Return True

            Catch ex As Exception
                '変換失敗
                Return False
            End Try

        End Function

        ''' <summary>
        ''' Stores a card-reader configuration blob on the target as Base64 text plus its byte
        ''' count; a Nothing blob leaves the target unchanged.
        ''' </summary>
        Public Shared Sub SetConfigString(ByVal bConfig() As Byte, ByVal target As Permanent.Parameter.CCardAuthAttributeSetting)
            If bConfig IsNot Nothing Then
                ' Conversion runs first and may replace the array with a shorter rewritten one, so
                ' the size and encoding below describe the converted bytes. Any exception from
                ' reading past the end of the blob propagates to the caller before the target is
                ' modified.
                ConvertFeliCaPrivateOldFormat(bConfig)
                Dim ldConfig As String = Convert.ToBase64String(bConfig)
                ' The size is the decoded byte count, not the Base64 length. A 30-byte blob stores
                ' "30" here and 40 Base64 characters below.
                target.FelicaPrivate.BinarySize = bConfig.Length.ToString
                target.FelicaPrivate.[LoadableDriverData] = ldConfig
            End If
        End Sub

        ''' <summary>
        ''' Walks the blob's header and hierarchy blocks. When it meets a block of type &amp;H34, it
        ''' rebuilds the blob in the new layout and replaces the caller's array. If no such block
        ''' appears, the array is left exactly as passed in.
        ''' </summary>
        Private Shared Sub ConvertFeliCaPrivateOldFormat(ByRef bConfig() As Byte)
            Dim ConvertFlg As Boolean = False
            ' The source stream wraps the caller's array, so source positions are byte offsets
            ' into the original blob, while the destination collects only the rewritten output.
            Dim msSource As New MemoryStream(bConfig)
            Dim msDest As New MemoryStream

            '旧形式時のフォーマット変換処理（新形式のデータはそのまま）
            'カードタイプビットマップの下位バイトの手前まで読み飛ばす
            '（認証せずに飛ばし読み：変換前・後同一）
            CopyBinary(msSource, msDest, 25 - 6)
            'カードタイプビットマップの下位バイト以降をコンバート
            Dim bCardTypeBitmapLength = ReadAndWriteByte(msSource, msDest)
            ' The length byte just read, minus 20, gives how many more bytes to copy unchanged. A
            ' value of 24 copies 4 bytes; a value below 20 gives a negative count, which makes the
            ' stream read throw.
            CopyBinary(msSource, msDest, bCardTypeBitmapLength - 20)
            '第2階層区分 数をコピー（認証せずに飛ばし読み：変換前・後同一）
            CopyBinary(msSource, msDest, 8)
            ' The block count read here sets how many block iterations the loop below may run, but
            ' the loop stops early at the first &H34 block.
            Dim areaCount = ReadAndWriteByte(msSource, msDest)
            '第3階層区分開始アドレス番号をコピー（認証せずに飛ばし読み：変換前・後同一）
            CopyBinary(msSource, msDest, 3)
            '第1～4階層ブロックをエリア数分繰り返し(実際は4エリア)
            For i = 0 To areaCount - 1
                'ブロック分類 の位置にある種別を取得し バイナリ情報を書き換えてコピー/読み飛ばし
                Dim hierarchyType = ReadByte(msSource)
                ' Only &H34 writes to the destination. Blocks of every other type are moved past
                ' in the source without being copied, so such blocks that come before the &H34
                ' block are absent from the rebuilt blob. An unlisted type advances nothing beyond
                ' its type byte.
                Select Case hierarchyType
                    '第1～3階層バイナリ
                    '第1階層  部西ＩＤ
                    '第2階層  共有ブロックＩＤ
                    '第2階層  ブロックＩＤ
                    Case &H10, &H32, &H33
                        ' These block types are treated as 15 bytes long after the type byte.
                        SkipBinary(msSource, 15)
                        '第4階層バイナリ
                        '第4階層 バイナリカスタマイズパラメータ
                    Case &H11, &H72
                        ' These block types are treated as 63 bytes long after the type byte.
                        SkipBinary(msSource, 63)
                        '第4階層 機能コード区分 イベント通知情報
                    Case &H31
                        '機能コードの中に可変長AFI文字列があるので確定できない
                        '機能コードが+1AFIだった場合のバイナリ
                        If (ReadByte(msSource) = &H1) Then
                            ' The byte just read picks between two fixed lengths: 127 bytes when
                            ' it equals 1, otherwise 219 bytes.
                            SkipBinary(msSource, 7 + 120)
                        Else
                            '機能コードが+2AFIだった場合のバイナリ
                            SkipBinary(msSource, 7 + 120 + (92))
                        End If
                        '第4階層 カスタマイズ情報
                    Case &H30
                        '第4階層 カスタマイズタイプ
                        Dim customizeType = ReadByte(msSource)
                        ' One byte after the customize type is passed over before the flag that
                        ' says whether the rest of this block is present.
                        SkipBinary(msSource, 1)
                        't[Aがあるかどうか
                        Dim hasTryAFlg = ReadByte(msSource)
                        ' When the flag is zero, the block ends right after the flag byte.
                        If (hasTryAFlg <> 0) Then
                            'ARC2/AFIとカスタマイズ情報の数をスキップして、カスタマイズ情報の数だけ繰り返し
                            SkipBinary(msSource, 2)
                            ' The count byte is read once, when the loop starts; VB evaluates a
                            ' For bound only once, so this single read does not repeat per
                            ' iteration.
                            For j = 0 To ReadByte(msSource) - 1
                                '第4階層カスタマイズ区分
                                SkipBinary(msSource, 1)
                                'タグデータの数を取得
                                Dim customizeTag = ReadByte(msSource)
                                'ARCDESFileID + GAC
                                If (customizeType = 1) Then
                                    ' For customize type 1 each tag entry takes 40 bytes, plus 2
                                    ' trailing bytes. With 3 tags the skip is 3 × 40 + 2 = 122
                                    ' bytes.
                                    SkipBinary(msSource, 40 * customizeTag + 2)
                                    'ARCDESFileID + AFI + GAC
                                Else
                                    ' For any other customize type each tag entry takes 56 bytes.
                                    ' With 3 tags the skip is 3 × 56 + 2 = 170 bytes.
                                    SkipBinary(msSource, 56 * customizeTag + 2)
                                End If
                            Next
                            'ARCDESFileIDの数をスキップ
                            SkipBinary(msSource, 1)
                        End If
                    ' This is the only block type that triggers conversion and the only one
                    ' written to the output.
                    Case &H34
                        ' Setting the flag here makes the outer loop stop after this block and
                        ' makes the rebuilt stream replace the caller's array.
                        ConvertFlg = True
                        ' The type byte was consumed with ReadByte, which does not copy, so it is
                        ' written by hand to keep the output in step with the input.
                        WriteByte(msDest, hierarchyType)

                        '第4階層 カスタマイズ情報
                        '第4階層 カスタマイズタイプ
                        Dim customizeType = ReadAndWriteByte(msSource, msDest)
                        'ARC2/AFIの数を編集してコピー
                        CopyBinary(msSource, msDest, 1)
                        'カスタマイズ情報の数を編集してコピーして、カスタマイズ情報の数だけ繰り返し
                        For j = 0 To ReadAndWriteByte(msSource, msDest) - 1
                            ' Inside each customize entry, bytes are copied in fixed steps, and
                            ' every count byte is copied as well as read, so later readers of the
                            ' output can walk it the same way.
                            CopyBinary(msSource, msDest, 2)
                            '第4階層 カスタマイズ区分 タグデータの数を
                            CopyBinary(msSource, msDest, 1)
                            'タグデータをコピーして、数だけ繰り返し
                            For k = 0 To ReadAndWriteByte(msSource, msDest) - 1
                                ' 40 bytes of each tag entry are kept in every case.
                                CopyBinary(msSource, msDest, 40)
                                'ARCDESFileIDとGACをスキップ
                                '第4階層カスタマイズタイプ
                                If (customizeType <> 1) Then
                                    ' For customize types other than 1, each tag also carries 16
                                    ' more bytes in the source that are dropped. With customize
                                    ' type 2 and 3 tags, 168 source bytes become 120 output bytes.
                                    SkipBinary(msSource, 16)
                                End If
                            Next

                            'タグデータ：AFIの数を読み飛ばし 
                            CopyBinary(msSource, msDest, 2)

                            'GACの数を編集してコピーしてGACの分繰り返し
                            'GAC)文字列数 タグデータの数
                            CopyBinary(msSource, msDest, 1)
                            ' A zero count here means the nested group below is absent, and the
                            ' entry ends after this copied byte.
                            If ReadAndWriteByte(msSource, msDest) <> 0 Then
                                'AFI 文字列数                         
                                CopyBinary(msSource, msDest, 2)
                                'GACが複数あった時にタグデータグループ確定前なので上限255個の処理もあり
                                For l = 0 To ReadAndWriteByte(msSource, msDest) - 1
                                    'GAC 文字列数 
                                    CopyBinary(msSource, msDest, 1)
                                    ' Within each group, tag entries follow the same 40-kept,
                                    ' 16-dropped rule as above, and each count is read once at
                                    ' loop start.
                                    For m = 0 To ReadAndWriteByte(msSource, msDest) - 1
                                        'ARCDESFileID + ARCDESFileID
                                        CopyBinary(msSource, msDest, 40)
                                        'ARCDESFileIDをスキップ
                                        If (customizeType <> 1) Then
                                            ' This is the same conditional drop as the outer tag
                                            ' loop, so both tag lists shrink the same way.
                                            SkipBinary(msSource, 16)
                                        End If
                                    Next
                                    'GAC 文字列
                                    CopyBinary(msSource, msDest, 2)
                                Next
                                'AFI 文字列数
                                CopyBinary(msSource, msDest, 1)
                            End If
                        Next
                End Select
                ' Only a &H34 block sets the flag, so the rewrite covers the header and that one
                ' block; any bytes after it in the source are not carried over.
                If (ConvertFlg) Then
                    Exit For
                End If
            Next

            ' When no conversion happened, the caller's array is left as it was, including any
            ' blocks the loop skipped over.
            If (ConvertFlg) Then
                ' The array is first resized to the output length and then filled from the start
                ' of the stream. For example, a 300-byte old blob that dropped 48 bytes comes back
                ' as 252 bytes.
                Array.Resize(bConfig, msDest.Length)
                msDest.Seek(0, SeekOrigin.Begin)
                msDest.Read(bConfig, 0, msDest.Length)
            End If
        End Sub

        ''' <summary>
        ''' Moves len bytes from source to destination at their current positions, advancing both.
        ''' </summary>
        Private Shared Sub CopyBinary(ByRef source As MemoryStream, ByRef dest As MemoryStream, ByVal len As Integer)
            ' A VB array bound is its upper index, so this buffer holds len + 1 bytes; only the
            ' first len are read into or written from.
            Dim work((len)) As Byte

            ' The write below uses len regardless of how many bytes this read actually returned,
            ' so near the end of the source the tail of the buffer is written as zeros.
            source.Read(work, 0, len)
            dest.Write(work, 0, len)
        End Sub

        Private Shared Sub SkipBinary(ByRef source As MemoryStream, ByVal len As Integer)
            ' Moves only the source position forward, so the skipped bytes never reach the
            ' destination. The seek can move past the end of the stream, after which reads return
            ' -1.
            source.Seek(len, SeekOrigin.Current)
        End Sub

        ''' <summary>
        ''' Copies one byte and returns it, so a count can be copied and used as a loop bound in one
        ''' step. At the end of the stream, ReadByte gives -1 and CByte throws OverflowException.
        ''' </summary>
        Private Shared Function ReadAndWriteByte(ByRef source As MemoryStream, ByRef dest As MemoryStream) As Byte
            Dim data = CByte(source.ReadByte())
            dest.WriteByte(data)
            Return data
        End Function

        ''' <summary>
        ''' Reads without copying, for bytes that are dropped or written back by hand. The same
        ''' end-of-stream OverflowException applies.
        ''' </summary>
        Private Shared Function ReadByte(ByRef source As MemoryStream) As Byte
            Return CByte(source.ReadByte())
        End Function

        ''' <summary>
        ''' Writes one byte to the destination only; the source position is not touched.
        ''' </summary>
        Private Shared Sub WriteByte(ByRef dest As MemoryStream, ByVal data As Byte)
            dest.WriteByte(data)
        End Sub

        ''' <summary>
        ''' Applies card settings from a key/value dictionary, setting only the properties whose key
        ''' is present; absent keys leave the target's current values.
        ''' </summary>
        Public Shared Sub SetConfigToCardAuthAttributeSetting(ByVal config As Dictionary(Of String, String), ByVal target As Permanent.Parameter.CCardAuthAttributeSetting)
            If config.ContainsKey("IDLENGTH") Then
                target.HidIClass.IdLength = config.Item("IDLENGTH")
            End If
            If config.ContainsKey("AREA") Then
                target.Ssfc.AreaNo = config.Item("AREA")
            End If
            If config.ContainsKey("BUILDING") Then
                target.Ssfc.BuildingrNo = config.Item("BUILDING")
            End If
            If config.ContainsKey("COMPANY") Then
                target.Ssfc.CompanyCode = config.Item("COMPANY")
            End If
            If config.ContainsKey("FLOOR") Then
                target.Ssfc.FloorNo = config.Item("FLOOR")
            End If
            If config.ContainsKey("ROOM") Then
                target.Ssfc.RoomNo = config.Item("ROOM")
            End If
            If config.ContainsKey("SECURITYLEVEL") Then
                target.Ssfc.SecurityLevel = config.Item("SECURITYLEVEL")
            End If
            If config.ContainsKey("CODE01") Then
                ' The code keys are applied only when CODE01 is present, so CODE02 to CODE10 are
                ' ignored without it.
                If target.Ssfc.DiscriminationCodeList Is Nothing OrElse target.Ssfc.DiscriminationCodeList.Count = 0 Then
                    If target.Ssfc.DiscriminationCodeList Is Nothing Then
                        target.Ssfc.DiscriminationCodeList = New Permanent.Parameter.CDiscriminationCodeList
                    End If
                    ' A missing or empty list gets exactly ten blank entries, so indexes 0 to 9
                    ' exist for CODE01 to CODE10. A list that already has entries is used as it
                    ' stands.
                    For i As Integer = 0 To 9
                        target.Ssfc.DiscriminationCodeList.Add(New Permanent.Parameter.CDiscriminationCodeinf())
                    Next
                End If
                ' Each CODEnn key writes to index nn − 1; for example, CODE10 writes to index 9.
                target.Ssfc.DiscriminationCodeList(0).DiscriminationCode = config.Item("CODE01")
                ' Each later code is optional on its own, so a dictionary with CODE01 and CODE05
                ' sets only indexes 0 and 4 and leaves the other entries as they were.
                If config.ContainsKey("CODE02") Then
                    target.Ssfc.DiscriminationCodeList(1).DiscriminationCode = config.Item("CODE02")
                End If
                If config.ContainsKey("CODE03") Then
                    target.Ssfc.DiscriminationCodeList(2).DiscriminationCode = config.Item("CODE03")
                End If
                If config.ContainsKey("CODE04") Then
                    target.Ssfc.DiscriminationCodeList(3).DiscriminationCode = config.Item("CODE04")
                End If
                If config.ContainsKey("CODE05") Then
                    target.Ssfc.DiscriminationCodeList(4).DiscriminationCode = config.Item("CODE05")
                End If
                If config.ContainsKey("CODE06") Then
                    target.Ssfc.DiscriminationCodeList(5).DiscriminationCode = config.Item("CODE06")
                End If
                If config.ContainsKey("CODE07") Then
                    target.Ssfc.DiscriminationCodeList(6).DiscriminationCode = config.Item("CODE07")
                End If
                If config.ContainsKey("CODE08") Then
                    target.Ssfc.DiscriminationCodeList(7).DiscriminationCode = config.Item("CODE08")
                End If
                If config.ContainsKey("CODE09") Then
                    target.Ssfc.DiscriminationCodeList(8).DiscriminationCode = config.Item("CODE09")
                End If
                If config.ContainsKey("CODE10") Then
                    target.Ssfc.DiscriminationCodeList(9).DiscriminationCode = config.Item("CODE10")
                End If
            End If
        End Sub

#End Region

    End Class
End Namespace
