' Parses incoming XML setting messages and writes the values they carry into admin setting
' objects: security, administrator, panel and soft keys, OpenAPI application and group lists,
' group membership and panel top-menu entries. Two further routines load icon bytes from a file as
' Base64 and then delete that file. Each parser loads the message into an XmlDocument with no
' resolver, checks for its root element, then reads text nodes by XPath. A missing required value
' raises an exception that the method catches and turns into False. Optional values are read only
' when present, so absent fields keep whatever the passed object held, while the list parsers
' replace the ByRef list with a new one.
Option Strict On
Option Explicit On
Option Infer On

Imports System.IO
Imports DRADEVIO.bt.psa.v4.Plugin

Namespace Utility

  Partial Public Class CMessageUtility

    ''' <summary>
    ''' セキュリティー設定を更新する為のメッセージの解析を行います。
    ''' </summary>
    ''' <param name="xmlMessage">対象のメッセージ</param>
    ''' <param name="MessageNamespace">メッセージのネームスペース</param>
    ''' <param name="Security">CSecurity型オブジェクト（値が格納されます)</param>
    ''' <returns>True=正常終了、False=異常終了</returns>
    ''' <remarks>
    ''' <para>機能の追加を実施した場合、追加された機能ごとに難読性を考慮しながらメソッドを記述してください。</para>
    ''' </remarks>
    Public Shared Function SetSecuritySetting(ByVal xmlMessage As String, _
                                            ByVal MessageNamespace As String, _
                                            ByRef Security As DataObjectV613.Device.AdminSetting.Permanent.CSecurity) As Boolean

      Dim doc As New System.Xml.XmlDocument
      Dim xmlnsManager As System.Xml.XmlNamespaceManager

      Dim xmlNode As System.Xml.XmlNode

      ' With XmlResolver set to Nothing, LoadXml resolves no external DTDs or entities named in
      ' the message.
      doc.XmlResolver = Nothing
      ' LoadXml sits outside the Try, so malformed XML raises an XmlException to the caller
      ' instead of producing a False result; the same holds in every parser here.
      doc.LoadXml(xmlMessage)
      xmlnsManager = New System.Xml.XmlNamespaceManager(doc.NameTable)
      xmlnsManager.AddNamespace("m", MessageNamespace)

      Try
        ' The // queries search the whole document, so a Security element at any depth satisfies
        ' this check.
        xmlNode = doc.SelectSingleNode("//Security")
        If xmlNode Is Nothing Then
          '必須項目なし
          Return False
        End If
        ' These five values are required. A missing text node makes SelectSingleNode return
        ' Nothing, reading Value then throws, and the Catch turns that into False, with the values
        ' assigned before the failure already written into Security.
        Security.SecurityLevel = doc.SelectSingleNode("//Security/SecurityLevel/text()").Value
        Security.HddOverwriteErase = doc.SelectSingleNode("//Security/HddOverwriteErase/text()").Value
        Security.AdminSettingLevel = doc.SelectSingleNode("//Security/AdminSettingLevel/text()").Value
        Security.PasswordAgreement = doc.SelectSingleNode("//Security/PasswordAgreement/text()").Value
        Security.HddEncipher = doc.SelectSingleNode("//Security/HddEncipher/text()").Value
        xmlNode = doc.SelectSingleNode("//Security/MinPasswordLength/text()")
        If xmlNode Is Nothing Then
          ' When MinPasswordLength is absent, the member falls back to the text 8 instead of
          ' keeping its previous value.
          Security.MinPasswordLength = "8"
        Else
          Security.MinPasswordLength = doc.SelectSingleNode("//Security/MinPasswordLength/text()").Value
        End If

        ' From here on, each value is optional, and an absent element leaves the matching Security
        ' member as it was.
        xmlNode = doc.SelectSingleNode("//Security/HddLogEncipherPassword/text()")
        If xmlNode IsNot Nothing Then
          Security.HddLogEncipherPassword = xmlNode.Value
        End If

        xmlNode = doc.SelectSingleNode("//Security/LogTakingOutPermission/text()")
        If xmlNode IsNot Nothing Then
          Security.LogTakingOutPermission = xmlNode.Value
        End If
        xmlNode = doc.SelectSingleNode("//Security/CopyGuardEnable/text()")
        If xmlNode IsNot Nothing Then
          Security.CopyGuardEnable = doc.SelectSingleNode("//Security/CopyGuardEnable/text()").Value
        Else
          ' When CopyGuardEnable is missing, IsCopyGuardEnable is set to False instead of leaving
          ' the member untouched; PasswordCopyEnable below follows the same pattern.
          Security.IsCopyGuardEnable = False
        End If
        'ver.3.3.1
        xmlNode = doc.SelectSingleNode("//Security/PasswordCopyEnable/text()")
        If xmlNode IsNot Nothing Then
          Security.PasswordCopyEnable = doc.SelectSingleNode("//Security/PasswordCopyEnable/text()").Value
        Else
          Security.IsPasswordCopyEnable = False
        End If
        'ver.4.1.1
        xmlNode = doc.SelectSingleNode("//Security/FipsModeEnable/text()")
        If xmlNode IsNot Nothing Then
          Security.FipsModeEnable = xmlNode.Value
        End If

        'ver5.1.1s
        xmlNode = doc.SelectSingleNode("//Security/SendOperatorLog/text()")
        If xmlNode IsNot Nothing Then
          Security.SendOperatorLog = xmlNode.Value
        End If
        xmlNode = doc.SelectSingleNode("//Security/SslCertificate/text()")
        If xmlNode IsNot Nothing Then
          Security.SslCertificate = doc.SelectSingleNode("//Security/SslCertificate/text()").Value
        End If
        ' InspectLog and HoldBoxJob values are written through sub-objects. When the element is
        ' present, that sub-object must already exist on Security, or the assignment throws and
        ' the method returns False.
        xmlNode = doc.SelectSingleNode("//Security/InspectLog/Enable/text()")
        If xmlNode IsNot Nothing Then
          Security.InspectLog.Enable = xmlNode.Value
        End If
        xmlNode = doc.SelectSingleNode("//Security/InspectLog/OverWrite/text()")
        If xmlNode IsNot Nothing Then
          Security.InspectLog.OverWrite = xmlNode.Value
        End If

        xmlNode = doc.SelectSingleNode("//Security/HoldBoxJob/Enable/text()")
        If xmlNode IsNot Nothing Then
          Security.HoldBoxJob.Enable = xmlNode.Value
        End If
        xmlNode = doc.SelectSingleNode("//Security/HoldBoxJob/PrintAndDelete/text()")
        If xmlNode IsNot Nothing Then
          Security.HoldBoxJob.PrintAndDelete = xmlNode.Value
        End If

        xmlNode = doc.SelectSingleNode("//Security/HoldBoxJob/PrintAndDelete/text()")
        If xmlNode IsNot Nothing Then
          Security.HoldBoxJob.PrintAndDelete = xmlNode.Value
        End If

        xmlNode = doc.SelectSingleNode("//Security/BoxCreatePermission/text()")
        If xmlNode IsNot Nothing Then
          Security.BoxCreatePermission = xmlNode.Value
        End If
        xmlNode = doc.SelectSingleNode("//Security/SecurePrintLimited/text()")
        If xmlNode IsNot Nothing Then
          Security.SecurePrintLimited = xmlNode.Value
        End If

        'V5.5.0
        xmlNode = doc.SelectSingleNode("//Security/PkiMode/text()")
        If xmlNode IsNot Nothing Then
          Security.PkiMode = xmlNode.Value
        End If

        ' 6.0.0
        xmlNode = doc.SelectSingleNode("//Security/ImageLogSendMode/text()")
        If xmlNode IsNot Nothing Then
          Security.ImageLogSendMode = xmlNode.Value
        End If
        xmlNode = doc.SelectSingleNode("//Security/DeleteGenFormatInterval/text()")
        If xmlNode IsNot Nothing Then
          Security.DeleteGenFormatInterval = xmlNode.Value
        End If


        ' Reaching this point means every required value was found; the Return False after End Try
        ' is reached only through the Catch.
        Return True

      Catch ex As Exception
        xmlNode = Nothing
      End Try

      Return False

    End Function

    ''' <summary>
    ''' 管理者情報を更新する為のメッセージの解析を行います。
    ''' </summary>
    ''' <param name="xmlMessage">対象のメッセージ</param>
    ''' <param name="MessageNamespace">メッセージのネームスペース</param>
    ''' <param name="Admin">管理者情報オブジェクト</param>
    ''' <returns>True=正常終了、False=異常終了</returns>
    ''' <remarks>
    ''' <para>機能の追加を実施した場合、追加された機能ごとに難読性を考慮しながらメソッドを記述してください。</para>
    ''' </remarks>
    Public Shared Function SetAdminPermanentSetting(ByVal xmlMessage As String, _
                                                    ByVal MessageNamespace As String, _
                                                    ByRef Admin As DataObjectV613.Device.AdminSetting.Permanent.CAdmin) As Boolean

      Dim doc As New System.Xml.XmlDocument
      Dim xmlnsManager As System.Xml.XmlNamespaceManager

      Dim xmlNode As System.Xml.XmlNode

      doc.XmlResolver = Nothing
      doc.LoadXml(xmlMessage)
      xmlnsManager = New System.Xml.XmlNamespaceManager(doc.NameTable)
      xmlnsManager.AddNamespace("m", MessageNamespace)

      Try
        ' Without an Admin element, nothing is read and Admin is left untouched.
        xmlNode = doc.SelectSingleNode("//Admin")
        If xmlNode Is Nothing Then
          '必須項目なし
          Return False
        End If

        ' Address
        xmlNode = doc.SelectSingleNode("//Admin/Address")
        If xmlNode IsNot Nothing Then
          Admin.Address = isNullStr(doc.SelectSingleNode("//Admin/Address/text()", xmlnsManager))
        End If
        ' Internal Telephone
        xmlNode = doc.SelectSingleNode("//InternalTelephone")
        If xmlNode IsNot Nothing Then
          Admin.InternalTelephone = isNullStr(doc.SelectSingleNode("//Admin/InternalTelephone/text()", xmlnsManager))
        End If
        ' Name
        xmlNode = doc.SelectSingleNode("//Admin/Name")
        If xmlNode IsNot Nothing Then
          Admin.Name = isNullStr(doc.SelectSingleNode("//Admin/Name/text()", xmlnsManager))
        End If

        ' Name, Address and InternalTelephone are each optional, so a message carrying only Name
        ' changes only Admin.Name.
        Return True
      Catch ex As Exception
        xmlNode = Nothing
      End Try

      Return False

    End Function

    ''' <summary>
    ''' パネル設定を更新する為のメッセージの解析を行います。
    ''' </summary>
    ''' <param name="xmlMessage">対象のメッセージ</param>
    ''' <param name="MessageNamespace">メッセージのネームスペース</param>
    ''' <param name="Panel">パネル設定オブジェクト</param>
    ''' <returns>True=正常終了、False=異常終了</returns>
    ''' <remarks>
    ''' <para>機能の追加を実施した場合、追加された機能ごとに難読性を考慮しながらメソッドを記述してください。</para>
    ''' </remarks>
    Public Shared Function SetPanelSetting(ByVal xmlMessage As String, _
                                           ByVal MessageNamespace As String, _
                                           ByRef Panel As DataObjectV613.Device.AdminSetting.Permanent.CPanel) As Boolean

      Dim doc As New System.Xml.XmlDocument
      Dim xmlnsManager As System.Xml.XmlNamespaceManager

      Dim xmlNode As System.Xml.XmlNode

      doc.XmlResolver = Nothing
      doc.LoadXml(xmlMessage)
      xmlnsManager = New System.Xml.XmlNamespaceManager(doc.NameTable)
      xmlnsManager.AddNamespace("m", MessageNamespace)

      xmlNode = doc.SelectSingleNode("//Panel")
      Try
        xmlNode = doc.SelectSingleNode("//Panel")
        If xmlNode Is Nothing Then
          '必須項目なし
          Return False
        End If

        '****************
        '* ver.1.1.0以前 *
        '****************
        Panel.AdfReset = doc.SelectSingleNode("//Panel/AdfReset/text()", xmlnsManager).Value
        Panel.AutoClearByUser = doc.SelectSingleNode("//Panel/AutoClearByUser/text()", xmlnsManager).Value
        Panel.CopyDisplay = doc.SelectSingleNode("//Panel/CopyDisplay/text()", xmlnsManager).Value
        Panel.JobDisplay = doc.SelectSingleNode("//Panel/JobDisplay/text()", xmlnsManager).Value
        Panel.Language = doc.SelectSingleNode("//Panel/Language/text()", xmlnsManager).Value
        Panel.Unit = doc.SelectSingleNode("//Panel/Unit/text()", xmlnsManager).Value
        ' Each AutoReset group is optional, but once its element exists, both Enable and Time must
        ' be present or the parse fails.
        xmlNode = doc.SelectSingleNode("//Panel/AutoReset/Copy")
        If xmlNode IsNot Nothing Then
          Panel.AutoReset.CopyInfo.Enable = doc.SelectSingleNode("//Panel/AutoReset/Copy/Enable/text()", xmlnsManager).Value
          Panel.AutoReset.CopyInfo.Time = doc.SelectSingleNode("//Panel/AutoReset/Copy/Time/text()", xmlnsManager).Value
        End If

        xmlNode = doc.SelectSingleNode("//Panel/AutoReset/Box")
        If xmlNode IsNot Nothing Then
          Panel.AutoReset.Box.Enable = doc.SelectSingleNode("//Panel/AutoReset/Box/Enable/text()", xmlnsManager).Value
          Panel.AutoReset.Box.Time = doc.SelectSingleNode("//Panel/AutoReset/Box/Time/text()", xmlnsManager).Value
        End If

        xmlNode = doc.SelectSingleNode("//Panel/AutoReset/Fax")
        If xmlNode IsNot Nothing Then
          Panel.AutoReset.Fax.Enable = doc.SelectSingleNode("//Panel/AutoReset/Fax/Enable/text()", xmlnsManager).Value
          Panel.AutoReset.Fax.Time = doc.SelectSingleNode("//Panel/AutoReset/Fax/Time/text()", xmlnsManager).Value
        End If

        xmlNode = doc.SelectSingleNode("//Panel/AutoReset/Scan")
        If xmlNode IsNot Nothing Then
          Panel.AutoReset.Scan.Enable = doc.SelectSingleNode("//Panel/AutoReset/Scan/Enable/text()", xmlnsManager).Value
          Panel.AutoReset.Scan.Time = doc.SelectSingleNode("//Panel/AutoReset/Scan/Time/text()", xmlnsManager).Value
        End If

        ' Within FaxDisplay and every similar group below, each child is optional. The shared
        ' xmlNode variable is reused, first for the group check and then for each child.
        xmlNode = doc.SelectSingleNode("//Panel/FaxDisplay")
        If xmlNode IsNot Nothing Then
          xmlNode = doc.SelectSingleNode("//Panel/FaxDisplay/AddressType/text()")
          If xmlNode IsNot Nothing Then
            Panel.FaxDisplay.AddressType = xmlNode.Value
          End If
          xmlNode = doc.SelectSingleNode("//Panel/FaxDisplay/AutoChangeReceiveDisplay/text()")
          If xmlNode IsNot Nothing Then
            Panel.FaxDisplay.AutoChangeReceiveDisplay = xmlNode.Value
          End If
          xmlNode = doc.SelectSingleNode("//Panel/FaxDisplay/AutoChangeSendDisplay/text()")
          If xmlNode IsNot Nothing Then
            Panel.FaxDisplay.AutoChangeSendDisplay = xmlNode.Value
          End If
          xmlNode = doc.SelectSingleNode("//Panel/FaxDisplay/Display/text()")
          If xmlNode IsNot Nothing Then
            Panel.FaxDisplay.Display = xmlNode.Value
          End If
          xmlNode = doc.SelectSingleNode("//Panel/FaxDisplay/Page/text()")
          If xmlNode IsNot Nothing Then
            Panel.FaxDisplay.Page = xmlNode.Value
          End If
          xmlNode = doc.SelectSingleNode("//Panel/FaxDisplay/SearchKey/text()")
          If xmlNode IsNot Nothing Then
            Panel.FaxDisplay.SearchKey = xmlNode.Value
          End If
          xmlNode = doc.SelectSingleNode("//Panel/FaxDisplay/WellUse/text()")
          If xmlNode IsNot Nothing Then
            Panel.FaxDisplay.WellUse = xmlNode.Value
          End If
        End If

        xmlNode = doc.SelectSingleNode("//Panel/InitialMode")
        If xmlNode IsNot Nothing Then
          xmlNode = doc.SelectSingleNode("//Panel/InitialMode/Copy/text()")
          If xmlNode IsNot Nothing Then
            Panel.InitialMode.CopyInfo = xmlNode.Value
          End If
          xmlNode = doc.SelectSingleNode("//Panel/InitialMode/Fax/text()")
          If xmlNode IsNot Nothing Then
            Panel.InitialMode.Fax = xmlNode.Value
          End If
          xmlNode = doc.SelectSingleNode("//Panel/InitialMode/Scan/text()")
          If xmlNode IsNot Nothing Then
            Panel.InitialMode.Scan = xmlNode.Value
          End If
        End If

        xmlNode = doc.SelectSingleNode("//Panel/NextJobReset")
        If xmlNode IsNot Nothing Then
          xmlNode = doc.SelectSingleNode("//Panel/NextJobReset/Direction/text()")
          If xmlNode IsNot Nothing Then
            Panel.NextJobReset.Direction = xmlNode.Value
          End If
          xmlNode = doc.SelectSingleNode("//Panel/NextJobReset/Send/text()")
          If xmlNode IsNot Nothing Then
            Panel.NextJobReset.Send = xmlNode.Value
          End If
          xmlNode = doc.SelectSingleNode("//Panel/NextJobReset/Staple/text()")
          If xmlNode IsNot Nothing Then
            Panel.NextJobReset.Staple = xmlNode.Value
          End If
        End If

        xmlNode = doc.SelectSingleNode("//Panel/ScanDisplay")
        If xmlNode IsNot Nothing Then
          xmlNode = doc.SelectSingleNode("//Panel/ScanDisplay/AddressTypeDisplay/text()")
          If xmlNode IsNot Nothing Then
            Panel.ScanDisplay.AddressTypeDisplay = xmlNode.Value
          End If
          xmlNode = doc.SelectSingleNode("//Panel/ScanDisplay/Display/text()")
          If xmlNode IsNot Nothing Then
            Panel.ScanDisplay.Display = xmlNode.Value
          End If
          xmlNode = doc.SelectSingleNode("//Panel/ScanDisplay/Page/text()")
          If xmlNode IsNot Nothing Then
            Panel.ScanDisplay.Page = xmlNode.Value
          End If
          xmlNode = doc.SelectSingleNode("//Panel/ScanDisplay/SearchKey/text()")
          If xmlNode IsNot Nothing Then
            Panel.ScanDisplay.SearchKey = xmlNode.Value
          End If
          xmlNode = doc.SelectSingleNode("//Panel/ScanDisplay/WellUse/text()")
          If xmlNode IsNot Nothing Then
            Panel.ScanDisplay.WellUse = xmlNode.Value
          End If
        End If

        xmlNode = doc.SelectSingleNode("//Panel/SystemAutoReset")
        If xmlNode IsNot Nothing Then
          xmlNode = doc.SelectSingleNode("//Panel/SystemAutoReset/DefaultInfo/text()")
          If xmlNode IsNot Nothing Then
            Panel.SystemAutoReset.DefaultInfo = xmlNode.Value
          End If
          xmlNode = doc.SelectSingleNode("//Panel/SystemAutoReset/Enable/text()")
          If xmlNode IsNot Nothing Then
            Panel.SystemAutoReset.Enable = xmlNode.Value
          End If
          xmlNode = doc.SelectSingleNode("//Panel/SystemAutoReset/Time/text()")
          If xmlNode IsNot Nothing Then
            Panel.SystemAutoReset.Time = xmlNode.Value
          End If
        End If


        ' Key1 to Key4 and ApplicationId1 to ApplicationId4 are copied independently, so a message
        ' may set a key without its application id.
        xmlNode = doc.SelectSingleNode("//Panel/ApplicationKey")
        If xmlNode IsNot Nothing Then
          xmlNode = doc.SelectSingleNode("//Panel/ApplicationKey/Key1/text()")
          If xmlNode IsNot Nothing Then
            Panel.ApplicationKey.Key1 = xmlNode.Value
          End If
          xmlNode = doc.SelectSingleNode("//Panel/ApplicationKey/ApplicationId1/text()")
          If xmlNode IsNot Nothing Then
            Panel.ApplicationKey.ApplicationId1 = xmlNode.Value
          End If
          xmlNode = doc.SelectSingleNode("//Panel/ApplicationKey/Key2/text()")
          If xmlNode IsNot Nothing Then
            Panel.ApplicationKey.Key2 = xmlNode.Value
          End If
          xmlNode = doc.SelectSingleNode("//Panel/ApplicationKey/ApplicationId2/text()")
          If xmlNode IsNot Nothing Then
            Panel.ApplicationKey.ApplicationId2 = xmlNode.Value
          End If
          xmlNode = doc.SelectSingleNode("//Panel/ApplicationKey/Key3/text()")
          If xmlNode IsNot Nothing Then
            Panel.ApplicationKey.Key3 = xmlNode.Value
          End If
          xmlNode = doc.SelectSingleNode("//Panel/ApplicationKey/ApplicationId3/text()")
          If xmlNode IsNot Nothing Then
            Panel.ApplicationKey.ApplicationId3 = xmlNode.Value
          End If
          xmlNode = doc.SelectSingleNode("//Panel/ApplicationKey/Key4/text()")
          If xmlNode IsNot Nothing Then
            Panel.ApplicationKey.Key4 = xmlNode.Value
          End If
          xmlNode = doc.SelectSingleNode("//Panel/ApplicationKey/ApplicationId4/text()")
          If xmlNode IsNot Nothing Then
            Panel.ApplicationKey.ApplicationId4 = xmlNode.Value
          End If
        End If

        '****************
        '* ver.1.2.0以上 *
        '****************
        'スライドメニュー設定
        xmlNode = doc.SelectSingleNode("//SoftKeySetting/SlideMenu/text()")
        If xmlNode IsNot Nothing Then
          Panel.SoftKeySetting.SlideMenu = xmlNode.Value
        End If
        'テンキー設定
        xmlNode = doc.SelectSingleNode("//SoftKeySetting/Tenkey/text()")
        If xmlNode IsNot Nothing Then
          Panel.SoftKeySetting.Tenkey = xmlNode.Value
        End If
        'ズーム設定
        xmlNode = doc.SelectSingleNode("//SoftKeySetting/ZoomDisplay/text()")
        If xmlNode IsNot Nothing Then
          Panel.SoftKeySetting.ZoomDisplay = xmlNode.Value
        End If
        'Ver.3.3.3
        xmlNode = doc.SelectSingleNode("//SoftKeySetting/SlideMenuTheme/text()")
        If xmlNode IsNot Nothing Then
          Panel.SoftKeySetting.SlideMenuTheme = xmlNode.Value
        End If
        '-------------------------------------

        Dim listNode As System.Xml.XmlNodeList


        'list
        listNode = doc.SelectNodes("//SoftKeySetting/SoftkeyList/Softkey")
        'node
        If listNode IsNot Nothing Then
          ' The SoftKeySetting object is replaced before the list is filled, so the list holds
          ' only the Softkey entries of this message; the values read above are kept.
          Dim oldSoftKeySetting As DataObjectV613.Device.AdminSetting.Permanent.Parameter.CSoftKeySetting = Panel.SoftKeySetting
          Panel.SoftKeySetting = Nothing
          Panel.SoftKeySetting = New DataObjectV613.Device.AdminSetting.Permanent.Parameter.CSoftKeySetting()
          If oldSoftKeySetting IsNot Nothing Then
              Panel.SoftKeySetting.SlideMenu = oldSoftKeySetting.SlideMenu
              Panel.SoftKeySetting.Tenkey = oldSoftKeySetting.Tenkey
              Panel.SoftKeySetting.ZoomDisplay = oldSoftKeySetting.ZoomDisplay
              Panel.SoftKeySetting.SlideMenuTheme = oldSoftKeySetting.SlideMenuTheme
          End If

          ' Softkey entries are added in document order, one CSoftKey per Softkey element.
          For Each node As System.Xml.XmlElement In listNode

            If node IsNot Nothing Then

              Dim softKey As New DataObjectV613.Device.AdminSetting.Permanent.Parameter.CSoftKey()
              ' Key and Index are required for each Softkey. A missing one makes SelectSingleNode
              ' return Nothing, InnerText then throws, and the parse returns False with
              ' SoftKeySetting already replaced and partly filled.
              softKey.Key = node.SelectSingleNode("Key").InnerText
              ' ApplicationId is read only for the key OpenapiAppliAndIws, and is optional even
              ' then; entries with any other key never receive it.
              If softKey.Key = "OpenapiAppliAndIws" Then
                Dim appId As System.Xml.XmlNode = node.SelectSingleNode("ApplicationId")
                If appId IsNot Nothing Then
                  softKey.ApplicationId = appId.InnerText
                End If
              End If
              softKey.Index = node.SelectSingleNode("Index").InnerText
              Panel.SoftKeySetting.SoftkeyList.Add(softKey.Copy)
            End If
          Next
        End If

        Return True

      Catch ex As Exception
        xmlNode = Nothing
      End Try

      Return False
    End Function

    ''' <summary>
    ''' アプリ一覧情報を更新する為のメッセージの解析を行います。
    ''' </summary>
    ''' <param name="xmlMessage">対象のメッセージ</param>
    ''' <param name="MessageNamespace">メッセージのネームスペース</param>
    ''' <param name="OpenapiAppList">アプリ一覧オブジェクト（型：COpenapiAppList）</param>
    ''' <returns>True=正常終了、False=異常終了</returns>
    Public Shared Function SetOpenapiAppList(ByVal xmlMessage As String, _
                                             ByVal MessageNamespace As String, _
                                             ByRef OpenapiAppList As DataObjectV613.Device.AdminSetting.Permanent.COpenapiAppList) As Boolean

      Dim doc As New System.Xml.XmlDocument
      Dim xmlnsManager As System.Xml.XmlNamespaceManager
      Dim xmlNodes As System.Xml.XmlNodeList
      Dim node As System.Xml.XmlNode
      Dim openapiApp As DataObjectV613.Device.AdminSetting.Permanent.Parameter.COpenapiApp
      Dim iIntervalCount As Integer = 0 'パース対象処理定義カウンター
      doc.XmlResolver = Nothing
      doc.LoadXml(xmlMessage)
      xmlnsManager = New System.Xml.XmlNamespaceManager(doc.NameTable)
      xmlnsManager.AddNamespace("m", MessageNamespace)

      Try
        ' Each OpenapiAppList element in the document becomes one COpenapiApp.
        xmlNodes = doc.SelectNodes("//OpenapiAppList")
        If xmlNodes Is Nothing Then
          '必須項目なし
          Return False
        End If
        ' The ByRef list is replaced before filling, so the caller's earlier list is dropped even
        ' if a later value is missing and the method returns False.
        OpenapiAppList = New DataObjectV613.Device.AdminSetting.Permanent.COpenapiAppList()
        For Each node In xmlNodes
          openapiApp = New DataObjectV613.Device.AdminSetting.Permanent.Parameter.COpenapiApp()
          ' A query starting with // ignores node and returns matching text nodes from the whole
          ' document, so iIntervalCount selects the one at the current element's position; the
          ' second OpenapiAppList takes the second IconRegistration text. Item returns Nothing
          ' when there are fewer text nodes than elements, and Value then throws into the Catch.
          openapiApp.IconRegistration = node.SelectNodes("//OpenapiAppList/IconRegistration/text()", xmlnsManager).Item(iIntervalCount).Value
          openapiApp.AppListName = node.SelectNodes("//OpenapiAppList/AppListName/text()", xmlnsManager).Item(iIntervalCount).Value
          OpenapiAppList.Add(openapiApp)
          iIntervalCount += 1
        Next
        Return True

      Catch ex As Exception
        xmlNodes = Nothing
      End Try

      Return False
    End Function

    ''' <summary>
    ''' アイコンデータ情報を更新する為のメッセージの解析を行います。
    ''' </summary>
    ''' <param name="xmlMessage">対象のメッセージ</param>
    ''' <param name="MessageNamespace">メッセージのネームスペース</param>
    ''' <param name="fileName">ファイルネーム</param>
    ''' <param name="OpenapiApp">アプリオブジェクト（型：COpenapiApp）</param>
    ''' <returns>True=正常終了、False=異常終了</returns>
    Public Shared Function SetOpenapiIconData_App(ByVal xmlMessage As String, _
                                                  ByVal MessageNamespace As String, _
                                                  ByRef fileName As String, _
                                                  ByRef OpenapiApp As DataObjectV613.Device.AdminSetting.Permanent.Parameter.COpenapiApp) As Boolean

      Dim doc As New System.Xml.XmlDocument
      Dim xmlnsManager As System.Xml.XmlNamespaceManager
      Dim iIntervalCount As Integer = 0 'パース対象処理定義カウンター
      Dim fs As System.IO.FileStream = Nothing
      ' The read size is fixed at 15414 bytes. The array always has that length, so the Base64
      ' result always encodes 15414 bytes, which is 20552 characters. A shorter file leaves
      ' trailing zero bytes, and nothing past 15414 bytes is read.
      Dim Length As Integer = 15414

      doc.XmlResolver = Nothing
      doc.LoadXml(xmlMessage)
      xmlnsManager = New System.Xml.XmlNamespaceManager(doc.NameTable)
      xmlnsManager.AddNamespace("m", MessageNamespace)
      Try
        ' FileMode.Open requires the file to exist, so a missing file throws into the Catch and
        ' the method returns False.
        fs = New System.IO.FileStream(fileName, System.IO.FileMode.Open)
        Dim byteData(Length - 1) As Byte   '読み込んだファイルのデータを順番に格納していく配列

        fs.Read(byteData, 0, Length)
        OpenapiApp.IconData = Convert.ToBase64String(byteData)
        Return True
      Catch ex As Exception
        Dim xmlNodes As System.Xml.XmlNodeList
        xmlNodes = Nothing
        Return False

      Finally
        ' The Finally runs on both outcomes: it closes the stream, then deletes the file if it
        ' still exists, so the caller cannot read the same file again after this call.
        If fs IsNot Nothing Then
          fs.Close()
        End If
        fs = Nothing
        ' Not binds more loosely than =, so this condition is Not (Exists = False), which is
        ' simply Exists.
        If Not IO.File.Exists(fileName) = False Then
          System.IO.File.Delete(fileName)
        End If
      End Try
    End Function
#Region "アプリグループ"
    ''' <summary>
    ''' アプリグループ情報を更新する為のメッセージの解析を行います。
    ''' </summary>
    ''' <param name="xmlMessage">対象のメッセージ</param>
    ''' <param name="MessageNamespace">メッセージのネームスペース</param>
    ''' <param name="OpenapiAppGroupList">アプリグループ一覧オブジェクト（型：COpenapiAppGroupList）</param>
    ''' <returns>True=正常終了、False=異常終了</returns>
    Public Shared Function SetOpenapiAppGroupList(ByVal xmlMessage As String, _
                                                  ByVal MessageNamespace As String, _
                                                  ByRef OpenapiAppGroupList As DataObjectV613.Device.AdminSetting.Permanent.COpenapiAppGroupList) As Boolean
      Dim doc As New System.Xml.XmlDocument
      Dim xmlnsManager As System.Xml.XmlNamespaceManager
      Dim xmlNodes As System.Xml.XmlNodeList
      Dim node As System.Xml.XmlNode
      Dim openapiAppGroup As DataObjectV613.Device.AdminSetting.Permanent.Parameter.COpenapiAppGroup
      Dim iIntervalCount As Integer = 0 'パース対象処理定義カウンター
      doc.XmlResolver = Nothing
      doc.LoadXml(xmlMessage)
      xmlnsManager = New System.Xml.XmlNamespaceManager(doc.NameTable)
      xmlnsManager.AddNamespace("m", MessageNamespace)

      Try
        ' One COpenapiAppGroup is built per OpenapiAppGroup element, the same blocks
        ' GetOpenapiAppGroup writes; AutoAllocate is not read back.
        xmlNodes = doc.SelectNodes("//OpenapiAppGroup")
        If xmlNodes Is Nothing Then
          '必須項目なし
          Return False
        End If
        ' As in SetOpenapiAppList, the caller's list is replaced before any value is read.
        OpenapiAppGroupList = New DataObjectV613.Device.AdminSetting.Permanent.COpenapiAppGroupList()
        For Each node In xmlNodes
          openapiAppGroup = New DataObjectV613.Device.AdminSetting.Permanent.Parameter.COpenapiAppGroup()
          ' All four values are required and are taken by position from document-wide queries.
          ' Because positions are counted over the whole document, every entry must carry each
          ' child for the values to line up with their own element.
          openapiAppGroup.Index = node.SelectNodes("//OpenapiAppGroup/Index/text()", xmlnsManager).Item(iIntervalCount).Value
          openapiAppGroup.IconRegistration = node.SelectNodes("//OpenapiAppGroup/IconRegistration/text()", xmlnsManager).Item(iIntervalCount).Value
          openapiAppGroup.Enable = node.SelectNodes("//OpenapiAppGroup/Enable/text()", xmlnsManager).Item(iIntervalCount).Value
          openapiAppGroup.GroupName = node.SelectNodes("//OpenapiAppGroup/GroupName/text()", xmlnsManager).Item(iIntervalCount).Value
          OpenapiAppGroupList.Add(openapiAppGroup)
          iIntervalCount += 1
        Next
        Return True

      Catch ex As Exception
        xmlNodes = Nothing
      End Try

      Return False
    End Function

    ''' <summary>
    ''' アプリグループアイコン情報を更新する為のメッセージの解析を行います。
    ''' </summary>
    ''' <param name="xmlMessage">対象のメッセージ</param>
    ''' <param name="MessageNamespace">メッセージのネームスペース</param>
    ''' <param name="fileName">ファイルネーム</param>
    ''' <param name="OpenapiAppGroup">アプリグループオブジェクト（型：COpenapiAppGroup）</param>
    ''' <returns>True=正常終了、False=異常終了</returns>
    Public Shared Function SetOpenapiIconData_Group(ByVal xmlMessage As String, _
                                                    ByVal MessageNamespace As String, _
                                                    ByRef fileName As String, _
                                                    ByRef OpenapiAppGroup As DataObjectV613.Device.AdminSetting.Permanent.Parameter.COpenapiAppGroup) As Boolean

      Dim doc As New System.Xml.XmlDocument
      Dim xmlnsManager As System.Xml.XmlNamespaceManager
      Dim iIntervalCount As Integer = 0 'パース対象処理定義カウンター
      Dim fs As System.IO.FileStream = Nothing
      ' Uses the same fixed 15414-byte read, Base64 conversion and file deletion as
      ' SetOpenapiIconData_App.
      Dim Length As Integer = 15414

      doc.XmlResolver = Nothing
      doc.LoadXml(xmlMessage)
      xmlnsManager = New System.Xml.XmlNamespaceManager(doc.NameTable)
      xmlnsManager.AddNamespace("m", MessageNamespace)
      Try
        fs = New System.IO.FileStream(fileName, System.IO.FileMode.Open)
        Dim byteData(Length - 1) As Byte   '読み込んだファイルのデータを順番に格納していく配列

        fs.Read(byteData, 0, Length)
        OpenapiAppGroup.IconData = Convert.ToBase64String(byteData)
        Return True
      Catch ex As Exception
        ' The Catch has no Return, so after the Finally runs, control falls to End Function and
        ' the method returns False, the Boolean default.
        Dim xmlNodes As System.Xml.XmlNodeList
        xmlNodes = Nothing

      Finally
        If fs IsNot Nothing Then
          fs.Close()
        End If
        fs = Nothing
        If Not IO.File.Exists(fileName) = False Then
          System.IO.File.Delete(fileName)
        End If
      End Try
    End Function
