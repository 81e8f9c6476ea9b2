' Turns user, authentication-data and user-box collections into package-data text files, and reads
' device XML replies into settings objects. Each package writer emits a file header line, a data
' header line, a column header, one normalized record per item and a closing "@End" line. It also
' fills the caller's Hashtable so that record n (counting from 1) maps back to that row's user
' name or box ID. The readers either deserialize one selected node or copy individual text nodes
' into the ByRef target where present, leaving absent fields as they were. Helpers fill
' card-authentication attributes from bytes or a dictionary and build the Network/AndroidPanel
' fragment.
#Region " Option "
Option Strict On
Option Explicit On
#End Region

#Region " Import "

Imports System.Xml
Imports System.Xml.Serialization
Imports System.Text
Imports System.IO
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.Box
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.AdminSetting
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.AdminInfo
#End Region

Namespace Utility
    Partial Public Class CMessageUtility

#Region "MakeUserPackageDataForDelete"
        Public Shared Function MakeUserPackageDataForDelete(ByVal OapMajor As String, ByVal OapMinor As String, ByVal inProductName As String, ByVal fileName As String, ByVal oUserInfoCollection As CUserInfoCollection, ByRef htIDTable As Hashtable) As Boolean

            Dim iCount As Integer = 0

            Dim oDataHeader As PackageData.DataHeader
            Dim oFileHeader As PackageData.FileHeader
            Dim cw As StreamWriter = Nothing
            Try
                oFileHeader = New PackageData.FileHeader(OapMajor, OapMinor, inProductName)
                oDataHeader = New PackageData.DataHeader(PackageData.CCommon.DataTypeEnum.UserAuth)
                ' The table is replaced before the file is opened, so the caller never sees
                ' entries from an earlier call, even when writing fails afterwards.
                htIDTable = New Hashtable()

                ' Passing False overwrites an existing file rather than appending to it. The
                ' writer uses the StreamWriter default UTF-8 encoding.
                cw = New StreamWriter(fileName, False)
                cw.WriteLine(oFileHeader.GetLine)
                cw.WriteLine(oDataHeader.GetLine)
                ' The line order is fixed: file header, data header, column header, then the
                ' records.
                cw.WriteLine(CUserInfo.GetPackageHeader)

                '１ユーザ単位にファイルデータを作成
                For Each oUserInfo As CUserInfo In oUserInfoCollection
                    ' Users with any other EditFlag are skipped and do not advance iCount.
                    If oUserInfo.EditFlag = DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Deleted Then
                        cw.WriteLine(normalizedForPackageData(oUserInfo.GetPackageDataRecord(False)))
                        ' iCount counts written records only. With users A (Deleted), B
                        ' (unchanged) and C (Deleted), the table ends as {1: A, 2: C}, matching
                        ' the order of rows in the file.
                        iCount += 1
                        htIDTable(iCount) = oUserInfo.AuthUserSetting.UserName
                    End If
                Next
                ' The terminator is written even when no user qualified, which gives a four-line
                ' file with no records.
                cw.WriteLine("@End")

                ' True is returned before the Finally runs, so the file is complete only after
                ' Close has flushed the buffered lines.
                Return True
            Catch ex As Exception
                Return False
            Finally
                ' A failure while closing is swallowed and does not change the result already
                ' chosen by the Try or the Catch.
                If cw IsNot Nothing Then
                    Try
                        cw.Close()
                    Catch ex As Exception
                    End Try
                    cw = Nothing
                End If
            End Try

        End Function
#End Region

