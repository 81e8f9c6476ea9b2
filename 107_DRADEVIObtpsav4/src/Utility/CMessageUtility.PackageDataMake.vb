' Writes address-book data (addresses, group addresses, program keys and their S/MIME certificate
' data) as line-based package-data text files, and moves settings between XML messages and data
' objects. Every Make function writes the same sequence: a file header, a data header, a column
' header line, one record per entry whose EditFlag is Appended or Registered, and then "@End".
' Each record passes through normalizedForPackageData before it is written. SetTrackList hands
' each Track node to SetTrackInfo, which uses the same XmlSerializer pattern as SetUserInfo.
' GetAbbrMessageForMaintenanceAppend clears every send mode on a copy, restores only the mode
' named by SendMode, and then strips some empty tags from the serialized XML.
Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device

Namespace Utility
Partial Public Class CMessageUtility


    ''' <summary> PackageData形式のSMIME 証明書ファイルを作ります </summary>
    ''' <param name="OapMajor">Majorバージョン</param>
    ''' <param name="OapMinor">Minorバージョン</param>
    ''' <param name="inProductName">プロダクト</param>
    ''' <param name="fileName">作成するファイル名</param>
    ''' <param name="oAbbrCollection">Smime証明書データ一式</param>
    ''' <returns>成否</returns>
    ''' <remarks>.sma拡張子のファイルを作成する </remarks>
    Public Shared Function MakeAbbrSmimePackageData(ByVal OapMajor As String, ByVal OapMinor As String, ByVal inProductName As String, ByVal fileName As String, ByVal oAbbrCollection As DRADEVIO.bt.psa.v4.DataObjectV322.Device.Address.CAbbrCollection) As Boolean

        ' The writer is declared outside the Try so that Finally can close it. It stays Nothing
        ' when a header constructor throws before the file is opened.
        Dim outputFile As System.IO.StreamWriter = Nothing
        Try
            ' Both headers are built before the StreamWriter is created, so an exception from
            ' their constructors returns False without creating or truncating the target file.
            Dim fileHeader As New PackageData.FileHeader(OapMajor, OapMinor, inProductName)
            Dim dataHeader As New PackageData.DataHeader(PackageData.CCommon.DataTypeEnum.AbbrSmime)

            ' Passing False for append truncates any existing file, so each call rewrites the
            ' whole file using the StreamWriter default encoding.
            outputFile = New System.IO.StreamWriter(fileName, False)
            outputFile.WriteLine(fileHeader.GetLine())
            outputFile.WriteLine(dataHeader.GetLine())

            'ヘッダーレコードの出力
            outputFile.WriteLine(Address.CAbbr.GetSmimePackageHeader)

            'データ部の出力
            For Each oAbbr As Address.CAbbr In oAbbrCollection
                'SMIME証明書をダウンロードするときの仕様(ルール)
                'EditFlag= 1:新規 MakeSmimeData=True の場合、
                'EditFlag= 0:編集 MakeSmimeData=True の場合、
                'EditFlag= 9:削除 MakeSmimeData未設定                
                If oAbbr.EditFlag = DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Appended OrElse _
                   oAbbr.EditFlag = DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Registered Then
                    ' The certificate text is read only to decide whether to write a record. If
                    ' SendConfiguration or AddressInfo is Nothing, the exception reaches the Catch
                    ' and the method returns False, and the lines already written stay in the
                    ' file.
                    Dim str As String = oAbbr.SendConfiguration.AddressInfo.CertificationData

                    ' An Appended or Registered entry whose certificate data is Nothing or empty
                    ' produces no record, so the file can hold only the headers and "@End".
                    If Not str Is Nothing AndAlso str.Length > 0 Then
                        ' The S/MIME record comes from GetSmimePackageDataRecord, not
                        ' GetPackageDataRecord, and its True/False text is lowercased before it is
                        ' written.
                        outputFile.WriteLine(normalizedForPackageData(oAbbr.GetSmimePackageDataRecord))
                    End If
                End If
            Next

            ' The "@End" terminator is written only after every record succeeds. An exception
            ' inside the loop leaves a file without it.
            outputFile.WriteLine("@End")
            ' Finally runs after this Return. Errors thrown by Close are swallowed there, so the
            ' result stays True even if closing fails.
            Return True  'Completed Normal
        Catch ex As Exception
            ' Any exception from the headers, file creation, the collection or a record becomes
            ' False, and its details are discarded.
            Return False 'Completed AbNormal
        Finally
            If outputFile IsNot Nothing Then
                Try
                    ' Close flushes the buffered lines to the file. It has its own Try so a close
                    ' error cannot replace the value already being returned.
                    outputFile.Close()
                Catch ex As Exception

                End Try
                outputFile = Nothing
            End If
        End Try

    End Function

    ''' <summary> PackageData形式のSMIME 証明書を作ります </summary>
    ''' <param name="OapMajor">Majorバージョン</param>
    ''' <param name="OapMinor">Minorバージョン</param>
    ''' <param name="inProductName">プロダクト</param>
    ''' <param name="fileName">作成するファイル名</param>
    ''' <param name="oProgramKeyCollection">Smime証明書データ一式</param>
    ''' <returns>成否</returns>
    ''' <remarks>.sma拡張子のファイルを作成する </remarks>
    Public Shared Function MakeProgramKeySmimePackageData(ByVal OapMajor As String, ByVal OapMinor As String, ByVal inProductName As String, ByVal fileName As String, ByVal oProgramKeyCollection As DRADEVIO.bt.psa.v4.DataObjectV322.Device.Address.CProgramKeyCollection) As Boolean

        Dim outputFile As System.IO.StreamWriter = Nothing
        Try
            Dim fileHeader As New PackageData.FileHeader(OapMajor, OapMinor, inProductName)
            ' The data header uses the same AbbrSmime type as MakeAbbrSmimePackageData. Only the
            ' column header and the records come from CProgramKey.
            Dim dataHeader As New PackageData.DataHeader(PackageData.CCommon.DataTypeEnum.AbbrSmime)

            outputFile = New System.IO.StreamWriter(fileName, False)
            outputFile.WriteLine(fileHeader.GetLine())
            outputFile.WriteLine(dataHeader.GetLine())

            'ヘッダーレコードの出力
            outputFile.WriteLine(Address.CProgramKey.GetSmimePackageHeader)



            'データ部の出力
            For Each oGrouAbbr As Address.CProgramKey In oProgramKeyCollection
                'SMIME証明書をダウンロードするときの仕様(ルール)
                'EditFlag= 1:新規 MakeSmimeData=True の場合、
                'EditFlag= 0:編集 MakeSmimeData=True の場合、
                'EditFlag= 9:削除 MakeSmimeData未設定                
                If oGrouAbbr.EditFlag = DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Appended OrElse _
                   oGrouAbbr.EditFlag = DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Registered Then
                    ' Same filter as the address version: only Appended or Registered program keys
                    ' with certificate data are written.
                    Dim str As String = oGrouAbbr.SendConfiguration.AddressInfo.CertificationData

                    ' A program key with Nothing or empty CertificationData is skipped, so it
                    ' writes no record.
                    If Not str Is Nothing AndAlso str.Length > 0 Then
                        ' The record is normalized so that True/False become true/false before it
                        ' is written.
                        outputFile.WriteLine(normalizedForPackageData(oGrouAbbr.GetSmimePackageDataRecord))
                    End If
                End If
            Next

            outputFile.WriteLine("@End")
            Return True  'Completed Normal
        Catch ex As Exception
            Return False 'Completed AbNormal
        Finally
            If outputFile IsNot Nothing Then
                Try
                    outputFile.Close()
                Catch ex As Exception

                End Try
                outputFile = Nothing
            End If
        End Try

    End Function

    ''' <summary> 設定文字列をパッケージに適用できる文字列に変換する</summary>
    ''' <param name="source"></param>
    ''' <returns></returns>
    ''' <remarks>
    '''    パッケージデータのブール値は true、false  
    '''    設定項目のブール値は True、False になっているので変換する
    ''' </remarks>
    Private Shared Function normalizedForPackageData(ByVal source As String) As String
        ' Replace is case-sensitive and changes every occurrence, including ones inside longer
        ' words. For example, "1,True,False,TrueName" becomes "1,true,false,trueName". A Nothing
        ' source throws a NullReferenceException here.
        Dim buff As String = source
        buff = buff.Replace("True", "true")
        buff = buff.Replace("False", "false")

        Return buff
    End Function

    ''' <summary> PackageData形式の宛先ファイルを作ります </summary>
    ''' <param name="OapMajor">Majorバージョン</param>
    ''' <param name="OapMinor">Minorバージョン</param>
    ''' <param name="productName">プロダクト</param>
    ''' <param name="fileName">作成するファイル名</param>
    ''' <param name="oAbbrCollection">宛先データ一式</param>
    ''' <returns>成功の場合True</returns>
    ''' <remarks>.dat拡張子のファイルを作成する </remarks>
    Public Shared Function MakeAbbrPackageData(ByVal OapMajor As String, ByVal OapMinor As String, ByVal productName As String, ByVal fileName As String, ByVal oAbbrCollection As DRADEVIO.bt.psa.v4.DataObjectV322.Device.Address.CAbbrCollection) As Boolean

        Dim outputFile As System.IO.StreamWriter = Nothing
        Try
            Dim fileHeader As New PackageData.FileHeader(OapMajor, OapMinor, productName)
            ' Plain address files use DataTypeEnum.Abbr with the CAbbr.GetPackageHeader columns.
            ' The S/MIME variant uses the AbbrSmime type and its own header instead.
            Dim dataHeader As New PackageData.DataHeader(PackageData.CCommon.DataTypeEnum.Abbr)

            outputFile = New System.IO.StreamWriter(fileName, False)
            outputFile.WriteLine(fileHeader.GetLine())
            outputFile.WriteLine(dataHeader.GetLine())

            'ヘッダーレコードの出力
            outputFile.WriteLine(Address.CAbbr.GetPackageHeader)

            'データ部の出力
            For Each oAbbr As Address.CAbbr In oAbbrCollection
                ' Unlike the S/MIME variant, there is no certificate check here, so every Appended
                ' or Registered address produces one record.
                If oAbbr.EditFlag = DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Appended OrElse _
                   oAbbr.EditFlag = DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Registered Then
                    outputFile.WriteLine(normalizedForPackageData(oAbbr.GetPackageDataRecord))
                End If
            Next

            outputFile.WriteLine("@End")
            Return True  'Completed Normal
        Catch ex As Exception
            Return False 'Completed AbNormal
        Finally
            If outputFile IsNot Nothing Then
                Try
                    outputFile.Close()
                Catch ex As Exception

                End Try
                outputFile = Nothing
            End If
        End Try

    End Function

    ''' <summary> PackageData形式のグループデータファイルを作ります </summary>
    ''' <param name="OapMajor">Majorバージョン</param>
    ''' <param name="OapMinor">Minorバージョン</param>
    ''' <param name="inProductName">プロダクト</param>
    ''' <param name="fileName">作成するファイル名</param>
    ''' <param name="oGroupAbbrCollection">グループデータ一式</param>
    ''' <returns>成否</returns>
    ''' <remarks>.sma拡張子のファイルを作成する </remarks>
    Public Shared Function MakeGroupAbbrPackageData(ByVal OapMajor As String, ByVal OapMinor As String, ByVal inProductName As String, ByVal fileName As String, ByVal oGroupAbbrCollection As DRADEVIO.bt.psa.v4.DataObjectV322.Device.Address.CGroupAbbrCollection) As Boolean

        Dim outputFile As System.IO.StreamWriter = Nothing
        Try
            Dim fileHeader As New PackageData.FileHeader(OapMajor, OapMinor, inProductName)
            ' Group address files use DataTypeEnum.GroupAbbr and take their column header from
            ' CGroupAbbr.
            Dim dataHeader As New PackageData.DataHeader(PackageData.CCommon.DataTypeEnum.GroupAbbr)

            outputFile = New System.IO.StreamWriter(fileName, False)
            outputFile.WriteLine(fileHeader.GetLine())
            outputFile.WriteLine(dataHeader.GetLine())

            'ヘッダーレコードの出力
            outputFile.WriteLine(Address.CGroupAbbr.GetPackageHeader)

            'データ部の出力
            For Each oGroupAbbr As Address.CGroupAbbr In oGroupAbbrCollection
                ' Entries with any other EditFlag are left out of the file, using the same filter
                ' as the other Make functions.
                If oGroupAbbr.EditFlag = DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Appended OrElse _
                   oGroupAbbr.EditFlag = DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Registered Then
                    outputFile.WriteLine(normalizedForPackageData(oGroupAbbr.GetPackageDataRecord))
                End If
            Next

            outputFile.WriteLine("@End")
            Return True  'Completed Normal
        Catch ex As Exception
            Return False 'Completed AbNormal
        Finally
            If outputFile IsNot Nothing Then
                Try
                    outputFile.Close()
                Catch ex As Exception

                End Try
                outputFile = Nothing
            End If
        End Try

    End Function

    ''' <summary> PackageData形式のプログラムファイルを作成します</summary>
    ''' <param name="OapMajor">Majorバージョン</param>
    ''' <param name="OapMinor">Minorバージョン</param>
    ''' <param name="inProductName">プロダクト</param>
    ''' <param name="fileName">作成するファイル名</param>
    ''' <param name="oProgramKeyCollection">プログラムデータ一式</param>
    ''' <returns>成否</returns>
    ''' <remarks>.sma拡張子のファイルを作成する </remarks>
    Public Shared Function MakeProgramPackageData(ByVal OapMajor As String, ByVal OapMinor As String, ByVal inProductName As String, ByVal fileName As String, ByVal oProgramKeyCollection As DRADEVIO.bt.psa.v4.DataObjectV322.Device.Address.CProgramKeyCollection) As Boolean

        Dim outputFile As System.IO.StreamWriter = Nothing
        Try
            Dim fileHeader As New PackageData.FileHeader(OapMajor, OapMinor, inProductName)
            ' Program key files use DataTypeEnum.ProgramKey. The same CProgramKeyCollection also
            ' feeds MakeProgramKeySmimePackageData.
            Dim dataHeader As New PackageData.DataHeader(PackageData.CCommon.DataTypeEnum.ProgramKey)

            outputFile = New System.IO.StreamWriter(fileName, False)
            outputFile.WriteLine(fileHeader.GetLine())
            outputFile.WriteLine(dataHeader.GetLine())

            'ヘッダーレコードの出力
            outputFile.WriteLine(Address.CProgramKey.GetPackageHeader)

            'データ部の出力
            For Each oProgramKey As Address.CProgramKey In oProgramKeyCollection
                ' Only Appended or Registered program keys are written, each normalized through
                ' normalizedForPackageData.
                If oProgramKey.EditFlag = DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Appended OrElse _
                   oProgramKey.EditFlag = DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Registered Then
                    outputFile.WriteLine(normalizedForPackageData(oProgramKey.GetPackageDataRecord))
                End If
            Next

            outputFile.WriteLine("@End")
            Return True  'Completed Normal
        Catch ex As Exception
            Return False 'Completed AbNormal
        Finally
            If outputFile IsNot Nothing Then
                Try
                    outputFile.Close()
                Catch ex As Exception

                End Try
                outputFile = Nothing
            End If
        End Try

    End Function

    ''' <summary> 文字列をバイトの配列のHexString文字列に変換する </summary>
    ''' <param name="arr">バイト配列</param>
    ''' <returns>HexStrint</returns>
    Private Shared Function byteArrayToHexString(ByVal arr As Byte()) As String
        ' The output has two characters per input byte, so a 3-byte array gives a 6-character
        ' string.
        Dim sb As New System.Text.StringBuilder()

        ' Both Nothing and an empty array return an empty string rather than throwing.
        If arr Is Nothing OrElse arr.Length = 0 Then
            Return ""
        End If

        For i As Integer = 0 To arr.Length - 1
            ' "X2" formats each byte as two uppercase hex digits with a leading zero. For example,
            ' {&H0A, &HFF} becomes "0AFF".
            sb.Append(arr(i).ToString("X2"))
        Next

        Return sb.ToString()
    End Function


    ''' <summary> Hex文字列化したバイト配列をバイト配列に戻す</summary>
    ''' <param name="hexString"></param>
    ''' <returns></returns>
    ''' <remarks>
    ''' </remarks>
    Private Shared Function hexStringToByteArray(ByVal hexString As String) As Byte()

        ' An odd-length string cannot split into two-digit pairs, so it returns Nothing instead of
        ' an array. A Nothing argument throws here.
        If hexString.Length Mod 2 <> 0 Then
            Return Nothing
        End If

        ' In VB, "/" is floating-point division. It is exact here because the length was checked
        ' to be even, for example 6 / 2 = 3.0, which converts to 3.
        Dim len As Integer = System.Convert.ToInt32(hexString.Length / 2)

        ' The declared upper bound is len - 1, which gives len elements. An empty string gives len
        ' 0 and an empty array.
        Dim byteArray(len - 1) As Byte
        For i As Integer = 0 To len - 1
            ' Each pair is parsed as hexadecimal, and both upper and lower case are accepted. For
            ' example, "0aFF" gives {10, 255}. A non-hex character throws a FormatException, which
            ' propagates to the caller.
            byteArray(i) = Byte.Parse(hexString.Substring(i * 2, 2), System.Globalization.NumberStyles.AllowHexSpecifier)
        Next

        Return byteArray

    End Function

    ''' <summary> 通信網リスト設定</summary>
    ''' <param name="xmlMessage">xml</param>
    ''' <param name="MessageNamespace">Namespace</param>
    ''' <param name="TrackInfoCollection">通信網リスト設定</param>
    ''' <returns>取得した通信網の件数</returns>
    ''' <remarks></remarks>
    Public Shared Function SetTrackList(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef TrackInfoCollection As DataObjectV322.Device.UserAuth.CTrackInfoCollection) As Integer

        ' The document is parsed before the collection is checked, and outside the Try. Malformed
        ' XML therefore throws to the caller even when TrackInfoCollection is Nothing.
        Dim xmlDoc As System.Xml.XmlDocument = New System.Xml.XmlDocument
        ' With no XmlResolver, external DTDs and entities referenced by the message are not
        ' fetched while loading.
        xmlDoc.XmlResolver = Nothing
        xmlDoc.LoadXml(xmlMessage)
        Dim nsXml As New System.Xml.XmlNamespaceManager(xmlDoc.NameTable)
        ' The "m" prefix is registered, but the manager is not passed to SelectNodes below.
        nsXml.AddNamespace("m", MessageNamespace)

        ' A Nothing collection reports zero tracks without reading any nodes.
        If (TrackInfoCollection Is Nothing) Then
            Return 0
        End If

        Dim xNodeList As System.Xml.XmlNodeList = Nothing
        Dim TrackNamesCount As Integer
        Dim node As System.Xml.XmlNode
        Dim node2 As System.Xml.XmlNode
        Dim TrackInfo As DataObjectV322.Device.UserAuth.CTrackInfo

        Try
            'Trackを取り出す処理
            xNodeList = xmlDoc.SelectNodes("//Track")
            ' "//Track" has no prefix, so it matches Track elements at any depth that are in no
            ' namespace.
            For Each node2 In xNodeList

                TrackInfo = New DataObjectV322.Device.UserAuth.CTrackInfo
                ' Each node's OuterXml is deserialized by SetTrackInfo into a fresh CTrackInfo.
                ' Its Boolean result is not checked, so the entry is added either way.
                SetTrackInfo(node2.OuterXml, MessageNamespace, TrackInfo)
                '個人ルートの情報を 後続処理に渡す
                TrackInfoCollection.Add(TrackInfo.Copy)
            Next
            ' The count returned is the number of matched nodes, and it is set only after the
            ' whole loop finishes.
            TrackNamesCount = xNodeList.Count
        Catch ex As Exception
            node = Nothing
            ' On any exception the method reports 0, but entries added before the failure stay in
            ' the collection.
            TrackNamesCount = 0
        End Try
        Return TrackNamesCount
    End Function

    ''' <summary> ユーザー認証設定</summary>
    ''' <param name="xmlMessage">xml</param>
    ''' <param name="MessageNamespace">Namespace</param>
    ''' <param name="UserInfo">ユーザー認証設定データ</param>
    ''' <returns>成否</returns>
    ''' <remarks></remarks>
    Public Shared Function SetUserInfo(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef UserInfo As DataObjectV322.Device.UserAuth.CUserInfo) As Boolean

        ' The whole message must have the root element XmlSerializer expects for CAuthUserSetting.
        ' A mismatch raises an InvalidOperationException that this method does not catch.
        Dim serializer As System.Xml.Serialization.XmlSerializer = New System.Xml.Serialization.XmlSerializer(GetType(DataObjectV322.Device.UserAuth.Parameter.CAuthUserSetting))
        Dim checkNode As Object = serializer.Deserialize(New System.IO.StringReader(xmlMessage))

        ' Only a non-Nothing result is stored. A Nothing UserInfo argument throws a
        ' NullReferenceException on the assignment.
        If Not checkNode Is Nothing Then
            UserInfo.AuthUserSetting = CType(checkNode, DataObjectV322.Device.UserAuth.Parameter.CAuthUserSetting)
            'EditFlagをセットしないとアップロードされない
            UserInfo.EditFlag = DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Modified
            Return True
        End If

        Return False
    End Function

    ''' <summary> 通信網設定</summary>
    ''' <param name="xmlMessage">xml</param>
    ''' <param name="MessageNamespace">Namespace</param>
    ''' <param name="TrackInfo">通信網設定</param>
    ''' <returns>成否</returns>
    ''' <remarks></remarks>
    Public Shared Function SetTrackInfo(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef TrackInfo As DataObjectV322.Device.UserAuth.CTrackInfo) As Boolean

        ' This follows the same pattern as SetUserInfo, but deserializes into CTrackSetting.
        ' SetTrackList calls it once per Track node.
        Dim serializer As System.Xml.Serialization.XmlSerializer = New System.Xml.Serialization.XmlSerializer(GetType(DataObjectV322.Device.UserAuth.Parameter.CTrackSetting))
        Dim checkNode As Object = serializer.Deserialize(New System.IO.StringReader(xmlMessage))

        If Not checkNode Is Nothing Then
            TrackInfo.TrackSetting = CType(checkNode, DataObjectV322.Device.UserAuth.Parameter.CTrackSetting)
            ' Marking the track as Modified has the same upload purpose as the EditFlag set in
            ' SetUserInfo.
            TrackInfo.EditFlag = DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Modified

            Return True
        End If

        Return False
    End Function

    ''' <summary>
    ''' 宛先メッセージを取得する
    ''' </summary>
    ''' <param name="target"></param>
    ''' <returns></returns>
    Public Shared Function GetAbbrMessage(ByVal target As Address.CAbbr, ByVal MessageNamespace As String) As String
        Try
            ' Any serialization exception is turned into an empty string, so callers must treat ""
            ' as failure.
            Dim message As String = CXmlSerializeUtility.GetSerializedXml(target, GetType(Address.CAbbr), MessageNamespace)
            Return message
        Catch ex As Exception
            Return ""
        Finally

        End Try

    End Function

    ''' <summary> 宛先追加・追記用メッセージ取得</summary>
    ''' <param name="abbr"></param>
    ''' <param name="MessageNamespace"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetAbbrMessageForMaintenanceAppend(ByVal abbr As Address.CAbbr, ByVal MessageNamespace As String) As String

        ' Copy is called outside the Try, so a Nothing abbr throws to the caller instead of
        ' returning "". All clearing below is done on outAbbr, and abbr remains the source the
        ' selected mode is restored from.
        Dim outAbbr As Address.CAbbr = abbr.Copy
        ''Attention!! attribute はクロージでセットしていてください
        Try
            '基本設定
            '宛先登録番号
            outAbbr.SendConfiguration.AddressInfo.AbbrNo = Nothing
            '全ての送信モードを削除する
            outAbbr.SendConfiguration.AddressInfo.BoxMode = Nothing
            ' Every mode is cleared first, so only the mode restored by the Select Case below is
            ' left in the message.
            outAbbr.SendConfiguration.AddressInfo.EmailMode = Nothing
            outAbbr.SendConfiguration.AddressInfo.FaxMode = Nothing
            outAbbr.SendConfiguration.AddressInfo.FtpServerMode = Nothing
            outAbbr.SendConfiguration.AddressInfo.GroupAbbrNo = Nothing
            outAbbr.SendConfiguration.AddressInfo.IfaxMode = Nothing
            outAbbr.SendConfiguration.AddressInfo.IPAddressFaxMode = Nothing
            outAbbr.SendConfiguration.AddressInfo.SipFaxMode = Nothing
            outAbbr.SendConfiguration.AddressInfo.SmbMode = Nothing
            outAbbr.SendConfiguration.AddressInfo.SmimeData = Nothing
            outAbbr.SendConfiguration.AddressInfo.WebDavMode = Nothing

            'Email送信モード
            outAbbr.SendConfiguration.NotificationMode = Nothing
            outAbbr.SendConfiguration.EmailInfo = Nothing

            'プログラム宛先モードの箇所も削除
            outAbbr.EnableCommunicationSetting = Nothing

            ' FaxConfiguration is used here without a Nothing check. If it is Nothing, the
            ' exception is caught and the method returns "".
            outAbbr.FaxConfiguration.FaxCommonMode = Nothing
            outAbbr.FaxConfiguration.FaxSendMode = Nothing
            outAbbr.FaxConfiguration.IfaxMode = Nothing
            outAbbr.FaxConfiguration.NetworkFaxMode = Nothing

            ' A SendMode that matches none of these cases, including Nothing, leaves every send
            ' mode and every fax setting cleared.
            Select Case outAbbr.SendConfiguration.AddressInfo.SendMode
                Case "Email"
                    ' Email, Smb, Box and WebDav assign the mode object from abbr directly, while
                    ' Ftp and IPAddressFax assign a Copy.
                    outAbbr.SendConfiguration.AddressInfo.EmailMode = abbr.SendConfiguration.AddressInfo.EmailMode

                Case "Smb"
                    outAbbr.SendConfiguration.AddressInfo.SmbMode = abbr.SendConfiguration.AddressInfo.SmbMode

                Case "Box"
                    outAbbr.SendConfiguration.AddressInfo.BoxMode = abbr.SendConfiguration.AddressInfo.BoxMode

                Case "Ifax"
                    outAbbr.SendConfiguration.AddressInfo.IfaxMode = abbr.SendConfiguration.AddressInfo.IfaxMode
                    'iFaxの場合には、FaxCommonModeを送る
                    If Not abbr.FaxConfiguration Is Nothing Then
                        ' FaxCommonMode is restored only when IfaxMode is present. Otherwise the
                        ' Ifax message carries no fax settings.
                        If Not abbr.FaxConfiguration.IfaxMode Is Nothing Then
                            'Fax/Ifaxの設定はコピーできている
                            outAbbr.FaxConfiguration.IfaxMode = abbr.FaxConfiguration.IfaxMode.Copy
                            'プログラム宛先モード対応  プログラムからのセット時も通信設定履歴に含める Ifaxの場合
                            If Not outAbbr.FaxConfiguration.IfaxMode.Capability Is Nothing Then
                                ' The capability flag is set on outAbbr's IfaxMode copy, so the
                                ' message always marks the Ifax capability when a Capability
                                ' object exists.
                                outAbbr.FaxConfiguration.IfaxMode.Capability.IsIfaxCapability = True
                            End If
                            ' FaxCommonMode is copied without a Nothing check. If it is Nothing,
                            ' the Catch returns "".
                            outAbbr.FaxConfiguration.FaxCommonMode = abbr.FaxConfiguration.FaxCommonMode.Copy()

                        End If
                    End If

                Case "Fax"
                    outAbbr.SendConfiguration.AddressInfo.FaxMode = abbr.SendConfiguration.AddressInfo.FaxMode
                    ' For Fax, the common fax settings are copied unconditionally. A Nothing
                    ' FaxCommonMode or CommLine sends the method to its Catch, which returns "".
                    outAbbr.FaxConfiguration.FaxCommonMode = abbr.FaxConfiguration.FaxCommonMode.Copy()
                    If outAbbr.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo Then
                        ' When the line is chosen automatically, the explicit CommLine value is
                        ' cleared so the serialized message carries no fixed line.
                        outAbbr.FaxConfiguration.FaxCommonMode.CommLine.CommLine = Nothing
                    End If

                Case "Ftp"
                    outAbbr.SendConfiguration.AddressInfo.FtpServerMode = abbr.SendConfiguration.AddressInfo.FtpServerMode.Copy()
                    'FTPのPortNoが "0"の時は1にする
                    If outAbbr.SendConfiguration.AddressInfo.FtpServerMode.PortNo = "0" Then
                        ' This is a string comparison, so only exactly "0" becomes "1". Values
                        ' such as "00" or "" are sent unchanged.
                        outAbbr.SendConfiguration.AddressInfo.FtpServerMode.PortNo = "1"
                    End If

                Case "WebDav"
                    outAbbr.SendConfiguration.AddressInfo.WebDavMode = abbr.SendConfiguration.AddressInfo.WebDavMode

                Case "SipFax"
                    ' SipFax copies NetworkFaxMode and FaxCommonMode only when they exist, so
                    ' missing parts are simply left out of the message.
                    outAbbr.SendConfiguration.AddressInfo.SipFaxMode = abbr.SendConfiguration.AddressInfo.SipFaxMode
                    If Not abbr.FaxConfiguration Is Nothing Then
                        If Not abbr.FaxConfiguration.NetworkFaxMode Is Nothing Then
                            outAbbr.FaxConfiguration.NetworkFaxMode = abbr.FaxConfiguration.NetworkFaxMode.Copy
                        End If
                    End If
                    If Not abbr.FaxConfiguration Is Nothing Then
                        If Not abbr.FaxConfiguration.FaxCommonMode Is Nothing Then
                            outAbbr.FaxConfiguration.FaxCommonMode = abbr.FaxConfiguration.FaxCommonMode.Copy
                        End If
                    End If

                Case "IPAddressFax"
                    '4.1.12.1	モード共通の設定	アドレスブック案
                    outAbbr.SendConfiguration.AddressInfo.IPAddressFaxMode = abbr.SendConfiguration.AddressInfo.IPAddressFaxMode.Copy()
                    'PortNoが "0"の時は1にする
                    If outAbbr.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo = "0" Then
                        ' As with Ftp, only the exact string "0" is replaced with "1".
                        outAbbr.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo = "1"
                    End If

                    If Not abbr.FaxConfiguration Is Nothing Then
                        If Not abbr.FaxConfiguration.NetworkFaxMode Is Nothing Then
                            ' IPAddressFax restores the network fax and common fax settings with
                            ' the same guards as SipFax.
                            outAbbr.FaxConfiguration.NetworkFaxMode = abbr.FaxConfiguration.NetworkFaxMode.Copy
                        End If
                    End If
                    If Not abbr.FaxConfiguration Is Nothing Then
                        If Not abbr.FaxConfiguration.FaxCommonMode Is Nothing Then
                            ''4.1.12.1	モード共通の設定	宛先を構成するｴﾚﾒﾝﾄの定義
                            outAbbr.FaxConfiguration.FaxCommonMode = abbr.FaxConfiguration.FaxCommonMode.Copy()
                        End If
                    End If
            End Select

            ' The checks run in order, so a missing FaxConfiguration or FaxCommonMode skips this
            ' step instead of throwing.
            If Not outAbbr.FaxConfiguration Is Nothing AndAlso Not outAbbr.FaxConfiguration.FaxCommonMode Is Nothing AndAlso Not outAbbr.FaxConfiguration.FaxCommonMode.InOutSide Is Nothing Then
                ' Only an Enable value equal to the empty string removes InOutSide. A Nothing
                ' Enable is not equal to String.Empty, so InOutSide is kept.
                If String.Empty.Equals(outAbbr.FaxConfiguration.FaxCommonMode.InOutSide.Enable) Then
                    outAbbr.FaxConfiguration.FaxCommonMode.InOutSide = Nothing
                End If
            End If


            Dim photo As Address.Parameter.CAddressInfo = outAbbr.SendConfiguration.AddressInfo

            ' Icon keeps ImageType and IconID but drops the photo bytes and size. Photo clears all
            ' four image fields. Any other ImageType leaves them as they are.
            Select Case photo.ImageType
                Case "Icon"
                    photo.PhotoData = Nothing
                    photo.PhotoSize = Nothing
                Case "Photo"
                    photo.ImageType = Nothing
                    photo.PhotoData = Nothing
                    photo.PhotoSize = Nothing
                    photo.IconID = Nothing
            End Select
            photo = Nothing

            ' Serialization uses the same helper as GetAbbrMessage, but the output is edited
            ' afterwards with plain string replacement.
            Dim message As String = CXmlSerializeUtility.GetSerializedXml(outAbbr, GetType(Address.CAbbr), MessageNamespace)
            'メンバー項目にタグが入っているが、値がない場合にタグが残ってしまうので
            'ここで削除する    
            '1.4.3.1.BACパラメータのシーケンス番号が多く生成される
            ''<CertificationData /> をアップロードするとBACパラメータのシーケンス番号が多く生成される
            message = message.Replace("<CertificationData />", "")

            'Checkしたフラグが含まれていたものを読みこむと エラーが出るので以下を追加する
            If message.IndexOf("<CertSize />") > 0 Then
                message = delTag(message, "SmimeSetting")

            End If
            ' Only the exact self-closing form is removed. An element written as
            ' <NumberOfOriginal></NumberOfOriginal> would stay in the message.
            message = message.Replace("<NumberOfOriginal />", "")
            Return message
        Catch ex As Exception
            ' Any failure while clearing, restoring modes or serializing returns an empty string
            ' rather than a partial message.
            Return ""
        Finally
        End Try

    End Function
End Class
End Namespace
