' Reads device reply XML strings and copies selected values into the SDK's device data objects:
' track counters, audit log text, market area, product and clock details, firmware versions, scan
' color space, WebDAV settings and several network service settings. Each method builds its own
' XmlDocument from the string it is given, so the methods share no state and can be called in any
' order. Values are found with XPath, mostly '//' paths that take the first match anywhere in the
' message. They are either copied as text into existing fields or built into whole objects by
' XmlSerializer from an element's own markup. The Boolean methods with a Try block turn a missing
' or empty required element into False, GetLosStatus turns it into an empty string, and the
' network service methods let the exception reach the caller.
Imports System.Xml
Imports System.IO
Imports System.Runtime.InteropServices
Imports WELTAREL_Core5 = DRADEVIO.bt.psa.v4.DataObjectV32
Imports WELTAREL_Core4 = DRADEVIO.bt.psa.v4.DataObjectV31
Imports SDK_Core = DRADEVIO.Psp.Sdk.v3.DataObjectV2
Imports SDK_Common = DRADEVIO.Psp.Sdk.v3.DataObjectInterface.Common
Imports SDK_Device = DRADEVIO.Psp.Sdk.v3.DataObjectInterface.Device
Imports SDK_Job = DRADEVIO.Psp.Sdk.v3.DataObjectInterface.Job
Imports SDK_JobTemplate = DRADEVIO.Psp.Sdk.v3.DataObjectInterface.JobTemplate
Imports SDK_Bnrf = DRADEVIO.Psp.Sdk.v3.DataObjectInterface.Bnrf

