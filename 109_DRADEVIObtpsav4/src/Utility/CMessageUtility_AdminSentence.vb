' Shared helpers on CMessageUtility that write package data text files, read XML messages into
' device setting objects, copy card configuration values and build a small Network XML fragment.
' Each package builder writes lines in a fixed order: file header, data header, column header, one
' normalized record per selected item, then "@End". While writing, it fills an out Hashtable that
' maps each record's 1-based sequence number to that item's key, so later results keyed by package
' id can be traced back to the item. The methods keep no state between calls, and each call is
' independent of the others. The package builders report failure by returning False instead of
' throwing, and their Finally block closes the writer.
Imports DRADEVIO.bt.psa.v4.DataObjectV54.Device
Imports DRADEVIO.bt.psa.v4.Utility.FileUtility
Imports DRADEVIO.bt.psa.v4.Utility.PackageData
Imports Microsoft.VisualBasic.FileIO
Imports System.Management
Imports System.Net.NetworkInformation
Imports DRADEVIO.bt.psa.v4.DataObjectV51.Device.AuditLogSetting


Namespace Utility
Partial Public Class CMessageUtility

  ''' <summary>
  ''' 省略パッケージデータを作成します。
  ''' </summary>
  ''' <param name="OapMajor">引数         : OapVersionのMajor</param>
  ''' <param name="OapMinor">引数         : OapVersionのMinor</param>
  ''' <param name="inProductName">引数    : 製品名 (DeviceInfo.ProductName)</param>
  ''' <param name="fileName">引数         : 作成ファイル名</param>
  ''' <param name="oAbbrCollection">引数  : Pluginのオブジェクト</param>
  ''' <param name="htIDTable">Out引数     : 不要なデータを省いた ID順の Hashtable</param>
  ''' <returns>bool</returns>
  ''' <remarks>Byte型で保持している写真データを、パッケージデータ内容を文字列へ変換する際に、クリアすることを前提としています。(保持している場合、Exceptionとなります)</remarks>
  Public Shared Function MakeAbbrPhotoPackageData(ByVal OapMajor As String, _
                                                  ByVal OapMinor As String, _
                                                  ByVal inProductName As String, _
                                                  ByVal fileName As String, _
                                                  ByVal oAbbrCollection As DRADEVIO.bt.psa.v4.DataObjectV54.Device.Address.CAbbrCollection, _
                                                  ByRef htIDTable As Hashtable) As Boolean

    ' The writer is declared outside the Try so that the Finally block can still close it when a
    ' later step throws after the file has been opened.
    Dim sw As System.IO.StreamWriter = Nothing
    ' This counts only the records actually written, so id N is the Nth data line after the column
    ' header. For example, with three entries where the second has no photo, ids 1 and 2 map to
    ' the first and third AbbrNo.
    Dim id As Integer = 0
    Dim fileHeader As PackageData.FileHeader
    Dim dataHeader As PackageData.DataHeader
    Dim photoData As String

    Try
      ' The headers are built before htIDTable is replaced. If either constructor throws, the
      ' caller's table is left as it was and the function returns False.
      fileHeader = New PackageData.FileHeader(OapMajor, OapMinor, inProductName)
      dataHeader = New PackageData.DataHeader(PackageData.CCommon.DataTypeEnum.Photo)

      ' A new table is made on every call, so ids never carry over from an earlier call. If a
      ' later step throws, the caller still receives the partly filled table while the function
      ' returns False.
      htIDTable = New Hashtable()
      ' Passing False overwrites any existing file instead of appending to it, so each call
      ' produces a complete package from scratch.
      sw = New System.IO.StreamWriter(fileName, False)

      'XML 要素の書き込み
      sw.WriteLine(fileHeader.GetLine)
      ' The line order is file header, data header, column header, records, then "@End". Every
      ' builder in this class writes the same sequence.
      sw.WriteLine(dataHeader.GetLine)

      'ヘッダーの書き込み
      sw.WriteLine(DRADEVIO.bt.psa.v4.DataObjectV54.Device.Address.CAbbr.GetPhotoPackageHeader())
      'データの書き込み
      For Each abbr As DRADEVIO.bt.psa.v4.DataObjectV54.Device.Address.CAbbr In oAbbrCollection
        ' Only photos flagged Modified or Registered are written. Entries with any other edit flag
        ' are skipped and do not use up an id.
        If _
          (abbr.SendConfiguration.AddressInfo.PhotoEditFlag = DRADEVIO.bt.psa.v4.DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Modified) OrElse _
          (abbr.SendConfiguration.AddressInfo.PhotoEditFlag = DRADEVIO.bt.psa.v4.DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Registered) _
        Then
          photoData = abbr.SendConfiguration.AddressInfo.PhotoData
          ' A photo that is Nothing or empty is skipped as well, so an entry flagged Modified
          ' without photo data produces no record and no id.
          If Not photoData Is Nothing Then
            If photoData.Length > 0 Then

              ' The record passes through normalizedForPackageData before it is written. Per the
              ' remarks, the photo bytes must already be cleared before the record is built as
              ' text, or an exception ends the whole build with False.
              sw.WriteLine(normalizedForPackageData(abbr.GetPhotoPackageDataRecord))

              ' The counter is incremented after the write, so ids start at 1 and match the order
              ' of the data lines.
              id += 1

              ' The key is a boxed Integer. Lookups must use an Integer, because a Long or String
              ' key with the same value finds nothing in a Hashtable.
              htIDTable(id) = abbr.AbbrNo

            End If
          End If
        End If
      Next

      'EOFの書き込み
      sw.WriteLine("@End")

      ' Returning from inside the Try still runs the Finally block, so the file is closed before
      ' the caller sees True.
      Return True
    Catch ex As Exception
      ' The exception is discarded. The file may be left partly written, without its "@End" line.
      Return False
    Finally
      If Not sw Is Nothing Then
        Try
          ' Close flushes buffered text to disk. Any exception from Close is discarded and does
          ' not change the value already chosen for return.
          sw.Close()
        Catch ignoreEx As Exception

        End Try

        sw = Nothing
      End If
    End Try
  End Function

  ''' <summary>
  ''' トラック削除用のパッケージデータを作成します。
  ''' </summary>
  ''' <param name="OapMajor">引数         : OapVersionのMajor</param>
  ''' <param name="OapMinor">引数         : OapVersionのMinor</param>
  ''' <param name="inProductName">引数    : 製品名 (DeviceInfo.ProductName)</param>
  ''' <param name="fileName">引数         : 作成ファイル名</param>
  ''' <param name="oTrackInfoCollection">引数  : Pluginのオブジェクト</param>
  ''' <param name="htIDTable">Out引数     : パッケージデータ上のIdと実際のデータの対応表</param>
  ''' <returns>bool</returns>
  ''' <remarks></remarks>
  Public Shared Function MakeTrackPackageDataForDelete( _
                                                  ByVal OapMajor As String, _
                                                  ByVal OapMinor As String, _
                                                  ByVal inProductName As String, _
                                                  ByVal fileName As String, _
                                                  ByVal oTrackInfoCollection As DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth.CTrackInfoCollection, _
                                                  ByRef htIDTable As Hashtable) As Boolean

    Dim sw As System.IO.StreamWriter = Nothing
    Dim id As Integer = 0
    Dim fileHeader As PackageData.FileHeader
    Dim dataHeader As PackageData.DataHeader

    Try
      fileHeader = New PackageData.FileHeader(OapMajor, OapMinor, inProductName)
      ' This works like the photo builder, but it tags the data as Track and writes track records.
      dataHeader = New PackageData.DataHeader(PackageData.CCommon.DataTypeEnum.Track)

      htIDTable = New Hashtable()
      sw = New System.IO.StreamWriter(fileName, False)

      'XML 要素の書き込み
      sw.WriteLine(fileHeader.GetLine)
      sw.WriteLine(dataHeader.GetLine)

      'ヘッダーの書き込み
      sw.WriteLine(DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth.CTrackInfo.GetPackageHeader())
      'データの書き込み
      For Each trackInfo As DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth.CTrackInfo In oTrackInfoCollection
        ' Only tracks whose EditFlag is Deleted are written. Every other track is skipped and does
        ' not consume an id.
        If (trackInfo.EditFlag = DRADEVIO.bt.psa.v4.DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Deleted) Then
          sw.WriteLine(normalizedForPackageData(trackInfo.GetPackageDataRecord(False)))
          id += 1
          ' Each id maps to TrackName, so the caller can match a per-id result back to a track by
          ' name.
          htIDTable(id) = trackInfo.TrackSetting.TrackName
        End If
      Next
      'EOFの書き込み
      sw.WriteLine("@End")

      Return True
    Catch ex As Exception
      Return False
    Finally
      If Not sw Is Nothing Then
        Try
          sw.Close()
        Catch ignoreEx As Exception

        End Try
        sw = Nothing
      End If
    End Try
  End Function

  ''' <summary>
  ''' ユーザー削除用のパッケージデータを作成します。
  ''' </summary>
  ''' <param name="OapMajor">引数         : OapVersionのMajor</param>
  ''' <param name="OapMinor">引数         : OapVersionのMinor</param>
  ''' <param name="inProductName">引数    : 製品名 (DeviceInfo.ProductName)</param>
  ''' <param name="fileName">引数         : 作成ファイル名</param>
  ''' <param name="oUserInfoCollection">引数  : Pluginのオブジェクト</param>
  ''' <param name="htIDTable">Out引数     : パッケージデータ上のIdと実際のデータの対応表</param>
  ''' <returns>bool</returns>
  ''' <remarks></remarks>
  Public Shared Function MakeUserPackageDataForDelete( _
                                                  ByVal OapMajor As String, _
                                                  ByVal OapMinor As String, _
                                                  ByVal inProductName As String, _
                                                  ByVal fileName As String, _
                                                  ByVal oUserInfoCollection As DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth.CUserInfoCollection, _
                                                  ByRef htIDTable As Hashtable) As Boolean

    Dim sw As System.IO.StreamWriter = Nothing
    Dim id As Integer = 0
    Dim fileHeader As PackageData.FileHeader
    Dim dataHeader As PackageData.DataHeader

    Try
      fileHeader = New PackageData.FileHeader(OapMajor, OapMinor, inProductName)
      ' This works like the track builder, but it tags the data as UserAuth and selects users
      ' whose EditFlag is Deleted.
      dataHeader = New PackageData.DataHeader(PackageData.CCommon.DataTypeEnum.UserAuth)

      htIDTable = New Hashtable()
      sw = New System.IO.StreamWriter(fileName, False)

      'XML 要素の書き込み
      sw.WriteLine(fileHeader.GetLine)
      sw.WriteLine(dataHeader.GetLine)

      'ヘッダーの書き込み
      sw.WriteLine(DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth.CUserInfo.GetPackageHeader())
      'データの書き込み
      For Each userInfo As DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth.CUserInfo In oUserInfoCollection
        ' A user who is not flagged Deleted produces no record. For example, in a collection of
        ' five users with two deleted, ids 1 and 2 are the only ones created.
        If (userInfo.EditFlag = DRADEVIO.bt.psa.v4.DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Deleted) Then
          sw.WriteLine(normalizedForPackageData(userInfo.GetPackageDataRecord(False)))
          id += 1
          ' Each id maps to the user's UserName taken from AuthUserSetting.
          htIDTable(id) = userInfo.AuthUserSetting.UserName
        End If
      Next
      'EOFの書き込み
      sw.WriteLine("@End")

      Return True
    Catch ex As Exception
      Return False
    Finally
      If Not sw Is Nothing Then
        Try
          sw.Close()
        Catch ignoreEx As Exception

        End Try
        sw = Nothing
      End If
    End Try
  End Function

  ''' <summary>
  '''    AuthData用のパッケージデータを作成(全件)します。
  ''' </summary>
  ''' <param name="OapMajor">引数         : OapVersionのMajor</param>
  ''' <param name="OapMinor">引数         : OapVersionのMinor</param>
  ''' <param name="inProductName">引数    : 製品名 (DeviceInfo.ProductName)</param>
  ''' <param name="fileName">引数         : 作成ファイル名</param>
  ''' <param name="oUserInfoCollection">引数  : Pluginのオブジェクト</param>
  ''' <param name="htIDTable">Out引数     : パッケージデータ上のIdと実際のデータの対応表</param>
  ''' <returns>bool</returns>
  ''' <remarks></remarks>
  Public Shared Function MakeAuthDataPackageDataForDelete( _
                                                   ByVal OapMajor As String, _
                                                   ByVal OapMinor As String, _
                                                   ByVal inProductName As String, _
                                                   ByVal fileName As String, _
                                                   ByVal oUserInfoCollection As DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth.CUserInfoCollection, _
                                                   ByVal deviceAuthType As DRADEVIO.bt.psa.v4.DataObjectV54.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum, _
                                                   ByRef htIDTable As Hashtable) As Boolean

    Dim sw As System.IO.StreamWriter = Nothing
    Dim id As Integer = 0
    Dim fileHeader As PackageData.FileHeader
    Dim dataHeader As PackageData.DataHeader
    ' The auth type label defaults to "CardAuth", and only the Biometric enum value switches it.
    ' It is decided before the Try, and the same label is passed to every user's record.
    Dim authType As String = "CardAuth"

    If deviceAuthType = DRADEVIO.bt.psa.v4.DataObjectV54.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Biometric Then
      authType = "BiometricAuth"
    End If

    Try
      fileHeader = New PackageData.FileHeader(OapMajor, OapMinor, inProductName)
      ' The data is tagged AuthData and uses the auth-data column header instead of the one for
      ' user deletion.
      dataHeader = New PackageData.DataHeader(PackageData.CCommon.DataTypeEnum.AuthData)

      htIDTable = New Hashtable()
      sw = New System.IO.StreamWriter(fileName, False)

      'XML 要素の書き込み
      sw.WriteLine(fileHeader.GetLine)
      sw.WriteLine(dataHeader.GetLine)

      'ヘッダーの書き込み
      sw.WriteLine(DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth.CUserInfo.GetAuthDataPackageHeader())
      'データの書き込み
      For Each userInfo As DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth.CUserInfo In oUserInfoCollection
        ' No EditFlag filter applies here. Every user in the collection gets a record, so each id
        ' equals the user's 1-based position in the collection.
        sw.WriteLine(normalizedForPackageData(userInfo.GetAuthDataPackageDataRecord(authType)))
        id += 1
        ' For an empty collection the file holds only the three header lines and "@End", the table
        ' stays empty, and the result is True.
        htIDTable(id) = userInfo.AuthUserSetting.UserName
      Next
      'EOFの書き込み
      sw.WriteLine("@End")

      Return True
    Catch ex As Exception
      Return False
    Finally
      If Not sw Is Nothing Then
        Try
          sw.Close()
        Catch ignoreEx As Exception

        End Try
        sw = Nothing
      End If
    End Try
  End Function

  ''' <summary>
  ''' ボックス用のパッケージデータを作成します。
  ''' </summary>
  ''' <param name="OapMajor">引数         : OapVersionのMajor</param>
  ''' <param name="OapMinor">引数         : OapVersionのMinor</param>
  ''' <param name="inProductName">引数    : 製品名 (DeviceInfo.ProductName)</param>
  ''' <param name="fileName">引数         : 作成ファイル名</param>
  ''' <param name="_UserBoxList">引数     : Pluginのオブジェクト</param>
  ''' <param name="htIDTable">Out引数     : パッケージデータ上のIdと実際のデータの対応表</param>
  ''' <returns>bool</returns>
  ''' <remarks></remarks>
  Public Shared Function MakeUserBoxPackageData( _
                                                  ByVal OapMajor As String, _
                                                  ByVal OapMinor As String, _
                                                  ByVal inProductName As String, _
                                                  ByVal fileName As String, _
                                                  ByVal _UserBoxList As DRADEVIO.bt.psa.v4.DataObjectV54.Device.Box.CUserBoxList, _
                                                  ByRef htIDTable As Hashtable) As Boolean

    Dim sw As System.IO.StreamWriter = Nothing
    Dim id As Integer = 0
    Dim fileHeader As PackageData.FileHeader
    Dim dataHeader As PackageData.DataHeader

    Try
      fileHeader = New PackageData.FileHeader(OapMajor, OapMinor, inProductName)
      ' The data is tagged UserBox, and the header comes from CBoxInfo.
      dataHeader = New PackageData.DataHeader(PackageData.CCommon.DataTypeEnum.UserBox)

      htIDTable = New Hashtable()
      sw = New System.IO.StreamWriter(fileName, False)

      'XML 要素の書き込み
      sw.WriteLine(fileHeader.GetLine)
      sw.WriteLine(dataHeader.GetLine)

      'ヘッダーの書き込み
      sw.WriteLine(DRADEVIO.bt.psa.v4.DataObjectV54.Device.Box.CBoxInfo.GetPackageHeader())
      'データの書き込み
      For Each userInfo As DRADEVIO.bt.psa.v4.DataObjectV54.Device.Box.CBoxInfo In _UserBoxList
        ' Every box in the list is written, with no edit-flag filter, so the ids follow the list's
        ' enumeration order.
        sw.WriteLine(normalizedForPackageData(userInfo.GetPackageDataRecord))
        id += 1
        ' Each id maps to BoxID instead of to a name.
        htIDTable(id) = userInfo.BoxID
      Next
      'EOFの書き込み
      sw.WriteLine("@End")

      Return True
    Catch ex As Exception
      Return False
    Finally
      If Not sw Is Nothing Then
        Try
          sw.Close()
        Catch ignoreEx As Exception

        End Try
        sw = Nothing
      End If
    End Try
  End Function

  ''' <summary>
  ''' <para>DevRptSetPackageDataStatusエレメントからオブジェクトへ変換します。</para>
  ''' </summary>
  ''' <param name="xmlMessage">XmlDocumentオブジェクト</param>
  ''' <param name="MessageNamespace">オブジェクトの文字列作成に必要なメッセージネームスペース</param>
  ''' <returns>CDevRptSetPackageDataStatus</returns>
  Public Shared Function SetDevRptSetPackageDataStatus(ByVal xmlMessage As String, ByVal MessageNamespace As String) As Message.CDevRptSetPackageDataStatus
    Dim xmlDoc As New System.Xml.XmlDocument()
    ' LoadXml runs outside the Try, so malformed XML throws to the caller instead of yielding
    ' Nothing.
    xmlDoc.LoadXml(xmlMessage)

    Dim nsMgr As New System.Xml.XmlNamespaceManager(xmlDoc.NameTable)
    ' The "m" prefix is bound to MessageNamespace so that the XPath below can match the namespaced
    ' element. Without the manager, the prefixed query would throw.
    nsMgr.AddNamespace("m", MessageNamespace)

    Dim node1 As System.Xml.XmlNode
    Dim setInfo1 As Message.CDevRptSetPackageDataStatus
    Dim setInfo As Message.CDevRptSetPackageDataStatus
    Try
      ' The "//" path searches the whole document and takes the first DevRptSetPackageDataStatus
      ' element it finds.
      node1 = xmlDoc.SelectSingleNode("//m:DevRptSetPackageDataStatus", nsMgr)

      ' If the element is absent, node1 is Nothing and reading OuterXml throws. The Catch then
      ' turns that into a Nothing result.
      setInfo1 = CType(CXmlSerializeUtility.GetDeserializedObject(node1.OuterXml, GetType(Message.CDevRptSetPackageDataStatus), MessageNamespace), Message.CDevRptSetPackageDataStatus)

      setInfo = setInfo1
    Catch ex As Exception
      node1 = Nothing
      setInfo = Nothing
    End Try
    ' The caller receives either the deserialized object or Nothing, and must check for Nothing.
    Return setInfo
  End Function

  ''' <summary>
  ''' <para>Permanentメッセージの内容をデバイスファックス設定に反映する</para>
  ''' </summary>
  ''' <param name="xmlMessage">Permanent設定メッセージ</param>
  ''' <returns>取得結果</returns>
  Public Shared Function SetDeviceFaxSetting(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef DeviceFaxSetting As DRADEVIO.bt.psa.v4.DataObjectV54.Device.AdminSetting.CDeviceFaxSetting) As Boolean
    Dim xmlDoc As New System.Xml.XmlDocument()
    ' As in the method above, a parse failure in LoadXml escapes the Try and reaches the caller as
    ' an exception.
    xmlDoc.LoadXml(xmlMessage)

    Dim nsMgr As New System.Xml.XmlNamespaceManager(xmlDoc.NameTable)
    nsMgr.AddNamespace("m", MessageNamespace)

    Dim node1 As System.Xml.XmlNode
    Try
      ' The XPath queries in this method have no prefix. In XPath, such names match only elements
      ' that belong to no namespace.
      node1 = xmlDoc.SelectSingleNode("//Fax")

      ' When no Fax element exists, DeviceFaxSetting is returned untouched with False.
      If node1 Is Nothing Then
        Return False
      End If

      ' Each field is overwritten only when its element has a text node. A missing element or an
      ' empty one such as <Relay/> leaves the existing value in place. The paths search from the
      ' document root rather than under the Fax node found above, and they take the first match.
      If xmlDoc.SelectSingleNode("//DisplaySetting/ClosedAreaRX/text()") IsNot Nothing Then
        ' isNullStr converts the text node before it is assigned, and the same conversion is used
        ' for every field in this method.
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

      ' Each of the four fax lines is read from its own Line1 to Line4 element, and only its
      ' SignalDetectionMode is copied.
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
      ' True means the Fax element exists, even if none of the fields was present.
      Return True
    Catch ex As Exception
      ' If an exception occurs partway through, fields assigned before it stay changed on the
      ' caller's object while the method returns False.
      node1 = Nothing
      Return False
    End Try
  End Function

  ''' <summary>
  ''' <para>Permanentメッセージの内容をカスタムパネルパターン設定に反映する</para>
  ''' </summary>
  ''' <param name="xmlMessage">Permanent設定メッセージ</param>
  ''' <returns>取得結果</returns>
  Public Shared Function SetPanelPatternSetting(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef AuthCustomPatternSetting As DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth.CAuthCustomPatternSetting) As Boolean
    Dim xmlDoc As New System.Xml.XmlDocument()
    ' LoadXml is again outside the Try, so malformed XML throws to the caller.
    xmlDoc.LoadXml(xmlMessage)

    Dim nsMgr As New System.Xml.XmlNamespaceManager(xmlDoc.NameTable)
    nsMgr.AddNamespace("m", MessageNamespace)

    Dim node1 As System.Xml.XmlNode
    Try
      ' As in SetDeviceFaxSetting, the missing-root check is the only path that returns False
      ' without an exception.
      node1 = xmlDoc.SelectSingleNode("//PatternSetting")

      If node1 Is Nothing Then
        Return False
      End If

      ' The Copy element maps to SelectData.ForCopy. The XML name and the property name differ.
      If xmlDoc.SelectSingleNode("//PatternSetting/Select/Copy/text()") IsNot Nothing Then
        AuthCustomPatternSetting.SelectData.ForCopy = isNullStr(xmlDoc.SelectSingleNode("//PatternSetting/Select/Copy/text()"))
      End If

      If xmlDoc.SelectSingleNode("//PatternSetting/Select/Scan/text()") IsNot Nothing Then
        AuthCustomPatternSetting.SelectData.Scan = isNullStr(xmlDoc.SelectSingleNode("//PatternSetting/Select/Scan/text()"))
      End If

      ' The Copy and Scan patterns each have slots Custom1 to Custom3, and each slot copies Enable
      ' and Name separately. A slot with only a Name element keeps its previous Enable value.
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

      ' EveryUserPatternEnable sits directly under PatternSetting, outside both pattern groups.
      If xmlDoc.SelectSingleNode("//PatternSetting/EveryUserPatternEnable/text()") IsNot Nothing Then
        AuthCustomPatternSetting.EveryUserPatternEnable = isNullStr(xmlDoc.SelectSingleNode("//PatternSetting/EveryUserPatternEnable/text()"))
      End If

      ' True means PatternSetting exists, whether or not any field below it was found.
      Return True
    Catch ex As Exception
      node1 = Nothing
      Return False
    End Try
  End Function

  ''' <summary>
  ''' CardAuthAttributeSettingのFelicaPrivateの値を設定する
  ''' </summary>
  ''' <param name="bConfig">Felicaコンフィグファイルのバイト配列</param>
  ''' <param name="target">CardAuthAttributeSettingオブジェクト</param>
  ''' <remarks></remarks>
  Public Shared Sub SetConfigString(ByVal bConfig() As Byte, ByVal target As DRADEVIO.bt.psa.v4.DataObjectV54.Device.AdminSetting.Permanent.Parameter.CCardAuthAttributeSetting)

    ' A Nothing array leaves target unchanged. An empty array still proceeds and records size "0"
    ' with empty data.
    If bConfig Is Nothing Then
      Return
    End If

    'コンフィグファイルのデータをエンコード
    Dim configEnStr As String = Convert.ToBase64String(bConfig)

    'サイズ、コンフィグファイルのデータを設定
    target.FelicaPrivate.BinarySize = bConfig.Length.ToString
    ' LoadableDriverData holds the Base64 text, while BinarySize holds the raw byte count as a
    ' string. For example, 10 bytes give a BinarySize of "10" and 16 Base64 characters.
    target.FelicaPrivate.LoadableDriverData = configEnStr

  End Sub

  ''' <summary>
  ''' コンフィグの値を設定する
  ''' </summary>
  ''' <param name="config">カードタイプをキーとしたコンフィグ値</param>
  ''' <param name="target">CardAuthAttributeSettingオブジェクト</param>
  ''' <remarks></remarks>
  Public Shared Sub SetConfigToCardAuthAttributeSetting(ByVal config As Dictionary(Of String, String), ByVal target As DRADEVIO.bt.psa.v4.DataObjectV54.Device.AdminSetting.Permanent.Parameter.CCardAuthAttributeSetting)

    ' Each key is copied only if present, so absent keys leave the target's fields as they were.
    ' The keys are matched with the dictionary's own comparer, which is case-sensitive for a
    ' default Dictionary(Of String, String).
    If config.ContainsKey("IDLENGTH") Then
      ' Hid 設定
      target.HidIClass.IdLength = config("IDLENGTH")
    End If

    ' AREA, BUILDING, COMPANY, FLOOR, ROOM and SECURITYLEVEL all go into the Ssfc group, while
    ' IDLENGTH alone goes into HidIClass.
    If config.ContainsKey("AREA") Then
      ' Ssfc設定
      target.Ssfc.AreaNo = config("AREA")
    End If
    If config.ContainsKey("BUILDING") Then
      target.Ssfc.BuildingrNo = config("BUILDING")
    End If
    If config.ContainsKey("COMPANY") Then
      target.Ssfc.CompanyCode = config("COMPANY")
    End If
    If config.ContainsKey("FLOOR") Then
      target.Ssfc.FloorNo = config("FLOOR")
    End If
    If config.ContainsKey("ROOM") Then
      target.Ssfc.RoomNo = config("ROOM")
    End If
    If config.ContainsKey("SECURITYLEVEL") Then
      target.Ssfc.SecurityLevel = config("SECURITYLEVEL")
    End If
    ' 00メニューの制約-判別用コード
    If config.ContainsKey("CODE01") Then

      ' 配列0-9を初期化

      If target.Ssfc.DiscriminationCodeList Is Nothing OrElse target.Ssfc.DiscriminationCodeList.Count = 0 Then
        ' A list that is Nothing or empty is filled with ten blank entries so that indexes 0 to 9
        ' below can be assigned directly. A list that already has entries is used as it is.
        If target.Ssfc.DiscriminationCodeList Is Nothing Then
          target.Ssfc.DiscriminationCodeList = New DRADEVIO.bt.psa.v4.DataObjectV54.Device.AdminSetting.Permanent.Parameter.CDiscriminationCodeList()
        End If
        ' The loop runs from 0 to 9 inclusive, which adds ten entries.
        For i As Integer = 0 To 9
          target.Ssfc.DiscriminationCodeList.Add(New DRADEVIO.bt.psa.v4.DataObjectV54.Device.AdminSetting.Permanent.Parameter.CDiscriminationCodeinf())
        Next
      End If
      ' CODEnn is stored at index nn minus 1. For example, CODE01 goes to index 0 and CODE10 to
      ' index 9.
      target.Ssfc.DiscriminationCodeList(0).DiscriminationCode = config("CODE01")
      ' CODE02 to CODE10 are read only inside the CODE01 branch. A config that holds CODE02 but
      ' not CODE01 leaves the list untouched.
      If config.ContainsKey("CODE02") Then
        target.Ssfc.DiscriminationCodeList(1).DiscriminationCode = config("CODE02")
      End If
      If config.ContainsKey("CODE03") Then
        target.Ssfc.DiscriminationCodeList(2).DiscriminationCode = config("CODE03")
      End If
      If config.ContainsKey("CODE04") Then
        target.Ssfc.DiscriminationCodeList(3).DiscriminationCode = config("CODE04")
      End If
      If config.ContainsKey("CODE05") Then
        target.Ssfc.DiscriminationCodeList(4).DiscriminationCode = config("CODE05")
      End If
      If config.ContainsKey("CODE06") Then
        target.Ssfc.DiscriminationCodeList(5).DiscriminationCode = config("CODE06")
      End If
      If config.ContainsKey("CODE07") Then
        target.Ssfc.DiscriminationCodeList(6).DiscriminationCode = config("CODE07")
      End If
      If config.ContainsKey("CODE08") Then
        target.Ssfc.DiscriminationCodeList(7).DiscriminationCode = config("CODE08")
      End If
      If config.ContainsKey("CODE09") Then
        target.Ssfc.DiscriminationCodeList(8).DiscriminationCode = config("CODE09")
      End If
      If config.ContainsKey("CODE10") Then
        target.Ssfc.DiscriminationCodeList(9).DiscriminationCode = config("CODE10")
      End If
    End If

  End Sub

  ''' <summary>
  ''' <para>PermanentのAndroidパネルを送信するメッセージを作成する</para>
  ''' </summary>
  ''' <param name="AndroidPanel">AndroidPanel情報</param>
  ''' <param name="PswcEnable">パスワードコピーが利用可能かどうか</param>
  ''' <returns>メッセージ内容</returns>
  ''' <remarks></remarks>
  Public Shared Function GetPermanentSettingAndroidPanelMessage(ByVal AndroidPanel As DRADEVIO.bt.psa.v4.DataObjectV54.Device.AdminSetting.Network.CAndroidPanel, ByVal PswcEnable As String, ByVal MessageNamespace As String) As String

    ' The result is an XML fragment rooted at Network, not a full document with a declaration or
    ' namespace.
    Dim Message As New System.Text.StringBuilder

    Message.Append("<Network>")
    ' PswcEnable is inserted as given, so the caller must pass text that is already valid inside
    ' an XML element.
    Message.Append(String.Format("<Pswc><Enable>{0}</Enable></Pswc>", PswcEnable))
    Message.Append("<AndroidPanel>")
    ' DisplayMethod and ConnectionTimeout both pass through ToSafeHtml before they are placed
    ' between their tags.
    Message.Append(String.Format("<DisplayMethod>{0}</DisplayMethod>", ToSafeHtml(AndroidPanel.DisplayMethod)))

    Message.Append(String.Format("<ConnectionTimeout>{0}</ConnectionTimeout>", ToSafeHtml(AndroidPanel.ConnectionTimeout)))
    Message.Append("</AndroidPanel>")
    Message.Append("</Network>")
    ' For inputs "x", "a" and "b", the result is
    ' "<Network><Pswc><Enable>x</Enable></Pswc><AndroidPanel><DisplayMethod>a</DisplayMethod><ConnectionTimeout>b</ConnectionTimeout></AndroidPanel></Network>",
    ' assuming ToSafeHtml leaves plain letters unchanged.
    Return Message.ToString

  End Function

End Class
End Namespace