#Region "MakeAuthDataPackageDataForDelete"
        ''' <summary>
        ''' Unlike the user delete writer, this writes every user in the collection, whatever its
        ''' EditFlag, with the same header, terminator and failure behaviour.
        ''' </summary>
        Public Shared Function MakeAuthDataPackageDataForDelete(ByVal OapMajor As String,
                                                ByVal OapMinor As String,
                                                ByVal inProductName As String,
                                                ByVal fileName As String,
                                                ByVal oUserInfoCollection As CUserInfoCollection,
                                                ByVal deviceAuthType As CAuthDeviceSetting.AuthDataTypeEnum,
                                                ByRef htIDTable As Hashtable) As Boolean

            Dim iCount As Integer = 0

            Dim oDataHeader As PackageData.DataHeader
            Dim oFileHeader As PackageData.FileHeader
            ' Only the Biometric type selects "BiometricAuth"; every other AuthDataTypeEnum value
            ' falls back to "CardAuth". The same mode string is passed to every record in the
            ' file.
            Dim pMode As String = "CardAuth"
            If deviceAuthType = CAuthDeviceSetting.AuthDataTypeEnum.Biometric Then
                pMode = "BiometricAuth"
            End If
            Dim cw As StreamWriter = Nothing
            Try
                oFileHeader = New PackageData.FileHeader(OapMajor, OapMinor, inProductName)
                oDataHeader = New PackageData.DataHeader(PackageData.CCommon.DataTypeEnum.AuthData)
                htIDTable = New Hashtable()

                cw = New StreamWriter(fileName, False)
                cw.WriteLine(oFileHeader.GetLine)
                cw.WriteLine(oDataHeader.GetLine)
                cw.WriteLine(CUserInfo.GetAuthDataPackageHeader)

                '１ユーザ単位にファイルデータを作成
                For Each oUserInfo As CUserInfo In oUserInfoCollection
                    cw.WriteLine(normalizedForPackageData(oUserInfo.GetAuthDataPackageDataRecord(pMode)))
                    iCount += 1
                    ' With three users the table becomes keys 1, 2 and 3, mapped to their user
                    ' names in collection order. A duplicate user name simply appears under two
                    ' keys.
                    htIDTable(iCount) = oUserInfo.AuthUserSetting.UserName
                Next
                cw.WriteLine("@End")

                Return True
            Catch ex As Exception
                Return False
            Finally
                If cw IsNot Nothing Then
                    Try
                        cw.Close()
                    Catch ex As Exception
                    End Try
                    cw = Nothing
                End If
            End Try

        End Function
#End Region

#Region "MakeUserBoxPackageData"
        ''' <summary>
        ''' Writes one record per box in list order and maps each record position to its BoxID. The
        ''' header, terminator and failure behaviour are the same as in the user writers.
        ''' </summary>
        Public Shared Function MakeUserBoxPackageData(ByVal OapMajor As String, ByVal OapMinor As String, ByVal inProductName As String, ByVal fileName As String, ByVal _UserBoxList As CUserBoxList, ByRef htIDTable As Hashtable) As Boolean


            Dim iCount As Integer = 0

            Dim oDataHeader As PackageData.DataHeader
            Dim oFileHeader As PackageData.FileHeader

            Dim cw As StreamWriter = Nothing
            Try
                oFileHeader = New PackageData.FileHeader(OapMajor, OapMinor, inProductName)
                oDataHeader = New PackageData.DataHeader(PackageData.CCommon.DataTypeEnum.UserBox)
                htIDTable = New Hashtable()
                cw = New StreamWriter(fileName, False)

                cw.WriteLine(oFileHeader.GetLine)
                cw.WriteLine(oDataHeader.GetLine)
                cw.WriteLine(CBoxInfo.GetPackageHeader)

                '１ボックス単位にファイルデータを作成
                For Each ubi As CBoxInfo In _UserBoxList
                    'ﾓｼﾞｭｰﾙ設定uc_AdminSetting_UserBox_Edit.vb の doEditUserBoxList() にて、IngoreFlag の判断を行っているため、ここでは行わない

                    cw.WriteLine(normalizedForPackageData(ubi.GetPackageDataRecord()))
                    iCount += 1
                    ' Keys start at 1, so key n names the box written on the nth record line after
                    ' the column header.
                    htIDTable(iCount) = ubi.BoxID
                Next

                cw.WriteLine("@End")
                Return True

            Catch ex As Exception
                Return False
            Finally
                If cw IsNot Nothing Then

                    Try
                        cw.Close()
                    Catch ex As Exception
                    End Try
                    cw = Nothing
                End If
            End Try

        End Function
#End Region