#End Region
#Region "所属アプリ"

    ''' <summary>
    ''' 所属アプリリストを更新する為のメッセージの解析を行います。
    ''' </summary>
    ''' <param name="xmlMessage">対象のメッセージ</param>
    ''' <param name="MessageNamespace">メッセージのネームスペース</param>
    ''' <param name="GroupAffiliationAppList">所属アプリオブジェクト（型：CGroupAffiliationApp）</param>
    ''' <returns>True=正常終了、False=異常終了</returns>
    Public Shared Function SetGroupAffiliationAppList(ByVal xmlMessage As String, _
                                                      ByVal MessageNamespace As String, _
                                                      ByRef GroupAffiliationAppList As DataObjectV613.Device.AdminSetting.Permanent.CGroupAffiliationAppList) As Boolean
      Dim doc As New System.Xml.XmlDocument
      Dim xmlnsManager As System.Xml.XmlNamespaceManager
      Dim xmlNodes As System.Xml.XmlNodeList
      Dim xmlNode As System.Xml.XmlNode
      Dim node As System.Xml.XmlNode
      Dim groupAffiliationApp As DataObjectV613.Device.AdminSetting.Permanent.Parameter.CGroupAffiliationApp
      Dim iIntervalCount As Integer = 0 'パース対象処理定義カウンター
      doc.XmlResolver = Nothing
      doc.LoadXml(xmlMessage)
      xmlnsManager = New System.Xml.XmlNamespaceManager(doc.NameTable)
      xmlnsManager.AddNamespace("m", MessageNamespace)

      Try
        ' Each GroupAffiliationApp element becomes one entry. Unlike the positional parsers above,
        ' its children are read relative to their own element.
        xmlNodes = doc.SelectNodes("//GroupAffiliationApp")
        If xmlNodes Is Nothing Then
          '必須項目なし
          Return False
        End If
        ' The caller's list is replaced before filling, so a failure part way through leaves a
        ' partly filled new list behind.
        GroupAffiliationAppList = New DataObjectV613.Device.AdminSetting.Permanent.CGroupAffiliationAppList()
        For Each node In xmlNodes
          groupAffiliationApp = New DataObjectV613.Device.AdminSetting.Permanent.Parameter.CGroupAffiliationApp()
          ' A child missing from this GroupAffiliationApp, or empty, is skipped.
          xmlNode = node.SelectSingleNode("AppId/text()", xmlnsManager)
          If xmlNode IsNot Nothing Then
            groupAffiliationApp.AppId = node.SelectSingleNode("AppId/text()", xmlnsManager).Value
          End If

          xmlNode = node.SelectSingleNode("AppName/text()", xmlnsManager)
          If xmlNode IsNot Nothing Then
            groupAffiliationApp.AppName = node.SelectSingleNode("AppName/text()", xmlnsManager).Value
          End If

          xmlNode = node.SelectSingleNode("AppGroupIndex/text()", xmlnsManager)
          If xmlNode IsNot Nothing Then
            groupAffiliationApp.AppGroupIndex = node.SelectSingleNode("AppGroupIndex/text()", xmlnsManager).Value
          End If

          ' An entry carrying none of the three children is still added, with those members left
          ' unset.
          GroupAffiliationAppList.Add(groupAffiliationApp)
          iIntervalCount += 1
        Next
        Return True

      Catch ex As Exception
        xmlNodes = Nothing
      End Try

      Return False
    End Function
#End Region
#Region "Panel TopMenu"
    ''' <summary>
    ''' パネルトップメニュー情報を更新する為のメッセージの解析を行います。
    ''' </summary>
    ''' <param name="xmlMessage">対象のメッセージ</param>
    ''' <param name="MessageNamespace">メッセージのネームスペース</param>
    ''' <param name="PanelTopMenuList">パネルトップメニューオブジェクト（型：CPanelTopMenu）</param>
    ''' <returns>True=正常終了、False=異常終了</returns>
    Public Shared Function SetPanelTopMenu(ByVal xmlMessage As String, _
                                           ByVal MessageNamespace As String, _
                                           ByRef PanelTopMenuList As DataObjectV613.Device.AdminSetting.Permanent.CPanelTopMenuList) As Boolean
      Dim doc As New System.Xml.XmlDocument
      Dim xmlnsManager As System.Xml.XmlNamespaceManager
      Dim xmlNodes As System.Xml.XmlNodeList
      Dim node As System.Xml.XmlNode
      Dim panelTopMenu As DataObjectV613.Device.AdminSetting.Permanent.Parameter.CPanelTopMenu
      Dim iIntervalCount As Integer = 0 'パース対象処理定義カウンター
      doc.XmlResolver = Nothing
      doc.LoadXml(xmlMessage)
      xmlnsManager = New System.Xml.XmlNamespaceManager(doc.NameTable)
      xmlnsManager.AddNamespace("m", MessageNamespace)

      Try
        ' Entries are the PanelTopMenuList elements, the per-item element name
        ' GetPermanentSettingPanelTopMenuList writes. Only Index, SelectFunction and, for groups,
        ' OpenapiAppGroupId are read back.
        xmlNodes = doc.SelectNodes("//PanelTopMenuList")
        If xmlNodes Is Nothing Then
          '必須項目なし
          Return False
        End If
        ' The caller's list is replaced before any entry is read, as in the other list parsers.
        PanelTopMenuList = New DataObjectV613.Device.AdminSetting.Permanent.CPanelTopMenuList()
        For Each node In xmlNodes
          panelTopMenu = New DataObjectV613.Device.AdminSetting.Permanent.Parameter.CPanelTopMenu()
          ' Index and SelectFunction are required and positional over the whole document; the
          ' third PanelTopMenuList takes the third Index text.
          panelTopMenu.Index = node.SelectNodes("//PanelTopMenuList/Index/text()", xmlnsManager).Item(iIntervalCount).Value
          panelTopMenu.SelectFunction = node.SelectNodes("//PanelTopMenuList/SelectFunction/text()", xmlnsManager).Item(iIntervalCount).Value
          ' Equals is case-sensitive, so only the exact text OpenapiAppGroup triggers the group id
          ' lookup.
          If panelTopMenu.SelectFunction.Equals("OpenapiAppGroup") Then
            ' The Index text becomes an XPath position, so Index 2 gives //PanelTopMenuList[2],
            ' the second PanelTopMenuList among its siblings. A missing OpenapiAppGroupId there
            ' makes Value throw, and the method returns False.
            panelTopMenu.OpenapiAppGroupId = node.SelectSingleNode(String.Format("//PanelTopMenuList[{0}]/OpenapiAppGroupId/text()", panelTopMenu.Index)).Value
          End If
          PanelTopMenuList.Add(panelTopMenu)
          iIntervalCount += 1
        Next
        Return True

      Catch ex As Exception
        xmlNodes = Nothing
      End Try

      Return False
    End Function
#End Region

  End Class

End Namespace