#If SDKLIBV401 Then
Imports WELTAREL_Core = DRADEVIO.bt.psa.v4.DataObjectV401
Imports WELTAREL_Conv = DRADEVIO.bt.psa.v4.DataConvertV401
Imports MFP = DRADEVIO.bt.psa.v4.DataObjectV401
#Else
Imports WELTAREL_Core = DRADEVIO.bt.psa.v4.DataObjectV40
Imports WELTAREL_Conv = DRADEVIO.bt.psa.v4.DataConvertV40
Imports MFP = DRADEVIO.bt.psa.v4.DataObjectV40
#End If
Namespace Utility

    Partial Public Class CMessageUtility

        ''' <summary>
        ''' Matches each TrackCounter element in the message to the trackLst entry whose
        ''' TrackSetting.TrackID is equal, then rebuilds that entry's total, copy, print and
        ''' scan/fax counter lists from the Counter children. It returns False when there is no
        ''' TrackCounterList or when any read fails. Otherwise it returns True, even when no TrackID
        ''' matched. A TrackCounter whose ID is not in trackLst is skipped, and trackLst never gains
        ''' or loses entries here.
        ''' </summary>
        Public Shared Function SetTrackCounter(ByVal xmlMessage As String _
                                               , ByVal MessageNamespace As String _
                                               , ByRef trackLst As WELTAREL_Core.Device.UserAuth.CTrackInfoCollection) As Boolean

            '# XmlDocument
            Dim xdoc As New XmlDocument
            xdoc.XmlResolver = Nothing
            ' LoadXml is outside the Try, so malformed XML raises XmlException to the caller
            ' instead of giving False; the same holds in every method below.
            xdoc.LoadXml(xmlMessage)

            '# XmlNamespaceManager
            Dim xnsManager As New XmlNamespaceManager(xdoc.NameTable)
            xnsManager.AddNamespace("m", MessageNamespace)

            '# XmlNodeList
            Dim xnlColumnList1 As XmlNodeList
            Dim xnlColumnList2 As XmlNodeList

            '# XmlNode
            Dim xnd As XmlNode
            Dim xndSub01 As XmlNode
            Dim xndSub02 As XmlNode
            Dim xndSub03 As XmlNode
            Dim xndSub04 As XmlNode
            Dim xndSub05 As XmlNode
            Dim xndSub06 As XmlNode

            '# XmlElement
            Dim xnl As XmlElement
            Dim xnlSub01 As XmlElement
            Dim xnlSub02 As XmlElement
            Dim xnlSub03 As XmlElement
            Dim xnlSub04 As XmlElement
            Dim xnlSub05 As XmlElement
            Dim xnlSub06 As XmlElement

            Try

                ' Any TrackCounterList anywhere in the message passes this check; an empty one
                ' leads to True with nothing changed.
                xnd = xdoc.SelectSingleNode("//TrackCounterList")
                If xnd Is Nothing Then
                    Return False
                End If

                Dim i As Integer = 0
                Dim iRow As Integer = 0
                Dim iCol As Integer = 0
                Dim strTrackID As String = ""
                Dim counter As WELTAREL_Core.Device.UserAuth.Parameter.CTypeCounter
                Dim flagTrackID As Boolean = False
                ' The absolute path collects TrackCounter elements from every TrackCounterList in
                ' the message, in document order. A TrackID listed twice is therefore processed
                ' twice, and for each list element both carry, the later element's counters are
                ' the ones kept.
                xnlColumnList1 = xdoc.SelectNodes("//TrackCounterList/TrackCounter")
                For Each xnl_Elem In xnlColumnList1
                    xndSub01 = xnl_Elem
                    ' The path is relative, so xndSub01 reads only its own TrackID. A TrackCounter
                    ' without TrackID text gives "" and is skipped.
                    strTrackID = If(xndSub01.SelectSingleNode("TrackID/text()", xnsManager) Is Nothing, "", xndSub01.SelectSingleNode("TrackID/text()", xnsManager).Value)
                    flagTrackID = False
                    ' Linear search. On a match, Exit For leaves iRow at the matching index: with
                    ' IDs "A","B","C" and strTrackID "B" it stops at iRow = 1. Without a match the
                    ' loop ends with iRow = DataCount, which is why flagTrackID rather than iRow
                    ' decides the branch below. With duplicate IDs in trackLst only the first
                    ' entry is updated, and an empty trackLst skips the loop entirely.
                    For iRow = 0 To trackLst.DataCount() - 1
                        If trackLst(iRow).TrackSetting.TrackID = strTrackID Then
                            flagTrackID = True
                            Exit For
                        End If
                    Next

                    If flagTrackID Then
                        ' Each of the four lists below is replaced only when its element is a
                        ' direct child of this TrackCounter; a list whose element is absent keeps
                        ' the counters it already held.
                        Dim trackCounter As MFP.Device.UserAuth.Parameter.CTrackCounter = trackLst(iRow).TrackCounter
                        xnd = xndSub01.SelectSingleNode("TotalCounterList")
                        If Not xnd Is Nothing Then
                            ' The old collection is dropped and a new one started, so counters
                            ' never pile up across calls; an empty TotalCounterList element gives
                            ' an empty collection.
                            trackCounter.TotalCounterList = Nothing
                            trackCounter.TotalCounterList = New WELTAREL_Core.Device.UserAuth.Parameter.CTypeCounterCollection

                            ' Counters are added in document order. For example, Counter (Type
                            ' "A", Count "10") followed by Counter (Type "B", Count "5") gives a
                            ' two-item collection with A first.
                            xnlColumnList2 = xndSub01.SelectNodes("TotalCounterList/Counter")
                            iCol = 0
                            For Each xnl_Elem2 In xnlColumnList2
                                xndSub02 = xnl_Elem2
                                counter = New WELTAREL_Core.Device.UserAuth.Parameter.CTypeCounter
                                ' Type and Count are read from this Counter. A Counter without either text
                                ' ends the call in the Catch.
                                counter.CounterType = xndSub02.SelectSingleNode("Type/text()", xnsManager).Value
                                counter.Count = xndSub02.SelectSingleNode("Count/text()", xnsManager).Value

                                ' If a later Counter fails, the call ends with this collection
                                ' holding only the counters added so far, while TrackCounters
                                ' handled earlier stay updated.
                                trackCounter.TotalCounterList.Add(counter)
                                iCol = iCol + 1
                            Next
                        End If

                        xnd = xndSub01.SelectSingleNode("CopyCounterList")
                        If Not xnd Is Nothing Then
                            ' Same rebuild as for the totals: a present CopyCounterList, even an
                            ' empty one, replaces the previous copy counters entirely.
                            trackCounter.CopyCounterList = Nothing
                            trackCounter.CopyCounterList = New WELTAREL_Core.Device.UserAuth.Parameter.CTypeCounterCollection

                            xnlColumnList2 = xndSub01.SelectNodes("CopyCounterList/Counter")
                            iCol = 0
                            For Each xnl_Elem2 In xnlColumnList2
                                xndSub03 = xnl_Elem2
                                counter = New WELTAREL_Core.Device.UserAuth.Parameter.CTypeCounter
                                counter.CounterType = xndSub03.SelectSingleNode("Type/text()", xnsManager).Value
                                counter.Count = xndSub03.SelectSingleNode("Count/text()", xnsManager).Value

                                trackCounter.CopyCounterList.Add(counter)
                                iCol = iCol + 1
                            Next

                        End If

                        xnd = xndSub01.SelectSingleNode("PrintCounterList")
                        If Not xnd Is Nothing Then
                            ' Same rebuild for the print counters, driven only by PrintCounterList
                            ' elements directly under this TrackCounter.
                            trackCounter.PrintCounterList = Nothing
                            trackCounter.PrintCounterList = New WELTAREL_Core.Device.UserAuth.Parameter.CTypeCounterCollection

                            xnlColumnList2 = xndSub01.SelectNodes("PrintCounterList/Counter")
                            iCol = 0
                            For Each xnl_Elem2 In xnlColumnList2
                                xndSub04 = xnl_Elem2
                                counter = New WELTAREL_Core.Device.UserAuth.Parameter.CTypeCounter
                                counter.CounterType = xndSub04.SelectSingleNode("Type/text()", xnsManager).Value
                                counter.Count = xndSub04.SelectSingleNode("Count/text()", xnsManager).Value

                                trackCounter.PrintCounterList.Add(counter)
                                iCol = iCol + 1
                            Next

                        End If

                        xnd = xndSub01.SelectSingleNode("ScanFaxCounterList")
                        If Not xnd Is Nothing Then
                            ' Same rebuild for the scan/fax counters; this is the last list
                            ' handled for a matched TrackCounter.
                            trackCounter.ScanFaxCounterList = Nothing
                            trackCounter.ScanFaxCounterList = New WELTAREL_Core.Device.UserAuth.Parameter.CTypeCounterCollection

                            xnlColumnList2 = xndSub01.SelectNodes("ScanFaxCounterList/Counter")
                            iCol = 0
                            For Each xnl_Elem2 In xnlColumnList2
                                xndSub05 = xnl_Elem2
                                counter = New WELTAREL_Core.Device.UserAuth.Parameter.CTypeCounter
                                counter.CounterType = xndSub05.SelectSingleNode("Type/text()", xnsManager).Value
                                counter.Count = xndSub05.SelectSingleNode("Count/text()", xnsManager).Value

                                trackCounter.ScanFaxCounterList.Add(counter)
                                iCol = iCol + 1
                            Next

                        End If

                        ' Only the local variable is cleared; this line does not change the entry
                        ' in trackLst.
                        trackCounter = Nothing
                    End If
                    i = i + 1
                Next

                Return True

            Catch ex As Exception
                ' Any exception, such as a Counter without Type or Count text, ends up here. With
                ' no Return after the Try, the function ends with the Boolean default, False.
                xnd = Nothing
            End Try

        End Function

        ''' <summary>
        ''' Returns the text of the first AuditLog element anywhere in the message. A missing
        ''' AuditLog and an empty one both leave xnd Nothing, so reading Value throws, and the Catch
        ''' turns that into an empty string. Callers therefore get "" in both cases.
        ''' </summary>
        Public Shared Function GetLosStatus(ByVal xmlMessage As String, ByVal MessageNamespace As String) As String

            '# XmlDocument
            Dim xdoc As New XmlDocument
            xdoc.XmlResolver = Nothing
            xdoc.LoadXml(xmlMessage)

            '# XmlNamespaceManager
            Dim xnsManager As New XmlNamespaceManager(xdoc.NameTable)
            xnsManager.AddNamespace("m", MessageNamespace)

            '# XmlNode
            Dim xnd As XmlNode
            Dim losStatus As String

            Try

                xnd = xdoc.SelectSingleNode("//AuditLog/text()")
                losStatus = xnd.Value

                Return losStatus

            Catch ex As Exception
                xnd = Nothing
                losStatus = ""
                Return losStatus
            End Try

        End Function

        ''' <summary>
        ''' Copies MarketArea and the optional FaxMarketArea, Type8K, Type16K and Fls into
        ''' DeviceGeneralInfo. MarketArea is required: without that element the result is False and
        ''' nothing is written.
        ''' </summary>
        Public Shared Function SetMarketArea(ByVal xmlMessage As String _
                                           , ByVal MessageNamespace As String _
                                           , ByRef DeviceGeneralInfo As WELTAREL_Core.Device.AdminSetting.DetailInfo.CDeviceGeneralInfo) As Boolean

            '# XmlDocument
            Dim xdoc As New XmlDocument
            xdoc.XmlResolver = Nothing
            xdoc.LoadXml(xmlMessage)

            '# XmlNamespaceManager
            Dim xnsManager As New XmlNamespaceManager(xdoc.NameTable)
            xnsManager.AddNamespace("m", MessageNamespace)

            '# XmlNode
            Dim xnd As XmlNode

            Try
                xnd = xdoc.SelectSingleNode("//MarketArea")
                If xnd Is Nothing Then
                    Return False
                End If

                ' MarketArea
                DeviceGeneralInfo.MarketArea = xdoc.SelectSingleNode("//MarketArea/text()").Value

                ' FaxMarketArea
                xnd = xdoc.SelectSingleNode("//FaxMarketArea")
                ' A message without FaxMarketArea gets "JP" written, replacing any earlier value.
                ' A FaxMarketArea element with no text throws, and the function then ends with
                ' False after MarketArea has already been set.
                If xnd Is Nothing Then
                    DeviceGeneralInfo.FaxMarketArea = "JP"
                Else
                    DeviceGeneralInfo.FaxMarketArea = xdoc.SelectSingleNode("//FaxMarketArea/text()").Value
                End If

                ' Type
                '
                ' Type8K, Type16K, Fls
                '
                ' それぞれが存在しない場合は正常とする
                xnd = xdoc.SelectSingleNode("//Type8K")
                ' The empty Then branch keeps the existing Type8K when the element is absent;
                ' Type16K and Fls below follow the same rule, and each of them throws if present
                ' with no text.
                If xnd Is Nothing Then
                Else
                    DeviceGeneralInfo.Type8K = xdoc.SelectSingleNode("//Type8K/text()").Value
                End If

                xnd = xdoc.SelectSingleNode("//Type16K")
                If xnd Is Nothing Then
                Else
                    DeviceGeneralInfo.Type16K = xdoc.SelectSingleNode("//Type16K/text()").Value
                End If

                xnd = xdoc.SelectSingleNode("//Fls")
                If xnd Is Nothing Then
                Else
                    DeviceGeneralInfo.Fls = xdoc.SelectSingleNode("//Fls/text()").Value
                End If

                Return True

            Catch ex As Exception
                ' Reached when, for example, MarketArea is present but empty. The function then
                ' returns the default False, and fields set before the failure are kept.
                xnd = Nothing
            End Try

        End Function

        ''' <summary>
        ''' Copies five required identity fields in a fixed order (ProductName, ProductID, Oem,
        ''' ExternalIfMode, SerialNumber), then the optional contacts and clock. The first missing
        ''' required element returns False and leaves the earlier ones written. For example, with
        ''' ProductName and ProductID present and Oem absent, both are set and the result is False.
        ''' </summary>
        Public Shared Function SetProductName(ByVal xmlMessage As String _
                                            , ByVal MessageNamespace As String _
                                            , ByRef DeviceGeneralInfo As WELTAREL_Core.Device.AdminSetting.DetailInfo.CDeviceGeneralInfo) As Boolean

            '# XmlDocument
            Dim xdoc As New XmlDocument
            xdoc.XmlResolver = Nothing
            xdoc.LoadXml(xmlMessage)

            '# XmlNamespaceManager
            Dim xnsManager As New XmlNamespaceManager(xdoc.NameTable)
            xnsManager.AddNamespace("m", MessageNamespace)

            '# XmlNode
            Dim xnd As XmlNode

            '# Deserializeオブジェクト用
            Dim Obj As Object
            Dim xs As System.Xml.Serialization.XmlSerializer

            Try
                xnd = xdoc.SelectSingleNode("//ProductName")
                If xnd Is Nothing Then
                    Return False
                End If

                ' ProductName
                DeviceGeneralInfo.ProductName = xdoc.SelectSingleNode("//ProductName/text()").Value

                ' ProductID
                xnd = xdoc.SelectSingleNode("//ProductID")
                If xnd Is Nothing Then
                    Return False
                End If
                DeviceGeneralInfo.ProductID = xdoc.SelectSingleNode("//ProductID/text()").Value

                ' OEM
                xnd = xdoc.SelectSingleNode("//Oem")
                If xnd Is Nothing Then
                    Return False
                End If
                DeviceGeneralInfo.Oem = xdoc.SelectSingleNode("//Oem/text()").Value

                ' ExternalIfMode
                xnd = xdoc.SelectSingleNode("//ExternalIfMode")
                If xnd Is Nothing Then
                    Return False
                End If
                DeviceGeneralInfo.ExternalIfMode = xdoc.SelectSingleNode("//ExternalIfMode/text()").Value

                ' SerialNumber
                xnd = xdoc.SelectSingleNode("//SerialNumber")
                If xnd Is Nothing Then
                    Return False
                End If
                DeviceGeneralInfo.SerialNumber = xdoc.SelectSingleNode("//SerialNumber/text()").Value

                '
                ' GeneralContact ,UserContact
                '
                Try

                    ' GeneralContact
                    xnd = xdoc.SelectSingleNode("//GeneralContact")
                    ' GeneralContact is optional. When present, its whole element, tag included,
                    ' is deserialized into a new CGeneralContact that replaces the old object, so
                    ' members absent from the XML take the type's defaults instead of keeping old
                    ' values.
                    If Not xnd Is Nothing Then
                        xs = New System.Xml.Serialization.XmlSerializer(GetType(WELTAREL_Core.Device.AdminSetting.DetailInfo.CGeneralContact))
                        Obj = xs.Deserialize(New System.IO.StringReader(xnd.OuterXml))
                        DeviceGeneralInfo.GeneralContact = CType(Obj, WELTAREL_Core.Device.AdminSetting.DetailInfo.CGeneralContact)
                    End If

                    ' UserContact
                    xnd = xdoc.SelectSingleNode("//UserContact")
                    ' UserContact follows the same pattern and is stored in the UserContanct
                    ' property.
                    If Not xnd Is Nothing Then
                        xs = New System.Xml.Serialization.XmlSerializer(GetType(WELTAREL_Core.Device.AdminSetting.DetailInfo.CUserContanct))
                        Obj = xs.Deserialize(New System.IO.StringReader(xnd.OuterXml))
                        DeviceGeneralInfo.UserContanct = CType(Obj, WELTAREL_Core.Device.AdminSetting.DetailInfo.CUserContanct)
                    End If

                    ' Time
                    xnd = xdoc.SelectSingleNode("//Time")
                    ' When Time exists, its six date and time parts are all required; any one
                    ' missing throws, and the inner Catch returns False. Each path starts with
                    ' //Time, so the parts come from the first matching Time element in the
                    ' message.
                    If Not xnd Is Nothing Then
                        DeviceGeneralInfo.Time.Hour = xdoc.SelectSingleNode("//Time/Hour/text()").Value
                        DeviceGeneralInfo.Time.Minute = xdoc.SelectSingleNode("//Time/Minute/text()").Value
                        DeviceGeneralInfo.Time.Second = xdoc.SelectSingleNode("//Time/Second/text()").Value
                        DeviceGeneralInfo.Time.Year = xdoc.SelectSingleNode("//Time/Year/text()").Value
                        DeviceGeneralInfo.Time.Month = xdoc.SelectSingleNode("//Time/Month/text()").Value
                        DeviceGeneralInfo.Time.Day = xdoc.SelectSingleNode("//Time/Day/text()").Value

                        ' The three TimeZone2 parts are optional one by one; a missing part leaves
                        ' its current value in place.
                        xnd = xdoc.SelectSingleNode("//Time/TimeZone2/GmtDirection/text()")
                        If Not xnd Is Nothing Then
                            DeviceGeneralInfo.Time.TimeZone2.GmtDirection = xnd.Value
                        End If
                        xnd = xdoc.SelectSingleNode("//Time/TimeZone2/Hour/text()")
                        If Not xnd Is Nothing Then
                            DeviceGeneralInfo.Time.TimeZone2.Hour = xnd.Value
                        End If
                        xnd = xdoc.SelectSingleNode("//Time/TimeZone2/Minute/text()")
                        If Not xnd Is Nothing Then
                            DeviceGeneralInfo.Time.TimeZone2.Minute = xnd.Value
                        End If
                    End If

                    Return True

                Catch ex As Exception
                    ' Failures among the optional parts return False here, but the identity fields
                    ' and any optional parts already copied stay set.
                    Return False
                Finally
                    xs = Nothing
                    Obj = Nothing
                    xnd = Nothing
                End Try

            Catch ex As Exception
                ' Reached when a required element exists but has no text: its text() lookup gives
                ' Nothing, and the Value read throws.
                xnd = Nothing
                Return False
            End Try

        End Function

        '*************************************************************************
        '   機能：FW更新のバージョン情報取得関数
        '*************************************************************************
        Public Shared Function SetFwVersion(ByVal xmlMessage As String _
                                          , ByVal MessageNamespace As String _
                                          , ByRef DeviceGeneralInfo As WELTAREL_Core.Device.AdminSetting.DetailInfo.CDeviceGeneralInfo) As Boolean

            '# XmlDocument
            Dim xdoc As New XmlDocument
            xdoc.XmlResolver = Nothing
            xdoc.LoadXml(xmlMessage)

            '# XmlNamespaceManager
            Dim xnsManager As New XmlNamespaceManager(xdoc.NameTable)
            xnsManager.AddNamespace("m", MessageNamespace)

            '# XmlNode
            Dim xnd As XmlNode
            Dim xndList As XmlNodeList

            '# Deserializeオブジェクト用
            Dim Obj As Object
            Dim version As WELTAREL_Core.Device.AdminSetting.DetailInfo.CVersion
            Dim xs As System.Xml.Serialization.XmlSerializer

            Try

                ' Any Version element anywhere lets the call go on, but only Version children of a
                ' VersionList are collected. A message whose Version elements sit elsewhere
                ' therefore ends with an empty VersionList and True.
                xnd = xdoc.SelectSingleNode("//Version")
                If xnd Is Nothing Then
                    Return False
                End If

                xndList = xdoc.SelectNodes("//VersionList/Version")

                ' The previous list is discarded before parsing, so from here on callers see only
                ' this message's versions. If a Version fails to deserialize, the Catch returns
                ' False with the new list holding only the versions read before it.
                DeviceGeneralInfo.VersionList = Nothing
                DeviceGeneralInfo.VersionList = New WELTAREL_Core.Device.AdminSetting.DetailInfo.CVersionCollection


                For Each xndVersion As XmlNode In xndList
                    version = New WELTAREL_Core.Device.AdminSetting.DetailInfo.CVersion
                    ' Each Version element, tag included, becomes one CVersion through
                    ' XmlSerializer and is added in document order.
                    xs = New System.Xml.Serialization.XmlSerializer(GetType(WELTAREL_Core.Device.AdminSetting.DetailInfo.CVersion))
                    Obj = xs.Deserialize(New System.IO.StringReader(xndVersion.OuterXml))
                    version = CType(Obj, WELTAREL_Core.Device.AdminSetting.DetailInfo.CVersion)
                    DeviceGeneralInfo.VersionList.Add(version)
                Next

                Return True

            Catch ex As Exception
                Return False
            Finally
                xnd = Nothing
                Obj = Nothing
                xs = Nothing
            End Try

        End Function


        '*************************************************************************
        '   機能：Scan Color Space Capabilities 設定値検索関数
        '*************************************************************************
        Public Shared Function SetSensorColorSpace(ByVal xmlMessage As String _
                                                 , ByVal MessageNamespace As String _
                                                 , ByRef DeviceDetailInfo As WELTAREL_Core.Device.AdminSetting.CDeviceDetailInfo) As Boolean

            '# XmlDocument
            Dim xdoc As New XmlDocument
            xdoc.XmlResolver = Nothing
            xdoc.LoadXml(xmlMessage)

            '# XmlNamespaceManager
            Dim xnsManager As New XmlNamespaceManager(xdoc.NameTable)
            xnsManager.AddNamespace("m", MessageNamespace)

            '# XmlNode
            Dim xnd As XmlNode

            Try

                ' Only the first ColorSpace element in the message is used. If it is absent, the
                ' result is False with nothing written; if it is present but empty, the Value read
                ' throws and the Catch returns False.
                xnd = xdoc.SelectSingleNode("//ColorSpace")
                If xnd Is Nothing Then
                    Return False
                End If

                ' ColorSpace
                DeviceDetailInfo.Sensor.ColorSpace = xdoc.SelectSingleNode("//ColorSpace/text()").Value

                Return True

            Catch ex As Exception
                xnd = Nothing
                Return False
            End Try

        End Function

        '*************************************************************************
        '   機能：Webdav設定値検索関数
        '*************************************************************************
        Public Shared Function SetWebDavSettingEnable(ByVal xmlMessage As String _
                                                    , ByVal MessageNamespace As String _
                                                    , ByRef DeviceNetworkSetting As WELTAREL_Core.Device.AdminSetting.CDeviceNetworkSetting) As Boolean

            '# XmlDocument
            Dim xdoc As New XmlDocument
            xdoc.XmlResolver = Nothing
            xdoc.LoadXml(xmlMessage)

            '# XmlNamespaceManager
            Dim xnsManager As New XmlNamespaceManager(xdoc.NameTable)
            xnsManager.AddNamespace("m", MessageNamespace)

            '# XmlNode
            Dim xnd As XmlNode

            Try

                ' Enable, CertificationCharSet, TimeOut and the Proxy fields are read under
                ' WebDavSetting only. Enable must have text or the call returns False.
                xnd = xdoc.SelectSingleNode("//WebDavSetting")
                If xnd Is Nothing Then
                    Return False
                End If

                ' WebDav
                DeviceNetworkSetting.WebDav.Enable = xnd.SelectSingleNode(".//Enable/text()").Value
                ' CertificationCharSet and TimeOut are assigned on every call, even when absent,
                ' with whatever isNullStr gives for the lookup result. The Proxy fields below are
                ' instead written only when their text exists, so they keep their old values
                ' otherwise. With .//, each lookup takes the first matching descendant of
                ' WebDavSetting at any depth, in document order.
                DeviceNetworkSetting.WebDav.CertificationCharSet = isNullStr(xnd.SelectSingleNode(".//CertificationCharSet/text()"))
                DeviceNetworkSetting.WebDav.TimeOut = isNullStr(xnd.SelectSingleNode(".//TimeOut/text()"))
                ' サーバー情報
                If xnd.SelectSingleNode(".//Proxy/Password/text()") IsNot Nothing Then
                    DeviceNetworkSetting.WebDav.Proxy.Password = isNullStr(xnd.SelectSingleNode(".//Proxy/Password/text()"))
                End If
                If xnd.SelectSingleNode(".//Proxy/PasswordEnable/text()") IsNot Nothing Then
                    DeviceNetworkSetting.WebDav.Proxy.PasswordEnable = isNullStr(xnd.SelectSingleNode(".//Proxy/PasswordEnable/text()"))
                End If
                If xnd.SelectSingleNode(".//Proxy/PortNo/text()") IsNot Nothing Then
                    DeviceNetworkSetting.WebDav.Proxy.PortNo = isNullStr(xnd.SelectSingleNode(".//Proxy/PortNo/text()"))
                End If
                If xnd.SelectSingleNode(".//Proxy/ServerAddress/text()") IsNot Nothing Then
                    DeviceNetworkSetting.WebDav.Proxy.ServerAddress = isNullStr(xnd.SelectSingleNode(".//Proxy/ServerAddress/text()"))
                End If
                If xnd.SelectSingleNode(".//Proxy/UserName/text()") IsNot Nothing Then
                    DeviceNetworkSetting.WebDav.Proxy.UserName = isNullStr(xnd.SelectSingleNode(".//Proxy/UserName/text()"))
                End If

                Return True

            Catch ex As Exception
                ' Failures, such as Enable without text, return False; WebDav values written
                ' before the failure stay set.
                xnd = Nothing
                Return False
            End Try

        End Function

        '*************************************************************************
        '   機能：AppleTalkの設定関数
        '*************************************************************************
        Public Shared Function SetDeviceNetworkSetting_Appletalk(ByVal xmlMessage As String _
                                                               , ByVal MessageNamespace As String _
                                                               , ByRef DeviceNetworkSetting As WELTAREL_Core.Device.AdminSetting.CDeviceNetworkSetting) As Boolean

            '# XmlDocument
            Dim xdoc As New XmlDocument
            xdoc.XmlResolver = Nothing
            xdoc.LoadXml(xmlMessage)

            '# XmlNamespaceManager
            Dim xnsManager As New XmlNamespaceManager(xdoc.NameTable)
            xnsManager.AddNamespace("m", MessageNamespace)

            '# XmlNode
            Dim xnd As XmlNode
            Dim Obj As Object

            '# Deserializeオブジェクト用
            Dim xs As System.Xml.Serialization.XmlSerializer

            '
            '  AppleTalk 自動設定
            '

            xnd = xdoc.SelectSingleNode("//AppleTalk")
            ' The first AppleTalk element in the message is deserialized, tag included, into a new
            ' CAppleTalk that replaces DeviceNetworkSetting.AppleTalk whole. Members absent from
            ' the XML take the type's defaults rather than keeping old values. There is no Try: if
            ' AppleTalk is missing, xnd is Nothing and reading OuterXml throws
            ' NullReferenceException to the caller, and markup the serializer cannot map raises
            ' its exception the same way.
            xs = New System.Xml.Serialization.XmlSerializer(GetType(WELTAREL_Core.Device.AdminSetting.Network.CAppleTalk))
            Obj = xs.Deserialize(New System.IO.StringReader(xnd.OuterXml))
            ' False comes back only when Deserialize yields Nothing; otherwise the assignment is
            ' made and True is returned.
            If Not Obj Is Nothing Then
                DeviceNetworkSetting.AppleTalk = CType(Obj, WELTAREL_Core.Device.AdminSetting.Network.CAppleTalk)
            Else
                Return False
            End If

            Return True

        End Function

        '*************************************************************************
        '   機能：Bonjourの設定関数
        '*************************************************************************
        Public Shared Function SetDeviceNetworkSetting_Bonjour(ByVal xmlMessage As String _
                                                             , ByVal MessageNamespace As String _
                                                             , ByRef DeviceNetworkSetting As WELTAREL_Core.Device.AdminSetting.CDeviceNetworkSetting) As Boolean

            '# XmlDocument
            Dim xdoc As New XmlDocument
            xdoc.XmlResolver = Nothing
            xdoc.LoadXml(xmlMessage)

            '# XmlNamespaceManager
            Dim xnsManager As New XmlNamespaceManager(xdoc.NameTable)
            xnsManager.AddNamespace("m", MessageNamespace)

            '# XmlNode
            Dim xnd As XmlNode
            Dim Obj As Object

            '# Deserializeオブジェクト用
            Dim xs As System.Xml.Serialization.XmlSerializer

            '
            '  Bonjour 自動設定
            '
            xnd = xdoc.SelectSingleNode("//Bonjour")
            ' Same flow as for AppleTalk, using the first Bonjour element and CBonjour: the
            ' property is replaced whole on success, and a missing or unmappable element throws to
            ' the caller.
            xs = New System.Xml.Serialization.XmlSerializer(GetType(WELTAREL_Core.Device.AdminSetting.Network.CBonjour))
            Obj = xs.Deserialize(New System.IO.StringReader(xnd.OuterXml))
            If Not Obj Is Nothing Then
                DeviceNetworkSetting.Bonjour = CType(Obj, WELTAREL_Core.Device.AdminSetting.Network.CBonjour)
            Else
                Return False
            End If

            Return True

        End Function

        '*************************************************************************
        '   機能：IP Filteringの設定関数
        '*************************************************************************
        Public Shared Function SetDeviceNetworkSetting_Filtering(ByVal xmlMessage As String _
                                                               , ByVal MessageNamespace As String _
                                                               , ByRef DeviceNetworkSetting As WELTAREL_Core.Device.AdminSetting.CDeviceNetworkSetting) As Boolean

            '# XmlDocument
            Dim xdoc As New XmlDocument
            xdoc.XmlResolver = Nothing
            xdoc.LoadXml(xmlMessage)

            '# XmlNamespaceManager
            Dim xnsManager As New XmlNamespaceManager(xdoc.NameTable)
            xnsManager.AddNamespace("m", MessageNamespace)

            '# XmlNode
            Dim xnd As XmlNode
            Dim Obj As Object

            '# Deserializeオブジェクト用
            Dim xs As System.Xml.Serialization.XmlSerializer

            '
            '  Filtering 自動設定
            '

            xnd = xdoc.SelectSingleNode("//Filtering")
            ' The Filtering element fills the IPFiltering property through CIPFiltering. The
            ' property name differs from the element name, but replacement and exception handling
            ' match the AppleTalk method.
            xs = New System.Xml.Serialization.XmlSerializer(GetType(WELTAREL_Core.Device.AdminSetting.Network.CIPFiltering))
            Obj = xs.Deserialize(New System.IO.StringReader(xnd.OuterXml))
            If Not Obj Is Nothing Then
                DeviceNetworkSetting.IPFiltering = CType(Obj, WELTAREL_Core.Device.AdminSetting.Network.CIPFiltering)
            Else
                Return False
            End If

            Return True

        End Function

        '*************************************************************************
        '   機能：FtpClientの設定関数
        '*************************************************************************
        Public Shared Function SetDeviceNetworkSetting_FtpClient(ByVal xmlMessage As String _
                                                               , ByVal MessageNamespace As String _
                                                               , ByRef DeviceNetworkSetting As WELTAREL_Core.Device.AdminSetting.CDeviceNetworkSetting) As Boolean

            '# XmlDocument
            Dim xdoc As New XmlDocument
            xdoc.XmlResolver = Nothing
            xdoc.LoadXml(xmlMessage)

            '# XmlNamespaceManager
            Dim xnsManager As New XmlNamespaceManager(xdoc.NameTable)
            xnsManager.AddNamespace("m", MessageNamespace)

            '# XmlNode
            Dim xnd As XmlNode
            Dim Obj As Object

            '# Deserializeオブジェクト用
            Dim xs As System.Xml.Serialization.XmlSerializer

            '
            '  Web FtpClient 自動設定
            '

            xnd = xdoc.SelectSingleNode("//FtpClient")
            ' The first FtpClient element becomes a new CFtpClient replacing
            ' DeviceNetworkSetting.FtpClient. An absent FtpClient throws before any assignment, so
            ' the old setting stays as it was.
            xs = New System.Xml.Serialization.XmlSerializer(GetType(WELTAREL_Core.Device.AdminSetting.Network.CFtpClient))
            Obj = xs.Deserialize(New System.IO.StringReader(xnd.OuterXml))
            If Not Obj Is Nothing Then
                DeviceNetworkSetting.FtpClient = CType(Obj, WELTAREL_Core.Device.AdminSetting.Network.CFtpClient)
            Else
                Return False
            End If

            Return True

        End Function

        '*************************************************************************
        '   機能：Ftpdの設定関数
        '*************************************************************************
        Public Shared Function SetDeviceNetworkSetting_Ftpd(ByVal xmlMessage As String _
                                                          , ByVal MessageNamespace As String _
                                                          , ByRef DeviceNetworkSetting As WELTAREL_Core.Device.AdminSetting.CDeviceNetworkSetting) As Boolean

            '# XmlDocument
            Dim xdoc As New XmlDocument
            xdoc.XmlResolver = Nothing
            xdoc.LoadXml(xmlMessage)

            '# XmlNamespaceManager
            Dim xnsManager As New XmlNamespaceManager(xdoc.NameTable)
            xnsManager.AddNamespace("m", MessageNamespace)

            '# XmlNode
            Dim xnd As XmlNode
            Dim Obj As Object

            '# Deserializeオブジェクト用
            Dim xs As System.Xml.Serialization.XmlSerializer

            '
            '  Web Ftpd 自動設定
            '

            xnd = xdoc.SelectSingleNode("//Ftpd")
            ' Ftpd is handled the same way into CFtpd. Because of the '//' path, an Ftpd element
            ' nested anywhere in the message, at any depth, is accepted.
            xs = New System.Xml.Serialization.XmlSerializer(GetType(WELTAREL_Core.Device.AdminSetting.Network.CFtpd))
            Obj = xs.Deserialize(New System.IO.StringReader(xnd.OuterXml))
            If Not Obj Is Nothing Then
                DeviceNetworkSetting.Ftpd = CType(Obj, WELTAREL_Core.Device.AdminSetting.Network.CFtpd)
            Else
                Return False
            End If

            Return True

        End Function

        '*************************************************************************
        '   機能：IPPの設定関数
        '*************************************************************************
        Public Shared Function SetDeviceNetworkSetting_Ipp(ByVal xmlMessage As String _
                                                         , ByVal MessageNamespace As String _
                                                         , ByRef DeviceNetworkSetting As WELTAREL_Core.Device.AdminSetting.CDeviceNetworkSetting) As Boolean

            '# XmlDocument
            Dim xdoc As New XmlDocument
            xdoc.XmlResolver = Nothing
            xdoc.LoadXml(xmlMessage)

            '# XmlNamespaceManager
            Dim xnsManager As New XmlNamespaceManager(xdoc.NameTable)
            xnsManager.AddNamespace("m", MessageNamespace)

            '# XmlNode
            Dim xnd As XmlNode
            Dim Obj As Object

            '# Deserializeオブジェクト用
            Dim xs As System.Xml.Serialization.XmlSerializer

            '
            '  Web Ipp 自動設定
            '

            xnd = xdoc.SelectSingleNode("//Ipp")
            ' The first Ipp element is deserialized into CIpp and replaces the Ipp property whole.
            ' Values the XML leaves out come from the type's defaults, not from the previous Ipp.
            xs = New System.Xml.Serialization.XmlSerializer(GetType(WELTAREL_Core.Device.AdminSetting.Network.CIpp))
            Obj = xs.Deserialize(New System.IO.StringReader(xnd.OuterXml))
            If Not Obj Is Nothing Then
                DeviceNetworkSetting.Ipp = CType(Obj, WELTAREL_Core.Device.AdminSetting.Network.CIpp)
            Else
                Return False
            End If

            Return True

        End Function

        '*************************************************************************
        '   機能：HTTP 設定関数
        '*************************************************************************
        Public Shared Function SetDeviceNetworkSetting_Http(ByVal xmlMessage As String _
                                                          , ByVal MessageNamespace As String _
                                                          , ByRef DeviceNetworkSetting As WELTAREL_Core.Device.AdminSetting.CDeviceNetworkSetting) As Boolean

            '# XmlDocument
            Dim xdoc As New XmlDocument
            xdoc.XmlResolver = Nothing
            xdoc.LoadXml(xmlMessage)

            '# XmlNamespaceManager
            Dim xnsManager As New XmlNamespaceManager(xdoc.NameTable)
            xnsManager.AddNamespace("m", MessageNamespace)

            '# XmlNode
            Dim xnd As XmlNode
            Dim Obj As Object

            '# Deserializeオブジェクト用
            Dim xs As System.Xml.Serialization.XmlSerializer

            '
            '  HTTP 自動設定
            '

            xnd = xdoc.SelectSingleNode("//Http")
            ' The Http element goes through XmlSerializer into CHttp in the same way. Callers must
            ' expect exceptions as well as False from this method and the other network service
            ' methods.
            xs = New System.Xml.Serialization.XmlSerializer(GetType(WELTAREL_Core.Device.AdminSetting.Network.CHttp))
            Obj = xs.Deserialize(New System.IO.StringReader(xnd.OuterXml))
            If Not Obj Is Nothing Then
                DeviceNetworkSetting.Http = CType(Obj, WELTAREL_Core.Device.AdminSetting.Network.CHttp)
            Else
                Return False
            End If

            Return True

        End Function

    End Class

End Namespace