#Region "SetDevRptSetPackageDataStatus"
        ''' <summary>
        ''' Returns the deserialized status element, or Nothing if it is absent or cannot be
        ''' deserialized. Malformed XML throws from LoadXml to the caller, because that call is
        ''' outside the Try.
        ''' </summary>
        Public Shared Function SetDevRptSetPackageDataStatus(ByVal xmlMessage As String, ByVal MessageNamespace As String) As Utility.Message.CDevRptSetPackageDataStatus

            Dim oDoc As New XmlDocument
            oDoc.LoadXml(xmlMessage)

            Dim nsm As New XmlNamespaceManager(oDoc.NameTable)
            ' The "m" prefix is needed because the status element is looked up in MessageNamespace
            ' rather than in no namespace.
            nsm.AddNamespace("m", MessageNamespace)

            Dim node As XmlNode
            Try
                ' A missing element leaves node as Nothing. Reading OuterXml then throws, and the
                ' Catch turns that into a Nothing result.
                node = oDoc.SelectSingleNode("//m:DevRptSetPackageDataStatus", nsm)
                Dim m As Utility.Message.CDevRptSetPackageDataStatus = CType(CXmlSerializeUtility.GetDeserializedObject(node.OuterXml, GetType(Utility.Message.CDevRptSetPackageDataStatus), MessageNamespace), Utility.Message.CDevRptSetPackageDataStatus)
                Return m
            Catch ex As Exception
                node = Nothing
            End Try

            Return Nothing
        End Function
#End Region

#Region "SetDeviceFaxSetting"
        ''' <summary>
        ''' Copies the fax display flags and the per-line signal detection modes into the caller's
        ''' object. Returns False when there is no Fax element or when any step throws.
        ''' </summary>
        Public Shared Function SetDeviceFaxSetting(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef DeviceFaxSetting As CDeviceFaxSetting) As Boolean

            Dim oDoc As New XmlDocument
            ' LoadXml is outside the Try, so malformed XML throws to the caller instead of
            ' returning False.
            oDoc.LoadXml(xmlMessage)

            Dim nsm As New XmlNamespaceManager(oDoc.NameTable)
            nsm.AddNamespace("m", MessageNamespace)

            '/Fax
            Dim node As XmlNode
            Try
                ' The path has no prefix, so it matches only a Fax element that is in no
                ' namespace.
                node = oDoc.SelectSingleNode("//Fax")
                If node Is Nothing Then
                    Return False
                End If

                ' Each field is updated only when its element has a text node, so missing or empty
                ' elements keep the value already in DeviceFaxSetting. The // paths search the
                ' whole reply, not just the part under Fax, and the first match wins.
                If oDoc.SelectSingleNode("//DisplaySetting/ClosedAreaRX/text()") IsNot Nothing Then
                    DeviceFaxSetting.DisplaySetting.ClosedAreaRX = isNullStr(oDoc.SelectSingleNode("//DisplaySetting/ClosedAreaRX/text()"))
                End If
                If oDoc.SelectSingleNode("//DisplaySetting/ForcedMemoryReceived/text()") IsNot Nothing Then
                    DeviceFaxSetting.DisplaySetting.ForcedMemoryReceived = isNullStr(oDoc.SelectSingleNode("//DisplaySetting/ForcedMemoryReceived/text()"))
                End If
                If oDoc.SelectSingleNode("//DisplaySetting/RejectCalls/text()") IsNot Nothing Then
                    DeviceFaxSetting.DisplaySetting.RejectCalls = isNullStr(oDoc.SelectSingleNode("//DisplaySetting/RejectCalls/text()"))
                End If
                If oDoc.SelectSingleNode("//DisplaySetting/Relay/text()") IsNot Nothing Then
                    DeviceFaxSetting.DisplaySetting.Relay = isNullStr(oDoc.SelectSingleNode("//DisplaySetting/Relay/text()"))
                End If
                If oDoc.SelectSingleNode("//DisplaySetting/ReTransmission/text()") IsNot Nothing Then
                    DeviceFaxSetting.DisplaySetting.ReTransmission = isNullStr(oDoc.SelectSingleNode("//DisplaySetting/ReTransmission/text()"))
                End If
                If oDoc.SelectSingleNode("//DisplaySetting/DialIn/text()") IsNot Nothing Then
                    DeviceFaxSetting.DisplaySetting.DialIn = isNullStr(oDoc.SelectSingleNode("//DisplaySetting/DialIn/text()"))
                End If
                If oDoc.SelectSingleNode("//DisplaySetting/RemoteRX/text()") IsNot Nothing Then
                    DeviceFaxSetting.DisplaySetting.RemoteRX = isNullStr(oDoc.SelectSingleNode("//DisplaySetting/RemoteRX/text()"))
                End If
                If oDoc.SelectSingleNode("//DisplaySetting/NumberDisplay/text()") IsNot Nothing Then
                    DeviceFaxSetting.DisplaySetting.NumberDisplay = isNullStr(oDoc.SelectSingleNode("//DisplaySetting/NumberDisplay/text()"))
                End If

                '/Fax/Line1/NetworkSetting/SignalDetectionMode
                If oDoc.SelectSingleNode("//Line1/NetworkSetting/SignalDetectionMode/text()") IsNot Nothing Then
                    ' Line1 to Line4 are read the same way. If one of them is Nothing on the
                    ' target, reading its NetworkSetting throws and the Catch returns False;
                    ' fields assigned before that point keep their new values.
                    DeviceFaxSetting.Line1.NetworkSetting.SignalDetectionMode = isNullStr(oDoc.SelectSingleNode("//Line1/NetworkSetting/SignalDetectionMode/text()"))
                End If
                '/Fax/Line2/NetworkSetting/SignalDetectionMode
                If oDoc.SelectSingleNode("//Line2/NetworkSetting/SignalDetectionMode/text()") IsNot Nothing Then
                    DeviceFaxSetting.Line2.NetworkSetting.SignalDetectionMode = isNullStr(oDoc.SelectSingleNode("//Line2/NetworkSetting/SignalDetectionMode/text()"))
                End If
                '/Fax/Line3/NetworkSetting/SignalDetectionMode
                If oDoc.SelectSingleNode("//Line3/NetworkSetting/SignalDetectionMode/text()") IsNot Nothing Then
                    DeviceFaxSetting.Line3.NetworkSetting.SignalDetectionMode = isNullStr(oDoc.SelectSingleNode("//Line3/NetworkSetting/SignalDetectionMode/text()"))
                End If
                '/Fax/Line4/NetworkSetting/SignalDetectionMode
                If oDoc.SelectSingleNode("//Line4/NetworkSetting/SignalDetectionMode/text()") IsNot Nothing Then
                    DeviceFaxSetting.Line4.NetworkSetting.SignalDetectionMode = isNullStr(oDoc.SelectSingleNode("//Line4/NetworkSetting/SignalDetectionMode/text()"))
                End If
                ' True means that Fax was found and no assignment threw. It does not mean that any
                ' field was present.
                Return True

            Catch ex As Exception
                node = Nothing
            End Try

            Return False
        End Function
#End Region

#Region "SetPanelPatternSetting"
        ''' <summary>
        ''' Fills the caller's custom pattern setting from a PatternSetting element. Returns False
        ''' if that element is missing or an assignment throws; fields set before the failure keep
        ''' their new values.
        ''' </summary>
        Public Shared Function SetPanelPatternSetting(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef AuthCustomPatternSetting As CAuthCustomPatternSetting) As Boolean

            Dim oDoc As New XmlDocument
            ' As in the other readers, malformed XML throws from LoadXml to the caller rather than
            ' returning False.
            oDoc.LoadXml(xmlMessage)

            Dim nsm As New XmlNamespaceManager(oDoc.NameTable)
            nsm.AddNamespace("m", MessageNamespace)

            Dim node As XmlNode
            Try
                node = oDoc.SelectSingleNode("//PatternSetting")

                If node Is Nothing Then
                    Return False
                End If

                ' The Copy element feeds SelectData.ForCopy. Like every field here, it is assigned
                ' only when it has a text node, so an absent or empty element leaves the current
                ' value.
                If oDoc.SelectSingleNode("//PatternSetting/Select/Copy/text()") IsNot Nothing Then
                    AuthCustomPatternSetting.SelectData.ForCopy = isNullStr(oDoc.SelectSingleNode("//PatternSetting/Select/Copy/text()"))
                End If

                If oDoc.SelectSingleNode("//PatternSetting/Select/Scan/text()") IsNot Nothing Then
                    AuthCustomPatternSetting.SelectData.Scan = isNullStr(oDoc.SelectSingleNode("//PatternSetting/Select/Scan/text()"))
                End If

                ' Copy and scan patterns each have three custom slots, each with an Enable and a
                ' Name that are read independently. A reply can therefore update a name without
                ' changing its flag.
                If oDoc.SelectSingleNode("//PatternSetting/CopyCustomPattern/Custom1/Enable/text()") IsNot Nothing Then
                    AuthCustomPatternSetting.CopyCustomPattern.Custom1.Enable = isNullStr(oDoc.SelectSingleNode("//PatternSetting/CopyCustomPattern/Custom1/Enable/text()"))
                End If
                If oDoc.SelectSingleNode("//PatternSetting/CopyCustomPattern/Custom1/Name/text()") IsNot Nothing Then
                    AuthCustomPatternSetting.CopyCustomPattern.Custom1.Name = isNullStr(oDoc.SelectSingleNode("//PatternSetting/CopyCustomPattern/Custom1/Name/text()"))
                End If

                If oDoc.SelectSingleNode("//PatternSetting/CopyCustomPattern/Custom2/Enable/text()") IsNot Nothing Then
                    AuthCustomPatternSetting.CopyCustomPattern.Custom2.Enable = isNullStr(oDoc.SelectSingleNode("//PatternSetting/CopyCustomPattern/Custom2/Enable/text()"))
                End If
                If oDoc.SelectSingleNode("//PatternSetting/CopyCustomPattern/Custom2/Name/text()") IsNot Nothing Then
                    AuthCustomPatternSetting.CopyCustomPattern.Custom2.Name = isNullStr(oDoc.SelectSingleNode("//PatternSetting/CopyCustomPattern/Custom2/Name/text()"))
                End If

                If oDoc.SelectSingleNode("//PatternSetting/CopyCustomPattern/Custom3/Enable/text()") IsNot Nothing Then
                    AuthCustomPatternSetting.CopyCustomPattern.Custom3.Enable = isNullStr(oDoc.SelectSingleNode("//PatternSetting/CopyCustomPattern/Custom3/Enable/text()"))
                End If
                If oDoc.SelectSingleNode("//PatternSetting/CopyCustomPattern/Custom3/Name/text()") IsNot Nothing Then
                    AuthCustomPatternSetting.CopyCustomPattern.Custom3.Name = isNullStr(oDoc.SelectSingleNode("//PatternSetting/CopyCustomPattern/Custom3/Name/text()"))
                End If

                If oDoc.SelectSingleNode("//PatternSetting/ScanCustomPattern/Custom1/Enable/text()") IsNot Nothing Then
                    AuthCustomPatternSetting.ScanCustomPattern.Custom1.Enable = isNullStr(oDoc.SelectSingleNode("//PatternSetting/ScanCustomPattern/Custom1/Enable/text()"))
                End If
                If oDoc.SelectSingleNode("//PatternSetting/ScanCustomPattern/Custom1/Name/text()") IsNot Nothing Then
                    AuthCustomPatternSetting.ScanCustomPattern.Custom1.Name = isNullStr(oDoc.SelectSingleNode("//PatternSetting/ScanCustomPattern/Custom1/Name/text()"))
                End If

                If oDoc.SelectSingleNode("//PatternSetting/ScanCustomPattern/Custom2/Enable/text()") IsNot Nothing Then
                    AuthCustomPatternSetting.ScanCustomPattern.Custom2.Enable = isNullStr(oDoc.SelectSingleNode("//PatternSetting/ScanCustomPattern/Custom2/Enable/text()"))
                End If
                If oDoc.SelectSingleNode("//PatternSetting/ScanCustomPattern/Custom2/Name/text()") IsNot Nothing Then
                    AuthCustomPatternSetting.ScanCustomPattern.Custom2.Name = isNullStr(oDoc.SelectSingleNode("//PatternSetting/ScanCustomPattern/Custom2/Name/text()"))
                End If


                If oDoc.SelectSingleNode("//PatternSetting/ScanCustomPattern/Custom3/Enable/text()") IsNot Nothing Then
                    AuthCustomPatternSetting.ScanCustomPattern.Custom3.Enable = isNullStr(oDoc.SelectSingleNode("//PatternSetting/ScanCustomPattern/Custom3/Enable/text()"))
                End If
                If oDoc.SelectSingleNode("//PatternSetting/ScanCustomPattern/Custom3/Name/text()") IsNot Nothing Then
                    AuthCustomPatternSetting.ScanCustomPattern.Custom3.Name = isNullStr(oDoc.SelectSingleNode("//PatternSetting/ScanCustomPattern/Custom3/Name/text()"))
                End If

                ' EveryUserPatternEnable sits directly under PatternSetting rather than inside
                ' either pattern group.
                If oDoc.SelectSingleNode("//PatternSetting/EveryUserPatternEnable/text()") IsNot Nothing Then
                    AuthCustomPatternSetting.EveryUserPatternEnable = isNullStr(oDoc.SelectSingleNode("//PatternSetting/EveryUserPatternEnable/text()"))
                End If

                Return True
            Catch ex As Exception
                node = Nothing
                Return False
            End Try

        End Function
