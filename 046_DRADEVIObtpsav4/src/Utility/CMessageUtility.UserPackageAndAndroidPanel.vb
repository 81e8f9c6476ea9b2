' Builds the line-based package files for deleted users, authentication data and user boxes, turns
' device XML messages into setting objects, and builds the AndroidPanel network XML fragment.
' Every method is Shared and keeps no state between calls. The three package writers write lines
' in a fixed order: file header, data header, column header, one record per item, then "@End".
' Each writer also fills a caller-owned Hashtable that maps the 1-based record number to the user
' name or box ID written on that line. The XML readers load the message with no resolver and
' locate elements by XPath, and most of them overwrite only the fields whose text is present.
Imports DRADEVIO.bt.psa.v4.DataObjectV69.Common.XMLData
Imports DRADEVIO.bt.psa.v4.DataObjectV69.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminInfo
Imports DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminInfo.ExternalCertificateInfo
Imports DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminSetting
Imports DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV69.Device.Box
Imports DRADEVIO.bt.psa.v4.DataObjectV69.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV69.Device.License
Imports DRADEVIO.bt.psa.v4.DataObjectV69.Device.Log
Imports DRADEVIO.bt.psa.v4.DataObjectV69.Device.Preset
Imports DRADEVIO.bt.psa.v4.DataObjectV69.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV69.PSAinf
Imports DRADEVIO.bt.psa.v4.DataObjectV69.Server
Imports DRADEVIO.bt.psa.v4.Utility.Message
Imports DRADEVIO.bt.psa.v4.Utility.PackageData
Imports System.IO
Imports System.Runtime.InteropServices
Imports System.Security.Cryptography
Imports System.Text
Imports System.Xml
Imports System.Xml.Serialization


