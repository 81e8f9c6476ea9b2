' Writes three more package data files, for deleted users, their authentication data and user
' boxes, in the same header, record and "@End" layout as the class's other writers. It also fills
' setting objects from device XML and from card configuration. The writers share
' normalizedForPackageData, rebuild the ByRef htIDTable as 1, 2, 3 in write order, overwrite
' fileName and return False on any exception. The XML readers load with XmlResolver set to
' Nothing, look up fixed paths and copy a value only where a text node exists, so values absent
' from the message keep what the target already held. The card setters copy values from a byte
' array or from a key-value map.
Imports System.Xml
Imports System.IO
Imports DRADEVIO.bt.psa.v4.DataObjectV515s
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device
Imports DRADEVIO.bt.psa.v4.Utility.Message

Namespace Utility
    Partial Public Class CMessageUtility

#Region " XML出力用メソッド(パッケージ用)"

#Region " ユーザー認証情報 "

        ''' <summary>
        ''' Writes only users flagged Deleted, each through GetPackageDataRecord(False), and maps 1,
        ''' 2, 3 to their UserName. Users with any other flag are skipped without a number.
        ''' </summary>
        Public Shared Function MakeUserPackageDataForDelete(ByVal OapMajor As String, ByVal OapMinor As String, ByVal inProductName As String, ByVal fileName As String, ByVal oUserInfoCollection As Device.UserAuth.CUserInfoCollection, ByRef htIDTable As Hashtable) As Boolean

            Dim sw As StreamWriter = Nothing
            Dim _DeleteNumber As Integer = 0

            Try
                Dim _fileHeader As New PackageData.FileHeader(OapMajor, OapMinor, inProductName)
                Dim _dataHeader As New PackageData.DataHeader(PackageData.CCommon.DataTypeEnum.UserAuth)

                ' A fresh table replaces the caller's, so after a failure it holds only the
                ' entries added before the exception.
                htIDTable = New Hashtable()

                '書き込み開始
                sw = New StreamWriter(fileName, False)

                'Fileヘッダー
                sw.WriteLine(_fileHeader.GetLine())

                'Dataヘッダー
                sw.WriteLine(_dataHeader.GetLine)

                '項目行
                sw.WriteLine(Device.UserAuth.CUserInfo.GetPackageHeader())

                'データ行
                For Each ui As Device.UserAuth.CUserInfo In oUserInfoCollection

                    '情報削除ならば出力
                    If ui.EditFlag = Common.CEnumDefine.EEditFlag.Deleted Then
                        sw.WriteLine(normalizedForPackageData(ui.GetPackageDataRecord(False)))
                        _DeleteNumber += 1
                        htIDTable(_DeleteNumber) = ui.AuthUserSetting.UserName
                    End If
                Next

                'Dataフッター
                sw.WriteLine("@End")

                Return True
            Catch ex As Exception
                Return False
            Finally
                ' Close errors are swallowed so that the result already chosen stands.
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
        ''' Unlike the other writers, this one has no EditFlag filter: every user in the collection
        ''' gets an authentication data record and a number.
        ''' </summary>
        Public Shared Function MakeAuthDataPackageDataForDelete(ByVal OapMajor As String, ByVal OapMinor As String, ByVal inProductName As String, ByVal fileName As String, ByVal oUserInfoCollection As Device.UserAuth.CUserInfoCollection, ByVal deviceAuthType As Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum, ByRef htIDTable As Hashtable) As Boolean

            Dim sw As StreamWriter = Nothing
            Dim _DeleteNumber As Integer = 0

            ' This is the label for every record: "BiometricAuth" when deviceAuthType is
            ' Biometric, otherwise "CardAuth".
            Dim authData As String = "CardAuth"
            If deviceAuthType = Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.Biometric Then
                authData = "BiometricAuth"
            End If

            Try
                Dim _fileHeader As New PackageData.FileHeader(OapMajor, OapMinor, inProductName)
                Dim _dataHeader As New PackageData.DataHeader(PackageData.CCommon.DataTypeEnum.AuthData) '20121219 BTS0129 Data Type "AuthData" to send:start

                htIDTable = New Hashtable()

                '書き込み開始
                sw = New StreamWriter(fileName, False)

                'Fileヘッダー
                sw.WriteLine(_fileHeader.GetLine())

                'Dataヘッダー
                sw.WriteLine(_dataHeader.GetLine)

                '項目行
                sw.WriteLine(Device.UserAuth.CUserInfo.GetAuthDataPackageHeader())

                'データ行
                For Each ui As Device.UserAuth.CUserInfo In oUserInfoCollection

                    ' No HasAuthData check is made here, so each user is written whatever data it
                    ' holds.
                    sw.WriteLine(normalizedForPackageData(ui.GetAuthDataPackageDataRecord(authData)))
                    _DeleteNumber += 1
                    htIDTable(_DeleteNumber) = ui.AuthUserSetting.UserName
                Next

                'Dataフッター
                sw.WriteLine("@End")

                Return True
            Catch ex As Exception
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
#End Region

#Region " ユーザボックス情報 "
        ''' <summary>
        ''' Writes every box in the list with no flag filter and maps 1, 2, 3 to BoxID. Here
        ''' _DeleteNumber is only a running count.
        ''' </summary>
        Public Shared Function MakeUserBoxPackageData(ByVal OapMajor As String, ByVal OapMinor As String, ByVal inProductName As String, ByVal fileName As String, ByVal _UserBoxList As Device.Box.CUserBoxList, ByRef htIDTable As Hashtable) As Boolean

            Dim sw As StreamWriter = Nothing
            Dim _DeleteNumber As Integer = 0

            Try
                Dim _fileHeader As New PackageData.FileHeader(OapMajor, OapMinor, inProductName)
                Dim _dataHeader As New PackageData.DataHeader(PackageData.CCommon.DataTypeEnum.UserBox)

                htIDTable = New Hashtable()

                '書き込み開始
                sw = New StreamWriter(fileName, False)

                'Fileヘッダー
                sw.WriteLine(_fileHeader.GetLine())

                'Dataヘッダー
                sw.WriteLine(_dataHeader.GetLine)

                '項目行
                sw.WriteLine(Device.Box.CBoxInfo.GetPackageHeader())

                'データ行
                For Each bi As Device.Box.CBoxInfo In _UserBoxList

                    ' Each record goes through the same boolean lowercasing as the other writers
                    ' before it is written.
                    sw.WriteLine(normalizedForPackageData(bi.GetPackageDataRecord()))
                    _DeleteNumber += 1
                    htIDTable(_DeleteNumber) = bi.BoxID
                Next

                'Dataフッター
                sw.WriteLine("@End")

                Return True
            Catch ex As Exception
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

#End Region


#End Region

#Region " XMLパース用メソッド(v3.2連携用)"

        ''' <summary>
        ''' SetDevRptSetPackageDataStatusをメッセージオブジェクトに変換する
        ''' </summary>
        ''' <param name="xmlMessage">メッセージのxml</param>
        ''' <param name="MessageNamespace">メッセージの名前空間</param>
        ''' <returns>メッセージオブジェクト</returns>
        Public Shared Function SetDevRptSetPackageDataStatus(ByVal xmlMessage As String, ByVal MessageNamespace As String) As Message.CDevRptSetPackageDataStatus

            ' Returns the deserialized message, or Nothing when the element is missing or
            ' deserialization fails.
            Dim TempMessage As Message.CDevRptSetPackageDataStatus
            Dim AnswerMessage As Message.CDevRptSetPackageDataStatus

            Dim _doc As New XmlDocument
            ' With XmlResolver set to Nothing, the document does not fetch external DTDs or
            ' entities while it loads.
            _doc.XmlResolver = Nothing
            ' LoadXml is outside Try, so malformed XML throws to the caller rather than returning
            ' Nothing.
            _doc.LoadXml(xmlMessage)

            Dim _nsMgr As New XmlNamespaceManager(_doc.NameTable)
            _nsMgr.AddNamespace("m", MessageNamespace)

            Dim _RptSetPackageDataStatus As XmlNode

            Try
                ' Unlike the readers below, this lookup uses the m prefix bound to
                ' MessageNamespace. A missing element leaves Nothing, and reading OuterXml on it
                ' throws into the Catch.
                _RptSetPackageDataStatus = _doc.SelectSingleNode("//m:DevRptSetPackageDataStatus", _nsMgr)

                ' The element's own XML is deserialized as CDevRptSetPackageDataStatus under the
                ' same namespace.
                TempMessage = CType(CXmlSerializeUtility.GetDeserializedObject(_RptSetPackageDataStatus.OuterXml, GetType(Message.CDevRptSetPackageDataStatus), MessageNamespace), Message.CDevRptSetPackageDataStatus)
                AnswerMessage = TempMessage

            Catch ex As Exception
                _RptSetPackageDataStatus = Nothing
                AnswerMessage = Nothing
            End Try

            Return AnswerMessage

        End Function

#Region "Device as Fax"

        ''' <summary>
        ''' Set Device Fax Setting
        ''' </summary>
        ''' <param name="xmlMessage">xml message</param>
        ''' <param name="MessageNamespace">message name space</param>
        ''' <param name="DeviceFaxSetting">Device Fax Setting</param>
        ''' <returns>True: if Succeed, False: Failed</returns>
        Public Shared Function SetDeviceFaxSetting(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef DeviceFaxSetting As Device.AdminSetting.CDeviceFaxSetting) As Boolean

            ' Returns False when there is no Fax element, and True after copying the listed
            ' fields.
            Dim _doc As New XmlDocument
            _doc.XmlResolver = Nothing
            _doc.LoadXml(xmlMessage)

            Dim _nsMgr As New XmlNamespaceManager(_doc.NameTable)
            _nsMgr.AddNamespace("m", MessageNamespace)

            Dim _FaxSetting As XmlNode

            Try
                ' Fax may sit anywhere in the document. The field paths below also start with //,
                ' so they are searched across the whole document rather than under this node.
                _FaxSetting = _doc.SelectSingleNode("//Fax")

                If _FaxSetting Is Nothing Then
                    Return False
                End If
                'DisplaySetting
                'Modify to set textvalue of Fax setting to system--20160330----start
                If (Not _doc.SelectSingleNode("//DisplaySetting/ClosedAreaRX/text()") Is Nothing) Then
                    DeviceFaxSetting.DisplaySetting.ClosedAreaRX = isNullStr(_doc.SelectSingleNode("//DisplaySetting/ClosedAreaRX/text()"))
                End If
                If (Not _doc.SelectSingleNode("//DisplaySetting/ForcedMemoryReceived/text()") Is Nothing) Then
                    DeviceFaxSetting.DisplaySetting.ForcedMemoryReceived = isNullStr(_doc.SelectSingleNode("//DisplaySetting/ForcedMemoryReceived/text()"))
                End If
                If (Not _doc.SelectSingleNode("//DisplaySetting/RejectCalls/text()") Is Nothing) Then
                    DeviceFaxSetting.DisplaySetting.RejectCalls = isNullStr(_doc.SelectSingleNode("//DisplaySetting/RejectCalls/text()"))
                End If
                If (Not _doc.SelectSingleNode("//DisplaySetting/Relay/text()") Is Nothing) Then
                    DeviceFaxSetting.DisplaySetting.Relay = isNullStr(_doc.SelectSingleNode("//DisplaySetting/Relay/text()"))
                End If
                If (Not _doc.SelectSingleNode("//DisplaySetting/ReTransmission/text()") Is Nothing) Then
                    DeviceFaxSetting.DisplaySetting.ReTransmission = isNullStr(_doc.SelectSingleNode("//DisplaySetting/ReTransmission/text()"))
                End If
                If (Not _doc.SelectSingleNode("//DisplaySetting/DialIn/text()") Is Nothing) Then
                    DeviceFaxSetting.DisplaySetting.DialIn = isNullStr(_doc.SelectSingleNode("//DisplaySetting/DialIn/text()"))
                End If
                If (Not _doc.SelectSingleNode("//DisplaySetting/RemoteRX/text()") Is Nothing) Then
                    DeviceFaxSetting.DisplaySetting.RemoteRX = isNullStr(_doc.SelectSingleNode("//DisplaySetting/RemoteRX/text()"))
                End If
                If (Not _doc.SelectSingleNode("//DisplaySetting/NumberDisplay/text()") Is Nothing) Then
                    DeviceFaxSetting.DisplaySetting.NumberDisplay = isNullStr(_doc.SelectSingleNode("//DisplaySetting/NumberDisplay/text()"))
                End If
                ' Line1 and Line2 each take only SignalDetectionMode from their NetworkSetting.
                If (Not _doc.SelectSingleNode("//Line1/NetworkSetting/SignalDetectionMode/text()") Is Nothing) Then
                    DeviceFaxSetting.Line1.NetworkSetting.SignalDetectionMode = isNullStr(_doc.SelectSingleNode("//Line1/NetworkSetting/SignalDetectionMode/text()"))
                End If
                If (Not _doc.SelectSingleNode("//Line2/NetworkSetting/SignalDetectionMode/text()") Is Nothing) Then
                    DeviceFaxSetting.Line2.NetworkSetting.SignalDetectionMode = isNullStr(_doc.SelectSingleNode("//Line2/NetworkSetting/SignalDetectionMode/text()"))
                End If
                'Modify to set textvalue of Fax setting to system--20160330----end
                Return True

            Catch ex As Exception
                ' If an exception is thrown part way, for example by a Nothing sub-object on
                ' DeviceFaxSetting, the result is False but the fields already assigned stay set.
                _FaxSetting = Nothing
                Return False
            End Try

        End Function
