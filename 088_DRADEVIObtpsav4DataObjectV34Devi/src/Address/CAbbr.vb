' Holds one abbreviated-dial address-book entry that is XML serialized under the type name Abbr:
' its number, name, search key and always-use flag, plus three nested objects for send target, fax
' options and usage restriction. Copy and Equals walk the same properties and hand the nested
' objects to their own Copy and Equals, while SetDefault resets the entry in place. The edit flag
' drives IsEntry, IsEdited, IsError and IsExist, and the send mode and send group strings held in
' the send configuration are mapped onto enum values. A shared header list and
' GetPackageDataRecord build matching tab-separated export rows, and a second header and record
' pair covers certificate data.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common.CEnumDefine

Namespace Address

	''' <summary>
	''' ダイヤルクラス
	''' </summary>
	<XmlType(TypeName:="Abbr")> _
	Public Class CAbbr

		' ' '
		' Member Variables
		' ' '
		Private myAbbrNo As String = ""
		Private myName As String = ""
		Private mySearchKey As String = ""
		''' <summary>
		''' Declared As String, so the Boolean initializer False is converted and the field starts
		''' as the string "False"; IsWellUse converts it back with CBool.
		''' </summary>
		Private myWellUse As String = False
		Private myEnableCommunicationSetting As String = ""
		''' <summary>
		''' The nested objects are created by the field initializers, so their getters return an
		''' instance right after construction; Copy, Equals, GetKeyString and SetDefault dereference
		''' them without a Nothing check, so a setter given Nothing makes those calls throw.
		''' </summary>
		Private mySendConfiguration As Parameter.CSendConfiguration = New Parameter.CSendConfiguration
		Private myFaxConfiguration As Parameter.CFaxConfiguration = New Parameter.CFaxConfiguration
		''' <summary>
		''' Starts as NotRegistered, which IsEntry, IsEdited and IsError all answer False for, so a
		''' fresh entry counts as not existing in the list.
		''' </summary>
		Private myEditFlag As CEnumDefine.EEditFlag = EEditFlag.NotRegistered
		Private myReferLicence As New Parameter.CReferLicence

		'wizardIF用追加
		Private myAddressKind As String = "Public"

		'v5.0 
		Public Const LENGTH_NUMBER As Integer = 4

		' ' '
		' Property
		' ' '
        ''' <summary>Abbr番号</summary>
		Public Property AbbrNo() As String
			Get
				Return myAbbrNo
			End Get
			Set(ByVal value As String)
				myAbbrNo = value
			End Set
		End Property
		''' <summary>名前</summary>
        Public Property Name() As String
            Get
                Return myName
            End Get
            Set(ByVal value As String)
                myName = value
            End Set
        End Property
		''' <summary>検索項目</summary>
        Public Property SearchKey() As String
            Get
                Return mySearchKey
            End Get
            Set(ByVal value As String)
                mySearchKey = value
            End Set
        End Property
		''' <summary>常に使用</summary>
        Public Property WellUse() As String
            Get
                ' Returns the raw string, which may be "True", "False", any case variant, or ""
                ' after being set from outside; IsWellUse is the Boolean view of the same field.
                Return myWellUse
            End Get
            Set(ByVal value As String)
                myWellUse = value
            End Set
        End Property
		''' <summary>通信条件設定</summary>
        Public Property EnableCommunicationSetting() As String
            Get
                Return myEnableCommunicationSetting
            End Get
            Set(ByVal value As String)
                myEnableCommunicationSetting = value
            End Set
        End Property
		''' <summary>宛先設定情報</summary>
		Public Property SendConfiguration() As Parameter.CSendConfiguration
            Get
                Return mySendConfiguration
            End Get
            Set(ByVal value As Parameter.CSendConfiguration)
                mySendConfiguration = value
            End Set
        End Property
		''' <summary>Fax設定情報</summary>
		Public Property FaxConfiguration() As Parameter.CFaxConfiguration
            Get
                Return myFaxConfiguration
            End Get
            Set(ByVal value As Parameter.CFaxConfiguration)
                myFaxConfiguration = value
            End Set
        End Property
		''' <summary>編集状態</summary>
        Public Property EditFlag() As CEnumDefine.EEditFlag
            Get
                Return myEditFlag
            End Get
            Set(ByVal value As CEnumDefine.EEditFlag)
                myEditFlag = value
            End Set
        End Property
		' V4.1追加 利用制限項目
		Public Property ReferLicence() As Parameter.CReferLicence
            Get
                Return myReferLicence
            End Get
            Set(ByVal value As Parameter.CReferLicence)
                myReferLicence = value
            End Set
		End Property


		' ' '
		' Operation
		' ' '
        ''' <summary>クローン作成</summary>
        ''' <returns>クローン情報</returns>
        Public Function Copy() As CAbbr
            '' コピー用インスタンス生成
            Dim objImage As CAbbr = New CAbbr
            ' wRet and objImage refer to the same new instance, so the values set through wRet are
            ' what the return of objImage hands back.
            Dim wRet As CAbbr = objImage

            ' ' ' コピー実装 ' ' '
            '' プリミティブタイプはコピーコンストラクタ'
            '' オブジェクトタイプはいずれもクラスで
            '' Copyメソッドを持つこと。
            With wRet
                ' Strings and the enum are assigned directly; strings are immutable, so the clone
                ' cannot be changed through them.
                .AbbrNo = Me.AbbrNo
                .EditFlag = Me.EditFlag
                .Name = Me.Name
                .SearchKey = Me.SearchKey
                .WellUse = Me.WellUse
                .EnableCommunicationSetting = Me.EnableCommunicationSetting
                ' The nested objects are cloned through their own Copy methods, so editing the
                ' clone's send, fax or licence settings leaves this entry unchanged.
                .SendConfiguration = Me.SendConfiguration.Copy
                .FaxConfiguration = Me.FaxConfiguration.Copy
                .ReferLicence = Me.ReferLicence.Copy

                ' OldAbbrNo, IsLinkedToTsi and IsLinkedToForward are not assigned here, so the
                ' clone holds their initial values of "" and False.
                .AddressKind = Me.AddressKind

            End With

            '' コピー済みインスタンスの返却
            Return objImage

        End Function

        ''' <summary>オブジェクト比較</summary>
        ''' <param name="objInfo">なんでもオブジェクト</param>
        ''' <returns>比較結果</returns>
        Public Overloads Function Equals(ByVal objInfo As CAbbr) As Boolean
            ' Overloads Equals takes a CAbbr, so Object.Equals(Object) is not replaced by this
            ' method. Every field compared below is dereferenced without a Nothing check, so
            ' objInfo and the string properties on both sides must be non-Nothing.
            Dim ret As Boolean = True
            ' ' '
            ' 比較実装
            ' ' '
            With objInfo

                ' The ElseIf chain stops at the first differing property. EditFlag, OldAbbrNo and
                ' the two link flags are never compared, so two entries with different edit states
                ' can still be Equal.
                If Not Me.AbbrNo.Equals(.AbbrNo) Then
                    ret = False
                ElseIf Not Me.Name.Equals(.Name) Then
                    ret = False
                ElseIf Not Me.SearchKey.Equals(.SearchKey) Then
                    ret = False
                ElseIf Not Me.WellUse.ToUpper.Equals(.WellUse.ToUpper) Then
                    ret = False
                ElseIf Not Me.EnableCommunicationSetting.Equals(.EnableCommunicationSetting) Then
                    ret = False
                ElseIf Not Me.SendConfiguration.Equals(.SendConfiguration) Then
                    ret = False
                ElseIf Not Me.FaxConfiguration.Equals(.FaxConfiguration) Then
                    ret = False
                ElseIf Not Me.ReferLicence.Equals(.ReferLicence) Then
                    ret = False
                ElseIf Not Me.AddressKind.Equals(.AddressKind) Then
                    ret = False

                Else

                End If
            End With

            Return ret

        End Function

        ''' <summary>キー文字列取得</summary>
        ''' <returns>キー文字列</returns>
        Public Function GetKeyString() As String
            ' Builds Name, SearchKey and WellUse separated by CRLF, then appends the address info
            ' key; AbbrNo and the fax settings are left out, so two entries at different numbers
            ' with the same content give the same key.
            Dim sb As New System.Text.StringBuilder
            sb.Append(Name)
            sb.Append(vbCrLf)
            sb.Append(SearchKey)
            sb.Append(vbCrLf)
            sb.Append(WellUse)
            sb.Append(vbCrLf)
			sb.Append(SendConfiguration.AddressInfo.GetKeyString())
            Return sb.ToString

        End Function
        '★パッケージデータのヘッダー情報を取得
        Shared m_PackageDataName As New System.Collections.Specialized.StringCollection
        ''' <summary>
        ''' Runs once before the first shared member is used, so GetPackageHeader always sees the
        ''' full list. The names are in the same order as the paths in GetPackageDataRecord, 55 on
        ''' each side, so a column added here needs its path at the same position there.
        ''' </summary>
        Shared Sub New()
            With m_PackageDataName
                .Add("AbbrNo")
                .Add("Name")
                .Add("SearchKey")
                .Add("WellUse")

                .Add("SendMode")
                .Add("UseReferLicence")
                .Add("ReferPossibleLevel")
                .Add("ReferGroupNo")
                .Add("EMailTo")
                .Add("FTPUser")
                .Add("FTPPassword")
                .Add("FTPFolder")
                .Add("FTPAddress")				'V4.0追加
                .Add("FTPPortNo")
                .Add("FTPProxy")
                .Add("FTPAnonymous")
                .Add("FTPPassive")

                .Add("SMBHost")
                .Add("SMBUser")
                .Add("SMBPassword")
                .Add("SMBFolder")
                .Add("BoxName")
                .Add("BoxID")
                .Add("FaxPhoneNumber")
                .Add("IfaxTo")
                .Add("SipFaxPhoneNumber")			 'V4.1追加
                .Add("IPAddressFaxHost")    '.Add("IPAddressFax Host")の誤記を修正 2009.06.20 v4.0取込
                .Add("IPAddressFax PortNo") '.Add("IPAddressFax PertNo")の誤記を修正 2009.06.20 v4.0取込
                .Add("SmimeData")
                .Add("FaxCapability")
                .Add("FaxCommLineAuto")
                .Add("FaxCommLineLine")
                .Add("FaxOverseas")
                .Add("FaxECM")
                .Add("FaxV34Modem")
                .Add("FaxCheck")
                .Add("NetworkFaxModel")
                .Add("IfaxCapability")				'V4.1追加
                .Add("Resol200_100")				'V4.1追加
                .Add("Resol200_200")				'V4.1追加
                .Add("Resol400_400")				'V4.1追加
                .Add("Resol600_600")				'V4.1追加
                .Add("FaxOriginalWidth1")			'V4.1追加
                .Add("FaxOriginalWidth2")			'V4.1追加
                .Add("FaxOriginalWidth3")			'V4.1追加
                .Add("Compression_Mh")				'V4.1追加
                .Add("Compression_Mr")				'V4.1追加
                .Add("Compression_Mmr")				'V4.1追加

                'WebDAV追加
                .Add("WebDavUser")
                .Add("WebDavPassword")
                .Add("WebDavFolder")
                .Add("WebDavAddress")
                .Add("WebDavPortNo")
                .Add("WebDavProxy")
                .Add("WebDavSsl")
            End With
        End Sub
        'V4.0より、本メソッドは使用しておりません。
        'SMIME用のヘッダー文字列を返します
        Public Shared Function GetPackageHeader() As String
            ' Joins the shared header names with tabs, the last one without a trailing tab, giving
            ' one header line for the rows built by GetPackageDataRecord.
            Dim sb As New System.Text.StringBuilder
            ' The loop stops at Count - 2 so the final name can be appended after it without a
            ' separator.
            For i As Integer = 0 To m_PackageDataName.Count - 2
                sb.Append(m_PackageDataName(i) & vbTab)
            Next
            sb.Append(m_PackageDataName(m_PackageDataName.Count - 1))
            Return sb.ToString
        End Function

        '★SMIME用のヘッダー情報を取得
        Public Shared Function GetSmimePackageHeader() As String
            ' Four fixed columns that line up with the four values joined by
            ' GetSmimePackageDataRecord.
            Dim ret As String = "AddressType" & vbTab & "AddressNo" & vbTab & "CertSize" & vbTab & "CertData"
            Return ret
        End Function
        '★証明書データのデータを作成
        Public Function GetSmimePackageDataRecord() As String
            ' CerSize stays 0 when no certificate data is set.
            Dim CerSize As Integer = 0
            Dim CerData As String = SendConfiguration.AddressInfo.CertificationData
            If SendConfiguration.AddressInfo.CertificationData Is Nothing = False Then
                ' Two hex characters encode one byte, so 256 hex characters give a size of 128.
                ' Convert.ToInt32 on the Double rounds half to even, so an odd length of 5 gives
                ' 2.
                CerSize = Convert.ToInt32(CerData.Length / 2)
            End If
            ' The first column is the literal "Abbr", so each certificate row names the address
            ' type before the entry number.
            Return "Abbr" & vbTab & AbbrNo & vbTab & CerSize & vbTab & DataObjectUtility.CDataUtility.ConvertHexDataToMimeData(CerData)
        End Function

        '★パッケージデータのデータを作成
        Public Function GetPackageDataRecord() As String
            Dim sb As New System.Text.StringBuilder
            ' Each entry is a member path passed together with Me to CDataUtility.GetValueByPath;
            ' the order matches the shared header names one for one, from AbbrNo first to
            ' WebDavMode.Ssl last.
            Dim myExportData() As String = { _
            "AbbrNo" _
            , "Name" _
            , "SearchKey" _
            , "WellUse" _
            , "SendConfiguration.AddressInfo.SendMode" _
            , "ReferLicence.UseReferLicence" _
            , "ReferLicence.ReferPossibleLevel" _
            , "ReferLicence.ReferGroupNo" _
            , "SendConfiguration.AddressInfo.EmailMode.ToInfo" _
            , "SendConfiguration.AddressInfo.FtpServerMode.User" _
            , "SendConfiguration.AddressInfo.FtpServerMode.Password" _
            , "SendConfiguration.AddressInfo.FtpServerMode.Folder" _
            , "SendConfiguration.AddressInfo.FtpServerMode.Address" _
            , "SendConfiguration.AddressInfo.FtpServerMode.PortNo" _
            , "SendConfiguration.AddressInfo.FtpServerMode.Proxy" _
            , "SendConfiguration.AddressInfo.FtpServerMode.Anonymous" _
            , "SendConfiguration.AddressInfo.FtpServerMode.Passive" _
            , "SendConfiguration.AddressInfo.SmbMode.Host" _
            , "SendConfiguration.AddressInfo.SmbMode.User" _
            , "SendConfiguration.AddressInfo.SmbMode.Password" _
            , "SendConfiguration.AddressInfo.SmbMode.Folder" _
            , "SendConfiguration.AddressInfo.BoxMode.Name" _
            , "SendConfiguration.AddressInfo.BoxMode.BoxID" _
            , "SendConfiguration.AddressInfo.FaxMode.PhoneNumber" _
            , "SendConfiguration.AddressInfo.IfaxMode.ToInfo" _
            , "SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber" _
            , "SendConfiguration.AddressInfo.IPAddressFaxMode.Host" _
            , "SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo" _
            , "SendConfiguration.AddressInfo.SmimeData" _
            , "FaxConfiguration.FaxCommonMode.FaxCapability" _
            , "FaxConfiguration.FaxCommonMode.CommLine.AutoInfo" _
            , "FaxConfiguration.FaxCommonMode.CommLine.CommLine" _
            , "FaxConfiguration.FaxCommonMode.Overseas" _
            , "FaxConfiguration.FaxCommonMode.Ecm" _
            , "FaxConfiguration.FaxCommonMode.V34Modem" _
            , "FaxConfiguration.FaxCommonMode.Check" _
            , "FaxConfiguration.NetworkFaxMode.Model" _
            , "FaxConfiguration.IfaxMode.Capability.IfaxCapability" _
            , "FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100" _
            , "FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200" _
            , "FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400" _
            , "FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600" _
            , "FaxConfiguration.IfaxMode.Capability.PaperCapability.FaxOriginalWidth1" _
            , "FaxConfiguration.IfaxMode.Capability.PaperCapability.FaxOriginalWidth2" _
            , "FaxConfiguration.IfaxMode.Capability.PaperCapability.FaxOriginalWidth3" _
            , "FaxConfiguration.IfaxMode.Capability.Compression.Mh" _
            , "FaxConfiguration.IfaxMode.Capability.Compression.Mr" _
            , "FaxConfiguration.IfaxMode.Capability.Compression.Mmr" _
                , "SendConfiguration.AddressInfo.WebDavMode.User" _
                , "SendConfiguration.AddressInfo.WebDavMode.Password" _
                , "SendConfiguration.AddressInfo.WebDavMode.Folder" _
                , "SendConfiguration.AddressInfo.WebDavMode.Address" _
                , "SendConfiguration.AddressInfo.WebDavMode.PortNo" _
                , "SendConfiguration.AddressInfo.WebDavMode.Proxy" _
                , "SendConfiguration.AddressInfo.WebDavMode.Ssl" _
                                                  }


            ' Values are joined with tabs and the separator is skipped after the last one, so a
            ' row has 54 tabs for its 55 fields, the same count as the header line.
            For i As Integer = 0 To myExportData.Length - 1
                Dim keyString As String = myExportData(i)
                sb.Append(DataObjectUtility.CDataUtility.GetValueByPath(Me, keyString))
                If i <> myExportData.Length - 1 Then
                    sb.Append(vbTab)
                End If
            Next
            Return sb.ToString
        End Function

        ''' <summary>オブジェクト設定がデフォルトのとき（ｆｒｉｅｒｙ生成するとき）の初期値</summary>
        ''' <remarks></remarks>
        Public Sub SetDefault(ByVal _DoInit As Boolean)
            ' With _DoInit False the number and edit state are kept, so the remaining settings can
            ' be cleared while the entry stays at its slot with its registration status.
            If _DoInit Then
                myAbbrNo = ""
                myEditFlag = CEnumDefine.EEditFlag.NotRegistered
            End If

            ' The assignments below use the fields, not the properties. SearchKey defaults to
            ' "Other" here, unlike the "" given by its field initializer, so a new instance and a
            ' reset one differ in that field.
            myName = ""
            mySearchKey = "Other"
            ' False is stored as the string "False", the same as the field's initial value.
            myWellUse = False
            myEnableCommunicationSetting = ""
            ' The nested objects are reset through their own SetDefault, so the existing instances
            ' are kept and any caller holding a reference to them sees the reset values.
            mySendConfiguration.SetDefault()

            myFaxConfiguration.SetDefault()
            myReferLicence.SetDefault()

            '不変的に'Public'でセット
            myAddressKind = "Public"

            '''' =====================================================
            ''''   退避用項目
            '''' =====================================================
            OldAbbrNo = ""
        End Sub


#Region "v5.0用項目"

        ''' <summary>退避用項目</summary>
        <XmlIgnore()> Private myOldAbbrNo As String = ""

        ''' <summary>
        ''' 削除用(画面表示用の)abbrNo
        ''' </summary>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property OldAbbrNo() As String
            Get
                Return myOldAbbrNo
            End Get
            Set(ByVal value As String)
                myOldAbbrNo = value
            End Set
        End Property

        ''' <summary>Abbr番号(表示用データ)</summary>
        <XmlIgnore()> _
        Public ReadOnly Property DispAbbrNo() As String
            Get
                ' IsNumeric is false for "" and for text, and those give an empty display string.
                If IsNumeric(myAbbrNo) Then
                    ' Pads to four digits with leading zeros, the same width as LENGTH_NUMBER:
                    ' "12" shows as "0012", while "12345" is longer and is returned unchanged.
                    Return myAbbrNo.PadLeft(4, "0")
                Else
                    Return ""
                End If
            End Get
        End Property

        ''' <summary>常に使用 判定プロパティ</summary>
        <XmlIgnore()> _
        Public Property IsWellUse() As Boolean
            Get
                ' Nothing and "" both read as False, so an unset flag needs no conversion.
                If myWellUse Is Nothing OrElse "".Equals(myWellUse) Then
                    Return False
                Else
                    ' CBool accepts "True" and "False" in any case, so "TRUE" reads as True.
                    Return CBool(myWellUse)
                End If
            End Get
            Set(ByVal value As Boolean)
                ' The Boolean is stored as the string "True" or "False", which keeps the
                ' serialized WellUse property and this view in step.
                myWellUse = value
            End Set
        End Property

        ''' <summary>編集されている状態かどうか</summary>
        ''' <returns>True=編集されている、False=編集されていない</returns>
        ''' <remarks></remarks>
        Public Function IsEntry() As Boolean
            Dim ret As Boolean
            ' Registered counts as an entry as well as Modified and Appended; Deleted, the error
            ' flags, NotRegistered and any other value give False.
            Select Case myEditFlag
                Case CEnumDefine.EEditFlag.Modified, CEnumDefine.EEditFlag.Appended, CEnumDefine.EEditFlag.Registered
                    ret = True
                Case CEnumDefine.EEditFlag.Deleted
                    ret = False
                Case Else
                    ret = False
            End Select
            Return ret
        End Function
        ''' <summary>編集されている状態かどうか</summary>
        ''' <returns>True=編集されている、False=編集されていない</returns>
        ''' <remarks></remarks>
        Public Function IsEdited() As Boolean
            Dim ret As Boolean
            ' Deleted counts as edited here but not in IsEntry, and Registered is the opposite, so
            ' the two checks differ on those two flags.
            Select Case myEditFlag
                Case CEnumDefine.EEditFlag.Modified, CEnumDefine.EEditFlag.Appended, CEnumDefine.EEditFlag.Deleted
                    ret = True
                Case Else
                    ret = False
            End Select
            Return ret
        End Function

        ''' <summary>エラーフラグがたっているかどうか</summary>
        ''' <returns>True=エラー、False=エラーなし</returns>
        ''' <remarks></remarks>
        Public Function IsError() As Boolean
            Dim ret As Boolean
            ' Both OnError and OnErrorDuplicate count as an error.
            Select Case myEditFlag
                Case CEnumDefine.EEditFlag.OnError, CEnumDefine.EEditFlag.OnErrorDuplicate
                    ret = True
                Case Else
                    ret = False
            End Select
            Return ret
        End Function


        ''' <summary>リストに存在しているデータかどうか。削除と初期値以外はTrue</summary>
        ''' <returns>T/F</returns>
        ''' <remarks></remarks>
        Public Function IsExist() As Boolean
            ' Or evaluates both checks; a Registered, Modified or Appended entry exists, and so
            ' does one flagged with an error, but a Deleted or NotRegistered entry does not.
            Return IsEntry() Or IsError()
        End Function

        ''' <summary>SendModeがBoxならTrue</summary>
        ''' <returns>T/F</returns>
        ''' <remarks>Box選択時、１枚目のみボックス格納というタイプまで考慮された判定</remarks>
        Public Function IsSendModeTypeBox() As Boolean
            ' BoxBody and BoxFiery map to distinct enum values, so they have to be listed beside
            ' Box to be treated as box destinations.
            Select Case WhatIsMySendMode()
                Case CEnumDefine.SendModeType.Box, CEnumDefine.SendModeType.BoxBody, CEnumDefine.SendModeType.BoxFiery
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' 自分の送信方式を返すメソッド
        ''' </summary>
        ''' <returns>SendModeの種別</returns>
        ''' <remarks></remarks>
        Public Function WhatIsMySendMode() As CEnumDefine.SendModeType

            ' The match is exact and case-sensitive: "email" matches no case. A string with no
            ' case, or Nothing, leaves the function without a Return, so it gives the default
            ' value of SendModeType.
            Select Case mySendConfiguration.AddressInfo.SendMode

                Case "Email"
                    Return CEnumDefine.SendModeType.Email
                Case "Ftp"
                    Return CEnumDefine.SendModeType.Ftp
                Case "Smb"
                    Return CEnumDefine.SendModeType.Smb
                Case "Fax"
                    Return CEnumDefine.SendModeType.Fax
                Case "Box"
                    Return CEnumDefine.SendModeType.Box
                Case "Ifax"
                    Return CEnumDefine.SendModeType.Ifax
                Case "Abbr"
                    Return CEnumDefine.SendModeType.Abbr
                Case "GroupAbbr"
                    Return CEnumDefine.SendModeType.GroupAbbr
                Case "UniversalSend"
                    Return CEnumDefine.SendModeType.UniversalSend
                Case "None"
                    Return CEnumDefine.SendModeType.None
                ' An empty send mode maps to NotRegistered, kept apart from the literal "None".
                Case ""
                    Return CEnumDefine.SendModeType.NotRegistered

                    '' Box内部処理追加時に追加
                Case "BoxBody"
                    Return CEnumDefine.SendModeType.BoxBody
                Case "BoxFiery"
                    Return CEnumDefine.SendModeType.BoxFiery

                    '' Sip-Fax追加時に追加 2010.02.01
                Case "SipFax"
                    Return CEnumDefine.SendModeType.SipFax

                    '' IP-Address-Fax追加時に追加 2010.02.01
                Case "IPAddressFax"
                    Return CEnumDefine.SendModeType.IPAddressFax

                    '' WebDav 追加
                Case "WebDav"
                    Return CEnumDefine.SendModeType.WebDav

            End Select

        End Function

        Public Function WhatIsMySendGroup() As CEnumDefine.SendGroupType
            ' Only the exact strings "Scan" and "Fax" map to a group; any other value, Nothing
            ' included, gives DoNotCare.
            Select Case mySendConfiguration.SendGroup

                Case "Scan"
                    Return CEnumDefine.SendGroupType.Scan
                Case "Fax"
                    Return CEnumDefine.SendGroupType.Fax
                Case Else
                    Return CEnumDefine.SendGroupType.DoNotCare

            End Select
        End Function

        ''' <summary>このオブジェクトの送信方式はスキャングループかい？</summary>
        ''' <returns>T/F</returns>
        ''' <remarks>true=yes</remarks>
        Public Function IsSendGroupScan() As Boolean

            ' True only when the send group is exactly "Scan".
            If WhatIsMySendGroup() = CEnumDefine.SendGroupType.Scan Then
                Return True
            Else
                Return False
            End If

        End Function

        ''' <summary>このオブジェクトの送信方式はＦａｘグループかい？</summary>
        ''' <returns>T/F</returns>
        ''' <remarks>true=yes</remarks>
        Public Function IsSendGroupFax() As Boolean
            ' True only when the send group is exactly "Fax".
            If WhatIsMySendGroup() = CEnumDefine.SendGroupType.Fax Then
                Return True
            Else
                Return False
            End If
        End Function

        ''' <summary>
        ''' 白黒かカラー、どちらのＦａｘかを返します
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function WhatIsMyTargetModel() As CEnumDefine.TargetModelType

            ' Only "Monochrome" and "Color" are matched; any other model string leaves the
            ' function without a Return, giving the default value of TargetModelType.
            Select Case myFaxConfiguration.NetworkFaxMode.Model
                Case "Monochrome"
                    Return CEnumDefine.TargetModelType.Monochrome
                Case "Color"
                    Return CEnumDefine.TargetModelType.Color
            End Select


        End Function

#End Region

#Region "wizardIF相当項目"

        ''' <summary>
        ''' アドレス種別
        ''' </summary>
        Public Property AddressKind() As String
            Get
                ' Serialized with the entry and compared in Equals and copied in Copy; SetDefault
                ' always sets it back to "Public".
                Return myAddressKind
            End Get
            Set(ByVal Value As String)
                myAddressKind = Value
            End Set
        End Property

        'wizard_if("アドレス帳から入力")でのみ必要な項目
        'Xmlシリアライズからは除外する
        Private m_IsLinkedToTsi As Boolean = False
        ''' <summary>
        ''' These two flags are not part of the serialized entry and are not copied or compared, so
        ''' they only last for the lifetime of the instance.
        ''' </summary>
        Private m_IsLinkedToForward As Boolean = False

        ''' <summary>
        ''' XmlIgnore keeps this flag out of the serialized entry, so it is False again after the
        ''' entry is loaded from XML.
        ''' </summary>
        <XmlIgnore()> _
         Public Property IsLinkedToTsi() As Boolean
            Get
                Return m_IsLinkedToTsi
            End Get
            Set(ByVal value As Boolean)
                m_IsLinkedToTsi = value
            End Set
        End Property

        ''' <summary>
        ''' Like IsLinkedToTsi, left out of serialization and reset to False on load.
        ''' </summary>
        <XmlIgnore()> _
         Public Property IsLinkedToForward() As Boolean
            Get
                Return m_IsLinkedToForward
            End Get
            Set(ByVal value As Boolean)
                m_IsLinkedToForward = value
            End Set
        End Property
#End Region

    End Class
End Namespace