#End Region

#Region "SetConfigString"
        ''' <summary>
        ''' A Nothing array leaves the target untouched. Otherwise BinarySize holds the byte count
        ''' as a decimal string and LoadableDriverData holds the Base64 text. For example, bytes {1,
        ''' 2, 3} give "3" and "AQID", and an empty array gives "0" and an empty string.
        ''' </summary>
        Public Shared Sub SetConfigString(ByVal bConfig As Byte(), target As CCardAuthAttributeSetting)
            If bConfig Is Nothing Then
                Return
            End If

            Dim sConfig As String = Convert.ToBase64String(bConfig)

            target.FelicaPrivate.BinarySize = bConfig.Length.ToString()
            target.FelicaPrivate.LoadableDriverData = sConfig

        End Sub

        ''' <summary>
        ''' 「CardAuthAttributeSetting」の更新.
        ''' </summary>
        ''' <param name="config">「CardAuthAttributeSetting」情報.</param>
        ''' <param name="target">取得した情報を反映する対象.</param>
        Public Shared Sub SetConfigToCardAuthAttributeSetting(config As Dictionary(Of String, String), target As CCardAuthAttributeSetting)

            ' Only keys present in config are copied; every other field keeps the target's current
            ' value. A Nothing config throws on this first lookup.
            If config.ContainsKey("IDLENGTH") Then
                target.HidIClass.IdLength = config("IDLENGTH")
            End If

            ' AREA, BUILDING, COMPANY, FLOOR, ROOM and SECURITYLEVEL all go to the Ssfc group, and
            ' their values are copied as given.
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

            If config.ContainsKey("CODE01") Then
                ' CODE01 triggers the whole code list: CODE02 to CODE10 are ignored when CODE01 is
                ' absent. A missing or empty list is first filled with ten new entries, so indexes
                ' 0 to 9 exist.
                If target.Ssfc.DiscriminationCodeList Is Nothing OrElse target.Ssfc.DiscriminationCodeList.Count = 0 Then
                    If target.Ssfc.DiscriminationCodeList Is Nothing Then
                        target.Ssfc.DiscriminationCodeList = New DataObjectV62.Device.AdminSetting.Permanent.Parameter.CDiscriminationCodeList()
                    End If
                    ' Padding happens only when the list is Nothing or empty. An existing
                    ' non-empty list keeps its entries, and only the indexes named in config are
                    ' overwritten.
                    For index As Integer = 0 To 9
                        target.Ssfc.DiscriminationCodeList.Add(New DataObjectV62.Device.AdminSetting.Permanent.Parameter.CDiscriminationCodeinf())
                    Next index

                End If
                ' CODEnn goes to index nn-1. For example, config {CODE01: "A", CODE03: "C"} on an
                ' empty list gives ten entries, with index 0 set to "A", index 2 set to "C" and
                ' the rest as constructed.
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
#End Region