#End Region

#Region " Panel Pattern Setting "
        ''' <summary>
        ''' Set Pattern Setting
        ''' </summary>
        ''' <param name="xmlMessage">xml message</param>
        ''' <param name="MessageNamespace">message name space</param>
        ''' <param name="AuthCustomPatternSetting">Auth Custom Pattern Setting</param>
        Public Shared Function SetPanelPatternSetting(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef AuthCustomPatternSetting As Device.UserAuth.CAuthCustomPatternSetting) As Boolean
            ' Returns False when there is no PatternSetting element. Otherwise it copies whichever
            ' select, copy, scan and every-user fields have text, then returns True.
            Dim _doc As New XmlDocument
            _doc.XmlResolver = Nothing
            _doc.LoadXml(xmlMessage)

            Dim _nsMgr As New XmlNamespaceManager(_doc.NameTable)
            _nsMgr.AddNamespace("m", MessageNamespace)

            Dim _PatternSetting As XmlNode

            Try
                _PatternSetting = _doc.SelectSingleNode("//PatternSetting")
                If _PatternSetting Is Nothing Then
                    Return False
                End If

                'Select
                If (Not _doc.SelectSingleNode("//PatternSetting/Select/Copy/text()") Is Nothing) Then
                    AuthCustomPatternSetting.SelectData.ForCopy = isNullStr(_doc.SelectSingleNode("//PatternSetting/Select/Copy/text()"))
                End If
                If (Not _doc.SelectSingleNode("//PatternSetting/Select/Scan/text()") Is Nothing) Then
                    AuthCustomPatternSetting.SelectData.Scan = isNullStr(_doc.SelectSingleNode("//PatternSetting/Select/Scan/text()"))
                End If

                'Copy
                If (Not _doc.SelectSingleNode("//PatternSetting/CopyCustomPattern/Custom1/Enable/text()") Is Nothing) Then
                    AuthCustomPatternSetting.CopyCustomPattern.Custom1.Enable = isNullStr(_doc.SelectSingleNode("//PatternSetting/CopyCustomPattern/Custom1/Enable/text()"))
                End If
                If (Not _doc.SelectSingleNode("//PatternSetting/CopyCustomPattern/Custom1/Name/text()") Is Nothing) Then
                    AuthCustomPatternSetting.CopyCustomPattern.Custom1.Name = isNullStr(_doc.SelectSingleNode("//PatternSetting/CopyCustomPattern/Custom1/Name/text()"))
                End If
                If (Not _doc.SelectSingleNode("//PatternSetting/CopyCustomPattern/Custom2/Enable/text()") Is Nothing) Then
                    AuthCustomPatternSetting.CopyCustomPattern.Custom2.Enable = isNullStr(_doc.SelectSingleNode("//PatternSetting/CopyCustomPattern/Custom2/Enable/text()"))
                End If
                If (Not _doc.SelectSingleNode("//PatternSetting/CopyCustomPattern/Custom2/Name/text()") Is Nothing) Then

                    AuthCustomPatternSetting.CopyCustomPattern.Custom2.Name = isNullStr(_doc.SelectSingleNode("//PatternSetting/CopyCustomPattern/Custom2/Name/text()"))
                End If
                If (Not _doc.SelectSingleNode("//PatternSetting/CopyCustomPattern/Custom3/Enable/text()") Is Nothing) Then
                    AuthCustomPatternSetting.CopyCustomPattern.Custom3.Enable = isNullStr(_doc.SelectSingleNode("//PatternSetting/CopyCustomPattern/Custom3/Enable/text()"))
                End If
                If (Not _doc.SelectSingleNode("//PatternSetting/CopyCustomPattern/Custom3/Name/text()") Is Nothing) Then
                    AuthCustomPatternSetting.CopyCustomPattern.Custom3.Name = isNullStr(_doc.SelectSingleNode("//PatternSetting/CopyCustomPattern/Custom3/Name/text()"))
                End If

                'Scan
                If (Not _doc.SelectSingleNode("//PatternSetting/ScanCustomPattern/Custom1/Enable/text()") Is Nothing) Then
                    AuthCustomPatternSetting.ScanCustomPattern.Custom1.Enable = isNullStr(_doc.SelectSingleNode("//PatternSetting/ScanCustomPattern/Custom1/Enable/text()"))
                End If
                If (Not _doc.SelectSingleNode("//PatternSetting/ScanCustomPattern/Custom1/Name/text()") Is Nothing) Then
                    AuthCustomPatternSetting.ScanCustomPattern.Custom1.Name = isNullStr(_doc.SelectSingleNode("//PatternSetting/ScanCustomPattern/Custom1/Name/text()"))
                End If
                If (Not _doc.SelectSingleNode("//PatternSetting/ScanCustomPattern/Custom2/Enable/text()") Is Nothing) Then
                    AuthCustomPatternSetting.ScanCustomPattern.Custom2.Enable = isNullStr(_doc.SelectSingleNode("//PatternSetting/ScanCustomPattern/Custom2/Enable/text()"))
                End If
                If (Not _doc.SelectSingleNode("//PatternSetting/ScanCustomPattern/Custom2/Name/text()") Is Nothing) Then
                    AuthCustomPatternSetting.ScanCustomPattern.Custom2.Name = isNullStr(_doc.SelectSingleNode("//PatternSetting/ScanCustomPattern/Custom2/Name/text()"))
                End If
                If (Not _doc.SelectSingleNode("//PatternSetting/ScanCustomPattern/Custom3/Enable/text()") Is Nothing) Then
                    AuthCustomPatternSetting.ScanCustomPattern.Custom3.Enable = isNullStr(_doc.SelectSingleNode("//PatternSetting/ScanCustomPattern/Custom3/Enable/text()"))
                End If
                If (Not _doc.SelectSingleNode("//PatternSetting/ScanCustomPattern/Custom3/Name/text()") Is Nothing) Then
                    AuthCustomPatternSetting.ScanCustomPattern.Custom3.Name = isNullStr(_doc.SelectSingleNode("//PatternSetting/ScanCustomPattern/Custom3/Name/text()"))
                End If

                'EveryUserPatternEnable
                If (Not _doc.SelectSingleNode("//PatternSetting/EveryUserPatternEnable/text()") Is Nothing) Then
                    AuthCustomPatternSetting.EveryUserPatternEnable = isNullStr(_doc.SelectSingleNode("//PatternSetting/EveryUserPatternEnable/text()"))
                End If


                Return True
            Catch ex As Exception
                ' Fields assigned before the exception stay set even though False is returned.
                _PatternSetting = Nothing
                Return False
            End Try

        End Function
