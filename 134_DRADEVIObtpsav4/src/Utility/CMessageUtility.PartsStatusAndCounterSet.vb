' Reads device status and counter XML messages into the program's data objects: paper trays,
' output trays, toner, ADF, platen, key device, HDD, RDS, box configuration, and page counters.
' Each Shared function loads the message text into a new XmlDocument and writes what it finds into
' its ByRef argument. It returns True on success and False when a read inside its Try throws.
' Because every LoadXml call sits before its Try, text that fails to load raises an exception to
' the caller instead of returning False. The functions share no state and can run in any order:
' list readers replace the target list with a new one, while single-object readers write into the
' object the caller passes in. Some values are read from the element's own subtree, and others by
' position among all matching elements in the whole document.
Option Strict Off
Option Explicit On

Imports System
Imports System.Xml

Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminInfo
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminInfo.PartStatus
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminInfo.Counter
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminInfo.Counter.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserInfo
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.Authenication

Namespace Utility

    Partial Public Class CMessageUtility

#Region "Device Properties@R@VBijj"
        '--------------------------------------------------------------------------------
        '   I    : ZbgũN@
        '           (1) type InStr
        ' 
        '  Ô    : True`FCF
        '--------------------------------------------------------------------------------
        Public Shared Function SetDevicePartsStatus_FeedTray _
                            (ByVal xmlMessage As String _
                            , ByVal MessageNamespace As String _
                            , ByRef FeedTrayStatusList As DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminInfo.PartStatus.CFeedTrayStatusList _
                            ) As Boolean

            ' Fills FeedTrayStatusList with one entry per FeedTrayStatus under
            ' FeedTrayStatusList. It returns False if reading any field throws. LoadXml sits
            ' outside the Try, so malformed XML raises XmlException to the caller instead of
            ' returning False.
            Dim document As New XmlDocument
            document.LoadXml(xmlMessage)

            'NXybZ[W^CvnhóۑXg擾
            Dim nodeList As XmlNodeList
            'ʂ̖OԂ
            Dim namespaceManager As New XmlNamespaceManager(document.NameTable)
            ' The manager is handed to the child queries so the prefix m resolves in them. The
            ' paths themselves name their elements without a prefix.
            namespaceManager.AddNamespace("m", MessageNamespace)

            Try
                Dim FeedTrayStatus As CFeedTrayStatus
                Dim i As Integer = 0
                ' The leading // matches a FeedTrayStatusList at any depth, so every
                ' FeedTrayStatus child of any such list is collected in document order. When none
                ' are found the loop never runs, and an empty list is returned with True.
                nodeList = document.SelectNodes("//FeedTrayStatusList/FeedTrayStatus")
                FeedTrayStatusList = Nothing
                ' The caller's list is replaced, not appended to. If a read throws partway through
                ' the loop, the caller keeps this new list holding only the trays added before the
                ' failure.
                FeedTrayStatusList = New CFeedTrayStatusList
                For Each childnode As XmlNode In nodeList
                    FeedTrayStatus = New CFeedTrayStatus
                    ' Each query runs within childnode, so every value is this tray's own. A missing or empty
                    ' child has no text node, and that Nothing is what isNullStr receives.
                    FeedTrayStatus.Name = isNullStr(childnode.SelectSingleNode("Name/text()", namespaceManager))
                    FeedTrayStatus.PaperStatus = isNullStr(childnode.SelectSingleNode("PaperStatus/text()", namespaceManager))
                    FeedTrayStatus.PaperType = isNullStr(childnode.SelectSingleNode("PaperType/text()", namespaceManager))
                    FeedTrayStatus.Remain = isNullStr(childnode.SelectSingleNode("Remain/text()", namespaceManager))
                    FeedTrayStatus.TemporaryRescue = isNullStr(childnode.SelectSingleNode("TemporaryRescue/text()", namespaceManager))
                    FeedTrayStatus.Type = isNullStr(childnode.SelectSingleNode("Type/text()", namespaceManager))
                    ' PaperSize values come from a two-level path below the same tray node, so
                    ' they also belong to this tray alone.
                    FeedTrayStatus.PaperSize.SizeCode = isNullStr(childnode.SelectSingleNode("PaperSize/SizeCode/text()", namespaceManager))
                    FeedTrayStatus.PaperSize.FeedDirection = isNullStr(childnode.SelectSingleNode("PaperSize/FeedDirection/text()", namespaceManager))
                    'Uo^
                    FeedTrayStatusList.Add(FeedTrayStatus.Copy())
                    i = i + 1
                Next
            Catch ex As Exception
                'GNZvVH
                Return (False)
            End Try
            'XV
            Return (True)

        End Function

        '--------------------------------------------------------------------------------
        '   I    : ZbgũN@
        '           (1) type InStr
        ' 
        '  Ô    : True`FCF
        '--------------------------------------------------------------------------------
        Public Shared Function SetDevicePartsStatus_OutputTray _
                            (ByVal xmlMessage As String _
                            , ByVal MessageNamespace As String _
                            , ByRef OutputTrayStatusList As DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminInfo.PartStatus.COutputTrayStatusList _
                            ) As Boolean

            Dim document As New XmlDocument
            document.LoadXml(xmlMessage)

            'NXybZ[W^CvnhóۑXg擾
            Dim nodeList As XmlNodeList
            'ʂ̖OԂ
            Dim namespaceManager As New XmlNamespaceManager(document.NameTable)
            namespaceManager.AddNamespace("m", MessageNamespace)

            Try
                Dim OutputTray As COutputTray
                Dim i As Integer = 0
                ' Only OutputTrayStatus elements that sit directly under an OutputTrayStatusList
                ' are visited, in document order.
                nodeList = document.SelectNodes("//OutputTrayStatusList/OutputTrayStatus")
                OutputTrayStatusList = Nothing
                ' As with the feed trays, the caller's list is replaced. A failure partway through
                ' leaves the trays already added in the new list.
                OutputTrayStatusList = New COutputTrayStatusList
                For Each childnode As XmlNode In nodeList
                    OutputTray = New COutputTray
                    ' A tray is added only if its own Type text equals "Main" exactly, because
                    ' String.Equals is ordinal and case-sensitive. For example, a tray with Type
                    ' "Main" is kept while "main" or "Sub" is skipped, so the list can be shorter
                    ' than nodeList.
                    If isNullStr(childnode.SelectSingleNode("Type/text()", namespaceManager)).Equals("Main") Then
                        OutputTray.Type = isNullStr(childnode.SelectSingleNode("Type/text()", namespaceManager))
                        ' Status is read relative to the same tray node, so it always belongs to
                        ' the tray whose Type was just checked.
                        OutputTray.Status = isNullStr(childnode.SelectSingleNode("Status/text()", namespaceManager))
                        OutputTrayStatusList.Add(OutputTray.Copy())
                    End If
                    i = i + 1
                Next
            Catch ex As Exception
                'GNZvVH
                Return (False)
            End Try
            'XV
            Return (True)

        End Function

        '--------------------------------------------------------------------------------
        '   I    : ZbgũN@
        '           (1) type InStr
        ' 
        '  Ô    : True`FCF
        '--------------------------------------------------------------------------------
        Public Shared Function SetDevicePartsStatus_Toner _
                            (ByVal xmlMessage As String _
                            , ByVal MessageNamespace As String _
                            , ByRef TonerStatusList As DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminInfo.PartStatus.CTonerStatusList _
                            ) As Boolean

            Dim document As New XmlDocument
            document.LoadXml(xmlMessage)

            'NXybZ[W^CvnhóۑXg擾
            Dim nodeList As XmlNodeList
            'ʂ̖OԂ
            Dim namespaceManager As New XmlNamespaceManager(document.NameTable)
            namespaceManager.AddNamespace("m", MessageNamespace)
            ' The list is cleared before any parsing, so the caller's previous list is gone once
            ' the document has loaded, whether or not parsing later succeeds.
            TonerStatusList = Nothing

            Try
                Dim TonerStatus As CTonerStatus
                Dim i As Integer = 0
                ' This path requires the TonerStatusList to sit inside a Toner element.
                ' TonerStatus nodes under any other parent are not counted in nodeList.
                nodeList = document.SelectNodes("//Toner/TonerStatusList/TonerStatus")
                TonerStatusList = Nothing
                TonerStatusList = New CTonerStatusList
                For Each childnode As XmlNode In nodeList
                    TonerStatus = New CTonerStatus
                    ' Fields are paired by position, not by subtree. The leading // makes the
                    ' query search the whole document even though it runs on childnode, and
                    ' Item(i) takes the i-th match. For the second toner (i = 1), Color is the
                    ' second Color text found under any TonerStatus in the document. Item returns
                    ' Nothing when i is past the end, and that Nothing is what isNullStr receives.
                    TonerStatus.Color = isNullStr(childnode.SelectNodes("//TonerStatus/Color/text()", namespaceManager).Item(i))
                    TonerStatus.Exist = isNullStr(childnode.SelectNodes("//TonerStatus/Exist/text()", namespaceManager).Item(i))
                    TonerStatus.LevelPer = isNullStr(childnode.SelectNodes("//TonerStatus/LevelPer/text()", namespaceManager).Item(i))
                    TonerStatus.Status = isNullStr(childnode.SelectNodes("//TonerStatus/Status/text()", namespaceManager).Item(i))
                    TonerStatus.TemporaryRescue = isNullStr(childnode.SelectNodes("//TonerStatus/TemporaryRescue/text()", namespaceManager).Item(i))
                    'Uo^
                    TonerStatusList.Add(TonerStatus.Copy())
                    ' i advances once per TonerStatus node, so the next pass reads the next
                    ' positional match of each field.
                    i = i + 1
                Next
            Catch ex As Exception
                'GNZvVH
                Return (False)
            End Try
            'XV
            Return (True)

        End Function

        '--------------------------------------------------------------------------------
        '   I    : ZbgũN@
        '           (1) type InStr
        ' 
        '  Ô    : True`FCF
        '--------------------------------------------------------------------------------
        Public Shared Function SetDevicePartsStatus_Adf _
                            (ByVal xmlMessage As String _
                            , ByVal MessageNamespace As String _
                            , ByRef AdfStatus As DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminInfo.PartStatus.CAdfStatus _
                            ) As Boolean
            Dim document As New XmlDocument
            document.LoadXml(xmlMessage)

            'NXybZ[W^CvnhóۑXg擾
            Dim nodeList As XmlNode
            'ʂ̖OԂ
            Dim namespaceManager As New XmlNamespaceManager(document.NameTable)
            namespaceManager.AddNamespace("m", MessageNamespace)

            Try
                ' Type is required. If the Adf/Type text node is missing, SelectSingleNode returns
                ' Nothing and .Value throws, so the function returns False before any other field
                ' is touched. AdfStatus is never reassigned, so the caller must pass an existing
                ' object; a Nothing argument also ends in False.
                AdfStatus.Type = document.SelectSingleNode("//Adf/Type/text()", namespaceManager).Value
                ' Open, PaperExist and TemporaryRescue are optional: an absent element leaves that
                ' field with whatever value the caller's object already held. InnerText joins all
                ' text inside the element, so an empty element yields an empty string.
                nodeList = document.SelectSingleNode("//Adf/Open")
                If nodeList IsNot Nothing Then
                    AdfStatus.Open = nodeList.InnerText
                End If
                nodeList = document.SelectSingleNode("//Adf/PaperExist")
                If nodeList IsNot Nothing Then
                    AdfStatus.PaperExist = nodeList.InnerText
                End If

                'Xg{IΉΜΩR[hǋU
                nodeList = document.SelectSingleNode("//Adf/TemporaryRescue")
                If nodeList IsNot Nothing Then
                    AdfStatus.TemporaryRescue = nodeList.InnerText
                End If
            Catch ex As Exception
                'GNZvVH
                nodeList = Nothing
                ' Fields assigned before the failing read keep their new values in the caller's
                ' object.
                Return (False)
            End Try

            'XV
            Return (True)

        End Function

        '--------------------------------------------------------------------------------
        '   I    : ZbgũN@
        '           (1) type InStr
        ' 
        '  Ô    : True`FCF
        '--------------------------------------------------------------------------------
        Public Shared Function SetDevicePartsStatus_Platen _
                            (ByVal xmlMessage As String _
                            , ByVal MessageNamespace As String _
                            , ByRef Platen As DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminInfo.PartStatus.CPlaten _
                            ) As Boolean

            Dim document As New XmlDocument
            document.LoadXml(xmlMessage)

            Dim namespaceManager As New XmlNamespaceManager(document.NameTable)
            namespaceManager.AddNamespace("m", MessageNamespace)

            Dim nodeList As XmlNode
            nodeList = document.SelectSingleNode("//Platen")

            Try
                ' Open and PaperExist are both required and are read in this order. If only
                ' PaperExist is missing, Open has already been written into the caller's object
                ' when False is returned.
                Platen.Open = document.SelectSingleNode("//Platen/Open/text()", namespaceManager).Value
                Platen.PaperExist = document.SelectSingleNode("//Platen/PaperExist/text()", namespaceManager).Value

                'Xg{IΉΜΩR[hǋU
                nodeList = document.SelectSingleNode("//Platen/TemporaryRescue/text()", namespaceManager)
                ' TemporaryRescue is optional here, but unlike the ADF and HDD readers, its
                ' absence is not left unchanged.
                If nodeList IsNot Nothing Then
                    Platen.TemporaryRescue = nodeList.Value
                Else
                    ' An absent TemporaryRescue text node defaults to "Off", so after a successful
                    ' call this field always holds either the message's text or "Off".
                    Platen.TemporaryRescue = "Off"
                End If
            Catch ex As Exception
                'GNZvVH
                Return (False)
            End Try
            'XV
            Return (True)

        End Function

        '--------------------------------------------------------------------------------
        '   I    : ZbgũN@
        '           (1) type InStr
        ' 
        '  Ô    : True`FCF
        '--------------------------------------------------------------------------------
        Public Shared Function SetDevicePartsStatus_KeyDevice _
                            (ByVal xmlMessage As String _
                            , ByVal MessageNamespace As String _
                            , ByRef KeyDevice As DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminInfo.PartStatus.CKeyDevice _
                            ) As Boolean

            Dim document As New XmlDocument
            document.LoadXml(xmlMessage)

            Dim namespaceManager As New XmlNamespaceManager(document.NameTable)
            namespaceManager.AddNamespace("m", MessageNamespace)

            Dim nodeList As XmlNode
            nodeList = document.SelectSingleNode("//KeyDevice")

            Try
                ' Installed is required, and its text decides whether the rest of the key device
                ' section is read at all.
                KeyDevice.Installed = document.SelectSingleNode("//KeyDevice/Installed/text()", namespaceManager).Value
                ' The comparison upper-cases the text first, so "true", "True" and "TRUE" all go
                ' on to read Status and Type. Any other text, such as "false" or "1", leaves both
                ' fields as the caller supplied them and still returns True.
                If KeyDevice.Installed.ToUpper = "TRUE" Then
                    ' Once the device counts as installed, Status and Type become required. A
                    ' missing one returns False with Installed, and possibly Status, already
                    ' written.
                    KeyDevice.Status = document.SelectSingleNode("//KeyDevice/Status/text()", namespaceManager).Value
                    KeyDevice.Type = document.SelectSingleNode("//KeyDevice/Type/text()", namespaceManager).Value

                End If
            Catch ex As Exception
                'GNZvVH
                Return (False)
            End Try

            'XV
            Return (True)

        End Function

        '--------------------------------------------------------------------------------
        '   I    : ZbgũN@
        '           (1) type InStr
        ' 
        '  Ô    : True`FCF
        '--------------------------------------------------------------------------------
        Public Shared Function SetDevicePartsStatus_Hdd _
                            (ByVal xmlMessage As String _
                            , ByVal MessageNamespace As String _
                            , ByRef Hdd As DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminInfo.PartStatus.CHdd _
                            ) As Boolean

            Dim document As New XmlDocument
            document.LoadXml(xmlMessage)

            'NXybZ[W^CvnhóۑXg擾
            Dim nodeList As XmlNode
            'ʂ̖OԂ
            Dim namespaceManager As New XmlNamespaceManager(document.NameTable)
            namespaceManager.AddNamespace("m", MessageNamespace)

            nodeList = document.SelectSingleNode("//Hdd")

            Try
                ' Exist is required and read first; a missing Exist returns False with nothing
                ' changed. Status and TemporaryRescue below are optional and are left unchanged
                ' when their elements are absent.
                Hdd.Exist = document.SelectSingleNode("//Hdd/Exist/text()", namespaceManager).Value
                nodeList = document.SelectSingleNode("//Hdd/Status")
                If nodeList IsNot Nothing Then
                    ' InnerText is used here, so an empty Status element sets the field to an
                    ' empty string rather than leaving it as it was.
                    Hdd.Status = nodeList.InnerText
                End If

                'Xg{IΉΜΩR[hǋU
                nodeList = document.SelectSingleNode("//Hdd/TemporaryRescue")
                If nodeList IsNot Nothing Then
                    Hdd.TemporaryRescue = nodeList.InnerText
                End If
            Catch ex As Exception
                'GNZvVH
                nodeList = Nothing
                ' As in the ADF reader, fields set before the failure stay set in the caller's
                ' object.
                Return (False)
            End Try
            'XV
            Return (True)

        End Function

        '--------------------------------------------------------------------------------
        '   I    : ZbgũN@
        '           (1) type InStr
        ' 
        '  Ô    : True`FCF
        '--------------------------------------------------------------------------------
        Public Shared Function SetDevicePartsStatus_Rds _
                            (ByVal xmlMessage As String _
                            , ByVal MessageNamespace As String _
                            , ByRef Rds As DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminInfo.PartStatus.CRds _
                            ) As Boolean
            Dim document As New XmlDocument
            document.LoadXml(xmlMessage)

            Dim namespaceManager As New XmlNamespaceManager(document.NameTable)
            namespaceManager.AddNamespace("m", MessageNamespace)

            Dim nodeList As XmlNode
            nodeList = document.SelectSingleNode("//Rds")

            Try
                ' Modem and Controller are both required. If only Controller is missing, False is
                ' returned with Modem already written.
                Rds.Modem = document.SelectSingleNode("//Rds/Modem/text()", namespaceManager).Value
                Rds.Controller = document.SelectSingleNode("//Rds/Controller/text()", namespaceManager).Value
            Catch ex As Exception
                'GNZvVH
                Return (False)
            End Try

            'XV
            Return (True)

        End Function