#Region "GetPermanentSettingAndroidPanelMessage"
        ''' <summary>
        ''' Builds the Network fragment as a plain string, with no XML declaration and no namespace.
        ''' The element names and their order, including the lowercase "Connectionlimit", are fixed
        ''' by the appends below.
        ''' </summary>
        Public Shared Function GetPermanentSettingAndroidPanelMessage(ByVal AndroidPanel As CAndroidPanel, ByVal PswcEnable As String, ByVal MessageNamespace As String) As String

            Dim sb As New StringBuilder
            sb.Append("<Network>")
            ' Unlike the AndroidPanel values below, PswcEnable is inserted without passing through
            ' ToSafeHtml.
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
            ' KeyboardLink and AddressLink must be set on AndroidPanel, because reading a property
            ' of a Nothing group throws. Both groups use the same three child element names.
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

            Return sb.ToString

        End Function

        ''' <summary>
        ''' Reads the Pswc flag and the whole AndroidPanel block from a reply. Returns False when
        ''' Pswc/Enable is missing or deserialization yields Nothing.
        ''' </summary>
        Public Shared Function SetDeviceNetworkSetting_AndroidPanel(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef DeviceNetworkSetting As CDeviceNetworkSetting) As Boolean

            Dim oDoc As New XmlDocument
            oDoc.LoadXml(xmlMessage)

            ' This has no Try. Malformed XML throws to the caller; a reply without Pswc/Enable
            ' returns False.
            Dim pswcEnableNode As System.Xml.XmlNode = oDoc.SelectSingleNode("//Pswc/Enable")
            If (pswcEnableNode Is Nothing) Then
                Return False
            End If
            ' PswcEnable is stored before the AndroidPanel step, so it stays updated even if that
            ' step later returns False or throws.
            DeviceNetworkSetting.PswcEnable = pswcEnableNode.InnerText

            Dim nsm As New XmlNamespaceManager(oDoc.NameTable)
            nsm.AddNamespace("m", MessageNamespace)

            ' A missing AndroidPanel element returns True and keeps the caller's current
            ' AndroidPanel object.
            Dim nodeAndroidPanel As XmlNode = oDoc.SelectSingleNode("//AndroidPanel")

            If Not nodeAndroidPanel Is Nothing Then
                Dim tmpObj As Object
                ' The serializer is built with no default namespace, so the node's root must match
                ' the element name and namespace that CAndroidPanel's serialization mapping
                ' expects. A mismatch makes Deserialize throw to the caller.
                Dim xs As New XmlSerializer(GetType(CAndroidPanel))
                Dim sr As New StringReader(nodeAndroidPanel.OuterXml)
                tmpObj = xs.Deserialize(sr)

                If Not tmpObj Is Nothing Then
                    ' The whole AndroidPanel object is replaced. Fields absent from the reply take
                    ' whatever the newly deserialized object holds, not their earlier values.
                    DeviceNetworkSetting.AndroidPanel = CType(tmpObj, CAndroidPanel)

                    Return True
                Else
                    Return False
                End If
            Else
                Return True
            End If

        End Function
#End Region

#Region "SetExternalCertificateInfo"
        ''' <summary>
        ''' Appends one entry per ExternalCertificateInfo element to the caller's list, which is not
        ''' cleared first. sType and DateTimeSetting are passed unchanged to SetExternalCertificate
        ''' for each entry.
        ''' </summary>
        Public Shared Function SetExternalCertificateInfo(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef oExternalCertificateInfoList As CExternalCertificateInfoList, ByVal sType As String, ByVal DateTimeSetting As DataObjectV62.Device.AdminSetting.Permanent.CDateTimeSetting) As Boolean

            Dim oDoc As New XmlDocument
            Dim info As DataObjectV62.Device.AdminInfo.ExternalCertificateInfo.CExternalCertificateInfo
            ' LoadXml runs before the Try, so malformed XML throws to the caller.
            oDoc.LoadXml(xmlMessage)

            Dim nsm As New XmlNamespaceManager(oDoc.NameTable)
            nsm.AddNamespace("m", MessageNamespace)

            info = Nothing
            Dim node As XmlNode
            Try
                ' The search covers the whole reply with no namespace prefix. Zero matches still
                ' return True and leave the list unchanged.
                Dim nl As XmlNodeList = oDoc.SelectNodes("//ExternalCertificateInfo")

                If nl Is Nothing Then
                    Return False
                End If

                For Each np As XmlNode In nl
                    ' A new object for each element keeps the entries independent. If
                    ' SetExternalCertificate or Add throws, entries already appended stay in the
                    ' list and the method returns False.
                    info = New DataObjectV62.Device.AdminInfo.ExternalCertificateInfo.CExternalCertificateInfo()
                    SetExternalCertificate(np.OuterXml, MessageNamespace, info, sType, DateTimeSetting)
                    oExternalCertificateInfoList.Add(info)
                Next

                Return True

            Catch ex As Exception
                node = Nothing
            End Try

            Return False
        End Function

#End Region

    End Class

End Namespace