#End Region

#Region "FeliCa BridgeConfig設定情報セッター処理"
        ''' <summary>
        ''' FeliCa設定情報をセットします。
        ''' </summary>
        ''' <param name="bConfig">コンフィグデータ</param>
        ''' <param name="target">Felicaコンフィグクラス</param>
        Public Shared Sub SetConfigString(ByVal bConfig() As Byte, ByVal target As Device.AdminSetting.Permanent.Parameter.CCardAuthAttributeSetting)

            ' A Nothing array leaves target unchanged.
            If bConfig Is Nothing Then
                Return
            End If

            'バイナリーデータの場合、base64エンコードを行いコレクションにセットする。
            Dim base64string As String = System.Convert.ToBase64String(bConfig)
            ' BinarySize holds the raw byte count, not the base64 length; for example, bytes {1,
            ' 2, 3} store "3" as the size and "AQID" as the data.
            target.FelicaPrivate.BinarySize = bConfig.Length.ToString()
            target.FelicaPrivate.LoadableDriverData = base64string

        End Sub
#End Region

        ''' <summary>
        ''' Copies the recognized upper-case keys into the HidIClass and Ssfc parts of target. Keys
        ''' absent from config leave the matching property unchanged, and other keys are ignored.
        ''' </summary>
        Public Shared Sub SetConfigToCardAuthAttributeSetting(ByVal config As Dictionary(Of String, String), ByVal target As Device.AdminSetting.Permanent.Parameter.CCardAuthAttributeSetting)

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

            ' CODE01 gates every code: without it, CODE02 to CODE10 are not read even when they
            ' are present.
            If config.ContainsKey("CODE01") Then

                ' A missing or empty list is first given ten blank entries so that indexes 0 to 9
                ' exist. A list that already has entries is reused as it is.
                If target.Ssfc.DiscriminationCodeList Is Nothing OrElse target.Ssfc.DiscriminationCodeList.Count = 0 Then
                    If target.Ssfc.DiscriminationCodeList Is Nothing Then
                        target.Ssfc.DiscriminationCodeList = New DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.Permanent.Parameter.CDiscriminationCodeList()
                    End If
                    For i As Integer = 0 To 9
                        target.Ssfc.DiscriminationCodeList.Add(New DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.Permanent.Parameter.CDiscriminationCodeinf())
                    Next

                End If

                ' CODEnn goes to index nn minus 1, so CODE05 goes to item 4, and only that entry's
                ' DiscriminationCode is overwritten.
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

    End Class
End Namespace
