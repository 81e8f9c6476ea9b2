' Holds one program key: a number, a name, two enable settings kept as strings, five configuration
' objects, an edit flag and licence details, serialized to XML. The constructor must create the
' configuration objects before calling SetDefault, which resets them in place. Copy and Equals
' walk the same fields and delegate to each nested object's own methods. The send mode, send group
' and target model are not stored as fields here; they are read from the send and fax
' configuration objects and mapped to enum values.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.Parameter

Namespace Address
    ''' <summary>
    ''' プログラムキーデータクラス
    ''' </summary>
    ''' <remarks></remarks>
    <XmlTypeAttribute(Namespace:="DataObjectV30.Device.Address")> _
     Public Class CProgramKey
#Region "フィールドの定義"
        ''' <summary>番号最大文字列長</summary>
        Public Const LENGTH_NUMBER As Integer = 3

        '番号
        Private myKeyNo As String
        '名前
        Private myName As String
        'スキャン設定
        Private myEnableScanSetting As String
        '通信設定
        Private myEnableCommunicationSetting As String
        '全機能共通設定
        Private myJobCommonConfiguration As CJobCommonConfiguration
        'スキャン設定
        Private myScanConfiguration As CScanConfiguration
        '印刷設定
        Private myPrintConfiguration As CPrintConfiguration
        '送信設定
        Private mySendConfiguration As CSendConfiguration
        'ネットワークFax設定
        Private myFaxConfiguration As CFaxConfiguration
        '編集区分
        Private myEditFlag As CEnumDefine.EEditFlag
        ''' <summary>使用ライセンス(追加情報)</summary>
        Private myReferLicence As CReferLicence
#End Region