#End Region

        '--------------------------------------------------------------------------------
        '   I    : ZbgũN@
        '           (1) type InStr
        ' 
        '  Ô    : True`FCF
        '--------------------------------------------------------------------------------
        Public Shared Function SetBoxConfiguration _
                            (ByVal xmlMessage As String _
                            , ByVal MessageNamespace As String _
                            , ByRef BoxConfigurationInfo As DRADEVIO.bt.psa.v4.DataObjectV74.Device.Box.CBoxConfigurationInfo _
                            ) As Boolean

            Dim document As New XmlDocument
            document.LoadXml(xmlMessage)

            'NXybZ[W^CvnhóۑXg擾
            'ʂ̖OԂ
            Dim namespaceManager As New XmlNamespaceManager(document.NameTable)
            namespaceManager.AddNamespace("m", MessageNamespace)

            Try
                ' All values are written through the BoxConfiguration member of the caller's
                ' object. A Nothing BoxConfigurationInfo, or a Nothing member along the path,
                ' throws here or below, and the function returns False.
                Dim boxconfig As Box.CBoxConfiguration = BoxConfigurationInfo.BoxConfiguration

                ' DeviceOZbg
                boxconfig.BulletinBoard.MaxNumberOfBox = document.SelectSingleNode("//BoxConfiguration/BulletinBoardBoxConfiguration/MaxNumberOfBox/text()", namespaceManager).Value
                boxconfig.BulletinBoard.NumberOfBox = document.SelectSingleNode("//BoxConfiguration/BulletinBoardBoxConfiguration/NumberOfBox/text()", namespaceManager).Value

                ' DeviceOZbg
                boxconfig.Relay.MaxNumberOfBox = document.SelectSingleNode("//BoxConfiguration/RelayBoxConfiguration/MaxNumberOfBox/text()", namespaceManager).Value
                boxconfig.Relay.NumberOfBox = document.SelectSingleNode("//BoxConfiguration/RelayBoxConfiguration/NumberOfBox/text()", namespaceManager).Value

                ' DeviceOZbg
                boxconfig.User.MaxNumberOfBox = document.SelectSingleNode("//BoxConfiguration/UserBoxConfiguration/MaxNumberOfBox/text()", namespaceManager).Value
                boxconfig.User.NumberOfBox = document.SelectSingleNode("//BoxConfiguration/UserBoxConfiguration/NumberOfBox/text()", namespaceManager).Value

            Catch ex As Exception
                Return (False)
            End Try
            'XV
            Return (True)

        End Function

