' Holds two kinds of device sequence steps. The first kind reads and writes the box part of the
' device's permanent admin settings. The second kind deletes address-book data (abbreviations,
' group abbreviations, program keys and their S/MIME settings) by uploading a CSV package with
' AppReqSetPackageData. Each package delete fills a CAppReqSetPackageData with the fixed delete,
' CSV and report-back fields, takes the next m_FileID, writes the package file and sends it
' through m_Req. It records the items it sent in m_HashTableFileID under that file ID, then
' removes the temporary file. The file also selects and extracts the WSDL archive that matches the
' device's system object ID, and it resolves host names to IP text.
Imports System.IO
Imports ICSharpCode.SharpZipLib.Zip
Imports ICSharpCode.SharpZipLib.Core
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v4.SdkLibV65.Logger
Imports DRADEVIO.bt.psa.v4.DataObjectV65
Imports DRADEVIO.OpenAPISDK.BaseLayer.DataModels
Imports DRADEVIO.OpenAPISDK.BaseLayer.AppRequest
Imports DRADEVIO.bt.psa.v4.Data
Imports DRADEVIO.bt.psa.v4.Utility
Imports DRADEVIO.bt.psa.v4.Utility.Message

Namespace SdkLibV65.ComSequence
    Partial Public MustInherit Class CSdkSequence

        ''' <summary>
        ''' CSdkSequence
        ''' </summary>

        '--------------
        'メンバ
        '--------------

        '-------------------------
        'データオブジェクト
        '--------------------------

        'Delta

        '--------------------------------------------------
        'メンバ
        '--------------------------------------------------
        '認証キー

        'OpenAPIバージョン
        'メッセージnamespace
        '異常情報

        '------------------------
        'その他クラス
        '------------------------
        '作業フォルダー パスの最後に"\"は付かないこを想定してください。

        'ロガー


        '--------------------------------------
        'OpenAPI要求用メンバ
        '--------------------------------------

        '--------------------------------------
        'OpenAPI応答用メンバ
        '--------------------------------------

#Region "repairing"
        ''' <summary>
        ''' Reads the box permanent settings from the device and stores them in
        ''' m_targetDevice.DeviceDataB02. The request carries only the AuthKey, with no LockKey. It
        ''' returns True on an Ack that parses. It returns False on a rejection, a parse failure or
        ''' an exception.
        ''' </summary>
        Public Function GetBoxPermanentSetting() As Boolean
            '--------------------------------------------------
            'APLOG ApplicationLogの作成
            '--------------------------------------------------

            '--------------------------------------------------
            'メッセージ作成
            '--------------------------------------------------
            Dim msg As String = String.Format("<AppReqGetDevicePermanentSetting>" & _
                                 "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" & _
                                 "<RequestItem>Box</RequestItem>" & _
                                 "</AppReqGetDevicePermanentSetting>", m_AuthKey)


            '--------------------------------------------------
            'メッセージログ作成（要求）
            '--------------------------------------------------
            Dim maxnum As Integer = 0
            ' Both zeros are passed to m_Req.Request as its count arguments, and this method never
            ' retries.
            Dim executedCount As Integer = 0

            '-------------------------------------------------
            '要求
            '-------------------------------------------------
            Try
                myLogger.XmlLog("GetBoxPermanentSetting_In", msg)
                ' The reply replaces m_Response, so later error inspection sees this exchange.
                Dim rsp As String = m_Req.Request("AppReqGetDevicePermanentSetting", maxnum, executedCount, msg)
                myLogger.XmlLog("GetBoxPermanentSetting_Out", rsp)

                m_Response = rsp

                If CMessageUtility.IsAck(rsp, m_MessageNamespace) Then

                    ' SetBoxPermanentSetting fills the Box object in place from the reply. If it
                    ' reports failure, the method returns False without logging and without
                    ' setting LastError.
                    If Not CMessageUtility.SetBoxPermanentSetting(rsp, _
                                                                m_MessageNamespace, _
                                                                    m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Box) Then

                        Return False
                    End If
                    log("GetBoxPermanentSetting", True)
                Else
                    ' A rejection sets both m_Fault and LastError = GETCONFIG. The other failure
                    ' paths leave LastError unchanged.
                    m_Fault = CMessageUtility.GetFault(rsp, m_MessageNamespace)
                    Call GetOpenApiError()
                    log("GetBoxPermanentSetting", False)

                    LastError = ESDKLIBERROR.GETCONFIG
                    Return False
                End If

                Return True

            Catch ex As Exception
                log("GetBoxPermanentSetting", False)
                Return False
            End Try

        End Function

        ''' <summary>
        ''' Sends the box permanent settings held in m_targetDevice.DeviceData to the device. Note
        ''' that this reads DeviceData, not the DeviceDataB02 object that GetBoxPermanentSetting
        ''' fills. It needs a valid LockKey as well as the AuthKey.
        ''' </summary>
        Public Function WriteBoxPermanentSetting() As Boolean

            '--------------------------------------------------
            'APLOG ApplicationLogの作成
            '--------------------------------------------------
            '必ず成功するので、ログ出力不要とする。
            Dim ctrlRetryCount As Integer = 0
            Dim maxnum As Integer = 0

            'Box項目が無い場合は処理をしない
            If m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Box Is Nothing Then
                ' When no Box settings are held, nothing is sent and the step counts as success.
                Return True
            End If


            Try

                '--------------------------------------------------
                'メッセージ作成
                '--------------------------------------------------
                Dim sbPermanentSetting As String = _
                       CMessageUtility.GetPermanentSettingBoxMessage( _
                           m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Box, _
                           m_MessageNamespace)

                ' The serialized Box settings are spliced in right after LockKey as raw XML.
                ' GetPermanentSettingBoxMessage must therefore return a well-formed fragment in
                ' m_MessageNamespace.
                Dim msg As String = String.Format("<AppReqSetDevicePermanentSetting>" & _
                                                     "<RequestItem>Box</RequestItem>" & _
                                                     "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" & _
                                                     "<LockKey>{1}</LockKey>{2}" & _
                                                      "</AppReqSetDevicePermanentSetting>", m_AuthKey, m_LockKey, sbPermanentSetting)

                '--------------------------------------------------
                'メッセージログ作成（要求）
                '--------------------------------------------------
                myLogger.XmlLog("WriteBoxPermanentSetting_In", msg)

                '-------------------------------------------------
                '要求
                '-------------------------------------------------

                Dim rsp As String = m_Req.Request("AppReqSetDevicePermanentSetting", ctrlRetryCount, maxnum, msg)
                ' The reply is logged and kept in m_Response before it is checked, so a rejection
                ' can still be inspected afterwards.
                myLogger.XmlLog("WriteBoxPermanentSetting_Out", rsp)

                m_Response = rsp

                If CMessageUtility.IsAck(rsp, m_MessageNamespace) Then  'Ackを受信した場合
                    log("WriteBoxPermanentSetting", True)
                Else
                    m_Fault = CMessageUtility.GetFault(rsp, m_MessageNamespace)
                    Call GetOpenApiError()
                    log("WriteBoxPermanentSetting", False)
                    ' A rejection records m_Fault and the OpenAPI error but, unlike the read step,
                    ' does not set LastError.
                    Return False
                End If

                Return True

            Catch ex As Exception
                log("WriteBoxPermanentSetting", False)
                Return False
            End Try

        End Function


        ''' <summary>
        ''' Reports whether the box permanent settings differ between m_BeforeDeviceData and
        ''' m_AfterDeviceData, using CBox's Equals. The before-side Box must not be Nothing, because
        ''' Equals is called on it.
        ''' </summary>
        Protected Function isModifiedBoxPermanentSetting() As Boolean
            Dim binfo As Device.AdminSetting.Permanent.CBox
            Dim ainfo As Device.AdminSetting.Permanent.CBox
            ' Both snapshots must be populated before this is called. A missing DeviceAdminSetting
            ' or PermanentSetting on either side raises NullReferenceException here.
            binfo = Me.m_BeforeDeviceData.DeviceAdminSetting.PermanentSetting.Box
            ainfo = Me.m_AfterDeviceData.DeviceAdminSetting.PermanentSetting.Box

            '                 ＜注意＞
            '誰が見てもひと目で理解できるようなコーディングにする。

            '両方ともNULLの場合、NotEqualsは(True Not True = True)になってしまう　
            'よって、NULLの場合は事前に処理してしまう
            '（ただし、CBoxがIEquatable(Of CBox)インターフェースを実装しているので、ここではこのコードでの処理はしない)
            Return (Not binfo.Equals(ainfo))

        End Function

#End Region

        ''' <summary>
        ''' Picks the WSDL zip that matches the device model and extracts it into
        ''' m_DataFolder\Define\ZeusSZX0Ph10Plugin\WSDL. m_DataFolder is joined without a separator,
        ''' so it must not end with "\".
        ''' </summary>
        Protected Function WsdlExtractZip() As Boolean
            '--------------------------------------------------
            'APLOG ApplicationLogの作成
            '--------------------------------------------------

            '--------------------------------------------------
            '処理ここから
            '--------------------------------------------------
            Dim ZeusSZX0Ph1OIDTable As ArrayList = New ArrayList
            Dim WelsadexOIDTable As ArrayList = New ArrayList
            Dim HeliosL1OIDTable As ArrayList = New ArrayList
            Dim MinervaDRAVATRO1OIDTable As ArrayList = New ArrayList
            Dim ZeusSZX01OIDTable As ArrayList = New ArrayList


            ' The shared OID tables are copied into local lists, so sorting them below leaves the
            ' shared arrays unchanged.
            ZeusSZX0Ph1OIDTable.AddRange(CSdkSequence.ZuesS1stSysOIDTable)
            WelsadexOIDTable.AddRange(CSdkSequence.Welsadex2ndSysOIDTable)
            HeliosL1OIDTable.AddRange(CSdkSequence.HeliosL1stSysOIDTable)
            MinervaDRAVATRO1OIDTable.AddRange(CSdkSequence.MinervaDRAVATRO1stSysOIDTable)
            ZeusSZX01OIDTable.AddRange(CSdkSequence.ZeusSZX01stSysOIDTable)

            ' Sorting does not change the result of the Contains calls below, which scan the whole
            ' list.
            ZeusSZX0Ph1OIDTable.Sort()
            WelsadexOIDTable.Sort()
            HeliosL1OIDTable.Sort()
            MinervaDRAVATRO1OIDTable.Sort()
            ZeusSZX01OIDTable.Sort()


            Dim zipdir As String

            ' The key is SysObjectId with its last two characters removed. An ID of length n is
            ' matched on its first n-2 characters, and an ID shorter than two characters makes
            ' Substring throw. Tables are tried in this fixed order and the first hit wins, so an
            ' ID listed in several tables takes the earliest archive.
            If ZeusSZX01OIDTable.Contains(Me.m_DeviceManagementInfo.SysObjectId.Substring(0, Me.m_DeviceManagementInfo.SysObjectId.Length - 2)) Then
                zipdir = Me.m_DataFolder & "\Define\ZeusSZX0Ph10Plugin\WSDL\wsdl_ZeusSZX0Ph10.zip"
            ElseIf MinervaDRAVATRO1OIDTable.Contains(Me.m_DeviceManagementInfo.SysObjectId.Substring(0, Me.m_DeviceManagementInfo.SysObjectId.Length - 2)) Then
                zipdir = Me.m_DataFolder & "\Define\ZeusSZX0Ph10Plugin\WSDL\wsdl_MnvDRAVATROPh10.zip"
            ElseIf HeliosL1OIDTable.Contains(Me.m_DeviceManagementInfo.SysObjectId.Substring(0, Me.m_DeviceManagementInfo.SysObjectId.Length - 2)) Then
                zipdir = Me.m_DataFolder & "\Define\ZeusSZX0Ph10Plugin\WSDL\wsdl_GarladorLPh20.zip"
            ElseIf ZeusSZX0Ph1OIDTable.Contains(Me.m_DeviceManagementInfo.SysObjectId.Substring(0, Me.m_DeviceManagementInfo.SysObjectId.Length - 2)) Then
                zipdir = Me.m_DataFolder & "\Define\ZeusSZX0Ph10Plugin\WSDL\wsdl_ZeusSPh20.zip"
            ElseIf WelsadexOIDTable.Contains(Me.m_DeviceManagementInfo.SysObjectId.Substring(0, Me.m_DeviceManagementInfo.SysObjectId.Length - 2)) Then
                ' The Welsadex archive is also the fallback below, so an unmatched model is extracted
                ' exactly like a Welsadex one.
                zipdir = Me.m_DataFolder & "\Define\ZeusSZX0Ph10Plugin\WSDL\wsdl_WelsadexPh20.zip"
            Else
                'Default
                zipdir = Me.m_DataFolder & "\Define\ZeusSZX0Ph10Plugin\WSDL\wsdl_WelsadexPh20.zip"
            End If

            ' The chosen archive is extracted into the WSDL folder beside it. Failures from
            ' CZipUtility are not caught here and reach the caller.
            CZipUtility.ExtractZip(zipdir, Me.m_DataFolder & "\Define\ZeusSZX0Ph10Plugin\WSDL")

            '--------------------------------------------------
            '処理ここまで
            '--------------------------------------------------


            '--------------------------------------------------
            'APLOG ApplicationLogの作成
            '--------------------------------------------------

        End Function

        ''' <summary>
        ''' Resolves a host name through DNS and returns the first address as text. It returns the
        ''' input unchanged when resolution yields nothing or throws, so an unresolvable name or an
        ''' address literal passes through.
        ''' </summary>
        Protected Shared Function toIpAddress(ByVal source As String) As String

            '--------------------------------------------------
            '処理ここから
            '--------------------------------------------------
            Try

                ' GetHostAddresses accepts an IP literal as well as a name, so an address string
                ' resolves to itself.
                Dim he As System.Net.IPAddress() = System.Net.Dns.GetHostAddresses(source)

                If he Is Nothing OrElse he.Length = 0 Then
                    Return source
                End If

                ' Only the first address is used, in the order DNS returned, and that address may
                ' be IPv4 or IPv6.
                Return he(0).ToString()

            Catch ex As Exception
                ' Any DNS or argument error, including a Nothing source, falls back to returning
                ' source itself.
                Return source
            End Try

        End Function

        ''' <summary>
        ''' パッケージを使用略称登録データを削除します
        ''' </summary>
        ''' <param name="executedCount">削除した件数</param>
        ''' <returns>処理結果（True：成功(当該対応機種ではない場合も含む), False：失敗）</returns>
        Public Function DeleteAbbrByPackage(ByRef executedCount As Integer, Optional ByVal dProgressValue As Double = 0) As Boolean

            'APLOG ApplicationLogの作成

            If Me.isSupportAbbr() = False Then
                '当該対応機種ではない場合は処理を行わない
                Return True
            End If
            '--------------------------------------------------
            '処理用変数定義
            '--------------------------------------------------

            Dim ctrlRetryCount As Integer = 0
            ' 1000 is passed to m_Req.Request with the package, alongside a zero retry count.
            Dim maxnum As Integer = 1000
            Dim executedStartCount As Integer = 0
            Dim setpkginfo As CAppReqSetPackageData
            Dim pkgflag As Boolean
            Dim _executedCounter As Integer
            _executedCounter = 0
            pkgflag = True
            setpkginfo = New CAppReqSetPackageData

            ' The temporary package file has its own name prefix per delete kind, and the Finally
            ' block always removes it.
            Dim attachfile As String = getAttachFileName("tmppkgad0")
            Dim setinfo As Hashtable = New Hashtable
            Dim removelist As Hashtable = New Hashtable
            Try

                '以下はパッケージSet命令に必要な項目　固定。
                setpkginfo.OperatorInfo.AuthKey = Me.m_AuthKey
                setpkginfo.LockKey = Me.m_LockKey
                setpkginfo.RequestItem = CAppReqSetPackageData.RequestItemEnum.Abbr
                setpkginfo.ReportInfo.Enable = CReportInfo.EnableEnum.On
                setpkginfo.ReportInfo.Address = Me.m_MyAddress
                setpkginfo.ReportInfo.PortNo = Me.m_CurrentCallbackPort
                setpkginfo.Operation = CAppReqSetPackageData.OperationEnum.Delete
                setpkginfo.FileFormat = CAppReqSetPackageData.FileFormatEnum.Csv
                setpkginfo.StartFlag = CAppReqSetPackageData.StartFlagEnum.Off
                ' m_FileID is advanced before anything is sent, so each package gets a new ID. An
                ' ID is consumed even when there turns out to be nothing to delete.
                Me.m_FileID = Me.m_FileID + 1
                setpkginfo.FileID = Me.m_FileID

                'メッセージログ作成（要求）
                Dim _appreqSetPkginfoMsg As String = CXmlSerializeUtility.GetSerializedXml(setpkginfo, GetType(CAppReqSetPackageData), Me.m_MessageNamespace)

                'パッケージデータ生成
                CMessageUtility.MakeAbbrPackageDataForDelete(Me.m_OapVersion.Major.ToString, Me.m_OapVersion.Minor.ToString, Me.m_ProductName, attachfile, _
                                                          Me.m_targetDevice.DeviceData.Address.AbbrCollection, setinfo)

                '削除すべき項目が無い場合、正常終了とする
                If setinfo Is Nothing OrElse setinfo.Count = 0 Then
                    ' MakeAbbrPackageDataForDelete writes the CSV and lists the targeted items in
                    ' setinfo. With no items, the method returns success without contacting the
                    ' device, and the file is still deleted in Finally.
                    Return True
                End If

                '-------------------------------------------------
                '要求
                '-------------------------------------------------
                myLogger.XmlLog("DeleteAbbrByPackage_In", _appreqSetPkginfoMsg)
                ' The serialized request and the CSV file go together as one package request, with
                ' pkgflag True.
                Dim rpkgsetinfo As String = Me.m_Req.Request("AppReqSetPackageData", ctrlRetryCount, maxnum, _appreqSetPkginfoMsg, attachfile, pkgflag)
                Me.m_Response = rpkgsetinfo
                myLogger.XmlLog("DeleteAbbrByPackage_Out", rpkgsetinfo)

                '応答情報の検査
                removelist.Add("DeleteAbbrMsg", setinfo)
                ' The sent items are stored under the file ID used in the request, under the key
                ' "DeleteAbbrMsg". This happens before the Ack check, so the entry exists even for
                ' a rejected package.
                m_HashTableFileID(Me.m_FileID) = removelist

                myLogger.log(attachfile, "DeleteAbbrByPackage_AttachmentFile", "")

                If CMessageUtility.IsAck(rpkgsetinfo, Me.m_MessageNamespace) Then  'Ackを受信した場合
                    Me.log("DeletePackageData", True, GetMessageResource("Abbr"))
                Else
                    ' A rejection records m_Fault but does not call GetOpenApiError, unlike the
                    ' program key deletes.
                    Me.m_Fault = CMessageUtility.GetFault(rpkgsetinfo, Me.m_MessageNamespace)
                    '(失敗）
                    Me.log("DeletePackageData", False, GetMessageResource("Abbr"))
                    Return False
                End If

                Return True

            Catch ex As Exception
                ' Exceptions end the step with False and, unlike the box methods, write no log
                ' entry.
                Return False
            Finally
                ' executedCount always receives _executedCounter, which this method leaves at 0,
                ' on every path including early returns and exceptions.
                executedCount = _executedCounter
                ' The package file is removed whatever the outcome, and a failed delete is ignored
                ' so that it cannot change the result.
                If File.Exists(attachfile) Then
                    Try
                        File.Delete(attachfile)
                    Catch ex As Exception
                    End Try
                End If
            End Try

        End Function

        ''' <summary>
        ''' パッケージを使用してグループ略称データを削除します
        ''' </summary>
        ''' <param name="executedCount">削除した件数</param>
        ''' <returns>処理結果</returns>
        Public Function DeleteGroupAbbrByPackage(ByRef executedCount As Integer, Optional ByVal dProgressValue As Double = 0) As Boolean

            'APLOG ApplicationLogの作成

            If Me.isSupportGroupAbbr() = False Then
                '当該対応機種ではない場合は処理を行わない
                Return True
            End If
            '--------------------------------------------------
            '処理用変数定義
            '--------------------------------------------------

            Dim ctrlRetryCount As Integer = 0
            ' This method follows DeleteAbbrByPackage step for step, but for group abbreviations:
            ' it checks isSupportGroupAbbr, uses its own file prefix, sets RequestItem GroupAbbr
            ' and uses the collection key "DeleteGroupAbbrMsg".
            Dim maxnum As Integer = 1000
            Dim executedStartCount As Integer = 0
            Dim setpkginfo As CAppReqSetPackageData
            Dim pkgflag As Boolean
            Dim _executedCounter As Integer
            _executedCounter = 0
            pkgflag = True
            setpkginfo = New CAppReqSetPackageData

            Dim attachfile As String = getAttachFileName("tmppkggd0")
            Dim setinfo As Hashtable = New Hashtable
            Dim removelist As Hashtable = New Hashtable
            Try

                '以下はパッケージSet命令に必要な項目　固定。
                setpkginfo.OperatorInfo.AuthKey = Me.m_AuthKey
                setpkginfo.LockKey = Me.m_LockKey
                ' RequestItem tells the device which address table the CSV rows delete from, so it
                ' must match the collection passed to MakeGroupAbbrPackageDataForDelete.
                setpkginfo.RequestItem = CAppReqSetPackageData.RequestItemEnum.GroupAbbr
                setpkginfo.ReportInfo.Enable = CReportInfo.EnableEnum.On
                setpkginfo.ReportInfo.Address = Me.m_MyAddress
                setpkginfo.ReportInfo.PortNo = Me.m_CurrentCallbackPort
                setpkginfo.Operation = CAppReqSetPackageData.OperationEnum.Delete
                setpkginfo.FileFormat = CAppReqSetPackageData.FileFormatEnum.Csv
                setpkginfo.StartFlag = CAppReqSetPackageData.StartFlagEnum.Off
                Me.m_FileID = Me.m_FileID + 1
                setpkginfo.FileID = Me.m_FileID

                'メッセージログ作成（要求）
                Dim _appreqSetPkginfoMsg As String = CXmlSerializeUtility.GetSerializedXml(setpkginfo, GetType(CAppReqSetPackageData), Me.m_MessageNamespace)

                'パッケージデータ生成
                CMessageUtility.MakeGroupAbbrPackageDataForDelete(Me.m_OapVersion.Major.ToString, Me.m_OapVersion.Minor.ToString, Me.m_ProductName, attachfile, _
                                                          Me.m_targetDevice.DeviceData.Address.GroupAbbrCollection, setinfo)

                '削除すべき項目が無い場合、正常終了とする
                If setinfo Is Nothing OrElse setinfo.Count = 0 Then
                    ' An empty group-abbreviation selection ends with success, but the file ID
                    ' taken above is not reused.
                    Return True
                End If

                '-------------------------------------------------
                '要求
                '-------------------------------------------------
                myLogger.XmlLog("DeleteGroupAbbrByPackage_In", _appreqSetPkginfoMsg)
                Dim rpkgsetinfo As String = Me.m_Req.Request("AppReqSetPackageData", ctrlRetryCount, maxnum, _appreqSetPkginfoMsg, attachfile, pkgflag)
                Me.m_Response = rpkgsetinfo
                myLogger.XmlLog("DeleteGroupAbbrByPackage_Out", rpkgsetinfo)

                '応答情報の検査
                removelist.Add("DeleteGroupAbbrMsg", setinfo)
                ' The sent items are recorded under the current file ID before the reply is
                ' checked, and any earlier entry with the same ID is replaced.
                m_HashTableFileID(Me.m_FileID) = removelist

                myLogger.log(attachfile, "DeleteGroupAbbrByPackage_AttachmentFile", "")

                If CMessageUtility.IsAck(rpkgsetinfo, Me.m_MessageNamespace) Then  'Ackを受信した場合
                    Me.log("DeletePackageData", True, GetMessageResource("GroupAbbr"))
                Else
                    ' As with abbreviations, a rejection stores m_Fault without calling
                    ' GetOpenApiError.
                    Me.m_Fault = CMessageUtility.GetFault(rpkgsetinfo, Me.m_MessageNamespace)
                    '(失敗）
                    Me.log("DeletePackageData", False, GetMessageResource("GroupAbbr"))
                    Return False
                End If

                Return True

            Catch ex As Exception
                Return False
            Finally
                executedCount = _executedCounter
                If File.Exists(attachfile) Then
                    Try
                        File.Delete(attachfile)
                    Catch ex As Exception
                    End Try
                End If
            End Try

        End Function


        ''' <summary>
        ''' パッケージの転送を利用してプログラムキーデータを削除します
        ''' </summary>
        ''' <param name="executedCount">削除された件数</param>
        Public Function DeleteProgramKeyByPackage(ByRef executedCount As Integer, Optional ByVal dProgressValue As Double = 0) As Boolean

            'APLOG ApplicationLogの作成
            If Me.isSupportProgramKey() = False Then
                '当該対応機種ではない場合は処理を行わない
                Return True
            End If
            '--------------------------------------------------
            '処理用変数定義
            '--------------------------------------------------

            Dim ctrlRetryCount As Integer = 0
            ' This method deletes program keys with the same package flow, gated by
            ' isSupportProgramKey and sent with RequestItem ProgramKey.
            Dim maxnum As Integer = 1000
            Dim executedStartCount As Integer = 0
            Dim setpkginfo As CAppReqSetPackageData
            Dim pkgflag As Boolean
            Dim _executedCounter As Integer
            _executedCounter = 0
            pkgflag = True
            setpkginfo = New CAppReqSetPackageData


            Dim attachfile As String = getAttachFileName("tmppkgpd0")
            Dim setinfo As Hashtable = New Hashtable
            Dim removelist As Hashtable = New Hashtable
            Try

                '以下はパッケージSet命令に必要な項目　固定。
                setpkginfo.OperatorInfo.AuthKey = Me.m_AuthKey
                setpkginfo.LockKey = Me.m_LockKey
                setpkginfo.RequestItem = CAppReqSetPackageData.RequestItemEnum.ProgramKey
                setpkginfo.ReportInfo.Enable = CReportInfo.EnableEnum.On
                setpkginfo.ReportInfo.Address = Me.m_MyAddress
                setpkginfo.ReportInfo.PortNo = Me.m_CurrentCallbackPort
                setpkginfo.Operation = CAppReqSetPackageData.OperationEnum.Delete
                setpkginfo.FileFormat = CAppReqSetPackageData.FileFormatEnum.Csv
                setpkginfo.StartFlag = CAppReqSetPackageData.StartFlagEnum.Off
                Me.m_FileID = Me.m_FileID + 1
                setpkginfo.FileID = Me.m_FileID

                'メッセージログ作成（要求）
                Dim _appreqSetPkginfoMsg As String = CXmlSerializeUtility.GetSerializedXml(setpkginfo, GetType(CAppReqSetPackageData), Me.m_MessageNamespace)

                'パッケージデータ生成
                CMessageUtility.MakeProgramPackageDataForDelete(Me.m_OapVersion.Major.ToString, Me.m_OapVersion.Minor.ToString, Me.m_ProductName, attachfile, _
                                                                Me.m_targetDevice.DeviceData.Address.ProgramKeyCollection, setinfo)

                '削除すべき項目が無い場合、正常終了とする
                If setinfo Is Nothing OrElse setinfo.Count = 0 Then
                    Return True
                End If

                '-------------------------------------------------
                '要求
                '-------------------------------------------------
                myLogger.XmlLog("DeleteProgramKeyByPackage_In", _appreqSetPkginfoMsg)
                Dim rpkgsetinfo As String = Me.m_Req.Request("AppReqSetPackageData", ctrlRetryCount, maxnum, _appreqSetPkginfoMsg, attachfile, pkgflag)
                Me.m_Response = rpkgsetinfo
                myLogger.XmlLog("DeleteProgramKeyByPackage_Out", rpkgsetinfo)

                ' In this method, the attachment path is logged before the items are recorded
                ' under the file ID, which is the reverse of the two methods above. The stored
                ' result is the same.
                myLogger.log(attachfile, "DeleteProgramKeyByPackage_AttachmentFile", "")

                '応答情報の検査
                removelist.Add("DeleteProgramKeyMsg", setinfo)
                m_HashTableFileID(Me.m_FileID) = removelist

                If CMessageUtility.IsAck(rpkgsetinfo, Me.m_MessageNamespace) Then  'Ackを受信した場合
                    Me.log("DeletePackageData", True, GetMessageResource("ProgramKey"))
                Else
                    Me.m_Fault = CMessageUtility.GetFault(rpkgsetinfo, Me.m_MessageNamespace)
                    ' Only the program key delete and the two S/MIME deletes call GetOpenApiError
                    ' after storing the fault.
                    Me.GetOpenApiError()
                    '(失敗）
                    Me.log("DeletePackageData", False, GetMessageResource("ProgramKey"))
                    Return False
                End If

                Return True

            Catch ex As Exception
                Return False
            Finally
                executedCount = _executedCounter
                If File.Exists(attachfile) Then
                    Try
                        File.Delete(attachfile)
                    Catch ex As Exception
                    End Try
                End If
            End Try

        End Function

        ''' <summary>
        ''' パッケージの転送を利用して使用略称S/MIMEデータを削除します
        ''' </summary>
        ''' <returns>処理結果（True：成功(当該対応機種ではない場合も含む), False：失敗）</returns>
        Public Function DeleteAbbrSmimeByPackage(ByVal smimeDataList As List(Of DataObjectV65.Device.Address.Parameter.CSMimeSetting)) As Boolean

            'APLOG ApplicationLogの作成
            If Me.isSupportAbbr() = False Then
                '当該対応機種ではない場合は処理を行わない
                Return True
            End If
            ' A Nothing or empty S/MIME list means there is nothing to delete, so it returns True
            ' before a file ID is taken or a file is created.
            If smimeDataList Is Nothing OrElse smimeDataList.Count = 0 Then
                Return True
            End If
            '--------------------------------------------------
            '処理用変数定義
            '--------------------------------------------------

            Dim ctrlRetryCount As Integer = 0
            Dim maxnum As Integer = 1000
            Dim executedStartCount As Integer = 0
            Dim setpkginfo As CAppReqSetPackageData
            Dim pkgflag As Boolean
            Dim _executedCounter As Integer
            _executedCounter = 0
            pkgflag = True
            setpkginfo = New CAppReqSetPackageData

            ' The abbreviation collection is passed alongside the S/MIME list, so
            ' MakeAbbrSmimePackageDataForDelete can relate each S/MIME entry to its abbreviation.
            Dim attachfile As String = getAttachFileName("tmppkgsad0")
            Dim setinfo As Hashtable = New Hashtable
            Dim removelist As Hashtable = New Hashtable
            Try

                '以下はパッケージSet命令に必要な項目　固定。
                setpkginfo.OperatorInfo.AuthKey = Me.m_AuthKey
                setpkginfo.LockKey = Me.m_LockKey
                setpkginfo.RequestItem = CAppReqSetPackageData.RequestItemEnum.AbbrSmime
                setpkginfo.ReportInfo.Enable = CReportInfo.EnableEnum.On
                setpkginfo.ReportInfo.Address = Me.m_MyAddress
                setpkginfo.ReportInfo.PortNo = Me.m_CurrentCallbackPort
                setpkginfo.Operation = CAppReqSetPackageData.OperationEnum.Delete
                setpkginfo.FileFormat = CAppReqSetPackageData.FileFormatEnum.Csv
                setpkginfo.StartFlag = CAppReqSetPackageData.StartFlagEnum.Off
                Me.m_FileID = Me.m_FileID + 1
                setpkginfo.FileID = Me.m_FileID

                'メッセージログ作成（要求）
                Dim _appreqSetPkginfoMsg As String = CXmlSerializeUtility.GetSerializedXml(setpkginfo, GetType(CAppReqSetPackageData), Me.m_MessageNamespace)

                'パッケージデータ生成
                CMessageUtility.MakeAbbrSmimePackageDataForDelete(Me.m_OapVersion.Major.ToString, Me.m_OapVersion.Minor.ToString, Me.m_ProductName, attachfile, _
                                                                  smimeDataList, Me.m_targetDevice.DeviceData.Address.AbbrCollection, setinfo)

                ' Unlike the non-S/MIME deletes, no check is made for an empty setinfo, so the
                ' package is sent even if the generator selected nothing.
                myLogger.XmlLog("DelteAbbrSmimeByPackage_In", _appreqSetPkginfoMsg)

                '-------------------------------------------------
                '要求
                '-------------------------------------------------
                Dim rpkgsetinfo As String = Me.m_Req.Request("AppReqSetPackageData", ctrlRetryCount, maxnum, _appreqSetPkginfoMsg, attachfile, pkgflag)
                myLogger.XmlLog("DelteAbbrSmimeByPackage_Out", rpkgsetinfo)
                Me.m_Response = rpkgsetinfo

                '応答情報の検査
                removelist.Add("DeleteSMimeMsg", setinfo)
                ' Both S/MIME deletes record their items under the same key, "DeleteSMimeMsg". The
                ' file ID is the only thing that tells them apart in m_HashTableFileID.
                m_HashTableFileID(Me.m_FileID) = removelist

                myLogger.log(attachfile, "DelteAbbrSmimeByPackage_AttachmentFile", "")

                If CMessageUtility.IsAck(rpkgsetinfo, Me.m_MessageNamespace) Then  'Ackを受信した場合
                    Me.log("DeletePackageData", True, GetMessageResource("AbbrSmime"))
                Else
                    Me.m_Fault = CMessageUtility.GetFault(rpkgsetinfo, Me.m_MessageNamespace)
                    GetOpenApiError()
                    '(失敗）
                    Me.log("DeletePackageData", False, GetMessageResource("AbbrSmime"))
                    Return False
                End If

                Return True

            Catch ex As Exception
                Return False
            Finally
                ' File.Delete is not guarded here, so an error removing the attachment propagates
                ' to the caller instead of being ignored. This method has no executedCount to set.
                If File.Exists(attachfile) Then
                    File.Delete(attachfile)
                End If
            End Try

        End Function

        ''' <summary>
        ''' パッケージの転送を利用してプログラムキーS/MIMEデータを削除します
        ''' </summary>
        ''' <returns>処理結果（True：成功(当該対応機種ではない場合も含む), False：失敗）</returns>
        Public Function DeleteProgramKeySmimeByPackage(ByVal smimeDataList As List(Of DataObjectV65.Device.Address.Parameter.CSMimeSetting)) As Boolean

            'APLOG ApplicationLogの作成
            If Me.isSupportProgramKey() = False Then
                '当該対応機種ではない場合は処理を行わない
                Return True
            End If
            ' As in the abbreviation S/MIME delete, an empty or missing list returns success
            ' before any file ID or file is used.
            If smimeDataList Is Nothing OrElse smimeDataList.Count = 0 Then
                Return True
            End If
            '--------------------------------------------------
            '処理用変数定義
            '--------------------------------------------------

            Dim ctrlRetryCount As Integer = 0
            Dim maxnum As Integer = 1000
            Dim executedStartCount As Integer = 0
            Dim setpkginfo As CAppReqSetPackageData
            Dim pkgflag As Boolean
            Dim _executedCounter As Integer
            _executedCounter = 0
            pkgflag = True
            setpkginfo = New CAppReqSetPackageData

            Dim attachfile As String = getAttachFileName("tmppkgspd0")
            Dim setinfo As Hashtable = New Hashtable
            Dim removelist As Hashtable = New Hashtable
            Try

                '以下はパッケージSet命令に必要な項目　固定。
                setpkginfo.OperatorInfo.AuthKey = Me.m_AuthKey
                setpkginfo.LockKey = Me.m_LockKey
                ' ProgramSmime selects the program key S/MIME table. The program key collection is
                ' passed below so that entries can be matched to their keys.
                setpkginfo.RequestItem = CAppReqSetPackageData.RequestItemEnum.ProgramSmime
                setpkginfo.ReportInfo.Enable = CReportInfo.EnableEnum.On
                setpkginfo.ReportInfo.Address = Me.m_MyAddress
                setpkginfo.ReportInfo.PortNo = Me.m_CurrentCallbackPort
                setpkginfo.Operation = CAppReqSetPackageData.OperationEnum.Delete
                setpkginfo.FileFormat = CAppReqSetPackageData.FileFormatEnum.Csv
                setpkginfo.StartFlag = CAppReqSetPackageData.StartFlagEnum.Off
                Me.m_FileID = Me.m_FileID + 1
                setpkginfo.FileID = Me.m_FileID

                'メッセージログ作成（要求）
                Dim _appreqSetPkginfoMsg As String = CXmlSerializeUtility.GetSerializedXml(setpkginfo, GetType(CAppReqSetPackageData), Me.m_MessageNamespace)

                'パッケージデータ生成
                CMessageUtility.MakeProgramKeySmimePackageDataForDelete(Me.m_OapVersion.Major.ToString, Me.m_OapVersion.Minor.ToString, Me.m_ProductName, attachfile, _
                                                                  smimeDataList, Me.m_targetDevice.DeviceData.Address.ProgramKeyCollection, setinfo)

                myLogger.XmlLog("DelteProgramKeySmimeByPackage_In", _appreqSetPkginfoMsg)

                '-------------------------------------------------
                '要求
                '-------------------------------------------------
                Dim rpkgsetinfo As String = Me.m_Req.Request("AppReqSetPackageData", ctrlRetryCount, maxnum, _appreqSetPkginfoMsg, attachfile, pkgflag)
                myLogger.XmlLog("DelteProgramKeySmimeByPackage_Out", rpkgsetinfo)
                Me.m_Response = rpkgsetinfo

                '応答情報の検査
                removelist.Add("DeleteSMimeMsg", setinfo)
                ' The same "DeleteSMimeMsg" key as the abbreviation S/MIME delete is used, stored
                ' under this call's file ID.
                m_HashTableFileID(Me.m_FileID) = removelist

                myLogger.log(attachfile, "DelteProgramKeySmimeByPackage_AttachmentFile", "")

                If CMessageUtility.IsAck(rpkgsetinfo, Me.m_MessageNamespace) Then  'Ackを受信した場合
                    Me.log("DeletePackageData", True, GetMessageResource("ProgramKeySmime"))
                Else
                    Me.m_Fault = CMessageUtility.GetFault(rpkgsetinfo, Me.m_MessageNamespace)
                    GetOpenApiError()
                    '(失敗）
                    Me.log("DeletePackageData", False, GetMessageResource("ProgramKeySmime"))
                    Return False
                End If

                Return True

            Catch ex As Exception
                Return False
            Finally

                ' The attachment is removed without a guard. A failing File.Delete raises out of
                ' Finally and replaces the method's return value with that exception.
                If File.Exists(attachfile) Then
                    File.Delete(attachfile)
                End If

            End Try

        End Function

    End Class
End Namespace
