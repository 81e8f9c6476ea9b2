' Reads XML responses about a device's admin information, settings and status, and copies their
' text values into the SDK data objects that callers pass by reference. Each shared function loads
' its message into a new XmlDocument. Most then check for a group element, return False if it is
' missing, and otherwise assign text node values to fields of the caller's object, returning True.
' Inside a Try, any exception becomes False and leaves the fields already written in place.
' LoadXml always runs before any Try, and SetEnableFunctionInfo and SetDeviceStatus have no Try,
' so some failures reach the caller as exceptions. The functions share no state and can be called
' in any order, and the SDKLIBV401 constant chooses which data-object namespace is imported.
Imports System.Xml

#If SDKLIBV401 Then
Imports DRADEVIO.bt.psa.v4.DataObjectV401
#Else
Imports DRADEVIO.bt.psa.v4.DataObjectV40
#End If
Namespace Utility
    Partial Public Class CMessageUtility

        '<summary>技術情報XML解析処理</summary>
        '<remarks>技術情報XML解析処理</remarks>
        '<param name="xmlMessage">[IN]技術情報のXML</param>
        '<param name="MessageNamespace">[IN]名前空間</param>
        '<param name="EnableFunctionInfo">[OUT]設定情報格納クラス</param>
        '<returns>True:成功 False:失敗</returns>
        Public Shared Function SetEnableFunctionInfo(ByVal xmlMessage As String, _
                                                     ByVal MessageNamespace As String, _
                                                     ByRef EnableFunctionInfo As Device.AdminInfo.CEnableFunctionInfo) As Boolean
            'XMLオブジェクト
            Dim xmlDoc As XmlDocument = New XmlDocument
            Dim xmlNsMgr As XmlNamespaceManager
            Dim xmlnode As XmlNode
            Dim functionStatusSetting As Device.AdminInfo.EnableFunctionInfo.CFunctionStatus
            Dim loopCount As Integer

            ' LoadXml throws an XmlException on malformed or empty input. This method has no Try,
            ' so that exception and every later one reach the caller instead of becoming False.
            xmlDoc.LoadXml(xmlMessage)

            xmlNsMgr = New XmlNamespaceManager(xmlDoc.NameTable)
            ' The "m" prefix binds MessageNamespace so that the root query below can match the
            ' response element in that namespace. That query is the only one here that uses the
            ' prefix, so the unprefixed paths after it match only elements with no namespace.
            xmlNsMgr.AddNamespace("m", MessageNamespace)

            'DPWSのルートノード取得
            xmlnode = xmlDoc.SelectSingleNode("//m:AppResGetEnableFunctionInfo", xmlNsMgr)

            'ノードが取得できない場合は処理を行わない
            If xmlnode Is Nothing Then
                ' Returning False here leaves EnableFunctionInfo untouched. Every later failure in
                ' this method throws instead of returning False.
                Return False
            End If

            ' DeviceSerialNumber must exist and contain text. Otherwise SelectSingleNode returns
            ' Nothing and reading Value raises NullReferenceException. The first match anywhere in
            ' the document is used.
            EnableFunctionInfo.DeviceSerialNumber = xmlDoc.SelectSingleNode("//DeviceSerialNumber/text()").Value
            ' A fresh list replaces any earlier one, so repeated calls do not accumulate entries.
            ' If there is no FunctionStatus, the list stays empty and the method still returns
            ' True.
            EnableFunctionInfo.FunctionStatusList = New Device.AdminInfo.EnableFunctionInfo.CFunctionStatusList

            ' loopCount is the position of the current FunctionStatus in document order, and it
            ' indexes the document-wide text lists built inside the loop.
            loopCount = 0

            ' The loop variable reuses xmlnode, so the root node found above is overwritten on the
            ' first iteration.
            For Each xmlnode In xmlDoc.SelectNodes("//FunctionStatusList/FunctionStatus")

                functionStatusSetting = New Device.AdminInfo.EnableFunctionInfo.CFunctionStatus()

                ' A path that starts with // is evaluated from the document root even when it is
                ' called on xmlnode. It therefore returns every FunctionCode text in the document,
                ' and Item(loopCount) picks the one at the same position. With three
                ' FunctionStatus elements, iterations 0, 1 and 2 take the first, second and third
                ' FunctionCode texts. If one FunctionStatus lacks FunctionCode text, later entries
                ' shift, the last Item returns Nothing, and reading Value throws.
                functionStatusSetting.FunctionCode = xmlnode.SelectNodes("//FunctionStatus/FunctionCode/text()").Item(loopCount).Value

                ' Status uses the same positional pairing as FunctionCode. Code and status stay
                ' aligned only when each FunctionStatus has exactly one of each with text.
                functionStatusSetting.Status = xmlnode.SelectNodes("//FunctionStatus/Status/text()").Item(loopCount).Value

                ' What Copy returns is added to the list, not the functionStatusSetting variable
                ' itself. A new CFunctionStatus is built on every pass.
                EnableFunctionInfo.FunctionStatusList.Add(functionStatusSetting.Copy)
                loopCount = loopCount + 1
            Next

            ' Reaching this point means every FunctionStatus was read, because any missing node
            ' would already have thrown.
            Return True
        End Function

        '<summary>セキュリティ設定取得処理</summary>
        '<remarks>セキュリティ設定取得処理</remarks>
        '<param name="xmlMessage">[IN]技術情報のXML</param>
        '<param name="MessageNamespace">[IN]名前空間</param>
        '<param name="Security">[OUT]設定情報格納クラス</param>
        '<returns>True:成功 False:失敗</returns>
        Public Shared Function SetSecuritySetting(ByVal xmlMessage As String, _
                                                  ByVal MessageNamespace As String, _
                                                  ByRef Security As Device.AdminSetting.Permanent.CSecurity) As Boolean
            'XMLオブジェクト
            Dim xmlDoc As XmlDocument = New XmlDocument
            Dim xmlNsMgr As XmlNamespaceManager
            Dim xmlnode As XmlNode

            ' Malformed XML makes LoadXml throw before the Try below, so it reaches the caller
            ' rather than producing False.
            xmlDoc.LoadXml(xmlMessage)

            xmlNsMgr = New XmlNamespaceManager(xmlDoc.NameTable)
            xmlNsMgr.AddNamespace("m", MessageNamespace)

            ' From here on, any exception, such as reading Value of a missing node, is caught and
            ' turned into False. Fields assigned before the failure keep their new values.
            Try

                'DPWSのルートノード取得
                xmlnode = xmlDoc.SelectSingleNode("//Security")

                'ノードが取得できない場合は処理を行わない
                If xmlnode Is Nothing Then
                    ' Only the presence of a Security element somewhere in the document is tested.
                    ' Its children are then looked up again by absolute paths.
                    Return False
                End If


                ' The five values from SecurityLevel to HddEncipher are required. If any of those
                ' elements is missing or empty, text() selects nothing, Value throws, and the
                ' method returns False with the earlier fields already written. The first Security
                ' element in the document supplies each value.
                Security.SecurityLevel = xmlDoc.SelectSingleNode("//Security/SecurityLevel/text()").Value

                Security.HddOverwriteErase = xmlDoc.SelectSingleNode("//Security/HddOverwriteErase/text()").Value

                Security.AdminSettingLevel = xmlDoc.SelectSingleNode("//Security/AdminSettingLevel/text()").Value

                Security.PasswordAgreement = xmlDoc.SelectSingleNode("//Security/PasswordAgreement/text()").Value

                Security.HddEncipher = xmlDoc.SelectSingleNode("//Security/HddEncipher/text()").Value

                ' SslCertificate and the two InspectLog values are optional. When absent, the
                ' properties keep whatever values they already held.
                xmlnode = xmlDoc.SelectSingleNode("//Security/SslCertificate/text()")
                If xmlnode IsNot Nothing Then
                    Security.SslCertificate = xmlDoc.SelectSingleNode("//Security/SslCertificate/text()").Value
                End If

                ' Security.InspectLog must already reference an object. If it is Nothing,
                ' assigning Enable throws and the method returns False after the required fields
                ' were set.
                xmlnode = xmlDoc.SelectSingleNode("//Security/InspectLog/Enable/text()")
                If xmlnode IsNot Nothing Then
                    Security.InspectLog.Enable = xmlnode.Value
                End If

                xmlnode = xmlDoc.SelectSingleNode("//Security/InspectLog/OverWrite/text()")
                If xmlnode IsNot Nothing Then
                    Security.InspectLog.OverWrite = xmlnode.Value
                End If

                ' True means the five required values were read. Optional values may have been
                ' skipped.
                Return True

            Catch ex As Exception
                xmlnode = Nothing
                Return False
            End Try

        End Function

        '<summary>管理者連絡先設定取得処理</summary>
        '<remarks>管理者連絡先設定取得処理</remarks>
        '<param name="xmlMessage">[IN]技術情報のXML</param>
        '<param name="MessageNamespace">[IN]名前空間</param>
        '<param name="Admin">[OUT]設定情報格納クラス</param>
        '<returns>True:成功 False:失敗</returns>
        Public Shared Function SetAdminPermanentSetting(ByVal xmlMessage As String, _
                                                        ByVal MessageNamespace As String, _
                                                        ByRef Admin As Device.AdminSetting.Permanent.CAdmin) As Boolean
            'XMLオブジェクト
            Dim xmlDoc As XmlDocument = New XmlDocument
            Dim xmlNsMgr As XmlNamespaceManager
            Dim xmlnode As XmlNode

            xmlDoc.LoadXml(xmlMessage)

            xmlNsMgr = New XmlNamespaceManager(xmlDoc.NameTable)
            ' Only the text() queries below are given this manager. Their names carry no prefix,
            ' so it does not change what they match.
            xmlNsMgr.AddNamespace("m", MessageNamespace)

            Try

                'DPWSのルートノード取得
                xmlnode = xmlDoc.SelectSingleNode("//Admin")

                'ノードが取得できない場合は処理を行わない
                If xmlnode Is Nothing Then
                    ' An Admin element with none of Address, InternalTelephone or Name still
                    ' returns True and changes nothing on Admin.
                    Return False
                End If

                ' The value is taken only from Admin/Address. When that path has no text, isNullStr
                ' receives Nothing. Name and InternalTelephone below are read from under Admin too,
                ' while their presence tests match an element of that name anywhere.
                xmlnode = xmlDoc.SelectSingleNode("//Admin/Address")
                If xmlnode IsNot Nothing Then
                    Admin.Address = isNullStr(xmlDoc.SelectSingleNode("//Admin/Address/text()", xmlNsMgr))
                End If

                xmlnode = xmlDoc.SelectSingleNode("//InternalTelephone")
                If xmlnode IsNot Nothing Then
                    Admin.InternalTelephone = isNullStr(xmlDoc.SelectSingleNode("//Admin/InternalTelephone/text()", xmlNsMgr))
                End If

                xmlnode = xmlDoc.SelectSingleNode("//Admin/Name")
                If xmlnode IsNot Nothing Then
                    Admin.Name = isNullStr(xmlDoc.SelectSingleNode("//Admin/Name/text()", xmlNsMgr))
                End If

                Return True

            Catch ex As Exception
                xmlnode = Nothing
                ' Any exception inside the Try yields False, and the properties assigned so far
                ' keep their values.
                Return False
            End Try

        End Function

        '<summary>パネル設定取得処理</summary>
        '<remarks>パネル設定取得処理</remarks>
        '<param name="xmlMessage">[IN]技術情報のXML</param>
        '<param name="MessageNamespace">[IN]名前空間</param>
        '<param name="Panel">[OUT]設定情報格納クラス</param>
        '<returns>True:成功 False:失敗</returns>
        Public Shared Function SetPanelSetting(ByVal xmlMessage As String, _
                                               ByVal MessageNamespace As String, _
                                               ByRef Panel As Device.AdminSetting.Permanent.CPanel) As Boolean
            'XMLオブジェクト
            Dim xmlDoc As XmlDocument = New XmlDocument
            Dim xmlNsMgr As XmlNamespaceManager

            xmlDoc.LoadXml(xmlMessage)

            xmlNsMgr = New XmlNamespaceManager(xmlDoc.NameTable)
            xmlNsMgr.AddNamespace("m", MessageNamespace)

            Dim xmlnode As XmlNode = xmlDoc.SelectSingleNode("//Panel")

            Try
                'DPWSのルートノード取得
                xmlnode = xmlDoc.SelectSingleNode("//Panel")

                'ノードが取得できない場合は処理を行わない
                If xmlnode Is Nothing Then
                    ' Without a Panel element, nothing on Panel is assigned.
                    Return False
                End If

                ' AdfReset through Unit are required. An absent or empty element leaves text()
                ' with no match, Value throws, and the catch returns False with the fields before
                ' it already set. The namespace manager is passed, but the unprefixed names still
                ' match only elements with no namespace.
                Panel.AdfReset = xmlDoc.SelectSingleNode("//Panel/AdfReset/text()", xmlNsMgr).Value

                Panel.AutoClearByUser = xmlDoc.SelectSingleNode("//Panel/AutoClearByUser/text()", xmlNsMgr).Value

                Panel.CopyDisplay = xmlDoc.SelectSingleNode("//Panel/CopyDisplay/text()", xmlNsMgr).Value

                Panel.JobDisplay = xmlDoc.SelectSingleNode("//Panel/JobDisplay/text()", xmlNsMgr).Value

                Panel.Language = xmlDoc.SelectSingleNode("//Panel/Language/text()", xmlNsMgr).Value

                Panel.Unit = xmlDoc.SelectSingleNode("//Panel/Unit/text()", xmlNsMgr).Value

                ' Each AutoReset group (Copy, Box, Fax, Scan) is optional as a whole. Once its
                ' element exists, however, both Enable and Time must have text, or the Value read
                ' throws and the method returns False partway through. Panel.AutoReset and its
                ' CopyInfo, Box, Fax and Scan members must already reference objects.
                xmlnode = xmlDoc.SelectSingleNode("//Panel/AutoReset/Copy")
                If xmlnode IsNot Nothing Then
                    Panel.AutoReset.CopyInfo.Enable = xmlDoc.SelectSingleNode("//Panel/AutoReset/Copy/Enable/text()", xmlNsMgr).Value
                    Panel.AutoReset.CopyInfo.Time = xmlDoc.SelectSingleNode("//Panel/AutoReset/Copy/Time/text()", xmlNsMgr).Value
                End If


                ' Box follows the Copy rule: it is skipped if absent, and Enable and Time are both
                ' required if it is present.
                xmlnode = xmlDoc.SelectSingleNode("//Panel/AutoReset/Box")
                If xmlnode IsNot Nothing Then
                    Panel.AutoReset.Box.Enable = xmlDoc.SelectSingleNode("//Panel/AutoReset/Box/Enable/text()", xmlNsMgr).Value
                    Panel.AutoReset.Box.Time = xmlDoc.SelectSingleNode("//Panel/AutoReset/Box/Time/text()", xmlNsMgr).Value
                End If


                xmlnode = xmlDoc.SelectSingleNode("//Panel/AutoReset/Fax")
                If xmlnode IsNot Nothing Then
                    Panel.AutoReset.Fax.Enable = xmlDoc.SelectSingleNode("//Panel/AutoReset/Fax/Enable/text()", xmlNsMgr).Value
                    Panel.AutoReset.Fax.Time = xmlDoc.SelectSingleNode("//Panel/AutoReset/Fax/Time/text()", xmlNsMgr).Value
                End If


                xmlnode = xmlDoc.SelectSingleNode("//Panel/AutoReset/Scan")
                If xmlnode IsNot Nothing Then
                    Panel.AutoReset.Scan.Enable = xmlDoc.SelectSingleNode("//Panel/AutoReset/Scan/Enable/text()", xmlNsMgr).Value
                    Panel.AutoReset.Scan.Time = xmlDoc.SelectSingleNode("//Panel/AutoReset/Scan/Time/text()", xmlNsMgr).Value
                End If


                ' FaxDisplay and the groups after it are tolerant at both levels. The group is
                ' skipped if absent, and each child is assigned only when its text node exists, so
                ' an empty child keeps the old value.
                xmlnode = xmlDoc.SelectSingleNode("//Panel/FaxDisplay")
                If xmlnode IsNot Nothing Then
                    ' xmlnode is reused for each child lookup, and the group node is not read
                    ' again after its presence test.
                    xmlnode = xmlDoc.SelectSingleNode("//Panel/FaxDisplay/AddressType/text()")
                    If xmlnode IsNot Nothing Then
                        Panel.FaxDisplay.AddressType = xmlnode.Value
                    End If

                    xmlnode = xmlDoc.SelectSingleNode("//Panel/FaxDisplay/AutoChangeReceiveDisplay/text()")
                    If xmlnode IsNot Nothing Then
                        Panel.FaxDisplay.AutoChangeReceiveDisplay = xmlnode.Value
                    End If

                    xmlnode = xmlDoc.SelectSingleNode("//Panel/FaxDisplay/AutoChangeSendDisplay/text()")
                    If xmlnode IsNot Nothing Then
                        Panel.FaxDisplay.AutoChangeSendDisplay = xmlnode.Value
                    End If

                    xmlnode = xmlDoc.SelectSingleNode("//Panel/FaxDisplay/Display/text()")
                    If xmlnode IsNot Nothing Then
                        Panel.FaxDisplay.Display = xmlnode.Value
                    End If

                    xmlnode = xmlDoc.SelectSingleNode("//Panel/FaxDisplay/Page/text()")
                    If xmlnode IsNot Nothing Then
                        Panel.FaxDisplay.Page = xmlnode.Value
                    End If

                    xmlnode = xmlDoc.SelectSingleNode("//Panel/FaxDisplay/SearchKey/text()")
                    If xmlnode IsNot Nothing Then
                        Panel.FaxDisplay.SearchKey = xmlnode.Value
                    End If

                    xmlnode = xmlDoc.SelectSingleNode("//Panel/FaxDisplay/WellUse/text()")
                    If xmlnode IsNot Nothing Then
                        Panel.FaxDisplay.WellUse = xmlnode.Value
                    End If
                End If


                ' InitialMode copies three optional values. Copy is stored in CopyInfo, while Fax
                ' and Scan go to properties of the same name.
                xmlnode = xmlDoc.SelectSingleNode("//Panel/InitialMode")
                If xmlnode IsNot Nothing Then
                    xmlnode = xmlDoc.SelectSingleNode("//Panel/InitialMode/Copy/text()")
                    If xmlnode IsNot Nothing Then
                        Panel.InitialMode.CopyInfo = xmlnode.Value
                    End If

                    xmlnode = xmlDoc.SelectSingleNode("//Panel/InitialMode/Fax/text()")
                    If xmlnode IsNot Nothing Then
                        Panel.InitialMode.Fax = xmlnode.Value
                    End If

                    xmlnode = xmlDoc.SelectSingleNode("//Panel/InitialMode/Scan/text()")
                    If xmlnode IsNot Nothing Then
                        Panel.InitialMode.Scan = xmlnode.Value
                    End If
                End If


                ' Direction, Send and Staple are each optional under an existing NextJobReset.
                ' Panel.NextJobReset must already reference an object when any of them is present.
                xmlnode = xmlDoc.SelectSingleNode("//Panel/NextJobReset")
                If xmlnode IsNot Nothing Then
                    xmlnode = xmlDoc.SelectSingleNode("//Panel/NextJobReset/Direction/text()")
                    If xmlnode IsNot Nothing Then
                        Panel.NextJobReset.Direction = xmlnode.Value
                    End If

                    xmlnode = xmlDoc.SelectSingleNode("//Panel/NextJobReset/Send/text()")
                    If xmlnode IsNot Nothing Then
                        Panel.NextJobReset.Send = xmlnode.Value
                    End If

                    xmlnode = xmlDoc.SelectSingleNode("//Panel/NextJobReset/Staple/text()")
                    If xmlnode IsNot Nothing Then
                        Panel.NextJobReset.Staple = xmlnode.Value
                    End If
                End If


                ' ScanDisplay follows the FaxDisplay pattern but reads AddressTypeDisplay rather
                ' than AddressType and has no AutoChange entries.
                xmlnode = xmlDoc.SelectSingleNode("//Panel/ScanDisplay")
                If xmlnode IsNot Nothing Then

                    xmlnode = xmlDoc.SelectSingleNode("//Panel/ScanDisplay/AddressTypeDisplay/text()")
                    If xmlnode IsNot Nothing Then
                        Panel.ScanDisplay.AddressTypeDisplay = xmlnode.Value
                    End If

                    xmlnode = xmlDoc.SelectSingleNode("//Panel/ScanDisplay/Display/text()")
                    If xmlnode IsNot Nothing Then
                        Panel.ScanDisplay.Display = xmlnode.Value
                    End If

                    xmlnode = xmlDoc.SelectSingleNode("//Panel/ScanDisplay/Page/text()")
                    If xmlnode IsNot Nothing Then
                        Panel.ScanDisplay.Page = xmlnode.Value
                    End If

                    xmlnode = xmlDoc.SelectSingleNode("//Panel/ScanDisplay/SearchKey/text()")
                    If xmlnode IsNot Nothing Then
                        Panel.ScanDisplay.SearchKey = xmlnode.Value
                    End If

                    xmlnode = xmlDoc.SelectSingleNode("//Panel/ScanDisplay/WellUse/text()")
                    If xmlnode IsNot Nothing Then
                        Panel.ScanDisplay.WellUse = xmlnode.Value
                    End If
                End If


                ' DefaultInfo, Enable and Time are each optional. Panel.SystemAutoReset must
                ' already exist if any of them is present.
                xmlnode = xmlDoc.SelectSingleNode("//Panel/SystemAutoReset")
                If xmlnode IsNot Nothing Then
                    xmlnode = xmlDoc.SelectSingleNode("//Panel/SystemAutoReset/DefaultInfo/text()")
                    If xmlnode IsNot Nothing Then
                        Panel.SystemAutoReset.DefaultInfo = xmlnode.Value
                    End If

                    xmlnode = xmlDoc.SelectSingleNode("//Panel/SystemAutoReset/Enable/text()")
                    If xmlnode IsNot Nothing Then
                        Panel.SystemAutoReset.Enable = xmlnode.Value
                    End If

                    xmlnode = xmlDoc.SelectSingleNode("//Panel/SystemAutoReset/Time/text()")
                    If xmlnode IsNot Nothing Then
                        Panel.SystemAutoReset.Time = xmlnode.Value
                    End If
                End If

                ' True is returned once the six required values and every present AutoReset pair
                ' were read, whichever optional groups were absent.
                Return True

            Catch ex As Exception
                xmlnode = Nothing
                Return False
            End Try

        End Function

        '<summary>本体共通設定取得処理</summary>
        '<remarks>本体共通設定取得処理</remarks>
        '<param name="xmlMessage">[IN]技術情報のXML</param>
        '<param name="MessageNamespace">[IN]名前空間</param>
        '<param name="SystemPermanentSetting">[OUT]設定情報格納クラス</param>
        '<returns>True:成功 False:失敗</returns>
        Public Shared Function SetSystemSetting(ByVal xmlMessage As String, _
                                                ByVal MessageNamespace As String, _
                                                ByRef SystemPermanentSetting As Device.AdminSetting.Permanent.CSystemPermanentSetting) As Boolean
            'XMLオブジェクト
            Dim xmlDoc As XmlDocument = New XmlDocument
            Dim xmlNsMgr As XmlNamespaceManager

            xmlDoc.LoadXml(xmlMessage)

            xmlNsMgr = New XmlNamespaceManager(xmlDoc.NameTable)
            xmlNsMgr.AddNamespace("m", MessageNamespace)

            Dim xmlnode As XmlNode = xmlDoc.SelectSingleNode("//System")

            Try
                'DPWSのルートノード取得
                xmlnode = xmlDoc.SelectSingleNode("//System")

                'ノードが取得できない場合は処理を行わない
                If xmlnode Is Nothing Then
                    ' Only a System element is required. Everything below is optional, so a bare
                    ' System element returns True without changing SystemPermanentSetting.
                    Return False
                End If

                ' Any System element in the document qualifies, and each value comes from the
                ' first path that matches.
                xmlnode = xmlDoc.SelectSingleNode("//System/KeyMode/text()")
                If xmlnode IsNot Nothing Then
                    SystemPermanentSetting.KeyMode = xmlnode.Value
                End If

                ' When either Address or Name text is present, DeviceNameAddrSetting must already
                ' reference an object. Otherwise the assignment throws and the method returns
                ' False.
                xmlnode = xmlDoc.SelectSingleNode("//System/DeviceNameAddrSetting/Address/text()")
                If xmlnode IsNot Nothing Then
                    SystemPermanentSetting.DeviceNameAddrSetting.Address = xmlnode.Value
                End If

                xmlnode = xmlDoc.SelectSingleNode("//System/DeviceNameAddrSetting/Name/text()")
                If xmlnode IsNot Nothing Then
                    SystemPermanentSetting.DeviceNameAddrSetting.Name = xmlnode.Value
                End If

                Return True

            Catch ex As Exception
                xmlnode = Nothing
                Return False
            End Try
        End Function

        '<summary>日時設定取得処理</summary>
        '<remarks>日時設定取得処理</remarks>
        '<param name="xmlMessage">[IN]技術情報のXML</param>
        '<param name="MessageNamespace">[IN]名前空間</param>
        '<param name="SystemPermanentSetting">[OUT]設定情報格納クラス</param>
        '<returns>True:成功 False:失敗</returns>
        Public Shared Function SetDateTimeSetting(ByVal xmlMessage As String, _
                                                  ByVal MessageNamespace As String, _
                                                  ByRef SystemPermanentSetting As Device.AdminSetting.Permanent.CDateTimeSetting) As Boolean
            'XMLオブジェクト
            Dim xmlDoc As XmlDocument = New XmlDocument
            Dim xmlNsMgr As XmlNamespaceManager

            xmlDoc.LoadXml(xmlMessage)

            xmlNsMgr = New XmlNamespaceManager(xmlDoc.NameTable)
            xmlNsMgr.AddNamespace("m", MessageNamespace)

            Dim xmlnode As XmlNode = xmlDoc.SelectSingleNode("//DateTime")

            Try
                'DPWSのルートノード取得
                xmlnode = xmlDoc.SelectSingleNode("//DateTime")
                'ノードが取得できない場合は処理を行わない
                If xmlnode Is Nothing Then
                    ' Only the DateTime element is checked. Every value below is optional, so True
                    ' does not mean any field was set.
                    Return False
                End If

                ' Each Time and SummerTime value is assigned only when its text exists, so a
                ' partial DateTime updates just those fields. ComDateTime, TimeZone2 and
                ' SummerTime must already reference objects for any value that is present.
                xmlnode = xmlDoc.SelectSingleNode("//DateTime/Time/Year/text()")
                If xmlnode IsNot Nothing Then
                    SystemPermanentSetting.ComDateTime.Year = xmlnode.Value
                End If

                xmlnode = xmlDoc.SelectSingleNode("//DateTime/Time/Month/text()")
                If xmlnode IsNot Nothing Then
                    SystemPermanentSetting.ComDateTime.Month = xmlnode.Value
                End If

                xmlnode = xmlDoc.SelectSingleNode("//DateTime/Time/Day/text()")
                If xmlnode IsNot Nothing Then
                    SystemPermanentSetting.ComDateTime.Day = xmlnode.Value
                End If

                xmlnode = xmlDoc.SelectSingleNode("//DateTime/Time/Hour/text()")
                If xmlnode IsNot Nothing Then
                    SystemPermanentSetting.ComDateTime.Hour = xmlnode.Value
                End If

                xmlnode = xmlDoc.SelectSingleNode("//DateTime/Time/Minute/text()")
                If xmlnode IsNot Nothing Then
                    SystemPermanentSetting.ComDateTime.Minute = xmlnode.Value
                End If

                ' The TimeZone2 values are read from under Time and stored on
                ' ComDateTime.TimeZone2. The Hour and Minute here are separate from the Hour and
                ' Minute read just above.
                xmlnode = xmlDoc.SelectSingleNode("//DateTime/Time/TimeZone2/Enable/text()")
                If xmlnode IsNot Nothing Then
                    SystemPermanentSetting.ComDateTime.TimeZone2.Enable = xmlnode.Value
                End If

                xmlnode = xmlDoc.SelectSingleNode("//DateTime/Time/TimeZone2/GmtDirection/text()")
                If xmlnode IsNot Nothing Then
                    SystemPermanentSetting.ComDateTime.TimeZone2.GmtDirection = xmlnode.Value
                End If

                xmlnode = xmlDoc.SelectSingleNode("//DateTime/Time/TimeZone2/Hour/text()")
                If xmlnode IsNot Nothing Then
                    SystemPermanentSetting.ComDateTime.TimeZone2.Hour = xmlnode.Value
                End If

                xmlnode = xmlDoc.SelectSingleNode("//DateTime/Time/TimeZone2/Minute/text()")
                If xmlnode IsNot Nothing Then
                    SystemPermanentSetting.ComDateTime.TimeZone2.Minute = xmlnode.Value
                End If


                ' SummerTime sits directly under DateTime, beside Time, and fills
                ' SystemPermanentSetting.SummerTime.
                xmlnode = xmlDoc.SelectSingleNode("//DateTime/SummerTime/Enable/text()")
                If xmlnode IsNot Nothing Then
                    SystemPermanentSetting.SummerTime.Enable = xmlnode.Value
                End If

                xmlnode = xmlDoc.SelectSingleNode("//DateTime/SummerTime/Value/text()")
                If xmlnode IsNot Nothing Then
                    SystemPermanentSetting.SummerTime.Value = xmlnode.Value
                End If

                Return True

            Catch ex As Exception
                xmlnode = Nothing
                Return False
            End Try
        End Function

        '<summary>運用レベル設定取得処理</summary>
        '<remarks>運用レベル設定取得処理</remarks>
        '<param name="xmlMessage">[IN]技術情報のXML</param>
        '<param name="MessageNamespace">[IN]名前空間</param>
        '<param name="OperationLevel">[OUT]設定情報格納クラス</param>
        '<returns>True:成功 False:失敗</returns>
        Public Shared Function SetOperationLevelSetting(ByVal xmlMessage As String, _
                                                        ByVal MessageNamespace As String, _
                                                        ByRef OperationLevel As Device.AdminSetting.Permanent.COperationLevel) As Boolean
            'XMLオブジェクト
            Dim xmlDoc As XmlDocument = New XmlDocument
            Dim xmlNsMgr As XmlNamespaceManager

            Dim ProtectCopyProgramSetting As Device.AdminSetting.Permanent.Parameter.CProtectCopyProgram
            Dim ProtectCopyProgramNodeList As XmlNodeList

            xmlDoc.LoadXml(xmlMessage)

            xmlNsMgr = New XmlNamespaceManager(xmlDoc.NameTable)
            xmlNsMgr.AddNamespace("m", MessageNamespace)

            Dim xmlnode As XmlNode = xmlDoc.SelectSingleNode("//OperationLevel")

            Try
                'DPWSのルートノード取得
                xmlnode = xmlDoc.SelectSingleNode("//OperationLevel")

                'ノードが取得できない場合は処理を行わない
                If xmlnode Is Nothing Then
                    Return False
                End If

                ' The seven lock values from AddressLock to PriorityJobChangeLock are required. If
                ' one is missing, Value throws, the catch returns False, and
                ' ProtectCopyProgramList below is left as it was.
                OperationLevel.AddressLock = xmlDoc.SelectSingleNode("//OperationLevel/AddressLock/text()", xmlNsMgr).Value

                OperationLevel.DeleteJobLock = xmlDoc.SelectSingleNode("//OperationLevel/DeleteJobLock/text()", xmlNsMgr).Value

                OperationLevel.DirectEditAddressLock = xmlDoc.SelectSingleNode("//OperationLevel/DirectEditAddressLock/text()", xmlNsMgr).Value

                OperationLevel.FromAddressLock = xmlDoc.SelectSingleNode("//OperationLevel/FromAddressLock/text()", xmlNsMgr).Value

                OperationLevel.MagnificationLock = xmlDoc.SelectSingleNode("//OperationLevel/MagnificationLock/text()", xmlNsMgr).Value

                OperationLevel.OverlayLock = xmlDoc.SelectSingleNode("//OperationLevel/OverlayLock/text()", xmlNsMgr).Value

                OperationLevel.PriorityJobChangeLock = xmlDoc.SelectSingleNode("//OperationLevel/PriorityJobChangeLock/text()", xmlNsMgr).Value

                ' An absent ProtectCopyProgramList gives an empty node list, so the new collection
                ' stays empty and True is still returned.
                ProtectCopyProgramNodeList = xmlDoc.SelectNodes("//OperationLevel/ProtectCopyProgramList/ProtectCopyProgram")

                OperationLevel.ProtectCopyProgramList = Nothing
                ' A new collection replaces the old one, so entries never accumulate across calls.
                ' If a later program fails, the new collection keeps the programs added before it.
                OperationLevel.ProtectCopyProgramList = New Device.AdminSetting.Permanent.Parameter.CProtectCopyProgramCollection()

                For Each programNode As XmlNode In ProtectCopyProgramNodeList

                    ProtectCopyProgramSetting = New Device.AdminSetting.Permanent.Parameter.CProtectCopyProgram()

                    ' These paths have no leading slash, so they are evaluated relative to
                    ' programNode and read that program's own KeyNo and Lock. This differs from
                    ' the positional, document-wide lookups in SetEnableFunctionInfo and
                    ' SetStorageInf. Both values must be present with text, or Value throws and
                    ' the method returns False.
                    ProtectCopyProgramSetting.KeyNo = programNode.SelectSingleNode("KeyNo/text()", xmlNsMgr).Value

                    ProtectCopyProgramSetting.Lock = programNode.SelectSingleNode("Lock/text()", xmlNsMgr).Value

                    OperationLevel.ProtectCopyProgramList.Add(ProtectCopyProgramSetting)

                Next

                Return True

            Catch ex As Exception
                xmlnode = Nothing
                Return False
            End Try
        End Function

        '<summary>装置内ストレージ、RAM情報設定処理</summary>
        '<remarks>装置内ストレージ、RAM情報設定処理</remarks>
        '<param name="xmlMessage">[IN]技術情報のXML</param>
        '<param name="MessageNamespace">[IN]名前空間</param>
        '<param name="StorageInf">[OUT]設定情報格納クラス</param>
        '<returns>True:成功 False:失敗</returns>
        Public Shared Function SetStorageInf(ByVal xmlMessage As String, _
                                             ByVal MessageNamespace As String, _
                                             ByRef StorageInf As Device.AdminInfo.CStorageInf) As Boolean
            'XMLオブジェクト
            Dim xmlDoc As XmlDocument = New XmlDocument
            Dim xmlNsMgr As XmlNamespaceManager
            Dim xmlnode As XmlNode
            Dim xmlnodelist As XmlNodeList
            Dim hardDiskStatus As Device.AdminInfo.Storage.CHardDisk
            Dim ramStatus As Device.AdminInfo.Storage.CRam

            xmlDoc.LoadXml(xmlMessage)

            xmlNsMgr = New XmlNamespaceManager(xmlDoc.NameTable)
            xmlNsMgr.AddNamespace("m", MessageNamespace)

            Try

                'DPWSのルートノード取得
                xmlnode = xmlDoc.SelectSingleNode("//Storage")

                'ノードが取得できない場合は処理を行わない
                If xmlnode Is Nothing Then
                    Return False
                End If

                ' loopCount is the position of the current HardDisk among those matched. It is
                ' reset to 0 before the Ram loop.
                Dim loopCount As Integer = 0

                StorageInf.HardDiskList = Nothing
                ' The hard disk list is replaced before reading, so a failure mid-loop leaves a
                ' partly filled new list rather than the old one.
                StorageInf.HardDiskList = New Device.AdminInfo.Storage.CHardDiskList()

                xmlnodelist = xmlDoc.SelectNodes("//Storage/HardDiskList/HardDisk")

                For Each hardDiskNode As XmlNode In xmlnodelist

                    hardDiskStatus = New Device.AdminInfo.Storage.CHardDisk

                    ' The //HardDisk path searches the whole document, not just hardDiskNode, and
                    ' Item(loopCount) selects by position. With two disks, iteration 0 reads the
                    ' first Name text and iteration 1 the second. Because any HardDisk in the
                    ' document matches, values line up only when every HardDisk lies under
                    ' Storage/HardDiskList and has Name, Size and Used text. Otherwise Item can
                    ' return Nothing, Value throws, and the method returns False.
                    hardDiskStatus.Name = hardDiskNode.SelectNodes("//HardDisk/Name/text()", xmlNsMgr).Item(loopCount).Value

                    hardDiskStatus.Size = hardDiskNode.SelectNodes("//HardDisk/Size/text()", xmlNsMgr).Item(loopCount).Value

                    hardDiskStatus.Used = hardDiskNode.SelectNodes("//HardDisk/Used/text()", xmlNsMgr).Item(loopCount).Value

                    StorageInf.HardDiskList.Add(hardDiskStatus)

                    loopCount = loopCount + 1

                Next


                loopCount = 0

                ' RamList is held on StorageInf.Storage, which must already reference an object,
                ' while HardDiskList is set directly on StorageInf.
                StorageInf.Storage.RamList = Nothing
                StorageInf.Storage.RamList = New Device.AdminInfo.Storage.CRamList()

                xmlnodelist = xmlDoc.SelectNodes("//Storage/RamList/Ram")

                For Each ramNode As XmlNode In xmlnodelist

                    ramStatus = New Device.AdminInfo.Storage.CRam()

                    ' The // after Ram matches Size, StorageType and Used at any depth below a
                    ' Ram. The n-th Ram is paired with the n-th match, so one Ram holding an extra
                    ' nested Size would shift every later entry.
                    ramStatus.Size = ramNode.SelectNodes("//RamList/Ram//Size/text()", xmlNsMgr).Item(loopCount).Value
                    ramStatus.StorageType = ramNode.SelectNodes("//RamList/Ram//StorageType/text()", xmlNsMgr).Item(loopCount).Value
                    ramStatus.Used = ramNode.SelectNodes("//RamList/Ram//Used/text()", xmlNsMgr).Item(loopCount).Value

                    StorageInf.Storage.RamList.Add(ramStatus)

                    loopCount = loopCount + 1

                Next

                ' An empty HardDiskList or RamList is allowed, and the corresponding new list then
                ' stays empty.
                Return True

            Catch ex As Exception
                xmlnode = Nothing
                Return False
            End Try

        End Function

        '<summary>デバイスステータス情報設定処理</summary>
        '<remarks>デバイスステータス情報設定処理</remarks>
        '<param name="xmlMessage">[IN]技術情報のXML</param>
        '<param name="MessageNamespace">[IN]名前空間</param>
        '<param name="StatusInfo">[OUT]設定情報格納クラス</param>
        '<returns>True:成功 False:失敗</returns>
        Public Shared Function SetDeviceStatus(ByVal xmlMessage As String, _
                                               ByVal MessageNamespace As String, _
                                                ByRef StatusInfo As Device.AdminInfo.CDeviceStatusInfo) As Boolean
            'XMLオブジェクト
            Dim xmlDoc As XmlDocument = New XmlDocument
            Dim xmlNsMgr As XmlNamespaceManager

            ' There is no Try and no check for a root element in this method. Malformed XML or any
            ' missing required value throws to the caller, and otherwise the method returns True.
            xmlDoc.LoadXml(xmlMessage)

            xmlNsMgr = New XmlNamespaceManager(xmlDoc.NameTable)
            xmlNsMgr.AddNamespace("m", MessageNamespace)

            Dim xmlnode As XmlNode = xmlDoc.SelectSingleNode("//PrinterStatus")

            ' State is read from the Status element. The Printer, Scanner, System and Power values
            ' below are required, and each comes from the first matching element anywhere in the
            ' document. An absent or empty element makes Value throw.
            StatusInfo.PrinterStatus.State = xmlDoc.SelectSingleNode("//PrinterStatus/Status/text()", xmlNsMgr).Value

            StatusInfo.PrinterStatus.Detail = xmlDoc.SelectSingleNode("//PrinterStatus/Detail/text()", xmlNsMgr).Value

            xmlnode = xmlDoc.SelectSingleNode("//ScannerStatus")

            StatusInfo.ScannerStatus.State = xmlDoc.SelectSingleNode("//ScannerStatus/Status/text()", xmlNsMgr).Value

            StatusInfo.ScannerStatus.Detail = xmlDoc.SelectSingleNode("//ScannerStatus/Detail/text()", xmlNsMgr).Value

            xmlnode = xmlDoc.SelectSingleNode("//SystemStatus")

            ' SystemStatus supplies six values, all required in the same way as the printer and
            ' scanner values.
            StatusInfo.SystemStatus.AdminMode = xmlDoc.SelectSingleNode("//SystemStatus/AdminMode/text()", xmlNsMgr).Value

            StatusInfo.SystemStatus.DeviceLock = xmlDoc.SelectSingleNode("//SystemStatus/DeviceLock/text()", xmlNsMgr).Value

            StatusInfo.SystemStatus.Interrupt = xmlDoc.SelectSingleNode("//SystemStatus/Interrupt/text()", xmlNsMgr).Value

            StatusInfo.SystemStatus.ProgramUpdate = xmlDoc.SelectSingleNode("//SystemStatus/ProgramUpdate/text()", xmlNsMgr).Value

            StatusInfo.SystemStatus.ServiceMode = xmlDoc.SelectSingleNode("//SystemStatus/ServiceMode/text()", xmlNsMgr).Value

            StatusInfo.SystemStatus.TwainLock = xmlDoc.SelectSingleNode("//SystemStatus/TwainLock/text()", xmlNsMgr).Value

            xmlnode = xmlDoc.SelectSingleNode("//PowerStatus")

            ' The PowerStatus values likewise must exist. StatusInfo and each of its sub-objects
            ' must already reference objects before these assignments.
            StatusInfo.PowerStatus.SubPower = xmlDoc.SelectSingleNode("//PowerStatus/SubPower/text()", xmlNsMgr).Value

            StatusInfo.PowerStatus.Sleep = xmlDoc.SelectSingleNode("//PowerStatus/Sleep/text()", xmlNsMgr).Value

            StatusInfo.PowerStatus.LowPower = xmlDoc.SelectSingleNode("//PowerStatus/LowPower/text()", xmlNsMgr).Value

            ' TemporaryRescue entries are optional, and each is read only when its element exists.
            ' The test looks at the element, not its text, so an element that is present but empty
            ' has no text node, and reading Value throws to the caller.
            xmlnode = xmlDoc.SelectSingleNode("//TemporaryRescue/Tray1")
            If xmlnode IsNot Nothing Then
                StatusInfo.TemporaryRescue.Tray1 = xmlDoc.SelectSingleNode("//TemporaryRescue/Tray1/text()", xmlNsMgr).Value
            End If

            xmlnode = xmlDoc.SelectSingleNode("//TemporaryRescue/Tray2")
            If xmlnode IsNot Nothing Then
                StatusInfo.TemporaryRescue.Tray2 = xmlDoc.SelectSingleNode("//TemporaryRescue/Tray2/text()", xmlNsMgr).Value
            End If

            xmlnode = xmlDoc.SelectSingleNode("//TemporaryRescue/Tray3")
            If xmlnode IsNot Nothing Then
                StatusInfo.TemporaryRescue.Tray3 = xmlDoc.SelectSingleNode("//TemporaryRescue/Tray3/text()", xmlNsMgr).Value
            End If

            xmlnode = xmlDoc.SelectSingleNode("//TemporaryRescue/Tray4")
            If xmlnode IsNot Nothing Then
                StatusInfo.TemporaryRescue.Tray4 = xmlDoc.SelectSingleNode("//TemporaryRescue/Tray4/text()", xmlNsMgr).Value
            End If

            xmlnode = xmlDoc.SelectSingleNode("//TemporaryRescue/Lct")
            If xmlnode IsNot Nothing Then
                StatusInfo.TemporaryRescue.Lct = xmlDoc.SelectSingleNode("//TemporaryRescue/Lct/text()", xmlNsMgr).Value
            End If

            xmlnode = xmlDoc.SelectSingleNode("//TemporaryRescue/IrEdh")
            If xmlnode IsNot Nothing Then
                StatusInfo.TemporaryRescue.IrEdh = xmlDoc.SelectSingleNode("//TemporaryRescue/IrEdh/text()", xmlNsMgr).Value
            End If

            xmlnode = xmlDoc.SelectSingleNode("//TemporaryRescue/ManualTray")
            If xmlnode IsNot Nothing Then
                StatusInfo.TemporaryRescue.ManualTray = xmlDoc.SelectSingleNode("//TemporaryRescue/ManualTray/text()", xmlNsMgr).Value
            End If

            ' The remaining TemporaryRescue entries follow the same rule, each filling the
            ' property that has the same name as its element.
            xmlnode = xmlDoc.SelectSingleNode("//TemporaryRescue/YMCUnit")
            If xmlnode IsNot Nothing Then
                StatusInfo.TemporaryRescue.YMCUnit = xmlDoc.SelectSingleNode("//TemporaryRescue/YMCUnit/text()", xmlNsMgr).Value
            End If

            xmlnode = xmlDoc.SelectSingleNode("//TemporaryRescue/Adf")
            If xmlnode IsNot Nothing Then
                StatusInfo.TemporaryRescue.Adf = xmlDoc.SelectSingleNode("//TemporaryRescue/Adf/text()", xmlNsMgr).Value
            End If

            xmlnode = xmlDoc.SelectSingleNode("//TemporaryRescue/Hdd")
            If xmlnode IsNot Nothing Then
                StatusInfo.TemporaryRescue.Hdd = xmlDoc.SelectSingleNode("//TemporaryRescue/Hdd/text()", xmlNsMgr).Value
            End If

            xmlnode = xmlDoc.SelectSingleNode("//TemporaryRescue/PaperInputTray")
            If xmlnode IsNot Nothing Then
                StatusInfo.TemporaryRescue.PaperInputTray = xmlDoc.SelectSingleNode("//TemporaryRescue/PaperInputTray/text()", xmlNsMgr).Value
            End If

            xmlnode = xmlDoc.SelectSingleNode("//TemporaryRescue/Punch")
            If xmlnode IsNot Nothing Then
                StatusInfo.TemporaryRescue.Punch = xmlDoc.SelectSingleNode("//TemporaryRescue/Punch/text()", xmlNsMgr).Value
            End If

            xmlnode = xmlDoc.SelectSingleNode("//TemporaryRescue/PZFolder")
            If xmlnode IsNot Nothing Then
                StatusInfo.TemporaryRescue.PZFolder = xmlDoc.SelectSingleNode("//TemporaryRescue/PZFolder/text()", xmlNsMgr).Value
            End If

            xmlnode = xmlDoc.SelectSingleNode("//TemporaryRescue/Folder")
            If xmlnode IsNot Nothing Then
                StatusInfo.TemporaryRescue.Folder = xmlDoc.SelectSingleNode("//TemporaryRescue/Folder/text()", xmlNsMgr).Value
            End If

            xmlnode = xmlDoc.SelectSingleNode("//TemporaryRescue/Fax")
            If xmlnode IsNot Nothing Then
                StatusInfo.TemporaryRescue.Fax = xmlDoc.SelectSingleNode("//TemporaryRescue/Fax/text()", xmlNsMgr).Value
            End If

            xmlnode = xmlDoc.SelectSingleNode("//TemporaryRescue/Network")
            If xmlnode IsNot Nothing Then
                StatusInfo.TemporaryRescue.Network = xmlDoc.SelectSingleNode("//TemporaryRescue/Network/text()", xmlNsMgr).Value
            End If

            xmlnode = xmlDoc.SelectSingleNode("//TemporaryRescue/Parallel")
            If xmlnode IsNot Nothing Then
                StatusInfo.TemporaryRescue.Parallel = xmlDoc.SelectSingleNode("//TemporaryRescue/Parallel/text()", xmlNsMgr).Value
            End If

            xmlnode = xmlDoc.SelectSingleNode("//TemporaryRescue/Usb")
            If xmlnode IsNot Nothing Then
                StatusInfo.TemporaryRescue.Usb = xmlDoc.SelectSingleNode("//TemporaryRescue/Usb/text()", xmlNsMgr).Value
            End If

            ' Reaching this point means every required status value was found. Absent
            ' TemporaryRescue entries keep their previous values.
            Return True
        End Function

    End Class
End Namespace