#Region "Set Counter Info"
        '--------------------------------------------------------------------------------
        '   I    : ZbgũN@
        '           (1) type InStr
        ' 
        '  Ô    : True`FCF
        '--------------------------------------------------------------------------------
        Public Shared Function SetCounter_Total _
                            (ByVal xmlMessage As String _
                            , ByVal MessageNamespace As String _
                            , ByRef CounterInfo As DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminInfo.CDeviceCounterInfo _
                            ) As Boolean
            ' J[^[Xg 
            Dim document As New XmlDocument
            document.LoadXml(xmlMessage)

            'NXybZ[W^CvnhóۑXg擾
            Dim nodeList As XmlNodeList
            'ʂ̖OԂ
            Dim namespaceManager As New XmlNamespaceManager(document.NameTable)
            namespaceManager.AddNamespace("m", MessageNamespace)

            ' i is shared by all seven counter groups below and is reset to 0 at the start of each
            ' one.
            Dim i As Integer = 0

            ' Totalf[^o^
            ' J[^[X^[W
            Try
                ' Each counter group has its own Try, but every Catch returns at once. A failure
                ' in one group returns False with the earlier groups already rebuilt and the later
                ' groups left as the caller had them.
                Dim TotalCounterInfo As CTotalCounterInfo
                i = 0
                ' Only TotalCounter elements under UserCounterInfo/TotalCounterList are counted,
                ' and that count sets how many entries the list gets.
                nodeList = document.SelectNodes("//UserCounterInfo/TotalCounterList/TotalCounter")
                CounterInfo.TotalCounterInfoList = Nothing
                ' The list is replaced before the loop starts, so a failure mid-loop leaves it
                ' partly filled.
                CounterInfo.TotalCounterInfoList = New CTotalCounterInfoList
                For Each childNode As XmlNode In nodeList
                    TotalCounterInfo = New CTotalCounterInfo
                    ' Type and Count are paired by position: //TotalCounter/... searches the whole
                    ' document, and Item(i) picks the i-th match. With three TotalCounter nodes, i
                    ' runs 0, 1, 2, and the third entry gets the third Type and the third Count
                    ' text in the document. If a match is missing, Item(i) returns Nothing and
                    ' .Value throws, which returns False.
                    TotalCounterInfo.Type = childNode.SelectNodes("//TotalCounter/Type/text()", namespaceManager).Item(i).Value
                    TotalCounterInfo.Count = childNode.SelectNodes("//TotalCounter/Count/text()", namespaceManager).Item(i).Value
                    ' A new instance is created on each pass, so each list entry is a separate
                    ' object.
                    CounterInfo.TotalCounterInfoList.Add(TotalCounterInfo)
                    i = i + 1
                Next
            Catch ex As Exception
                Return (False)
            End Try

            ' Rsvery[W
            Try
                Dim CopyCounterInfo As CCopyCounterInfo
                i = 0
                ' Copy counters follow the same positional pairing, list replacement and failure
                ' rules as the total counters above.
                nodeList = document.SelectNodes("//UserCounterInfo/CopyCounterList/CopyCounter")
                CounterInfo.CopyCounterInfoList = Nothing
                CounterInfo.CopyCounterInfoList = New CCopyCounterInfoList
                For Each childNode As XmlNode In nodeList
                    CopyCounterInfo = New CCopyCounterInfo
                    CopyCounterInfo.Type = childNode.SelectNodes("//CopyCounter/Type/text()", namespaceManager).Item(i).Value
                    CopyCounterInfo.Count = childNode.SelectNodes("//CopyCounter/Count/text()", namespaceManager).Item(i).Value
                    CounterInfo.CopyCounterInfoList.Add(CopyCounterInfo)
                    i = i + 1
                Next
            Catch ex As Exception
                Return (False)
            End Try

            ' v^[J[^[X^[W
            Try
                Dim PrintCounterInfo As CPrintCounterInfo
                i = 0
                ' Print counters use the same positional pairing and failure rules.
                nodeList = document.SelectNodes("//UserCounterInfo/PrintCounterList/PrintCounter")
                CounterInfo.PrintCounterInfoList = Nothing
                CounterInfo.PrintCounterInfoList = New CPrintCounterInfoList
                For Each childNode As XmlNode In nodeList
                    PrintCounterInfo = New CPrintCounterInfo
                    PrintCounterInfo.Type = childNode.SelectNodes("//PrintCounter/Type/text()", namespaceManager).Item(i).Value
                    PrintCounterInfo.Count = childNode.SelectNodes("//PrintCounter/Count/text()", namespaceManager).Item(i).Value
                    CounterInfo.PrintCounterInfoList.Add(PrintCounterInfo)
                    i = i + 1
                Next
            Catch ex As Exception
                Return (False)
            End Try

            ' s[/Scan/FAX×^[Xg
            Try
                Dim ScanFaxCounterInfo As CScanFaxCounterInfo
                i = 0
                ' Scan and fax counters use the same positional pairing and failure rules.
                nodeList = document.SelectNodes("//UserCounterInfo/ScanFaxCounterList/ScanFaxCounter")
                CounterInfo.ScanFaxCounterInfoList = Nothing
                CounterInfo.ScanFaxCounterInfoList = New CScanFaxCounterInfoList
                For Each childNode As XmlNode In nodeList
                    ScanFaxCounterInfo = New CScanFaxCounterInfo
                    ScanFaxCounterInfo.Type = childNode.SelectNodes("//ScanFaxCounter/Type/text()", namespaceManager).Item(i).Value
                    ScanFaxCounterInfo.Count = childNode.SelectNodes("//ScanFaxCounter/Count/text()", namespaceManager).Item(i).Value
                    CounterInfo.ScanFaxCounterInfoList.Add(ScanFaxCounterInfo)
                    i = i + 1
                Next
            Catch ex As Exception
                Return (False)
            End Try

            ' Xg[J[^[X^[W
            ' JN
            Try
                Dim PaperSheetInfo As CPaperSheetCounterInfo
                i = 0
                ' The three paper-sheet groups write into lists held by
                ' CounterInfo.PaperSheetInfo. If PaperSheetInfo is Nothing, the next assignment
                ' throws and the function returns False.
                nodeList = document.SelectNodes("//UserCounterInfo/PaperSheetCounter/FullColorCounterList/FullColorCounter")
                CounterInfo.PaperSheetInfo.FullColorCounterInfoList = Nothing
                CounterInfo.PaperSheetInfo.FullColorCounterInfoList = New CPaperSheetInfoList
                For Each childNode As XmlNode In nodeList
                    PaperSheetInfo = New CPaperSheetCounterInfo
                    ' Type stays positional and required; only Count below has a fallback value.
                    PaperSheetInfo.Type = childNode.SelectNodes("//FullColorCounter/Type/text()", namespaceManager).Item(i).Value
                    ' A missing Count becomes "0" instead of failing. Count is read from this
                    ' counter's own node, so the counter without Count is the one that gets "0".
                    Dim node As XmlNode = childNode.SelectSingleNode("Count/text()", namespaceManager)
                    If node IsNot Nothing Then
                        PaperSheetInfo.Count = node.Value
                    Else
                        PaperSheetInfo.Count = "0"
                    End If

                    CounterInfo.PaperSheetInfo.FullColorCounterInfoList.Add(PaperSheetInfo)
                    i = i + 1
                Next
            Catch ex As Exception
                Return (False)
            End Try

            ' ui[J[^[X^[W
            ' JN
            Try
                Dim PaperSheetInfo As CPaperSheetCounterInfo
                i = 0
                ' Black counters get no Count fallback. Both fields are positional and required,
                ' so a missing Count ends the call with False.
                nodeList = document.SelectNodes("//UserCounterInfo/PaperSheetCounter/BlackCounterList/BlackCounter")
                CounterInfo.PaperSheetInfo.BlackCounterInfoList = Nothing
                CounterInfo.PaperSheetInfo.BlackCounterInfoList = New CPaperSheetInfoList
                For Each childNode As XmlNode In nodeList
                    PaperSheetInfo = New CPaperSheetCounterInfo
                    PaperSheetInfo.Type = childNode.SelectNodes("//BlackCounter/Type/text()", namespaceManager).Item(i).Value
                    ' Count is paired by document-wide position like Type, not read from this
                    ' counter's own node.
                    PaperSheetInfo.Count = childNode.SelectNodes("//BlackCounter/Count/text()", namespaceManager).Item(i).Value

                    CounterInfo.PaperSheetInfo.BlackCounterInfoList.Add(PaperSheetInfo)
                    i = i + 1
                Next
            Catch ex As Exception
                Return (False)
            End Try

            ' YCp[J[^[X^[W
            ' JN
            Try
                Dim PaperSheetInfo As CPaperSheetCounterInfo
                i = 0
                ' Double-colour counters mix the two styles: Type is positional and required,
                ' while Count is local with a default.
                nodeList = document.SelectNodes("//UserCounterInfo/PaperSheetCounter/DoubleColorCounterList/DoubleColorCounter")
                CounterInfo.PaperSheetInfo.DoubleColorCounterInfoList = Nothing
                CounterInfo.PaperSheetInfo.DoubleColorCounterInfoList = New CPaperSheetInfoList
                For Each childNode As XmlNode In nodeList
                    PaperSheetInfo = New CPaperSheetCounterInfo
                    PaperSheetInfo.Type = childNode.SelectNodes("//DoubleColorCounter/Type/text()", namespaceManager).Item(i).Value
                    ' Same "0" default, read from the counter's own node, as the full-colour
                    ' counters.
                    Dim node As XmlNode = childNode.SelectSingleNode("Count/text()", namespaceManager)
                    If node IsNot Nothing Then
                        PaperSheetInfo.Count = node.Value
                    Else
                        PaperSheetInfo.Count = "0"
                    End If

                    CounterInfo.PaperSheetInfo.DoubleColorCounterInfoList.Add(PaperSheetInfo)
                    i = i + 1
                Next
            Catch ex As Exception
                Return (False)
            End Try

            ' True is reached only when all seven groups have parsed without an exception. A group
            ' with no matching nodes simply ends up with an empty list.
            Return (True)

        End Function
        '--------------------------------------------------------------------------------
        '   I    : ZbgũN@
        '           (1) type InStr
        ' 
        '  Ô    : True`FCF
        '--------------------------------------------------------------------------------
        Public Shared Function SetCounter_BySize _
                            (ByVal xmlMessage As String _
                            , ByVal MessageNamespace As String _
                            , ByRef CounterInfo As DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminInfo.CDeviceCounterInfo _
                            ) As Boolean
            Dim document As New XmlDocument
            document.LoadXml(xmlMessage)

            'NXybZ[W^CvnhóۑXg擾
            Dim nodeList As XmlNodeList
            'ʂ̖OԂ
            Dim namespaceManager As New XmlNamespaceManager(document.NameTable)
            namespaceManager.AddNamespace("m", MessageNamespace)

            Try
                'o^
                Dim BySizeCounterInfo As CBySizeCounterInfo
                Dim i As Integer = 0
                ' This matches BySizeCounterInfo elements under any BySizeCounterInfoList.
                ' CounterInfo.DetailCounterInfo must not be Nothing, or the next line throws and
                ' False is returned.
                nodeList = document.SelectNodes("//BySizeCounterInfoList/BySizeCounterInfo")
                CounterInfo.DetailCounterInfo.BySizeCounterInfoList = Nothing
                CounterInfo.DetailCounterInfo.BySizeCounterInfoList = New CBySizeCounterInfoList
                For Each childnode As XmlNode In nodeList
                    BySizeCounterInfo = New CBySizeCounterInfo
                    ' All four fields are required and are paired by position through
                    ' document-wide //BySizeCounterInfo paths and Item(i). For i = 2, each field
                    ' comes from the third text node of its name in the whole document.
                    BySizeCounterInfo.PaperType = childnode.SelectNodes("//BySizeCounterInfo/PaperType/text()", namespaceManager).Item(i).Value
                    BySizeCounterInfo.Index = childnode.SelectNodes("//BySizeCounterInfo/Index/text()", namespaceManager).Item(i).Value
                    BySizeCounterInfo.Count = childnode.SelectNodes("//BySizeCounterInfo/Count/text()", namespaceManager).Item(i).Value
                    BySizeCounterInfo.SizeCode = childnode.SelectNodes("//BySizeCounterInfo/SizeCode/text()", namespaceManager).Item(i).Value
                    ' Entries are appended in document order, so an entry's index in the list
                    ' equals its node's position in nodeList.
                    CounterInfo.DetailCounterInfo.BySizeCounterInfoList.Add(BySizeCounterInfo)
                    i = i + 1
                Next
            Catch ex As Exception
                ' On failure, the newly created list keeps the entries parsed so far, and the
                ' caller sees that partial list.
                Return (False)
            End Try
            Return (True)

        End Function
#End Region
    End Class

End Namespace