#Region "プロパティの定義"
        ''' <summary>
        ''' 番号
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property KeyNo() As String
            Get
                Return myKeyNo
            End Get
            Set(ByVal value As String)
                myKeyNo = value
            End Set
        End Property

        ''' <summary>
        ''' 名前
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Name() As String
            Get
                Return myName
            End Get
            Set(ByVal value As String)
                myName = value
            End Set
        End Property

        ''' <summary>
        ''' スキャン設定
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks>有効/無効</remarks>
        Public Property EnableScanSetting() As String
            Get
                Return myEnableScanSetting
            End Get
            Set(ByVal value As String)
                myEnableScanSetting = value
            End Set
        End Property

        ''' <summary>
        ''' 通信設定
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks>有効/無効</remarks>
        Public Property EnableCommunicationSetting() As String
            Get
                Return myEnableCommunicationSetting
            End Get
            Set(ByVal value As String)
                myEnableCommunicationSetting = value
            End Set
        End Property

        ''' <summary>
        ''' 全機能共通設定
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property JobCommonConfiguration() As CJobCommonConfiguration
            Get
                Return myJobCommonConfiguration
            End Get
            Set(ByVal value As CJobCommonConfiguration)
                myJobCommonConfiguration = value
            End Set
        End Property

        ''' <summary>
        ''' スキャン設定
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ScanConfiguration() As CScanConfiguration
            Get
                Return myScanConfiguration
            End Get
            Set(ByVal value As CScanConfiguration)
                myScanConfiguration = value
            End Set
        End Property

        ''' <summary>
        ''' 印刷設定
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property PrintConfiguration() As CPrintConfiguration
            Get
                Return myPrintConfiguration
            End Get
            Set(ByVal value As CPrintConfiguration)
                myPrintConfiguration = value
            End Set
        End Property

        ''' <summary>
        ''' 送信設定
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property SendConfiguration() As CSendConfiguration
            Get
                Return mySendConfiguration
            End Get
            Set(ByVal value As CSendConfiguration)
                mySendConfiguration = value
            End Set
        End Property

        ''' <summary>
        ''' ネットワークFax設定
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property FaxConfiguration() As CFaxConfiguration
            Get
                Return myFaxConfiguration
            End Get
            Set(ByVal value As CFaxConfiguration)
                myFaxConfiguration = value
            End Set
        End Property

        ''' <summary>データに対するアクション種別</summary>
        Public Property EditFlag() As CEnumDefine.EEditFlag
            Get
                Return myEditFlag
            End Get
            Set(ByVal value As CEnumDefine.EEditFlag)
                myEditFlag = value
            End Set
        End Property

        ''' <summary>使用ライセンス(追加情報)</summary>
        ''' <remarks></remarks>
        Public Property ReferLicence() As CReferLicence
            Get
                Return myReferLicence
            End Get
            Set(ByVal value As CReferLicence)
                myReferLicence = value
            End Set
        End Property
#End Region

#Region "メソッド&定数の定義"
        ''' <summary>
        ''' 初期化(コンストラクタ)
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' These empty strings are only provisional, because the SetDefault call below
            ' overwrites the name and both enable settings.
            myKeyNo = ""
            myName = ""
            myEnableScanSetting = ""
            myEnableCommunicationSetting = ""
            myJobCommonConfiguration = New CJobCommonConfiguration
            myScanConfiguration = New CScanConfiguration
            myPrintConfiguration = New CPrintConfiguration
            mySendConfiguration = New CSendConfiguration
            myFaxConfiguration = New CFaxConfiguration
            myEditFlag = CEnumDefine.EEditFlag.NotRegistered
            ' Must follow the creation of the configuration objects, since SetDefault calls
            ' SetDefault on them. With False it keeps the number and edit flag set above, clears
            ' the name, and stores Boolean False into both enable-setting strings, which VB
            ' converts to the text "False".
            SetDefault(False)
            ' SetDefault does not touch the licence, so creating it after that call is enough.
            myReferLicence = New CReferLicence
        End Sub

        ''' <summary>
        ''' このオブジェクトをコピーする
        ''' </summary>
        ''' <returns>コピーされたオブジェクト</returns>
        ''' <remarks></remarks>
        Function Copy() As CProgramKey
            ' Builds a fresh instance, whose constructor already runs SetDefault, and then
            ' overwrites every property. The nested configuration and licence objects go through
            ' their own Copy rather than being shared by reference.
            Dim cComponents As New CProgramKey
            With cComponents
                .KeyNo = Me.KeyNo
                .Name = Me.Name
                .EditFlag = Me.EditFlag
                .EnableScanSetting = Me.EnableScanSetting
                .EnableCommunicationSetting = Me.EnableCommunicationSetting
                .JobCommonConfiguration = Me.JobCommonConfiguration.Copy
                .ScanConfiguration = Me.ScanConfiguration.Copy
                .PrintConfiguration = Me.PrintConfiguration.Copy
                .SendConfiguration = Me.SendConfiguration.Copy
                .FaxConfiguration = Me.FaxConfiguration.Copy
                .ReferLicence = Me.ReferLicence.Copy
            End With
            Copy = cComponents
        End Function

        ''' <summary>
        ''' オブジェクトの内容が一致するかを返す
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Function Equals(ByVal objInfo As CProgramKey) As Boolean
            ' Compares field by field and returns False at the first mismatch. EditFlag is not
            ' compared, and the nested settings use each configuration class's own Equals.
            With objInfo
                If Not Me.KeyNo.Equals(.KeyNo) Then Return False
                If Not Me.Name.Equals(.Name) Then Return False
                ' The enable settings are compared as their stored strings, not through the
                ' Boolean wrappers.
                If Not Me.EnableScanSetting.Equals(.EnableScanSetting) Then Return False
                If Not Me.EnableCommunicationSetting.Equals(.EnableCommunicationSetting) Then Return False
                If Not Me.JobCommonConfiguration.Equals(.JobCommonConfiguration) Then Return False
                If Not Me.ScanConfiguration.Equals(.ScanConfiguration) Then Return False
                If Not Me.PrintConfiguration.Equals(.PrintConfiguration) Then Return False
                If Not Me.SendConfiguration.Equals(.SendConfiguration) Then Return False
                If Not Me.FaxConfiguration.Equals(.FaxConfiguration) Then Return False
                If Not Me.ReferLicence.Equals(.ReferLicence) Then Return False

            End With
            Return True
        End Function

        ''' <summary>
        ''' 初期化
        ''' </summary>
        ''' <param name="_DoInit">番号、削除フラグをデフォルト値にセットする</param>
        ''' <remarks></remarks>
        Sub SetDefault(ByVal _DoInit As Boolean)
            ' False keeps the number and edit flag, so an existing key can be emptied without
            ' losing its slot or state; True also clears the number and marks the key
            ' unregistered.
            If _DoInit Then
                myKeyNo = ""
                myEditFlag = CEnumDefine.EEditFlag.NotRegistered
            End If
            myName = ""
            ' Boolean False assigned to a String field stores the text "False", which
            ' IsEnableScanSetting and IsEnableCommunicationSetting turn back into False through
            ' CBool.
            myEnableScanSetting = False
            myEnableCommunicationSetting = False
            ' The configuration objects are reset in place rather than replaced, so they must
            ' already exist when this runs; this is why the constructor creates them first.
            myJobCommonConfiguration.SetDefault()
            myScanConfiguration.SetDefault()
            mySendConfiguration.SetDefault()
            myFaxConfiguration.SetDefault()
        End Sub

        ''' <summary>
        ''' 表示用の番号
        ''' </summary>
        ''' <value></value>
        ''' <returns>桁数を"000"フォーマットにした文字列</returns>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public ReadOnly Property DispKeyNo() As String
            Get
                ' Example: "5" gives "005". Non-numeric or empty numbers give "", and numbers
                ' longer than LENGTH_NUMBER are left as they are.
                If IsNumeric(myKeyNo) Then
                    Return myKeyNo.PadLeft(LENGTH_NUMBER, "0"c)
                Else
                    Return ""
                End If
            End Get
        End Property

        ''' <summary>
        ''' 通信設定
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks>有効/無効</remarks>
        <XmlIgnore()> _
         Property IsEnableCommunicationSetting() As Boolean
            Get
                ' CBool parses the stored text, so "True" and "False" round-trip. XmlIgnore keeps
                ' only the string property EnableCommunicationSetting in the serialized form.
                Return CBool(myEnableCommunicationSetting)
            End Get
            Set(ByVal value As Boolean)
                ' Assigning a Boolean to the String field stores the text "True" or "False".
                myEnableCommunicationSetting = value
            End Set
        End Property

        ''' <summary>
        ''' スキャン設定
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks>有効/無効</remarks>
        <XmlIgnore()> _
         Property IsEnableScanSetting() As Boolean
            Get
                ' Reads the scan flag by parsing the stored string, the same way the communication
                ' flag is read.
                Return CBool(myEnableScanSetting)
            End Get
            Set(ByVal value As Boolean)
                ' Stores the text "True" or "False", which is the form EnableScanSetting
                ' serializes.
                myEnableScanSetting = value
            End Set
        End Property

        ''' <summary>
        ''' 有効なデータかを返す
        ''' </summary>
        ''' <returns>True-有効なデータ</returns>
        ''' <remarks></remarks>
        Function IsEntry() As Boolean
            ' Registered, Modified and Appended count as live entries; Deleted, NotRegistered and
            ' the two error flags do not.
            Select Case Me.myEditFlag
                Case CEnumDefine.EEditFlag.Modified, _
                     CEnumDefine.EEditFlag.Appended, _
                     CEnumDefine.EEditFlag.Registered
                    Return True

                Case Else
                    Return False

            End Select
        End Function

        ''' <summary>
        ''' データの編集を行ったかを返す
        ''' </summary>
        ''' <returns>True-編集された/False-変更なし</returns>
        ''' <remarks></remarks>
        Function IsEdited() As Boolean
            ' Registered counts as unchanged while Deleted counts as edited, so a pending deletion
            ' is still reported as a change.
            Select Case myEditFlag
                Case CEnumDefine.EEditFlag.Modified, _
                     CEnumDefine.EEditFlag.Appended, _
                     CEnumDefine.EEditFlag.Deleted
                    Return True

                Case Else
                    Return False

            End Select
        End Function

        ''' <summary>
        ''' チェックでエラーを返されたかを返す
        ''' </summary>
        ''' <returns>True-エラー状態</returns>
        ''' <remarks></remarks>
        Function IsError() As Boolean
            ' Both the general error flag and the duplicate error flag count as an error state.
            Select Case myEditFlag
                Case CEnumDefine.EEditFlag.OnError, _
                     CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return True

                Case Else
                    Return False

            End Select
        End Function

        ''' <summary>
        '''  有効なデータかを返す(エラーを含む)
        ''' </summary>
        ''' <returns>True-有効なデータ/エラー中データ</returns>
        ''' <remarks></remarks>
        Function IsExist() As Boolean
            ' The two flag sets are disjoint, so this is True for Modified, Appended, Registered,
            ' OnError and OnErrorDuplicate. Or evaluates both calls, and neither has side effects.
            Return IsEntry() Or IsError()
        End Function

        ''' <summary>
        ''' 送信先種類を返す
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Function WhatIsMySendMode() As CEnumDefine.SendModeType
            ' Reads the mode from the send configuration's address info rather than from a field
            ' of this class, and maps each known string to its enum value. The empty string means
            ' NotRegistered, which is distinct from the literal "None".
            Select Case Me.mySendConfiguration.AddressInfo.SendMode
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
                Case ""
                    Return CEnumDefine.SendModeType.NotRegistered
                Case "SipFax"
                    Return CEnumDefine.SendModeType.SipFax
                Case "IPAddressFax"
                    Return CEnumDefine.SendModeType.IPAddressFax
            End Select
        End Function

        ''' <summary>
        ''' 送信種別を返す
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Function WhatIsMySendGroup() As CEnumDefine.SendGroupType
            ' Uses the send configuration's SendGroup with the same "Scan" and "Fax" strings as
            ' the group short-dial class; anything else, including an empty string, is DoNotCare.
            Select Case Me.mySendConfiguration.SendGroup
                Case "Scan"
                    Return CEnumDefine.SendGroupType.Scan
                Case "Fax"
                    Return CEnumDefine.SendGroupType.Fax
                Case Else
                    Return CEnumDefine.SendGroupType.DoNotCare
            End Select
        End Function
        ''' <summary>
        ''' 送信種別がScanをしめしているか
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Function IsSendGroupScan() As Boolean
            ' True only when WhatIsMySendGroup yields Scan, so DoNotCare counts as neither Scan
            ' nor Fax.
            If Not (Me.WhatIsMySendGroup = CEnumDefine.SendGroupType.Scan) Then
                Return False
            End If
            Return True
        End Function
        ''' <summary>
        ''' 送信種別がFaxをしめしているか
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Function IsSendGroupFax() As Boolean
            ' True only when WhatIsMySendGroup yields Fax.
            If Not (Me.WhatIsMySendGroup = CEnumDefine.SendGroupType.Fax) Then
                Return False
            End If
            Return True
        End Function

        ''' <summary>
        ''' 対象機種を返す
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Function WhatIsMyTargetModel() As CEnumDefine.TargetModelType
            ' Takes the model from the fax configuration's network fax mode and recognises only
            ' "Monochrome" and "Color", the same strings CGroupAbbr defines as constants.
            Select Case Me.myFaxConfiguration.NetworkFaxMode.Model
                Case "Monochrome"
                    Return CEnumDefine.TargetModelType.Monochrome
                Case "Color"
                    Return CEnumDefine.TargetModelType.Color
            End Select
        End Function

#End Region

    End Class
End Namespace