Namespace Utility
    Partial Public Class CMessageUtility

        Public Shared Function MakeUserPackageDataForDelete(ByVal OapMajor As String, ByVal OapMinor As String, ByVal inProductName As String, ByVal fileName As String, ByVal oUserInfoCollection As CUserInfoCollection, ByRef htIDTable As Hashtable) As Boolean

            Dim sw As StreamWriter = Nothing

            Dim num As Integer = 0

            Try
                ' Both headers are built before the file is opened, so if a header constructor
                ' throws, the target file is not truncated and htIDTable keeps the caller's old
                ' table.
                Dim oFileHeader As New DRADEVIO.bt.psa.v4.Utility.PackageData.FileHeader(OapMajor, OapMinor, inProductName)
                Dim oDataHeader As New DRADEVIO.bt.psa.v4.Utility.PackageData.DataHeader(DRADEVIO.bt.psa.v4.Utility.PackageData.CCommon.DataTypeEnum.UserAuth)

                ' The caller's table is replaced, not cleared in place. A later failure therefore
                ' leaves the caller with a new table that holds only the records written so far.
                htIDTable = New Hashtable

                'データ書き出し
                sw = New StreamWriter(fileName, False)

                ' The reader of the package depends on this order: file header, data header, then
                ' the column header that matches the record layout written below.
                sw.WriteLine(oFileHeader.GetLine)
                sw.WriteLine(oDataHeader.GetLine)
                sw.WriteLine(CUserInfo.GetPackageHeader)

                For Each u As CUserInfo In oUserInfoCollection
                    If u.EditFlag = CEnumDefine.EEditFlag.Deleted Then
                        ' Each record is passed through normalizedForPackageData before it is
                        ' written, so every record line is in normalized form.
                        sw.WriteLine(normalizedForPackageData(u.GetPackageDataRecord(False)))

                        ' The counter is incremented before it is stored. Keys therefore start at
                        ' 1, and key n is the nth record line after the column header.
                        num += 1
                        htIDTable(num) = u.AuthUserSetting.UserName
                    End If
                Next

                ' The terminator is written only when every record was written without an
                ' exception.
                sw.WriteLine("@End")

                Return True

            Catch e As Exception
                ' The exception is swallowed, so callers see only False and must treat the file
                ' and htIDTable as incomplete.
                Return False
            Finally
                ' The writer is closed on both the success path and the failure path. An error
                ' from Close is swallowed so that it cannot replace the True or False already
                ' chosen by the Try block.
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
        ''' Unlike the user-delete writer, this method writes every user in the collection without
        ''' checking EditFlag. Keys in htIDTable again start at 1 in record order and hold
        ''' AuthUserSetting.UserName.
        ''' </summary>
        Public Shared Function MakeAuthDataPackageDataForDelete(ByVal OapMajor As String, ByVal OapMinor As String, ByVal inProductName As String, ByVal fileName As String, ByVal oUserInfoCollection As CUserInfoCollection, ByVal deviceAuthType As CAuthDeviceSetting.AuthDataTypeEnum, ByRef htIDTable As Hashtable) As Boolean

            Dim sw As StreamWriter = Nothing

            Dim num As Integer = 0

            ' "CardAuth" is the value for every AuthDataTypeEnum member except Biometric. For
            ' example, a Biometric device gets "BiometricAuth" in every record, and any other type
            ' gets "CardAuth".
            Dim authDataType As String = "CardAuth"
            If deviceAuthType = CAuthDeviceSetting.AuthDataTypeEnum.Biometric Then
                authDataType = "BiometricAuth"
            End If

            Try
                Dim oFileHeader As New DRADEVIO.bt.psa.v4.Utility.PackageData.FileHeader(OapMajor, OapMinor, inProductName)
                Dim oDataHeader As New DRADEVIO.bt.psa.v4.Utility.PackageData.DataHeader(DRADEVIO.bt.psa.v4.Utility.PackageData.CCommon.DataTypeEnum.AuthData)

                htIDTable = New Hashtable

                'データ書き出し
                sw = New StreamWriter(fileName, False)

                sw.WriteLine(oFileHeader.GetLine)
                sw.WriteLine(oDataHeader.GetLine)
                sw.WriteLine(CUserInfo.GetAuthDataPackageHeader)

                For Each u As CUserInfo In oUserInfoCollection
                    ' The same authDataType string goes into each record. An empty collection
                    ' still produces a valid file with headers and "@End", and htIDTable stays
                    ' empty.
                    sw.WriteLine(normalizedForPackageData(u.GetAuthDataPackageDataRecord(authDataType)))
                    num += 1
                    htIDTable(num) = u.AuthUserSetting.UserName
                Next

                sw.WriteLine("@End")

                Return True

            Catch e As Exception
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

        Public Shared Function MakeUserBoxPackageData(ByVal OapMajor As String, ByVal OapMinor As String, ByVal inProductName As String, ByVal fileName As String, ByVal _UserBoxList As CUserBoxList, ByRef htIDTable As Hashtable) As Boolean

            Dim sw As StreamWriter = Nothing

            Dim num As Integer = 0

            Try
                Dim oFileHeader As New DRADEVIO.bt.psa.v4.Utility.PackageData.FileHeader(OapMajor, OapMinor, inProductName)
                Dim oDataHeader As New DRADEVIO.bt.psa.v4.Utility.PackageData.DataHeader(DRADEVIO.bt.psa.v4.Utility.PackageData.CCommon.DataTypeEnum.UserBox)

                htIDTable = New Hashtable

                'データ書き出し
                sw = New StreamWriter(fileName, False)

                sw.WriteLine(oFileHeader.GetLine)
                sw.WriteLine(oDataHeader.GetLine)
                sw.WriteLine(CBoxInfo.GetPackageHeader)

                For Each u As CBoxInfo In _UserBoxList
                    sw.WriteLine(normalizedForPackageData(u.GetPackageDataRecord))

                    num += 1
                    ' The BoxID is stored after the record line is written. If
                    ' GetPackageDataRecord throws, the table holds no entry for the failed box.
                    htIDTable(num) = u.BoxID

                Next

                sw.WriteLine("@End")

                Return True

            Catch e As Exception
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
        ''' Messageオブジェクトに変換する
        ''' </summary>
        ''' <param name="xmlMessage"></param>
        ''' <param name="MessageNamespace"></param>
        ''' <remarks></remarks>
        Public Shared Function SetDevRptSetPackageDataStatus(ByVal xmlMessage As String, ByVal MessageNamespace As String) As CDevRptSetPackageDataStatus
            ' LoadXml runs outside the Try, so malformed XML throws to the caller. Only a failure
            ' after loading yields Nothing.
            Dim xmlDoc As New XmlDocument
            xmlDoc.XmlResolver = Nothing
            xmlDoc.LoadXml(xmlMessage)

            Dim nsmgr As XmlNamespaceManager = New XmlNamespaceManager(xmlDoc.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)
            Dim rootNode As XmlNode = Nothing
            Dim oTargetMessage As CDevRptSetPackageDataStatus = Nothing

            Try
                ' The "m" prefix binds the search to MessageNamespace, so a
                ' DevRptSetPackageDataStatus element in another namespace is not found. rootNode
                ' is then Nothing, and reading OuterXml throws, which the Catch turns into a
                ' Nothing result.
                rootNode = xmlDoc.SelectSingleNode("//m:DevRptSetPackageDataStatus", nsmgr)
                ' The outer XML of the matched element is deserialized with the same namespace and
                ' then cast to the message type.
                oTargetMessage = CType(CXmlSerializeUtility.GetDeserializedObject(rootNode.OuterXml, GetType(CDevRptSetPackageDataStatus), MessageNamespace), CDevRptSetPackageDataStatus)

                Return oTargetMessage
            Catch ex As Exception
                rootNode = Nothing
                Return Nothing
            End Try

        End Function

        ''' <summary>
        ''' Messageオブジェクトに変換する
        ''' </summary>
        ''' <param name="xmlMessage"></param>
        ''' <param name="MessageNamespace"></param>
        ''' <param name="DeviceFaxSetting"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function SetDeviceFaxSetting(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef DeviceFaxSetting As CDeviceFaxSetting) As Boolean
            ' The caller's existing DeviceFaxSetting is updated field by field rather than
            ' replaced. Fields whose elements are absent, or have no text child (for example an
            ' empty <Relay/>), keep their previous values. DisplaySetting and Line1 to Line4 must
            ' already be non-null. Otherwise the assignment throws, the Catch returns False, and
            ' any fields set before the failure stay changed.
            Dim xmlDoc As New XmlDocument
            xmlDoc.XmlResolver = Nothing
            xmlDoc.LoadXml(xmlMessage)

            Dim nsmgr As XmlNamespaceManager = New XmlNamespaceManager(xmlDoc.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)
            Dim rootNode As XmlNode = Nothing

            Try
                ' A Fax element must exist somewhere in the document, or nothing is changed and
                ' False is returned. Unprefixed names here match only elements that have no
                ' namespace.
                rootNode = xmlDoc.SelectSingleNode("//Fax")
                If rootNode Is Nothing Then
                    Return False
                End If

                ' Each path starts with "//", so the first matching element anywhere in the
                ' document is used, not only one under Fax. Each query runs twice: once to test
                ' for the text node and once to read it.
                If Not xmlDoc.SelectSingleNode("//DisplaySetting/ClosedAreaRX/text()") Is Nothing Then DeviceFaxSetting.DisplaySetting.ClosedAreaRX = isNullStr(xmlDoc.SelectSingleNode("//DisplaySetting/ClosedAreaRX/text()"))
                If Not xmlDoc.SelectSingleNode("//DisplaySetting/ForcedMemoryReceived/text()") Is Nothing Then DeviceFaxSetting.DisplaySetting.ForcedMemoryReceived = isNullStr(xmlDoc.SelectSingleNode("//DisplaySetting/ForcedMemoryReceived/text()"))
                If Not xmlDoc.SelectSingleNode("//DisplaySetting/RejectCalls/text()") Is Nothing Then DeviceFaxSetting.DisplaySetting.RejectCalls = isNullStr(xmlDoc.SelectSingleNode("//DisplaySetting/RejectCalls/text()"))
                If Not xmlDoc.SelectSingleNode("//DisplaySetting/Relay/text()") Is Nothing Then DeviceFaxSetting.DisplaySetting.Relay = isNullStr(xmlDoc.SelectSingleNode("//DisplaySetting/Relay/text()"))
                If Not xmlDoc.SelectSingleNode("//DisplaySetting/ReTransmission/text()") Is Nothing Then DeviceFaxSetting.DisplaySetting.ReTransmission = isNullStr(xmlDoc.SelectSingleNode("//DisplaySetting/ReTransmission/text()"))
                If Not xmlDoc.SelectSingleNode("//DisplaySetting/DialIn/text()") Is Nothing Then DeviceFaxSetting.DisplaySetting.DialIn = isNullStr(xmlDoc.SelectSingleNode("//DisplaySetting/DialIn/text()"))
                If Not xmlDoc.SelectSingleNode("//DisplaySetting/RemoteRX/text()") Is Nothing Then DeviceFaxSetting.DisplaySetting.RemoteRX = isNullStr(xmlDoc.SelectSingleNode("//DisplaySetting/RemoteRX/text()"))
                If Not xmlDoc.SelectSingleNode("//DisplaySetting/NumberDisplay/text()") Is Nothing Then DeviceFaxSetting.DisplaySetting.NumberDisplay = isNullStr(xmlDoc.SelectSingleNode("//DisplaySetting/NumberDisplay/text()"))
                ' Each line number reads its own LineN/NetworkSetting element. A message that
                ' carries only Line1 therefore leaves the SignalDetectionMode values of Line2 to
                ' Line4 unchanged.
                If Not xmlDoc.SelectSingleNode("//Line1/NetworkSetting/SignalDetectionMode/text()") Is Nothing Then DeviceFaxSetting.Line1.NetworkSetting.SignalDetectionMode = isNullStr(xmlDoc.SelectSingleNode("//Line1/NetworkSetting/SignalDetectionMode/text()"))
                If Not xmlDoc.SelectSingleNode("//Line2/NetworkSetting/SignalDetectionMode/text()") Is Nothing Then DeviceFaxSetting.Line2.NetworkSetting.SignalDetectionMode = isNullStr(xmlDoc.SelectSingleNode("//Line2/NetworkSetting/SignalDetectionMode/text()"))
                If Not xmlDoc.SelectSingleNode("//Line3/NetworkSetting/SignalDetectionMode/text()") Is Nothing Then DeviceFaxSetting.Line3.NetworkSetting.SignalDetectionMode = isNullStr(xmlDoc.SelectSingleNode("//Line3/NetworkSetting/SignalDetectionMode/text()"))
                If Not xmlDoc.SelectSingleNode("//Line4/NetworkSetting/SignalDetectionMode/text()") Is Nothing Then DeviceFaxSetting.Line4.NetworkSetting.SignalDetectionMode = isNullStr(xmlDoc.SelectSingleNode("//Line4/NetworkSetting/SignalDetectionMode/text()"))
                Return True
            Catch ex As Exception
                rootNode = Nothing
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Messageオブジェクトに変換する
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function SetPanelPatternSetting(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef AuthCustomPatternSetting As CAuthCustomPatternSetting) As Boolean
            ' Follows the same partial-update rule as the fax reader: the caller's
            ' AuthCustomPatternSetting keeps any value whose element is absent or empty.
            ' SelectData, CopyCustomPattern, ScanCustomPattern and their Custom1 to Custom3
            ' children must already be non-null. Otherwise the Catch returns False after a partial
            ' update.
            Dim xmlDoc As New XmlDocument
            xmlDoc.XmlResolver = Nothing
            xmlDoc.LoadXml(xmlMessage)

            Dim nsmgr As XmlNamespaceManager = New XmlNamespaceManager(xmlDoc.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)
            Dim rootNode As XmlNode = Nothing

            Try
                ' A PatternSetting element is required. If one exists, the result is True even
                ' when it has none of the child elements read below.
                rootNode = xmlDoc.SelectSingleNode("//PatternSetting")
                If rootNode Is Nothing Then
                    Return False
                End If

                ' The Copy element maps to the ForCopy property, while Scan maps to a property
                ' with the same name.
                If Not xmlDoc.SelectSingleNode("//PatternSetting/Select/Copy/text()") Is Nothing Then AuthCustomPatternSetting.SelectData.ForCopy = isNullStr(xmlDoc.SelectSingleNode("//PatternSetting/Select/Copy/text()"))
                If Not xmlDoc.SelectSingleNode("//PatternSetting/Select/Scan/text()") Is Nothing Then AuthCustomPatternSetting.SelectData.Scan = isNullStr(xmlDoc.SelectSingleNode("//PatternSetting/Select/Scan/text()"))

                ' Copy and Scan each have three custom slots. Each slot reads Enable and Name
                ' separately, so a slot can get a new Name and keep its old Enable.
                If Not xmlDoc.SelectSingleNode("//PatternSetting/CopyCustomPattern/Custom1/Enable/text()") Is Nothing Then AuthCustomPatternSetting.CopyCustomPattern.Custom1.Enable = isNullStr(xmlDoc.SelectSingleNode("//PatternSetting/CopyCustomPattern/Custom1/Enable/text()"))
                If Not xmlDoc.SelectSingleNode("//PatternSetting/CopyCustomPattern/Custom1/Name/text()") Is Nothing Then AuthCustomPatternSetting.CopyCustomPattern.Custom1.Name = isNullStr(xmlDoc.SelectSingleNode("//PatternSetting/CopyCustomPattern/Custom1/Name/text()"))
                If Not xmlDoc.SelectSingleNode("//PatternSetting/CopyCustomPattern/Custom2/Enable/text()") Is Nothing Then AuthCustomPatternSetting.CopyCustomPattern.Custom2.Enable = isNullStr(xmlDoc.SelectSingleNode("//PatternSetting/CopyCustomPattern/Custom2/Enable/text()"))
                If Not xmlDoc.SelectSingleNode("//PatternSetting/CopyCustomPattern/Custom2/Name/text()") Is Nothing Then AuthCustomPatternSetting.CopyCustomPattern.Custom2.Name = isNullStr(xmlDoc.SelectSingleNode("//PatternSetting/CopyCustomPattern/Custom2/Name/text()"))
                If Not xmlDoc.SelectSingleNode("//PatternSetting/CopyCustomPattern/Custom3/Enable/text()") Is Nothing Then AuthCustomPatternSetting.CopyCustomPattern.Custom3.Enable = isNullStr(xmlDoc.SelectSingleNode("//PatternSetting/CopyCustomPattern/Custom3/Enable/text()"))
                If Not xmlDoc.SelectSingleNode("//PatternSetting/CopyCustomPattern/Custom3/Name/text()") Is Nothing Then AuthCustomPatternSetting.CopyCustomPattern.Custom3.Name = isNullStr(xmlDoc.SelectSingleNode("//PatternSetting/CopyCustomPattern/Custom3/Name/text()"))
                If Not xmlDoc.SelectSingleNode("//PatternSetting/ScanCustomPattern/Custom1/Enable/text()") Is Nothing Then AuthCustomPatternSetting.ScanCustomPattern.Custom1.Enable = isNullStr(xmlDoc.SelectSingleNode("//PatternSetting/ScanCustomPattern/Custom1/Enable/text()"))
                If Not xmlDoc.SelectSingleNode("//PatternSetting/ScanCustomPattern/Custom1/Name/text()") Is Nothing Then AuthCustomPatternSetting.ScanCustomPattern.Custom1.Name = isNullStr(xmlDoc.SelectSingleNode("//PatternSetting/ScanCustomPattern/Custom1/Name/text()"))
                If Not xmlDoc.SelectSingleNode("//PatternSetting/ScanCustomPattern/Custom2/Enable/text()") Is Nothing Then AuthCustomPatternSetting.ScanCustomPattern.Custom2.Enable = isNullStr(xmlDoc.SelectSingleNode("//PatternSetting/ScanCustomPattern/Custom2/Enable/text()"))
                If Not xmlDoc.SelectSingleNode("//PatternSetting/ScanCustomPattern/Custom2/Name/text()") Is Nothing Then AuthCustomPatternSetting.ScanCustomPattern.Custom2.Name = isNullStr(xmlDoc.SelectSingleNode("//PatternSetting/ScanCustomPattern/Custom2/Name/text()"))
                If Not xmlDoc.SelectSingleNode("//PatternSetting/ScanCustomPattern/Custom3/Enable/text()") Is Nothing Then AuthCustomPatternSetting.ScanCustomPattern.Custom3.Enable = isNullStr(xmlDoc.SelectSingleNode("//PatternSetting/ScanCustomPattern/Custom3/Enable/text()"))
                If Not xmlDoc.SelectSingleNode("//PatternSetting/ScanCustomPattern/Custom3/Name/text()") Is Nothing Then AuthCustomPatternSetting.ScanCustomPattern.Custom3.Name = isNullStr(xmlDoc.SelectSingleNode("//PatternSetting/ScanCustomPattern/Custom3/Name/text()"))

                If Not xmlDoc.SelectSingleNode("//PatternSetting/EveryUserPatternEnable/text()") Is Nothing Then AuthCustomPatternSetting.EveryUserPatternEnable = isNullStr(xmlDoc.SelectSingleNode("//PatternSetting/EveryUserPatternEnable/text()"))

                Return True
            Catch ex As Exception
                rootNode = Nothing
                Return False
            End Try
        End Function

        ''' <summary>
        ''' A Nothing array leaves the target untouched. Otherwise BinarySize holds the raw byte
        ''' count, not the length of the Base64 text. For example, 10 bytes give BinarySize "10" and
        ''' a 16-character Base64 string, and an empty array gives "0" and an empty string.
        ''' FelicaPrivate must be non-null.
        ''' </summary>
        Public Shared Sub SetConfigString(ByVal bConfig As Byte(), ByVal target As CCardAuthAttributeSetting)
            If bConfig Is Nothing Then
                Return
            End If

            Dim str As String = System.Convert.ToBase64String(bConfig)

            target.FelicaPrivate.BinarySize = bConfig.Length.ToString()
            target.FelicaPrivate.LoadableDriverData = str

        End Sub

        ''' <summary>
        ''' Copies only the keys that are present in config, and every absent key leaves its target
        ''' field unchanged. config, HidIClass and Ssfc must be non-null. The keys are looked up
        ''' exactly as written here, such as "IDLENGTH" and "CODE01".
        ''' </summary>
        Public Shared Sub SetConfigToCardAuthAttributeSetting(ByVal config As Dictionary(Of String, String), ByVal target As CCardAuthAttributeSetting)

            If config.ContainsKey("IDLENGTH") Then
                target.HidIClass.IdLength = config("IDLENGTH")
            End If

            If config.ContainsKey("AREA") Then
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

            ' CODE02 to CODE10 are read only inside this block. If CODE01 is missing, all
            ' discrimination codes are left as they were, even when other CODE keys are present.
            If config.ContainsKey("CODE01") Then

                ' A new list, or an existing empty one, is seeded with ten blank entries. A list
                ' that already has entries is used as it is, so it must hold at least as many
                ' entries as the highest CODE key present.
                If target.Ssfc.DiscriminationCodeList Is Nothing OrElse target.Ssfc.DiscriminationCodeList.Count = 0 Then
                    If target.Ssfc.DiscriminationCodeList Is Nothing Then
                        target.Ssfc.DiscriminationCodeList = New DataObjectV69.Device.AdminSetting.Permanent.Parameter.CDiscriminationCodeList()
                    End If
                    ' The loop runs from 0 to 9 inclusive and adds ten entries, one for each key
                    ' from CODE01 to CODE10.
                    For i As Integer = 0 To 9
                        target.Ssfc.DiscriminationCodeList.Add(New DataObjectV69.Device.AdminSetting.Permanent.Parameter.CDiscriminationCodeinf())
                    Next i

                End If

                ' Key CODEnn goes to index nn - 1. For example, CODE01 goes to index 0 and CODE07
                ' to index 6.
                target.Ssfc.DiscriminationCodeList(0).DiscriminationCode = config("CODE01")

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
        ''' オブジェクトをXMLに変換
        ''' </summary>
        ''' <param name="AndroidPanel"></param>
        ''' <param name="PswcEnable">Admin部</param>
        ''' <param name="MessageNamespace"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetPermanentSettingAndroidPanelMessage(ByVal AndroidPanel As CAndroidPanel, ByVal PswcEnable As String, ByVal MessageNamespace As String) As String
            ' Builds a Network fragment with no XML declaration and no namespace. It holds
            ' Pswc/Enable followed by the AndroidPanel settings, with KeyboardLink and AddressLink
            ' nested in that fixed order. AndroidPanel, KeyboardLink and AddressLink must be
            ' non-null.
            Dim sb As New StringBuilder

            sb.Append("<Network>")
            ' PswcEnable is inserted exactly as given, so the caller must pass text that is
            ' already valid as element content. Every AndroidPanel value below goes through
            ' ToSafeHtml first.
            sb.Append(String.Format("<Pswc><Enable>{0}</Enable></Pswc>", PswcEnable))
            sb.Append("<AndroidPanel>")
            sb.Append(String.Format("<DisplayMethod>{0}</DisplayMethod>", ToSafeHtml(AndroidPanel.DisplayMethod)))
            sb.Append(String.Format("<ConnectionTimeout>{0}</ConnectionTimeout>", ToSafeHtml(AndroidPanel.ConnectionTimeout)))
            sb.Append(String.Format("<AllowConnection>{0}</AllowConnection>", ToSafeHtml(AndroidPanel.AllowConnection)))
            sb.Append(String.Format("<ContinuedOperationCheckDisplay>{0}</ContinuedOperationCheckDisplay>", ToSafeHtml(AndroidPanel.ContinuedOperationCheckDisplay)))
            sb.Append(String.Format("<RemoteKeyboard>{0}</RemoteKeyboard>", ToSafeHtml(AndroidPanel.RemoteKeyboard)))
            sb.Append(String.Format("<ConnectConfirmationScreen>{0}</ConnectConfirmationScreen>", ToSafeHtml(AndroidPanel.ConnectConfirmationScreen)))
            sb.Append(String.Format("<AddressBookCollaboration>{0}</AddressBookCollaboration>", ToSafeHtml(AndroidPanel.AddressBookCollaboration)))
            sb.Append(String.Format("<ScanToAndroid>{0}</ScanToAndroid>", ToSafeHtml(AndroidPanel.ScanToAndroid)))
            sb.Append(String.Format("<PreferredBootMode>{0}</PreferredBootMode>", ToSafeHtml(AndroidPanel.PreferredBootMode)))

            ' Both link blocks use the same three child names. A reader must therefore select them
            ' through their KeyboardLink or AddressLink parent.
            sb.Append("<KeyboardLink>")
            sb.Append(String.Format("<Connectionlimit>{0}</Connectionlimit>", ToSafeHtml(AndroidPanel.KeyboardLink.Connectionlimit)))
            sb.Append(String.Format("<Nfc>{0}</Nfc>", ToSafeHtml(AndroidPanel.KeyboardLink.Nfc)))
            sb.Append(String.Format("<BluetoothLe>{0}</BluetoothLe>", ToSafeHtml(AndroidPanel.KeyboardLink.BluetoothLe)))
            sb.Append("</KeyboardLink>")

            sb.Append("<AddressLink>")
            sb.Append(String.Format("<Connectionlimit>{0}</Connectionlimit>", ToSafeHtml(AndroidPanel.AddressLink.Connectionlimit)))
            sb.Append(String.Format("<Nfc>{0}</Nfc>", ToSafeHtml(AndroidPanel.AddressLink.Nfc)))
            sb.Append(String.Format("<BluetoothLe>{0}</BluetoothLe>", ToSafeHtml(AndroidPanel.AddressLink.BluetoothLe)))
            sb.Append("</AddressLink>")

            sb.Append("</AndroidPanel>")
            sb.Append("</Network>")

            Return sb.ToString()
        End Function

        ''' <summary>
        ''' There is no Try here, so malformed XML or a deserialization error throws to the
        ''' caller. A missing Pswc/Enable element returns False.
        ''' </summary>
        Public Shared Function SetDeviceNetworkSetting_AndroidPanel(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef DeviceNetworkSetting As CDeviceNetworkSetting) As Boolean
            ' This is the reader for the fragment built above. PswcEnable is set before the
            ' AndroidPanel element is looked up. A message with Pswc/Enable but no AndroidPanel
            ' therefore returns True with only PswcEnable changed.
            Dim xmlDoc As New XmlDocument
            xmlDoc.XmlResolver = Nothing
            xmlDoc.LoadXml(xmlMessage)

            ' Without Pswc/Enable, False is returned.
            Dim pswcEnableNode As System.Xml.XmlNode = xmlDoc.SelectSingleNode("//Pswc/Enable")
            If (pswcEnableNode Is Nothing) Then
                Return False
            End If
            ' InnerText joins the text of any child nodes, so nested markup inside Enable is
            ' flattened into one string.
            DeviceNetworkSetting.PswcEnable = pswcEnableNode.InnerText

            Dim nsmgr As XmlNamespaceManager = New XmlNamespaceManager(xmlDoc.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)
            ' Only the first AndroidPanel element in the document is used, and its absence is
            ' treated as success.
            Dim rootNode As XmlNode = xmlDoc.SelectSingleNode("//AndroidPanel")
            If rootNode Is Nothing Then
                Return True
            End If

            ' Unlike the fax and pattern readers, this replaces the whole AndroidPanel object with
            ' the deserialized one. Settings missing from the message therefore do not keep their
            ' previous values.
            Dim AndroidPanelXS As XmlSerializer = New XmlSerializer(GetType(CAndroidPanel))
            Dim AndroidPanel As Object = AndroidPanelXS.Deserialize(New StringReader(rootNode.OuterXml))
            If AndroidPanel IsNot Nothing Then
                DeviceNetworkSetting.AndroidPanel = CType(AndroidPanel, CAndroidPanel)
                Return True
            End If
            Return False

        End Function

        ''' <summary>
        ''' Messageオブジェクトに変換する。
        ''' </summary>
        ''' <param name="xmlMessage"></param>
        ''' <param name="MessageNamespace"></param>
        ''' <param name="oExternalCertificateInfoList"></param>
        ''' <param name="sType"></param>
        ''' <param name="DateTimeSetting"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function SetExternalCertificateInfo(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef oExternalCertificateInfoList As CExternalCertificateInfoList, ByVal sType As String, ByVal DateTimeSetting As CDateTimeSetting) As Boolean
            ' LoadXml runs outside the Try, so malformed XML throws to the caller. Each
            ' ExternalCertificateInfo element anywhere in the document becomes a new object. That
            ' object is filled by SetExternalCertificate using sType and DateTimeSetting, then
            ' appended to the caller's list.
            Dim xmlDoc As New XmlDocument
            Dim rootNode As XmlNode = Nothing
            Dim rootNodeList As XmlNodeList = Nothing
            Dim oExternalCertificateInfo As CExternalCertificateInfo = Nothing
            xmlDoc.XmlResolver = Nothing
            xmlDoc.LoadXml(xmlMessage)

            Dim nsmgr As XmlNamespaceManager = New XmlNamespaceManager(xmlDoc.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)

            Try
                ' SelectNodes gives an empty list when nothing matches, so a message with no
                ' certificates returns True and adds nothing.
                rootNodeList = xmlDoc.SelectNodes("//ExternalCertificateInfo")
                If rootNodeList Is Nothing Then
                    Return False
                End If
                ' Objects are appended to the existing list without clearing it, so calling twice
                ' with the same message adds each certificate twice. If a step throws partway
                ' through, the objects added before the failure stay in the list and False is
                ' returned.
                For Each rootNode In rootNodeList
                    oExternalCertificateInfo = New CExternalCertificateInfo
                    SetExternalCertificate(rootNode.OuterXml, MessageNamespace, oExternalCertificateInfo, sType, DateTimeSetting)
                    oExternalCertificateInfoList.Add(oExternalCertificateInfo)
                Next
                Return True
            Catch ex As Exception
                rootNode = Nothing
                Return False
            End Try

        End Function

    End Class


End Namespace
