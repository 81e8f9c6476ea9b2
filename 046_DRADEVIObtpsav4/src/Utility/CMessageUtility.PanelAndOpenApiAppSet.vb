' Copies device admin settings out of XML messages into the V69 permanent-setting data objects,
' one shared function per section: Security, Admin, Panel with its softkeys, the Open API
' application list, application groups, group membership and the top menu. Two further functions
' read a fixed-size icon file, store it as Base64 text and delete the file. Each function parses
' the message string into its own local XmlDocument. The setting functions look elements up by
' XPath and write their text onto the object passed ByRef, returning True only when the whole read
' finished. Exceptions inside the Try become a False result, and any fields already written stay
' written. The four list functions replace the caller's list with a new object, while the others
' update the object they were given.
Imports System
Imports System.Xml
Imports System.IO
Imports DRADEVIO.bt.psa.v4.DataObjectV69
Imports DRADEVIO.bt.psa.v4.DataObjectInterface
Imports DRADEVIO.bt.psa.v4.DataObjectV23


Namespace Utility
    Partial Public Class CMessageUtility
        '---------------------------------------------------------------
        ' 1引数    : xmlMessage      : XmlメッセージStr
        '             MessageNamespace: メッセージ情報のNamespace
        '          : Security      : Security情報
        ' 2復帰値  : Boolean       : データセットの状態
        '          :               : True  = Success
        '          :               : False = Fail
        ' 3機能    : Securityのデータ格納処理
        '---------------------------------------------------------------
        Public Shared Function SetSecuritySetting(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef Security As DataObjectV69.Device.AdminSetting.Permanent.CSecurity) As Boolean

            '---------------------------------------------------------------
            ' 変数定義
            '---------------------------------------------------------------
            '========================
            ' 各種パラメータ
            '========================
            Dim XMLDocument As New XmlDocument     ' XMLドキュメント
            Dim XNS As XmlNamespaceManager         ' XML NameSpace
            Dim Node As XmlNode                    ' XMLノード

            '========================
            ' 戻り値
            '========================
            Dim Ret As Boolean = False      ' 戻り値

            'XMLLoad
            XMLDocument.LoadXml(xmlMessage)
            ' LoadXml runs before the Try, so a message that is not well-formed XML raises its
            ' exception to the caller instead of producing a False result; every function in this
            ' class is built the same way.
            XNS = New XmlNamespaceManager(XMLDocument.NameTable)
            ' The manager binds the prefix m, but the paths below use unprefixed names, which in
            ' XPath 1.0 match only elements in no namespace, so the lookups find Security content
            ' only when it carries no namespace.
            XNS.AddNamespace("m", MessageNamespace)

            Try
                ' The leading // searches the whole document, and SelectSingleNode returns the
                ' first match in document order, so a Security element nested anywhere is
                ' accepted.
                Node = XMLDocument.SelectSingleNode("//Security")
                If Node Is Nothing Then
                    'Securityが空だったら終了
                    Return False
                End If
                ' These five values are required: a missing element, or one with no text such as
                ' an empty SecurityLevel tag, makes SelectSingleNode return Nothing, .Value throws
                ' NullReferenceException, and the Catch turns that into False while earlier
                ' assignments remain on Security.
                Security.SecurityLevel = XMLDocument.SelectSingleNode("//Security/SecurityLevel/text()").Value
                Security.HddOverwriteErase = XMLDocument.SelectSingleNode("//Security/HddOverwriteErase/text()").Value
                Security.AdminSettingLevel = XMLDocument.SelectSingleNode("//Security/AdminSettingLevel/text()").Value
                Security.PasswordAgreement = XMLDocument.SelectSingleNode("//Security/PasswordAgreement/text()").Value
                Security.HddEncipher = XMLDocument.SelectSingleNode("//Security/HddEncipher/text()").Value
                ' MinPasswordLength is the only field given a default: with no text node it
                ' becomes "8", otherwise it takes the element text, which is looked up a second
                ' time rather than taken from Node.
                Node = XMLDocument.SelectSingleNode("//Security/MinPasswordLength/text()")
                If Node Is Nothing Then
                    Security.MinPasswordLength = "8"
                Else
                    Security.MinPasswordLength = XMLDocument.SelectSingleNode("//Security/MinPasswordLength/text()").Value
                End If
                ' From here on every field is optional: when its text node is absent, the property
                ' keeps whatever value the passed object already held.
                Node = XMLDocument.SelectSingleNode("//Security/HddLogEncipherPassword/text()")
                If Node IsNot Nothing Then
                    Security.HddLogEncipherPassword = Node.Value
                End If

                Node = XMLDocument.SelectSingleNode("//Security/LogTakingOutPermission/text()")
                If Node IsNot Nothing Then
                    Security.LogTakingOutPermission = Node.Value
                End If
                ' When CopyGuardEnable has no text, the code writes the separate IsCopyGuardEnable
                ' property, and CopyGuardEnable itself keeps its previous value.
                Node = XMLDocument.SelectSingleNode("//Security/CopyGuardEnable/text()")
                If Node IsNot Nothing Then
                    Security.CopyGuardEnable = XMLDocument.SelectSingleNode("//Security/CopyGuardEnable/text()").Value
                Else
                    Security.IsCopyGuardEnable = False
                End If
                ' PasswordCopyEnable follows the same pattern: absent text sets
                ' IsPasswordCopyEnable to False and leaves PasswordCopyEnable unchanged.
                Node = XMLDocument.SelectSingleNode("//Security/PasswordCopyEnable/text()")
                If Node IsNot Nothing Then
                    Security.PasswordCopyEnable = XMLDocument.SelectSingleNode("//Security/PasswordCopyEnable/text()").Value
                Else
                    Security.IsPasswordCopyEnable = False
                End If
                Node = XMLDocument.SelectSingleNode("//Security/FipsModeEnable/text()")
                If Node IsNot Nothing Then
                    Security.FipsModeEnable = Node.Value
                End If

                Node = XMLDocument.SelectSingleNode("//Security/SendOperatorLog/text()")
                If Node IsNot Nothing Then
                    Security.SendOperatorLog = Node.Value
                End If
                Node = XMLDocument.SelectSingleNode("//Security/SslCertificate/text()")
                If Node IsNot Nothing Then
                    Security.SslCertificate = XMLDocument.SelectSingleNode("//Security/SslCertificate/text()").Value
                End If
                ' InspectLog and HoldBoxJob are sub-objects reached through Security, so when
                ' their text is present the passed Security must already hold them, or the
                ' assignment throws and the method returns False.
                Node = XMLDocument.SelectSingleNode("//Security/InspectLog/Enable/text()")
                If Node IsNot Nothing Then
                    Security.InspectLog.Enable = Node.Value
                End If
                Node = XMLDocument.SelectSingleNode("//Security/InspectLog/OverWrite/text()")
                If Node IsNot Nothing Then
                    Security.InspectLog.OverWrite = Node.Value
                End If
                Node = XMLDocument.SelectSingleNode("//Security/HoldBoxJob/Enable/text()")
                If Node IsNot Nothing Then
                    Security.HoldBoxJob.Enable = Node.Value
                End If
                Node = XMLDocument.SelectSingleNode("//Security/HoldBoxJob/PrintAndDelete/text()")
                If Node IsNot Nothing Then
                    Security.HoldBoxJob.PrintAndDelete = Node.Value
                End If
                Node = XMLDocument.SelectSingleNode("//Security/HoldBoxJob/PrintAndDelete/text()")
                If Node IsNot Nothing Then
                    Security.HoldBoxJob.PrintAndDelete = Node.Value
                End If
                Node = XMLDocument.SelectSingleNode("//Security/BoxCreatePermission/text()")
                If Node IsNot Nothing Then
                    Security.BoxCreatePermission = Node.Value
                End If

                Node = XMLDocument.SelectSingleNode("//Security/SecurePrintLimited/text()")
                If Node IsNot Nothing Then
                    Security.SecurePrintLimited = Node.Value
                End If

                Node = XMLDocument.SelectSingleNode("//Security/PkiMode/text()")
                If Node IsNot Nothing Then
                    Security.PkiMode = Node.Value
                End If

                Node = XMLDocument.SelectSingleNode("//Security/ImageLogSendMode/text()")
                If Node IsNot Nothing Then
                    Security.ImageLogSendMode = Node.Value
                End If

                Node = XMLDocument.SelectSingleNode("//Security/DeleteGenFormatInterval/text()")
                If Node IsNot Nothing Then
                    Security.DeleteGenFormatInterval = Node.Value
                End If

                Node = XMLDocument.SelectSingleNode("//Security/SimpleSecurityEnable/text()")
                If Node IsNot Nothing Then
                    Security.SimpleSecurityEnable = Node.Value
                End If
                ' Ret becomes True only after every required lookup above has run without an
                ' exception.
                Ret = True

            Catch ex As Exception
                ' Any exception, including the NullReferenceException from a missing required
                ' value, ends here without being logged or rethrown, so Ret stays False.
                Node = Nothing
            End Try

            Return Ret
        End Function

        '---------------------------------------------------------------
        ' 1引数    : xmlMessage      : XmlメッセージStr
        '             MessageNamespace: メッセージ情報のNamespace
        '          : Admin         : Admin情報
        ' 2復帰値  : Boolean       : データセットの状態
        '          :               : True  = Success
        '          :               : False = Fail
        ' 3機能    : Adminのデータ格納処理
        '---------------------------------------------------------------
        Public Shared Function SetAdminPermanentSetting(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef Admin As DataObjectV69.Device.AdminSetting.Permanent.CAdmin) As Boolean

            '---------------------------------------------------------------
            ' 変数定義
            '---------------------------------------------------------------
            '========================
            ' 各種パラメータ
            '========================
            Dim XMLDocument As New XmlDocument     ' XMLドキュメント
            Dim XNS As XmlNamespaceManager         ' XML NameSpace
            Dim Node As XmlNode                    ' XMLノード

            '========================
            ' 戻り値
            '========================
            Dim Ret As Boolean = False      ' 戻り値

            'XMLLoad
            XMLDocument.LoadXml(xmlMessage)
            XNS = New XmlNamespaceManager(XMLDocument.NameTable)
            XNS.AddNamespace("m", MessageNamespace)

            Try
                ' An Admin element must exist somewhere in the document; its three children are
                ' each optional, and a missing one leaves the matching Admin property unchanged.
                Node = XMLDocument.SelectSingleNode("//Admin")
                If Node Is Nothing Then
                    'Adminノードがなかったら失敗
                    Return False
                End If

                ' When Admin/Address has no text, isNullStr receives Nothing.
                Node = XMLDocument.SelectSingleNode("//Admin/Address")
                ' Presence is tested on the Address element itself, while the value is read
                ' through its text node with XNS and passed to isNullStr.
                If Node IsNot Nothing Then
                    '住所取得（Im-C4000、Bt-C280）
                    Admin.Address = isNullStr(XMLDocument.SelectSingleNode("//Admin/Address/text()", XNS))
                End If
                ' This presence check matches an InternalTelephone element anywhere in the
                ' document, while the value is read only from under Admin, so a match outside
                ' Admin still causes the Admin lookup to run and pass Nothing to isNullStr.
                Node = XMLDocument.SelectSingleNode("//InternalTelephone")
                If Node IsNot Nothing Then
                    '内線番号（Im-C4000、Bt-C280）
                    Admin.InternalTelephone = isNullStr(XMLDocument.SelectSingleNode("//Admin/InternalTelephone/text()", XNS))
                End If
                ' Name follows the same rule as Address: the element gates the read, and its text
                ' goes through isNullStr.
                Node = XMLDocument.SelectSingleNode("//Admin/Name")
                If Node IsNot Nothing Then
                    '名前取得（Im-C4000、Bt-C280）
                    Admin.Name = isNullStr(XMLDocument.SelectSingleNode("//Admin/Name/text()", XNS))
                End If
                ' Reaching this line means every lookup ran, since each value read is guarded by
                ' its presence check.
                Ret = True

            Catch ex As Exception
                Node = Nothing
            End Try

            Return Ret

        End Function
        '---------------------------------------------------------------
        ' 1引数    : xmlMessage      : XmlメッセージStr
        '             MessageNamespace: メッセージ情報のNamespace
        '          : Panel         : Panel情報
        ' 2復帰値  : Boolean       : データセットの状態
        '          :               : True  = Success
        '          :               : False = Fail
        ' 3機能    : Panelのデータ格納処理
        '---------------------------------------------------------------
        Public Shared Function SetPanelSetting(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef Panel As DataObjectV69.Device.AdminSetting.Permanent.CPanel) As Boolean
            '---------------------------------------------------------------
            ' 変数定義
            '---------------------------------------------------------------
            '========================
            ' 各種パラメータ
            '========================
            Dim XMLDocument As New XmlDocument    ' XMLドキュメント
            Dim XNS As XmlNamespaceManager        ' XML NameSpace
            Dim Node As XmlNode                   ' XMLノード

            'UI設定情報
            Dim tSoftKey As DataObjectV69.Device.AdminSetting.Permanent.Parameter.CSoftKey     '操作パネルのソフトキー
            Dim NodeList As XmlNodeList            ' XMLノード

            '========================
            ' 戻り値
            '========================
            Dim Ret As Boolean = False      ' 戻り値
            'XMLLoad
            XMLDocument.LoadXml(xmlMessage)
            XNS = New XmlNamespaceManager(XMLDocument.NameTable)
            XNS.AddNamespace("m", MessageNamespace)

            Node = XMLDocument.SelectSingleNode("//Panel")
            '詳細項目に分ける
            Try
                ' Panel must exist; without it the method returns False before touching the passed
                ' object.
                Node = XMLDocument.SelectSingleNode("//Panel")
                If Node Is Nothing Then
                    'Panelが空だったら終了
                    Return False
                End If
                ' These six values are required, and the first one missing throws, so later fields
                ' keep their old values while earlier ones are already overwritten.
                Panel.AdfReset = XMLDocument.SelectSingleNode("//Panel/AdfReset/text()", XNS).Value
                Panel.AutoClearByUser = XMLDocument.SelectSingleNode("//Panel/AutoClearByUser/text()", XNS).Value
                Panel.CopyDisplay = XMLDocument.SelectSingleNode("//Panel/CopyDisplay/text()", XNS).Value
                Panel.JobDisplay = XMLDocument.SelectSingleNode("//Panel/JobDisplay/text()", XNS).Value
                Panel.Language = XMLDocument.SelectSingleNode("//Panel/Language/text()", XNS).Value
                Panel.Unit = XMLDocument.SelectSingleNode("//Panel/Unit/text()", XNS).Value

                ' Each AutoReset group is optional, but once its element exists both Enable and
                ' Time text are required; for example, a Copy group with Enable 1 and no Time sets
                ' CopyInfo.Enable to 1, then the Time lookup throws and the method returns False.
                Node = XMLDocument.SelectSingleNode("//Panel/AutoReset/Copy")
                If Node IsNot Nothing Then
                    Panel.AutoReset.CopyInfo.Enable = XMLDocument.SelectSingleNode("//Panel/AutoReset/Copy/Enable/text()", XNS).Value
                    Panel.AutoReset.CopyInfo.Time = XMLDocument.SelectSingleNode("//Panel/AutoReset/Copy/Time/text()", XNS).Value
                End If
                Node = XMLDocument.SelectSingleNode("//Panel/AutoReset/Box")
                If Node IsNot Nothing Then
                    Panel.AutoReset.Box.Enable = XMLDocument.SelectSingleNode("//Panel/AutoReset/Box/Enable/text()", XNS).Value
                    Panel.AutoReset.Box.Time = XMLDocument.SelectSingleNode("//Panel/AutoReset/Box/Time/text()", XNS).Value
                End If
                Node = XMLDocument.SelectSingleNode("//Panel/AutoReset/Fax")
                If Node IsNot Nothing Then
                    Panel.AutoReset.Fax.Enable = XMLDocument.SelectSingleNode("//Panel/AutoReset/Fax/Enable/text()", XNS).Value
                    Panel.AutoReset.Fax.Time = XMLDocument.SelectSingleNode("//Panel/AutoReset/Fax/Time/text()", XNS).Value
                End If
                Node = XMLDocument.SelectSingleNode("//Panel/AutoReset/Scan")
                If Node IsNot Nothing Then
                    Panel.AutoReset.Scan.Enable = XMLDocument.SelectSingleNode("//Panel/AutoReset/Scan/Enable/text()", XNS).Value
                    Panel.AutoReset.Scan.Time = XMLDocument.SelectSingleNode("//Panel/AutoReset/Scan/Time/text()", XNS).Value
                End If
                ' This group and the five after it have two levels of optionality: the group
                ' element gates the block, and inside it each child is written only when its text
                ' node exists, so a partial group updates only the children it contains.
                Node = XMLDocument.SelectSingleNode("//Panel/FaxDisplay")
                If Node IsNot Nothing Then
                    Node = XMLDocument.SelectSingleNode("//Panel/FaxDisplay/AddressType/text()")
                    If Node IsNot Nothing Then
                        Panel.FaxDisplay.AddressType = Node.Value
                    End If
                    Node = XMLDocument.SelectSingleNode("//Panel/FaxDisplay/AutoChangeReceiveDisplay/text()")
                    If Node IsNot Nothing Then
                        Panel.FaxDisplay.AutoChangeReceiveDisplay = Node.Value
                    End If
                    Node = XMLDocument.SelectSingleNode("//Panel/FaxDisplay/AutoChangeSendDisplay/text()")
                    If Node IsNot Nothing Then
                        Panel.FaxDisplay.AutoChangeSendDisplay = Node.Value
                    End If
                    Node = XMLDocument.SelectSingleNode("//Panel/FaxDisplay/Display/text()")
                    If Node IsNot Nothing Then
                        Panel.FaxDisplay.Display = Node.Value
                    End If
                    Node = XMLDocument.SelectSingleNode("//Panel/FaxDisplay/Page/text()")
                    If Node IsNot Nothing Then
                        Panel.FaxDisplay.Page = Node.Value
                    End If
                    Node = XMLDocument.SelectSingleNode("//Panel/FaxDisplay/SearchKey/text()")
                    If Node IsNot Nothing Then
                        Panel.FaxDisplay.SearchKey = Node.Value
                    End If
                    Node = XMLDocument.SelectSingleNode("//Panel/FaxDisplay/WellUse/text()")
                    If Node IsNot Nothing Then
                        Panel.FaxDisplay.WellUse = Node.Value
                    End If
                End If
                ' InitialMode writes its Copy text into the CopyInfo property; Fax and Scan go to
                ' properties of the same name.
                Node = XMLDocument.SelectSingleNode("//Panel/InitialMode")
                If Node IsNot Nothing Then
                    Node = XMLDocument.SelectSingleNode("//Panel/InitialMode/Copy/text()")
                    If Node IsNot Nothing Then
                        Panel.InitialMode.CopyInfo = Node.Value
                    End If
                    Node = XMLDocument.SelectSingleNode("//Panel/InitialMode/Fax/text()")
                    If Node IsNot Nothing Then
                        Panel.InitialMode.Fax = Node.Value
                    End If
                    Node = XMLDocument.SelectSingleNode("//Panel/InitialMode/Scan/text()")
                    If Node IsNot Nothing Then
                        Panel.InitialMode.Scan = Node.Value
                    End If
                End If
                Node = XMLDocument.SelectSingleNode("//Panel/NextJobReset")
                If Node IsNot Nothing Then
                    Node = XMLDocument.SelectSingleNode("//Panel/NextJobReset/Direction/text()")
                    If Node IsNot Nothing Then
                        Panel.NextJobReset.Direction = Node.Value
                    End If
                    Node = XMLDocument.SelectSingleNode("//Panel/NextJobReset/Send/text()")
                    If Node IsNot Nothing Then
                        Panel.NextJobReset.Send = Node.Value
                    End If
                    Node = XMLDocument.SelectSingleNode("//Panel/NextJobReset/Staple/text()")
                    If Node IsNot Nothing Then
                        Panel.NextJobReset.Staple = Node.Value
                    End If
                End If
                Node = XMLDocument.SelectSingleNode("//Panel/ScanDisplay")
                If Node IsNot Nothing Then
                    Node = XMLDocument.SelectSingleNode("//Panel/ScanDisplay/AddressTypeDisplay/text()")
                    If Node IsNot Nothing Then
                        Panel.ScanDisplay.AddressTypeDisplay = Node.Value
                    End If
                    Node = XMLDocument.SelectSingleNode("//Panel/ScanDisplay/Display/text()")
                    If Node IsNot Nothing Then
                        Panel.ScanDisplay.Display = Node.Value
                    End If
                    Node = XMLDocument.SelectSingleNode("//Panel/ScanDisplay/Page/text()")
                    If Node IsNot Nothing Then
                        Panel.ScanDisplay.Page = Node.Value
                    End If
                    Node = XMLDocument.SelectSingleNode("//Panel/ScanDisplay/SearchKey/text()")
                    If Node IsNot Nothing Then
                        Panel.ScanDisplay.SearchKey = Node.Value
                    End If
                    Node = XMLDocument.SelectSingleNode("//Panel/ScanDisplay/WellUse/text()")
                    If Node IsNot Nothing Then
                        Panel.ScanDisplay.WellUse = Node.Value
                    End If
                End If
                ' SystemAutoReset reads DefaultInfo, Enable and Time independently, so any subset
                ' may be present.
                Node = XMLDocument.SelectSingleNode("//Panel/SystemAutoReset")
                If Node IsNot Nothing Then
                    Node = XMLDocument.SelectSingleNode("//Panel/SystemAutoReset/DefaultInfo/text()")
                    If Node IsNot Nothing Then
                        Panel.SystemAutoReset.DefaultInfo = Node.Value
                    End If
                    Node = XMLDocument.SelectSingleNode("//Panel/SystemAutoReset/Enable/text()")
                    If Node IsNot Nothing Then
                        Panel.SystemAutoReset.Enable = Node.Value
                    End If
                    Node = XMLDocument.SelectSingleNode("//Panel/SystemAutoReset/Time/text()")
                    If Node IsNot Nothing Then
                        Panel.SystemAutoReset.Time = Node.Value
                    End If
                End If
                'ApplicationKey
                Node = XMLDocument.SelectSingleNode("//Panel/ApplicationKey")
                ' Keys and application ids are numbered 1 to 4 and each is read on its own, so a
                ' Key can be set without its ApplicationId and the reverse.
                If Node IsNot Nothing Then
                    Node = XMLDocument.SelectSingleNode("//Panel/ApplicationKey/Key1/text()")
                    If Node IsNot Nothing Then
                        Panel.ApplicationKey.Key1 = Node.Value
                    End If
                    Node = XMLDocument.SelectSingleNode("//Panel/ApplicationKey/ApplicationId1/text()")
                    If Node IsNot Nothing Then
                        Panel.ApplicationKey.ApplicationId1 = Node.Value
                    End If
                    Node = XMLDocument.SelectSingleNode("//Panel/ApplicationKey/Key2/text()")
                    If Node IsNot Nothing Then
                        Panel.ApplicationKey.Key2 = Node.Value
                    End If
                    Node = XMLDocument.SelectSingleNode("//Panel/ApplicationKey/ApplicationId2/text()")
                    If Node IsNot Nothing Then
                        Panel.ApplicationKey.ApplicationId2 = Node.Value
                    End If
                    Node = XMLDocument.SelectSingleNode("//Panel/ApplicationKey/Key3/text()")
                    If Node IsNot Nothing Then
                        Panel.ApplicationKey.Key3 = Node.Value
                    End If
                    Node = XMLDocument.SelectSingleNode("//Panel/ApplicationKey/ApplicationId3/text()")
                    If Node IsNot Nothing Then
                        Panel.ApplicationKey.ApplicationId3 = Node.Value
                    End If
                    Node = XMLDocument.SelectSingleNode("//Panel/ApplicationKey/Key4/text()")
                    If Node IsNot Nothing Then
                        Panel.ApplicationKey.Key4 = Node.Value
                    End If
                    Node = XMLDocument.SelectSingleNode("//Panel/ApplicationKey/ApplicationId4/text()")
                    If Node IsNot Nothing Then
                        Panel.ApplicationKey.ApplicationId4 = Node.Value
                    End If
                End If

                'SoftKeySetting
                Node = XMLDocument.SelectSingleNode("//SoftKeySetting/SlideMenu/text()")
                ' These paths start with //SoftKeySetting rather than //Panel, so they match a
                ' SoftKeySetting element anywhere in the message; if the passed Panel has no
                ' SoftKeySetting and one of these values exists, the assignment throws and the
                ' method returns False.
                If Node IsNot Nothing Then
                    Panel.SoftKeySetting.SlideMenu = Node.Value
                End If
                Node = XMLDocument.SelectSingleNode("//SoftKeySetting/Tenkey/text()")
                If Node IsNot Nothing Then
                    Panel.SoftKeySetting.Tenkey = Node.Value
                End If
                Node = XMLDocument.SelectSingleNode("//SoftKeySetting/ZoomDisplay/text()")
                If Node IsNot Nothing Then
                    Panel.SoftKeySetting.ZoomDisplay = Node.Value
                End If
                Node = XMLDocument.SelectSingleNode("//SoftKeySetting/SlideMenuTheme/text()")
                If Node IsNot Nothing Then
                    Panel.SoftKeySetting.SlideMenuTheme = Node.Value
                End If
                ' SelectNodes on a document returns an empty list rather than Nothing when nothing
                ' matches, so this block runs on every call that gets this far and rebuilds
                ' SoftKeySetting even when the message holds no Softkey.
                NodeList = XMLDocument.SelectNodes("//SoftKeySetting/SoftkeyList/Softkey")
                If NodeList IsNot Nothing Then
                    ' The settings object is swapped for a new one so that any softkey entries
                    ' from before this call are dropped and the list holds only the entries of
                    ' this message.
                    Dim tSetting As DataObjectV69.Device.AdminSetting.Permanent.Parameter.CSoftKeySetting = Panel.SoftKeySetting
                    Panel.SoftKeySetting = Nothing
                    Panel.SoftKeySetting = New DataObjectV69.Device.AdminSetting.Permanent.Parameter.CSoftKeySetting()
                    ' The four scalar values just read are carried over from the old object;
                    ' tSetting can be Nothing here only when none of those four values was
                    ' present, since writing any of them would already have thrown.
                    If tSetting IsNot Nothing Then
                        Panel.SoftKeySetting.SlideMenu = tSetting.SlideMenu
                        Panel.SoftKeySetting.Tenkey = tSetting.Tenkey
                        Panel.SoftKeySetting.ZoomDisplay = tSetting.ZoomDisplay
                        Panel.SoftKeySetting.SlideMenuTheme = tSetting.SlideMenuTheme
                    End If
                    ' The path ends in an element name, so every matched node is an XmlElement and
                    ' the cast in For Each succeeds.
                    For Each elem As XmlElement In NodeList
                        If elem Is Nothing Then
                            Continue For
                        End If
                        tSoftKey = New DataObjectV69.Device.AdminSetting.Permanent.Parameter.CSoftKey()
                        ' Key and Index are looked up relative to the current Softkey; if either
                        ' child is missing, InnerText is called on Nothing, the method returns
                        ' False, and entries added before it stay in SoftkeyList.
                        tSoftKey.Key = elem.SelectSingleNode("Key").InnerText
                        ' ApplicationId is read only when Key is exactly OpenapiAppliAndIws; for
                        ' any other key an ApplicationId child is ignored and the property keeps
                        ' its constructor value.
                        If tSoftKey.Key = "OpenapiAppliAndIws" Then
                            '//選択した機能でOpenapiAppliAndIwsを取得する場合
                            Dim tNode As XmlNode = elem.SelectSingleNode("ApplicationId")
                            If tNode IsNot Nothing Then
                                '//ApplicationIdが存在する場合
                                tSoftKey.ApplicationId = tNode.InnerText
                            End If
                        End If

                        tSoftKey.Index = elem.SelectSingleNode("Index").InnerText
                        ' A new tSoftKey is built for each element, and the list receives the
                        ' result of its Copy call rather than tSoftKey itself.
                        Panel.SoftKeySetting.SoftkeyList.Add(tSoftKey.Copy())
                    Next
                End If
                ' True here means every Softkey had both Key and Index and all required Panel
                ' values were present.
                Ret = True

            Catch ex As Exception
                Node = Nothing
            End Try

            Return Ret
        End Function

        '---------------------------------------------------------------
        ' 1引数    : xmlMessage      : XmlメッセージStr
        '             MessageNamespace: メッセージ情報のNamespace
        '          : OpenapiAppList : OpenapiAppList情報
        ' 2復帰値  : Boolean       : データセットの状態
        '          :               : True  = Success
        '          :               : False = Fail
        ' 3機能    : OpenapiAppListのデータ格納処理
        '---------------------------------------------------------------
        Public Shared Function SetOpenapiAppList(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef OpenapiAppList As DataObjectV69.Device.AdminSetting.Permanent.COpenapiAppList) As Boolean
            '---------------------------------------------------------------
            ' 変数定義
            '---------------------------------------------------------------
            '========================
            ' 各種パラメータ
            '========================
            Dim XMLDocument As New XmlDocument    ' XMLドキュメント
            Dim XNS As XmlNamespaceManager        ' XML NameSpace
            Dim Node As XmlNode                   ' XMLノード
            Dim Nodelist As XmlNodeList           ' XMLノード
            Dim openapiapp As DataObjectV69.Device.AdminSetting.Permanent.Parameter.COpenapiApp = Nothing
            '========================
            ' 戻り値
            '========================
            Dim Ret As Boolean = False      ' 戻り値
            ' count is the position of the current OpenapiAppList element and indexes the
            ' document-wide text lists read in the loop.
            Dim count As Integer = 0
            'XMLLoad
            XMLDocument.LoadXml(xmlMessage)
            XNS = New XmlNamespaceManager(XMLDocument.NameTable)
            XNS.AddNamespace("m", MessageNamespace)
            '詳細項目に分ける
            Try
                ' This check does not detect absence: with no OpenapiAppList element the list is
                ' empty, the loop does nothing, and the method returns True with the argument set
                ' to a new empty list.
                Nodelist = XMLDocument.SelectNodes("//OpenapiAppList")
                If Nodelist Is Nothing Then
                    'OpenapiAppListが空だったら終了
                    Return False
                End If
                ' The ByRef argument is replaced, not cleared, before any value is read, so the
                ' object the caller held is left untouched and even a later failure leaves the
                ' caller with the new, partly filled list.
                OpenapiAppList = New DataObjectV69.Device.AdminSetting.Permanent.COpenapiAppList()
                For Each Node In Nodelist
                    openapiapp = New DataObjectV69.Device.AdminSetting.Permanent.Parameter.COpenapiApp()
                    ' The paths begin with //, so they search the whole document rather than the
                    ' current Node, and Item(count) pairs the nth OpenapiAppList with the nth
                    ' matching text node. With two lists where the first lacks IconRegistration
                    ' text, pass 0 takes the second list's value, then Item(1) returns Nothing,
                    ' .Value throws, and the method returns False.
                    openapiapp.IconRegistration = Node.SelectNodes("//OpenapiAppList/IconRegistration/text()", XNS).Item(count).Value
                    openapiapp.AppListName = Node.SelectNodes("//OpenapiAppList/AppListName/text()", XNS).Item(count).Value
                    ' Each pass adds a newly created object, so entries never share state with
                    ' each other.
                    OpenapiAppList.Add(openapiapp)
                    count = count + 1
                Next Node
                Ret = True

            Catch ex As Exception
                Nodelist = Nothing
            End Try
            Return Ret
        End Function


        '---------------------------------------------------------------
        ' 1引数    : xmlMessage      : XmlメッセージStr
        '             MessageNamespace: メッセージ情報のNamespace
        '          : OpenapiApp         : IconData
        ' 2復帰値  : Boolean       : データセットの状態
        '          :               : True  = Success
        '          :               : False = Fail
        ' 3機能    : IconData格納処理
        '---------------------------------------------------------------
        Public Shared Function SetOpenapiIconData_App(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef fileName As String, ByRef OpenapiApp As DataObjectV69.Device.AdminSetting.Permanent.Parameter.COpenapiApp) As Boolean
            '---------------------------------------------------------------
            ' 変数定義
            '---------------------------------------------------------------
            '========================
            ' 各種パラメータ
            '========================
            Dim XMLDocument As New XmlDocument        ' XMLドキュメント
            Dim XNS As XmlNamespaceManager            ' XML NameSpace
            Dim Nodelist As XmlNodeList               ' XMLノード
            Dim count As Integer = 0
            Dim IconData As Byte()                    ' IconData
            Dim fs As FileStream = Nothing            ' FileStream
            ' REAL_BINARY_LEN fixes both the buffer size and the byte count requested from the
            ' file.
            Dim REAL_BINARY_LEN As Integer

            '========================
            ' 戻り値
            '========================
            Dim Ret As Boolean = False                ' 戻り値

            '前処理
            REAL_BINARY_LEN = 15414     'C2000= 15414

            '====
            XMLDocument.LoadXml(xmlMessage)
            ' The message is parsed and a namespace manager built, but no value is read from them;
            ' a malformed message still throws here, before the Try, so the icon file is neither
            ' read nor deleted in that case.
            XNS = New XmlNamespaceManager(XMLDocument.NameTable)
            XNS.AddNamespace("m", MessageNamespace)
            Try
                '=================================
                ' IconData
                '=================================
                fs = New FileStream(fileName, FileMode.Open)
                ' The buffer is always REAL_BINARY_LEN bytes, and the single Read call asks for
                ' that many without using its returned count, so a shorter file leaves zero bytes
                ' at the end and only the first 15414 bytes of a longer one are kept; 15414 bytes
                ' encode to exactly 20552 Base64 characters, 5138 groups of four, with no padding.
                IconData = New Byte(REAL_BINARY_LEN - 1) {}
                ' ファイル読み込み
                fs.Read(IconData, 0, REAL_BINARY_LEN)
                ' バイナリデータをコンバート
                OpenapiApp.IconData = System.Convert.ToBase64String(IconData)
                ' True means the file opened and its bytes were encoded; it does not mean the file
                ' was exactly REAL_BINARY_LEN bytes long.
                Ret = True

            Catch ex As Exception
                ' A missing file, which makes FileMode.Open throw, or a read error ends here, and
                ' OpenapiApp.IconData keeps its earlier value.
                Nodelist = Nothing
                Ret = False
            Finally
                ' FileStream Close
                If fs IsNot Nothing Then
                    ' The stream is closed before the delete below, so the file handle is released
                    ' before removal is attempted.
                    fs.Close()
                End If
                fs = Nothing
                ' The Finally runs on success and failure alike, so the file at fileName is
                ' removed either way; the ByRef fileName string itself is never reassigned.
                If File.Exists(fileName) Then
                    File.Delete(fileName)
                End If
            End Try

            Return Ret
        End Function
        '---------------------------------------------------------------
        ' 1引数    : xmlMessage      : XmlメッセージStr
        '             MessageNamespace: メッセージ情報のNamespace
        '          : OpenapiAppGroupList         : OpenapiAppGroupList
        ' 2復帰値  : Boolean       : データセットの状態
        '          :               : True  = Success
        '          :               : False = Fail
        ' 3機能    : OpenapiAppGroupListのデータ格納処理
        '---------------------------------------------------------------
        Public Shared Function SetOpenapiAppGroupList(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef OpenapiAppGroupList As DataObjectV69.Device.AdminSetting.Permanent.COpenapiAppGroupList) As Boolean

            '---------------------------------------------------------------
            ' 変数定義
            '---------------------------------------------------------------
            '========================
            ' 各種パラメータ
            '========================
            Dim XMLDocument As New XmlDocument    ' XMLドキュメント
            Dim XNS As XmlNamespaceManager        ' XML NameSpace
            Dim Node As XmlNode                   ' XMLノード
            Dim Nodelist As XmlNodeList           ' XMLノード
            Dim openapiappgroup As DataObjectV69.Device.AdminSetting.Permanent.Parameter.COpenapiAppGroup = Nothing

            '========================
            ' 戻り値
            '========================
            Dim Ret As Boolean = False      ' 戻り値
            ' count is the position of the current OpenapiAppGroup element and indexes the
            ' document-wide text lists below.
            Dim count As Integer = 0
            'XMLLoad
            XMLDocument.LoadXml(xmlMessage)
            XNS = New XmlNamespaceManager(XMLDocument.NameTable)
            XNS.AddNamespace("m", MessageNamespace)

            '詳細項目に分ける
            Try
                ' As in SetOpenapiAppList, a message with no OpenapiAppGroup element produces an
                ' empty list, not Nothing, and the method returns True with a new empty list.
                Nodelist = XMLDocument.SelectNodes("//OpenapiAppGroup")
                If Nodelist Is Nothing Then
                    'OpenapiAppGroupノードがなかったら失敗
                    Return False
                End If
                ' The caller's list is replaced before any field is read, so a later failure still
                ' hands back the new, partly filled list.
                OpenapiAppGroupList = New DataObjectV69.Device.AdminSetting.Permanent.COpenapiAppGroupList()
                For Each Node In Nodelist
                    openapiappgroup = New DataObjectV69.Device.AdminSetting.Permanent.Parameter.COpenapiAppGroup()
                    ' All four values come from document-wide lists indexed by count, so every
                    ' group needs a text node for each of them; a group missing any one shifts
                    ' that field for every later group, and the last pass then gets Nothing and
                    ' fails.
                    openapiappgroup.Index = Node.SelectNodes("//OpenapiAppGroup/Index/text()", XNS).Item(count).Value
                    openapiappgroup.IconRegistration = Node.SelectNodes("//OpenapiAppGroup/IconRegistration/text()", XNS).Item(count).Value
                    openapiappgroup.Enable = Node.SelectNodes("//OpenapiAppGroup/Enable/text()", XNS).Item(count).Value
                    openapiappgroup.GroupName = Node.SelectNodes("//OpenapiAppGroup/GroupName/text()", XNS).Item(count).Value
                    ' Groups are added in document order, which is the same order used to pair
                    ' their four fields.
                    OpenapiAppGroupList.Add(openapiappgroup)
                    count = count + 1
                Next Node
                Ret = True

            Catch ex As Exception
                Nodelist = Nothing
            End Try
            Return Ret
        End Function

        '---------------------------------------------------------------
        ' 1引数    : xmlMessage      : XmlメッセージStr
        '             MessageNamespace: メッセージ情報のNamespace
        '          : OpenapiAppGroup         : IconData
        ' 2復帰値  : Boolean       : データセットの状態
        '          :               : True  = Success
        '          :               : False = Fail
        ' 3機能    : IconData格納処理
        '---------------------------------------------------------------
        Public Shared Function SetOpenapiIconData_Group(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef fileName As String, ByRef OpenapiAppGroup As DataObjectV69.Device.AdminSetting.Permanent.Parameter.COpenapiAppGroup) As Boolean
            '---------------------------------------------------------------
            ' 変数定義
            '---------------------------------------------------------------
            '========================
            ' 各種パラメータ
            '========================
            Dim XMLDocument As New XmlDocument        ' XMLドキュメント
            Dim XNS As XmlNamespaceManager            ' XML NameSpace
            Dim Nodelist As XmlNodeList               ' XMLノード
            ' count and Nodelist mirror SetOpenapiIconData_App; the icon path below uses only
            ' fileName, the buffer and the stream.
            Dim count As Integer = 0
            Dim IconData As Byte()                    ' IconData
            Dim fs As FileStream = Nothing            ' FileStream
            Dim REAL_BINARY_LEN As Integer

            '========================
            ' 戻り値
            '========================
            Dim Ret As Boolean = False                ' 戻り値

            '前処理
            REAL_BINARY_LEN = 15414     'C2000= 15414

            '====
            XMLDocument.LoadXml(xmlMessage)
            ' As in SetOpenapiIconData_App, a malformed message throws here before the Try,
            ' leaving the icon file in place.
            XNS = New XmlNamespaceManager(XMLDocument.NameTable)
            XNS.AddNamespace("m", MessageNamespace)
            Try
                '=================================
                ' IconData
                '=================================
                fs = New FileStream(fileName, FileMode.Open)
                ' Same fixed-size read as SetOpenapiIconData_App: a short file leaves zero bytes
                ' at the end, and bytes past REAL_BINARY_LEN are dropped.
                IconData = New Byte(REAL_BINARY_LEN - 1) {}
                ' ファイル読み込み
                fs.Read(IconData, 0, REAL_BINARY_LEN)
                ' バイナリデータをコンバート
                OpenapiAppGroup.IconData = System.Convert.ToBase64String(IconData)
                ' On success the group's IconData holds 20552 Base64 characters, since the whole
                ' 15414-byte buffer is always encoded.
                Ret = True

            Catch ex As Exception
                ' Ret is not reset here, but it is set True only after the Base64 step, so any
                ' exception still returns False.
                Nodelist = Nothing
            Finally
                ' FileStream Close
                If fs IsNot Nothing Then
                    fs.Close()
                End If
                fs = Nothing
                ' The file is deleted after reading whether the read succeeded or not.
                If File.Exists(fileName) Then
                    File.Delete(fileName)
                End If
            End Try

            Return Ret
        End Function
        '---------------------------------------------------------------
        ' 1引数    : xmlMessage      : XmlメッセージStr
        '             MessageNamespace: メッセージ情報のNamespace
        '          : GroupAffiliationAppList         : GroupAffiliationAppList
        ' 2復帰値  : Boolean       : データセットの状態
        '          :               : True  = Success
        '          :               : False = Fail
        ' 3機能    : GroupAffiliationAppListのデータ格納処理
        '---------------------------------------------------------------
        Public Shared Function SetGroupAffiliationAppList(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef GroupAffiliationAppList As DataObjectV69.Device.AdminSetting.Permanent.CGroupAffiliationAppList) As Boolean

            '---------------------------------------------------------------
            ' 変数定義
            '---------------------------------------------------------------
            '========================
            ' 各種パラメータ
            '========================
            Dim XMLDocument As New XmlDocument    ' XMLドキュメント
            Dim XNS As XmlNamespaceManager        ' XML NameSpace
            Dim Node As XmlNode                   ' XMLノード
            Dim Nodelist As XmlNodeList           ' XMLノード
            Dim groupaffiliationapp As DataObjectV69.Device.AdminSetting.Permanent.Parameter.CGroupAffiliationApp = Nothing

            '========================
            ' 戻り値
            '========================
            Dim Ret As Boolean = False      ' 戻り値
            Dim count As Integer = 0
            'XMLLoad
            XMLDocument.LoadXml(xmlMessage)
            XNS = New XmlNamespaceManager(XMLDocument.NameTable)
            XNS.AddNamespace("m", MessageNamespace)

            '詳細項目に分ける
            Try
                ' With no GroupAffiliationApp element the list is empty, so the method returns
                ' True and the argument becomes a new empty list.
                Nodelist = XMLDocument.SelectNodes("//GroupAffiliationApp")
                If Nodelist Is Nothing Then
                    'GroupAffiliationAppノードがなかったら失敗
                    Return False
                End If
                ' The ByRef argument is replaced by a fresh list before the loop, so entries from
                ' an earlier call are not kept.
                GroupAffiliationAppList = New DataObjectV69.Device.AdminSetting.Permanent.CGroupAffiliationAppList()
                For Each Node In Nodelist
                    ' Unlike the other list functions, the lookups in this loop have no leading
                    ' //, so they are evaluated relative to the current GroupAffiliationApp
                    ' element and each entry reads only its own children; a missing child cannot
                    ' shift values between entries.
                    groupaffiliationapp = New DataObjectV69.Device.AdminSetting.Permanent.Parameter.CGroupAffiliationApp()
                    ' Each child here is optional. When the current element has no AppId text,
                    ' AppId stays at its initial value. The same applies
                    ' to AppName and AppGroupIndex below.
                    Dim appId As XmlNode = Node.SelectSingleNode("AppId/text()", XNS)
                    If appId IsNot Nothing Then
                        '//AppIdが存在する場合、格納する。
                        groupaffiliationapp.AppId = appId.Value
                    End If

                    Dim appName As XmlNode = Node.SelectSingleNode("AppName/text()", XNS)
                    If appName IsNot Nothing Then
                        '//AppNameが存在する場合、格納する。
                        groupaffiliationapp.AppName = appName.Value
                    End If

                    Dim appGroupIndex As XmlNode = Node.SelectSingleNode("AppGroupIndex/text()", XNS)
                    If appGroupIndex IsNot Nothing Then
                        '//appGroupIndexが存在する場合、格納する。
                        groupaffiliationapp.AppGroupIndex = appGroupIndex.Value
                    End If

                    ' Every matched element adds one entry, even one with none of the three
                    ' children, which then holds only constructor values.
                    GroupAffiliationAppList.Add(groupaffiliationapp)
                    count = count + 1
                Next Node
                Ret = True

            Catch ex As Exception
                Nodelist = Nothing
            End Try
            Return Ret
        End Function

        '---------------------------------------------------------------
        ' 1引数    : xmlMessage      : XmlメッセージStr
        '             MessageNamespace: メッセージ情報のNamespace
        '          : PanelTopMenuList         : PanelTopMenuList
        ' 2復帰値  : Boolean       : データセットの状態
        '          :               : True  = Success
        '          :               : False = Fail
        ' 3機能    : PanelTopMenuListのデータ格納処理
        '---------------------------------------------------------------
        Public Shared Function SetPanelTopMenu(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef PanelTopMenuList As DataObjectV69.Device.AdminSetting.Permanent.CPanelTopMenuList) As Boolean
            '---------------------------------------------------------------
            ' 変数定義
            '---------------------------------------------------------------
            '========================
            ' 各種パラメータ
            '========================
            Dim XMLDocument As New XmlDocument    ' XMLドキュメント
            Dim XNS As XmlNamespaceManager        ' XML NameSpace
            Dim Node As XmlNode                   ' XMLノード
            Dim Nodelist As XmlNodeList           ' XMLノード
            Dim paneltopmenu As DataObjectV69.Device.AdminSetting.Permanent.Parameter.CPanelTopMenu = Nothing
            '========================
            ' 戻り値
            '========================
            Dim Ret As Boolean = False      ' 戻り値
            Dim count As Integer = 0
            'XMLLoad
            XMLDocument.LoadXml(xmlMessage)
            XNS = New XmlNamespaceManager(XMLDocument.NameTable)
            XNS.AddNamespace("m", MessageNamespace)
            '詳細項目に分ける
            Try
                ' With no PanelTopMenuList element the list is empty, so the method returns True
                ' and the argument becomes a new empty list.
                Nodelist = XMLDocument.SelectNodes("//PanelTopMenuList")
                If Nodelist Is Nothing Then
                    'PanelTopMenuListノードがなかったら失敗
                    Return False
                End If
                ' The caller's list is replaced before any field is read, so a failure part way
                ' through leaves the new, partly filled list with the caller.
                PanelTopMenuList = New DataObjectV69.Device.AdminSetting.Permanent.CPanelTopMenuList()
                For Each Node In Nodelist
                    paneltopmenu = New DataObjectV69.Device.AdminSetting.Permanent.Parameter.CPanelTopMenu()
                    ' Index and SelectFunction come from document-wide lists paired by count, as
                    ' in SetOpenapiAppList, so each PanelTopMenuList element needs both text nodes
                    ' or later entries shift.
                    paneltopmenu.Index = Node.SelectNodes("//PanelTopMenuList/Index/text()", XNS).Item(count).Value
                    paneltopmenu.SelectFunction = Node.SelectNodes("//PanelTopMenuList/SelectFunction/text()", XNS).Item(count).Value
                    ' Equals is an exact string comparison, and only OpenapiAppGroup triggers the
                    ' extra lookup, where the OpenapiAppGroupId text is then required. The Index
                    ' text goes into a positional predicate, so it picks the PanelTopMenuList that
                    ' is the nth such child of its parent, not the one whose Index holds that
                    ' value; for example, Index 2 picks the second sibling, while Index 0 matches
                    ' nothing, so .Value throws and the method returns False.
                    If paneltopmenu.SelectFunction.Equals("OpenapiAppGroup") Then
                        '選択した機能がOpenApiAppGroupの場合
                        '//Indexとselect_funtionオブジェクトのタグが一致した場合
                        paneltopmenu.OpenapiAppGroupId = Node.SelectSingleNode(String.Format("//PanelTopMenuList[{0}]/OpenapiAppGroupId/text()", paneltopmenu.Index)).Value
                    End If
                    ' Menu entries are added in document order whether or not OpenapiAppGroupId
                    ' was read.
                    PanelTopMenuList.Add(paneltopmenu)
                    count = count + 1
                Next Node
                Ret = True

            Catch ex As Exception
                ' Any exception, such as Nothing returned from Item(count) or from the positional
                ' lookup, ends here and the method returns False.
                Nodelist = Nothing
            End Try
            Return Ret
        End Function

    End Class

End Namespace
