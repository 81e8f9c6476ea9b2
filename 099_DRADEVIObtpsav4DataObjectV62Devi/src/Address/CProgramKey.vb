' Holds one program key entry for XML serialization and for tab-separated package export. An entry
' has a key number, a name, a reference-authority flag, two feature flags kept as text, and nested
' job, scan, print, send, fax and reference-licence configuration objects. The constructor creates
' every nested object and then calls SetDefault, so a new instance is fully populated. Copy and
' Equals walk the same members and hand each nested object to its own Copy or Equals. An
' edit-state flag drives the IsEntry, IsEdited, IsError and IsExist checks, and GetPackageHeader
' and GetPackageDataRecord emit a header line and a data line whose columns are paired by
' position.
Option Strict On
Option Explicit On

Imports System.Text
Imports DRADEVIO.bt.psa.v4
Imports DRADEVIO.bt.psa.v4.DataObjectUtility
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.Common.CEnumDefine

Namespace Address
    ''' <summary>
    ''' プログラムキーオブジェクト
    ''' </summary>
    ''' <remarks></remarks>
    <Xml.Serialization.XmlTypeAttribute(TypeName:="ProgramKey")> _
Public Class CProgramKey
        '[Attributes]
        Private myKeyNo As String                                                   ' Key No.
        ''' <summary>
        ''' Reset to an empty string by SetDefault whatever its argument, so re-initialising a
        ''' registered key clears its name but keeps its number.
        ''' </summary>
        Private myName As String                                                    ' 名称

        ''' <summary>
        ''' Holds REFERAUTHORITY_ON or REFERAUTHORITY_OFF when written through
        ''' IsEnableReferAuthority. The constructor starts it at On, and SetDefault leaves it
        ''' untouched in both modes.
        ''' </summary>
        Private myReferAuthority As String                                          ' 利用制限 参照権限(注意:CSV 取込み,書出しは この位置にしなければならない)

        ''' <summary>
        ''' A Boolean kept as text. SetDefault stores CStr(False), the IsEnableScanSetting setter
        ''' stores CStr of its argument, and the getter parses it back with CBool, so it must hold
        ''' text that CBool accepts.
        ''' </summary>
        Private myEnableScanSetting As String                                       ' 機能特定 スキャン機能
        ''' <summary>
        ''' Uses the same text-Boolean scheme as the scan flag, read and written through
        ''' IsEnableCommunicationSetting.
        ''' </summary>
        Private myEnableCommunicationSetting As String                              ' 機能特定 通信機能

        ''' <summary>
        ''' Must be created before SetDefault runs, because SetDefault calls SetDefault on this
        ''' object and on the scan, send, fax and print configurations.
        ''' </summary>
        Private myJobCommonConfiguration As CJobCommonConfiguration                 ' 共通設定(放棄しない)
        ''' <summary>
        ''' Scan settings, exported by GetPackageDataRecord through every path that starts with
        ''' ScanConfiguration.
        ''' </summary>
        Private myScanConfiguration As CScanConfiguration                           ' 読込み設定
        ''' <summary>
        ''' Print settings, chiefly the stamp, date-stamp, page-stamp and header/footer paths in the
        ''' package record.
        ''' </summary>
        Private myPrintConfiguration As CPrintConfiguration                         ' プリント設定
        ''' <summary>
        ''' Send settings. AddressInfo.SendMode feeds WhatIsMySendMode, SendGroup feeds
        ''' WhatIsMySendGroup, and AddressInfo.CertificationData feeds the S/MIME record.
        ''' </summary>
        Private mySendConfiguration As CSendConfiguration                           ' 送信設定
        ''' <summary>
        ''' Fax settings. NetworkFaxMode.Model is the text that WhatIsMyTargetModel maps to an enum.
        ''' </summary>
        Private myFaxConfiguration As CFaxConfiguration                             ' FAX設定(放棄しない)
        ''' <summary>
        ''' Edit state, and the only input of IsEntry, IsEdited, IsError and IsExist. It starts at
        ''' NotRegistered, SetDefault(False) keeps it and SetDefault(True) resets it. Equals does
        ''' not compare it, so two keys that differ only in edit state compare equal.
        ''' </summary>
        Private myEditFlag As EEditFlag                                             ' Ｋey Info編集特有
        ''' <summary>
        ''' Created after the constructor's SetDefault call and never touched by SetDefault, so
        ''' re-initialising a key keeps its reference-licence settings.
        ''' </summary>
        Private myReferLicence As CReferLicence                                     ' 利用参照設定

        '[Constants]

        Public Const LENGTH_NUMBER As Integer = 3   'データレングス Key No 3byte

        ''' <summary>
        ''' The exact text that IsEnableReferAuthority tests for. Any other text, including the Off
        ''' value or an empty string, reads as False.
        ''' </summary>
        Public Const REFERAUTHORITY_ON As String = "On"                             ' 利用制限 参照権限
        ''' <summary>
        ''' Written by the IsEnableReferAuthority setter when it is given False.
        ''' </summary>
        Public Const REFERAUTHORITY_OFF As String = "Off"                           ' 利用制限 参照権限


        '[Properties]
        ''' <summary>
        ''' Key No
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property KeyNo() As String
            Get
                ' Returned as stored. DispKeyNo gives the zero-padded form used for display.
                Return myKeyNo
            End Get
            Set(ByVal Value As String)
                ' Stored as given, with no length or digit check. DispKeyNo pads the value only
                ' when it is numeric.
                myKeyNo = Value
            End Set
        End Property
        ''' <summary>
        ''' 名称
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Name() As String
            Get
                ' Compared with an exact, case-sensitive String.Equals in Equals.
                Return myName
            End Get
            Set(ByVal Value As String)
                ' Any text is accepted. SetDefault clears the name in both of its modes.
                myName = Value
            End Set
        End Property
        ''' <summary>
        ''' 利用制限 参照権限
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ReferAuthority() As String
            Get
                ' Raw text. Use IsEnableReferAuthority for the Boolean reading.
                Return myReferAuthority
            End Get
            Set(ByVal Value As String)
                ' Accepts any text, but only text equal to REFERAUTHORITY_ON makes
                ' IsEnableReferAuthority return True.
                myReferAuthority = Value
            End Set
        End Property
        ''' <summary>
        ''' 機能特定 スキャン機能
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property EnableScanSetting() As String
            Get
                ' Returns the raw text, for example True or False, as it is exported in the
                ' EnableScanSetting package column.
                Return myEnableScanSetting
            End Get
            Set(ByVal Value As String)
                ' Stored without validation. A value CBool cannot parse, such as an empty string,
                ' makes the IsEnableScanSetting getter throw InvalidCastException.
                myEnableScanSetting = Value
            End Set
        End Property
        ''' <summary>
        ''' 機能特定 通信機能
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property EnableCommunicationSetting() As String
            Get
                ' Returns the raw text exported in the EnableCommunicationSetting package column.
                Return myEnableCommunicationSetting
            End Get
            Set(ByVal Value As String)
                ' Stored without validation, under the same CBool rule as the scan flag.
                myEnableCommunicationSetting = Value
            End Set
        End Property
        ''' <summary>
        ''' 共通設定
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property JobCommonConfiguration() As CJobCommonConfiguration
            Get
                ' Returns the shared reference, not a copy, so changes made through it change this
                ' key. Use Copy for an independent instance.
                Return myJobCommonConfiguration
            End Get
            Set(ByVal Value As CJobCommonConfiguration)
                ' Replaces the reference. Copy, Equals and SetDefault call into this object
                ' without a null check, so it must not be set to Nothing.
                myJobCommonConfiguration = Value
            End Set
        End Property
        ''' <summary>
        ''' 読込み設定
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ScanConfiguration() As CScanConfiguration
            Get
                ' Returns the live reference, so edits made through it affect this key directly.
                Return myScanConfiguration
            End Get
            Set(ByVal Value As CScanConfiguration)
                ' Must not be Nothing, because Copy, Equals and SetDefault call into it.
                myScanConfiguration = Value
            End Set
        End Property
        ''' <summary>
        ''' プリント設定
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property PrintConfiguration() As CPrintConfiguration
            Get
                ' Returns the live reference, so edits made through it affect this key directly.
                Return myPrintConfiguration
            End Get
            Set(ByVal Value As CPrintConfiguration)
                ' Must not be Nothing, because Copy, Equals and SetDefault call into it.
                myPrintConfiguration = Value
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
                ' Returns the live reference. WhatIsMySendMode, WhatIsMySendGroup and the S/MIME
                ' record read through it.
                Return mySendConfiguration
            End Get
            Set(ByVal Value As CSendConfiguration)
                ' Must not be Nothing. Copy, Equals and SetDefault use it, and so do the
                ' send-mode, send-group and S/MIME members.
                mySendConfiguration = Value
            End Set
        End Property
        ''' <summary>
        ''' Fax設定
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property FaxConfiguration() As CFaxConfiguration
            Get
                ' Returns the live reference. WhatIsMyTargetModel reads NetworkFaxMode.Model
                ' through it.
                Return myFaxConfiguration
            End Get
            Set(ByVal Value As CFaxConfiguration)
                ' Must not be Nothing, because Copy, Equals, SetDefault and WhatIsMyTargetModel
                ' call into it.
                myFaxConfiguration = Value
            End Set
        End Property
        ''' <summary>
        ''' Key Info 編集状態 
        ''' (アドレス帳 系では 追加 修正 削除 を コントロールする)
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property EditFlag() As EEditFlag
            Get
                ' The Is checks read nothing but this value.
                Return myEditFlag
            End Get
            Set(ByVal Value As EEditFlag)
                ' Callers move the key between states here. For example, setting Deleted makes
                ' IsEdited True while IsEntry and IsExist turn False.
                myEditFlag = Value
            End Set
        End Property
        ''' <summary>
        ''' 利用参照設定
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ReferLicence() As CReferLicence
            Get
                ' Returns the live reference. SetDefault never resets it.
                Return myReferLicence
            End Get
            Set(ByVal Value As CReferLicence)
                ' Must not be Nothing, because Copy and Equals call into it.
                myReferLicence = Value
            End Set
        End Property

        ' [Constructor]
        Public Sub New()

            ' The key number and edit state are assigned only here and in SetDefault(True). The
            ' SetDefault(False) call below leaves them as set here.
            myKeyNo = ""                                                                ' Key No
            myName = ""                                                                 ' 名称

            ' These empty values last only until the SetDefault call below replaces them with the
            ' text False.
            myEnableScanSetting = ""                                                    ' 機能特定(スキャン機能)
            myEnableCommunicationSetting = ""                                           ' 機能特定(通信機能)
            ' All five configurations must exist before SetDefault runs, because it calls
            ' SetDefault on each of them.
            myJobCommonConfiguration = New CJobCommonConfiguration                      ' 共通設定
            myScanConfiguration = New CScanConfiguration                                ' スキャン設定
            myPrintConfiguration = New CPrintConfiguration                              ' プリント設定
            mySendConfiguration = New CSendConfiguration                                ' 送信設定
            myFaxConfiguration = New CFaxConfiguration                                  ' FAX設定
            ' With NotRegistered, IsEntry, IsEdited, IsError and IsExist all return False for a
            ' new key.
            myEditFlag = eEditFlag.NotRegistered                                        ' Key Info 編集状態

            ' クラスデータの初期化
            SetDefault(False)

            ' 利用参照設定
            myReferLicence = New CReferLicence

            ' 利用制限設定
            myReferAuthority = REFERAUTHORITY_ON

        End Sub

        '[Functions]
        ''' <summary>
        ''' クラスデータのコピー
        ''' </summary>
        ''' <returns>オブジェクトのコピーを返します</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CProgramKey
            ' The new instance runs the full constructor first, so every member starts at its
            ' default before the assignments below overwrite it.
            Dim Address As New CProgramKey

            With Address
                ' Strings are immutable, so giving the copy the same reference still leaves it an
                ' independent value.
                .KeyNo = KeyNo
                .Name = Name

                ' The edit state is carried over even though Equals ignores it.
                .EditFlag = EditFlag                                                               ' Key info 編集状態 (追加 修正 削除)

                .EnableScanSetting = EnableScanSetting                                             ' 機能特定(スキャン機能)
                .EnableCommunicationSetting = EnableCommunicationSetting                           ' 機能特定(通信機能)
                ' Each nested configuration goes through its own Copy instead of being assigned
                ' directly, so the clone receives what that Copy returns rather than this object's
                ' reference.
                .JobCommonConfiguration = JobCommonConfiguration.Copy()                            ' 共通設定
                .ScanConfiguration = ScanConfiguration.Copy()                                      ' スキャン設定
                .PrintConfiguration = PrintConfiguration.Copy()                                    ' プリント設定
                .SendConfiguration = SendConfiguration.Copy()                                      ' 送信設定
                .FaxConfiguration = FaxConfiguration.Copy()                                        ' FAX設定
                ' ReferLicence also needs its own Copy. It is the nested member that SetDefault
                ' never resets.
                .ReferLicence = ReferLicence.Copy()                                                ' 利用参照設定
                .ReferAuthority = ReferAuthority                                                   ' 参照権限(注意:CSV 取込み,書出しは この位置にしなければならない)
            End With
            ' The copy's ReferAuthority is assigned last, so the constructor's On default is
            ' replaced by this key's value.
            Return Address

        End Function
        ''' <summary>
        ''' クラスデータの等価性評価
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CProgramKey) As Boolean
            ' Takes a CProgramKey rather than Object and is not an override, so only callers
            ' passing a CProgramKey reach it. objInfo and the members compared on this side must
            ' not be Nothing, because they are dereferenced directly. Checks run in field order
            ' and stop at the first mismatch. KeyNo, Name and ReferAuthority use exact
            ' String.Equals. The two Enable flags are lower-cased first, so True and true match.
            ' Nested settings use their own Equals.
            With objInfo
                ' "Key No"
                If Not (KeyNo.Equals(.KeyNo)) Then Return False
                ' "名称"
                If Not (Name.Equals(.Name)) Then Return False
                ' "機能特定(スキャン機能)"
                If Not (EnableScanSetting.ToLower.Equals(.EnableScanSetting.ToLower)) Then Return False
                ' "機能特定(通信機能)"
                If Not (EnableCommunicationSetting.ToLower.Equals(.EnableCommunicationSetting.ToLower)) Then Return False
                ' "共通設定"
                If Not (JobCommonConfiguration.Equals(.JobCommonConfiguration)) Then Return False
                ' "スキャン設定"
                If Not (ScanConfiguration.Equals(.ScanConfiguration)) Then Return False
                ' "プリント設定"
                If Not (PrintConfiguration.Equals(.PrintConfiguration)) Then Return False
                ' "送信設定"
                If Not (SendConfiguration.Equals(.SendConfiguration)) Then Return False
                ' "Fax設定"
                If Not (FaxConfiguration.Equals(.FaxConfiguration)) Then Return False
                ' "利用参照設定"
                If Not (ReferLicence.Equals(.ReferLicence)) Then Return False
                ' "利用制限 参照権限"
                If Not (ReferAuthority.Equals(.ReferAuthority)) Then Return False
            End With
            ' Reached only when every comparison above matched. Assigning to the function name
            ' sets the value the function returns when it ends.
            Equals = True

        End Function
        ''' <summary>
        ''' クラスデータの初期化
        ''' </summary>
        ''' <param name="_DoInit">true:クラスデータ全て初期化  false:テーブル番号,編集状態を除いて初期化</param>
        ''' <remarks></remarks>
        Public Sub SetDefault(ByVal _DoInit As Boolean)
            ' With True, the key also loses its number and returns to NotRegistered. With False,
            ' as the constructor calls it, an existing key keeps its number and edit state while
            ' its contents are cleared.
            If _DoInit Then
                myKeyNo = ""
                myEditFlag = EEditFlag.NotRegistered
            End If

            ' ReferAuthority and ReferLicence are not touched in either mode, so they survive a
            ' reset.
            myName = ""
            ' CStr(False) gives the text False, which the IsEnable getters parse back with CBool
            ' and which Equals compares case-insensitively.
            myEnableScanSetting = CStr(False)
            myEnableCommunicationSetting = CStr(False)
            ' Each configuration resets itself. These calls expect the objects to exist, which the
            ' constructor arranges by creating them before it calls this method.
            myJobCommonConfiguration.SetDefault()
            myScanConfiguration.SetDefault()
            mySendConfiguration.SetDefault()
            myFaxConfiguration.SetDefault()
            myPrintConfiguration.SetDefault()

        End Sub

        ''' <summary>
        ''' Key Noを桁揃えして返す
        ''' </summary>
        ''' <value></value>
        ''' <returns>桁揃え後のKey No</returns>
        ''' <remarks></remarks>
        <Xml.Serialization.XmlIgnore()> _
        Public ReadOnly Property DispKeyNo() As String
            Get
                ' IsNumeric rejects empty and non-numeric text, which displays as an empty string.
                ' Numeric text gets leading zeros up to three characters, the same width as
                ' LENGTH_NUMBER: 7 becomes 007, 42 becomes 042, and 1234 stays 1234 because
                ' PadLeft never truncates.
                If IsNumeric(myKeyNo) Then
                    Return myKeyNo.PadLeft(3, "0"c)
                Else
                    Return ""
                End If
            End Get
        End Property

        ''' <summary>
        ''' "Communication" メニュー許可判定
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <Xml.Serialization.XmlIgnore()> _
        Public Property IsEnableCommunicationSetting() As Boolean
            Get
                ' CBool parses the stored text. True and False work in any letter case, and an
                ' empty string throws InvalidCastException. XmlIgnore keeps this Boolean view out
                ' of XML, so only the string property carries the value.
                Return CBool(Me.myEnableCommunicationSetting)
            End Get
            Set(ByVal Value As Boolean)
                ' CStr of a Boolean writes True or False, the same text that SetDefault produces.
                myEnableCommunicationSetting = CStr(Value)
            End Set
        End Property

        ''' <summary>
        ''' "Scan" メニュー許可判定
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <Xml.Serialization.XmlIgnore()> _
        Public Property IsEnableScanSetting() As Boolean
            Get
                ' Parsed with CBool like the communication flag. Text such as an empty string
                ' throws InvalidCastException.
                Return CBool(Me.myEnableScanSetting)
            End Get
            Set(ByVal Value As Boolean)
                ' Writes True or False as text, which keeps the flag readable by the getter and
                ' comparable in Equals.
                myEnableScanSetting = CStr(Value)
            End Set
        End Property

        ''' <summary>
        ''' 有効判定
        ''' </summary>
        ''' <returns>判定結果</returns>
        ''' <remarks></remarks>
        Public Function IsEntry() As Boolean
            ' Counts the key as a live entry when it is registered or has a pending append or
            ' change. Any other state, such as NotRegistered, Deleted or either error state, gives
            ' False.
            Select Case myEditFlag
                Case EEditFlag.Modified, EEditFlag.Appended, EEditFlag.Registered
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' 編集中若しくは 変更判定
        ''' </summary>
        ''' <returns>判定結果</returns>
        ''' <remarks></remarks>
        Public Function IsEdited() As Boolean
            ' Counts pending changes. Deleted counts here even though IsEntry excludes it, and
            ' Registered does not count here even though IsEntry includes it.
            Select Case myEditFlag
                Case EEditFlag.Modified, EEditFlag.Appended, EEditFlag.Deleted
                    Return True
                Case Else
                    Return False
            End Select
        End Function
        ''' <summary>
        ''' エラー判定
        ''' </summary>
        ''' <returns>判定結果</returns>
        ''' <remarks></remarks>
        Public Function IsError() As Boolean
            ' True for either error state. IsEntry does not count these states.
            Select Case myEditFlag
                Case EEditFlag.OnError, EEditFlag.OnErrorDuplicate
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' 存在判定
        ''' </summary>
        ''' <returns>判定結果</returns>
        ''' <remarks></remarks>
        Public Function IsExist() As Boolean
            ' Or evaluates both calls without short-circuiting. The result is True for Modified,
            ' Appended, Registered, OnError and OnErrorDuplicate, so a Deleted or NotRegistered
            ' key does not exist.
            Return IsEntry() Or IsError()
        End Function

        ''' <summary>
        ''' 参照権限 可否を報告判定
        ''' </summary>
        ''' <returns>判定結果</returns>
        ''' <remarks></remarks>
        <Xml.Serialization.XmlIgnore()> _
        Public Property IsEnableReferAuthority() As Boolean
            Get
                ' Only text equal to REFERAUTHORITY_ON gives True. Off, empty text and Nothing all
                ' give False.
                If myReferAuthority = REFERAUTHORITY_ON Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal Value As Boolean)
                ' Always writes one of the two constants, so a value set here reads back as the
                ' same Boolean.
                If Value Then
                    myReferAuthority = REFERAUTHORITY_ON
                Else
                    myReferAuthority = REFERAUTHORITY_OFF
                End If
            End Set
        End Property
        ''' <summary>
        ''' "Send Mode"確認
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks>
        ''' </remarks>
        Public Function WhatIsMySendMode() As SendModeType

            ' Maps the address SendMode text to the enum, one Case per known value. An empty
            ' string means NotRegistered, which is distinct from the explicit None value. Text
            ' that matches no Case leaves the Select with no Return, so the function yields
            ' SendModeType's default value.
            Select Case Me.mySendConfiguration.AddressInfo.SendMode
                Case "Email"
                    Return SendModeType.Email
                Case "Ftp"
                    Return SendModeType.Ftp
                Case "Smb"
                    Return SendModeType.Smb
                Case "Fax"
                    Return SendModeType.Fax
                Case "Box"
                    Return SendModeType.Box
                Case "Ifax"
                    Return SendModeType.Ifax
                Case "Abbr"
                    Return SendModeType.Abbr
                Case "GroupAbbr"
                    Return SendModeType.GroupAbbr
                Case "UniversalSend"
                    Return SendModeType.UniversalSend
                Case "None"
                    Return SendModeType.None
                Case ""
                    Return SendModeType.NotRegistered
                Case "SipFax"
                    Return SendModeType.SipFax
                Case "IPAddressFax"
                    Return SendModeType.IPAddressFax
                Case "WebDav"
                    Return SendModeType.WebDav
            End Select

        End Function
        ''' <summary>
        ''' "Send Group"確認
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks>
        ''' </remarks>
        Public Function WhatIsMySendGroup() As SendGroupType

            ' Only Scan and Fax are recognised. Any other text, including an empty string, becomes
            ' DoNotCare, so a key can belong to neither group.
            Select Case Me.mySendConfiguration.SendGroup
                Case "Scan"
                    Return SendGroupType.Scan
                Case "Fax"
                    Return SendGroupType.Fax
                Case Else
                    Return SendGroupType.DoNotCare
            End Select

        End Function

        ''' <summary>
        ''' 送信グルーピング Send Group
        ''' Scan  True, Fax False
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks>
        ''' </remarks>
        Public Function IsSendGroupScan() As Boolean
            ' True only for the Scan group. Because DoNotCare also exists, False here does not
            ' mean IsSendGroupFax is True.
            If Me.WhatIsMySendGroup = SendGroupType.Scan Then
                Return True
            Else
                Return False
            End If
        End Function
        ''' <summary>
        ''' 送信グルーピング Send Group
        ''' Fax  True, Scan False
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks>
        ''' </remarks>
        Public Function IsSendGroupFax() As Boolean
            ' True only for the Fax group. For DoNotCare, both this and IsSendGroupScan return
            ' False.
            If Me.WhatIsMySendGroup = SendGroupType.Fax Then
                Return True
            Else
                Return False
            End If
        End Function
        ''' <summary>
        ''' "Fax/Network Fax 対象機種"確認
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks>
        ''' </remarks>
        Public Function WhatIsMyTargetModel() As TargetModelType
            ' Only Monochrome and Color are mapped. Any other text leaves the Select with no
            ' Return, which yields TargetModelType's default value.
            Select Case Me.myFaxConfiguration.NetworkFaxMode.Model    ' "Fax/Network Fax 対象機種"
                Case "Monochrome"
                    Return TargetModelType.Monochrome
                Case "Color"
                    Return TargetModelType.Color
            End Select
        End Function

        ''' <summary>
        ''' Column names for the package header. The shared constructor below fills the list once,
        ''' before the class is first used. Entry i labels the value read from path i in
        ''' GetPackageDataRecord, so both lists must be edited together at the same position.
        ''' </summary>
        Private Shared m_PackageDataName As New Specialized.StringCollection
        ''' <summary>
        ''' The order of the Add calls here is the column order of the header line.
        ''' </summary>
        Shared Sub New()
            ' ProgramKeyNo heads the KeyNo column. Several names differ from the property paths
            ' they label, so the two lists are matched by position, not by name.
            m_PackageDataName.Add("ProgramKeyNo")
            m_PackageDataName.Add("Name")
            ' SendGroup and SendMode are the third and fourth columns, matching the third and
            ' fourth paths in GetPackageDataRecord.
            m_PackageDataName.Add("SendGroup")
            m_PackageDataName.Add("SendMode")
            ' The three reference-licence columns pair with the ReferLicence paths in the same
            ' positions.
            m_PackageDataName.Add("UseReferLicence")
            m_PackageDataName.Add("ReferPossibleLevel")
            m_PackageDataName.Add("ReferGroupNo")
            ' From here through SmimeData, the columns pair with the AddressInfo fields of the
            ' individual send modes, in the path list's order.
            m_PackageDataName.Add("EMailTo")
            m_PackageDataName.Add("FTPUser")
            m_PackageDataName.Add("FTPPassword")
            m_PackageDataName.Add("FTPFolder")
            m_PackageDataName.Add("FTPAddress")
            m_PackageDataName.Add("FTPPortNo")
            m_PackageDataName.Add("FTPProxy")
            m_PackageDataName.Add("FTPAnonymous")
            m_PackageDataName.Add("FTPPassive")
            m_PackageDataName.Add("SMBHost")
            m_PackageDataName.Add("SMBUser")
            m_PackageDataName.Add("SMBPassword")
            m_PackageDataName.Add("SMBFolder")
            m_PackageDataName.Add("BoxName")
            m_PackageDataName.Add("BoxID")
            m_PackageDataName.Add("FaxPhoneNumber")
            m_PackageDataName.Add("IfaxTo")
            m_PackageDataName.Add("SipFaxPhoneNumber")
            m_PackageDataName.Add("IPAddressFaxHost")
            m_PackageDataName.Add("IPAddressFax PortNo")
            m_PackageDataName.Add("AbbrNo")
            m_PackageDataName.Add("GroupAbbrNo")
            m_PackageDataName.Add("SmimeData")
            ' The fax-capability block, through Compression_Mmr, pairs with the FaxCommonMode,
            ' NetworkFaxMode and IfaxMode capability paths.
            m_PackageDataName.Add("FaxCapability")
            m_PackageDataName.Add("FaxCommLineAuto")
            m_PackageDataName.Add("FaxCommLineLine")
            m_PackageDataName.Add("FaxOverseas")
            m_PackageDataName.Add("FaxECM")
            m_PackageDataName.Add("FaxV34Modem")
            m_PackageDataName.Add("FaxCheck")
            m_PackageDataName.Add("NetworkFaxModel")
            m_PackageDataName.Add("IfaxCapability")
            m_PackageDataName.Add("Resol200_100")
            m_PackageDataName.Add("Resol200_200")
            m_PackageDataName.Add("Resol400_400")
            m_PackageDataName.Add("Resol600_600")
            m_PackageDataName.Add("FaxOriginalWidth1")
            m_PackageDataName.Add("FaxOriginalWidth2")
            m_PackageDataName.Add("FaxOriginalWidth3")
            m_PackageDataName.Add("Compression_Mh")
            m_PackageDataName.Add("Compression_Mr")
            m_PackageDataName.Add("Compression_Mmr")
            ' These two columns carry the text form of the feature flags, for example True or
            ' False.
            m_PackageDataName.Add("EnableScanSetting")
            m_PackageDataName.Add("EnableCommunicationSetting")
            ' The job-common columns come next, followed by the scan settings from DuplexMode
            ' onward.
            m_PackageDataName.Add("JobName")
            m_PackageDataName.Add("ColorInfoAuto")
            m_PackageDataName.Add("ColorInfoMode")
            m_PackageDataName.Add("AutoExpo")
            m_PackageDataName.Add("Brightness")
            m_PackageDataName.Add("Density")
            m_PackageDataName.Add("MonochromeDensity")
            m_PackageDataName.Add("BackGroundDensity")
            m_PackageDataName.Add("DuplexMode")
            m_PackageDataName.Add("CoverAndDuplex")
            m_PackageDataName.Add("DividedReading")
            m_PackageDataName.Add("Thick")
            m_PackageDataName.Add("NoImageAreaErase")
            m_PackageDataName.Add("FullRangeImage")
            m_PackageDataName.Add("DoneStamp")
            m_PackageDataName.Add("OriginalOrientation")
            m_PackageDataName.Add("OriginalImage")
            m_PackageDataName.Add("OriginalSize_Auto")
            m_PackageDataName.Add("OriginalSize_SizeCode")
            m_PackageDataName.Add("OriginalSize_Dimension_X")
            m_PackageDataName.Add("OriginalSize_Dimension_Y")
            m_PackageDataName.Add("OriginalSize_FeedDirection")
            m_PackageDataName.Add("SpecialOriginModeType")
            m_PackageDataName.Add("Resolution")
            m_PackageDataName.Add("FileFormat")
            m_PackageDataName.Add("PdfMergeType")
            m_PackageDataName.Add("OutputPageMode")
            m_PackageDataName.Add("Zoom_Auto")
            m_PackageDataName.Add("Zoom_X")
            m_PackageDataName.Add("Zoom_Y")
            m_PackageDataName.Add("OriginalErase_FrameErase")
            m_PackageDataName.Add("OriginalErase_Center")
            m_PackageDataName.Add("OriginalErase_Top")
            m_PackageDataName.Add("OriginalErase_Bottom")
            m_PackageDataName.Add("OriginalErase_Right")
            m_PackageDataName.Add("OriginalErase_Left")
            m_PackageDataName.Add("Bind_Auto")
            m_PackageDataName.Add("Bind_Direction")
            m_PackageDataName.Add("BookCopy_Enable")
            m_PackageDataName.Add("BookCopy_BookCopyType")
            m_PackageDataName.Add("BookCopy_Bind")
            ' The stamp, date-stamp, page-stamp and header/footer blocks pair with the
            ' PrintConfiguration.TextPrintInfo paths.
            m_PackageDataName.Add("Stamp_Enable")
            m_PackageDataName.Add("Stamp_Only1stPage")
            m_PackageDataName.Add("Stamp_TypeSelect")
            m_PackageDataName.Add("Stamp_Type")
            m_PackageDataName.Add("Stamp_DownloadFileID")
            m_PackageDataName.Add("Stamp_Position")
            m_PackageDataName.Add("Stamp_Horizontal_Enable")
            m_PackageDataName.Add("Stamp_Horizontal_Direction")
            m_PackageDataName.Add("Stamp_Horizontal_Value")
            m_PackageDataName.Add("Stamp_Vertical_Enable")
            m_PackageDataName.Add("Stamp_Vertical_Direction")
            m_PackageDataName.Add("Stamp_Vertical_Value")
            m_PackageDataName.Add("Stamp_CharacterSize")
            m_PackageDataName.Add("Stamp_Color")
            m_PackageDataName.Add("DateStamp_Enable")
            m_PackageDataName.Add("DateStamp_Only1stPage")
            m_PackageDataName.Add("DateStamp_DateType")
            m_PackageDataName.Add("DateStamp_TimeType")
            m_PackageDataName.Add("DateStamp_CharacterPoint")
            m_PackageDataName.Add("DateStamp_Position")
            m_PackageDataName.Add("DateStamp_Horizontal_Enable")
            m_PackageDataName.Add("DateStamp_Horizontal_Direction")
            m_PackageDataName.Add("DateStamp_Horizontal_Value")
            m_PackageDataName.Add("DateStamp_Vertical_Enable")
            m_PackageDataName.Add("DateStamp_Vertical_Direction")
            m_PackageDataName.Add("DateStamp_Vertical_Value")
            m_PackageDataName.Add("DateStamp_Color")
            m_PackageDataName.Add("PageStamp_Enable")
            m_PackageDataName.Add("PageStamp_Type")
            m_PackageDataName.Add("PageStamp_StartPage")
            m_PackageDataName.Add("PageStamp_StartChapter")
            m_PackageDataName.Add("PageStamp_Position")
            m_PackageDataName.Add("PageStamp_Horizontal_Enable")
            m_PackageDataName.Add("PageStamp_Horizontal_Direction")
            m_PackageDataName.Add("PageStamp_Horizontal_Value")
            m_PackageDataName.Add("PageStamp_Vertical_Enable")
            m_PackageDataName.Add("PageStamp_Vertical_Direction")
            m_PackageDataName.Add("PageStamp_Vertical_Value")
            m_PackageDataName.Add("PageStamp_Color")
            m_PackageDataName.Add("PageStamp_CharacterPoint")
            m_PackageDataName.Add("HeaderFooterStamp_Enable")
            m_PackageDataName.Add("HeaderFooterStamp_HeaderFooterID")
            ' Notification and the e-mail subject and contents numbers pair with SendConfiguration
            ' paths, and the fax-send and timer columns pair with FaxConfiguration.FaxSendMode
            ' paths.
            m_PackageDataName.Add("Notification")
            m_PackageDataName.Add("EmailModeTo")
            m_PackageDataName.Add("EmailInfoSubjectNo")
            m_PackageDataName.Add("EmailInfoContentsNo")
            m_PackageDataName.Add("Fcode")
            m_PackageDataName.Add("TxSUB")
            m_PackageDataName.Add("PasswordSend")
            m_PackageDataName.Add("TxPWD")
            m_PackageDataName.Add("Timer_Enable")
            m_PackageDataName.Add("TimeAccessValue_Hour")
            m_PackageDataName.Add("TimeAccessValue_Minute")
            ' The WebDav address columns come after the fax timer, not with the other send modes,
            ' because the path list also places them at this point.
            m_PackageDataName.Add("WebDavUser")
            m_PackageDataName.Add("WebDavPassword")
            m_PackageDataName.Add("WebDavFolder")
            m_PackageDataName.Add("WebDavAddress")
            m_PackageDataName.Add("WebDavPortNo")
            m_PackageDataName.Add("WebDavProxy")
            m_PackageDataName.Add("WebDavSsl")
            ' The remaining columns keep the same later positions as the tail of the path list,
            ' ending with the two signature settings.
            m_PackageDataName.Add("Compression_JpegColor")
            m_PackageDataName.Add("Compression_JpegGray")
            m_PackageDataName.Add("GroundAdjustmentMode")
            m_PackageDataName.Add("PageUnit")
            m_PackageDataName.Add("DateStamp_CharacterType")
            m_PackageDataName.Add("PageStamp_CharacterType")
            m_PackageDataName.Add("SearchablePdf_Enable")
            m_PackageDataName.Add("SearchablePdf_SelectLanguage")
            m_PackageDataName.Add("SearchablePdf_DirectionCorrectionSetting")
            m_PackageDataName.Add("OutlinePdf")
            m_PackageDataName.Add("EmailInfoAttachmentFileSetting")
            m_PackageDataName.Add("PDF_A")
            m_PackageDataName.Add("LinearizedPdf")
            m_PackageDataName.Add("OfficeOpenXml_OcrEnable")
            m_PackageDataName.Add("OfficeOpenXml_SelectLanguage")
            m_PackageDataName.Add("OfficeOpenXml_DirectionCorrectionSetting")
            m_PackageDataName.Add("WhitePaperRemoval")
            m_PackageDataName.Add("FaxResolution")
            m_PackageDataName.Add("ThinPaperOriginMode")
            m_PackageDataName.Add("DespeckleOriginMode")
            m_PackageDataName.Add("SearchablePdfAutoFileName")
            m_PackageDataName.Add("OfficeOpenXml_ OutputType")
            m_PackageDataName.Add("SignatureSetting_Signature")
            m_PackageDataName.Add("SignatureSetting_EncryptionLevel")
        End Sub
        ''' <summary>
        ''' パッケージ - プログラムキーの項目名を返します
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetPackageHeader() As String
            ' Appends each name except the last with a trailing tab, then appends the last name
            ' alone, so the line never ends with a tab: names A, B, C give A, tab, B, tab, C. The
            ' shared constructor fills the list, so Count - 1 is a valid index.
            Dim sb As New Text.StringBuilder

            For i As Integer = 0 To m_PackageDataName.Count - 2
                sb.Append(m_PackageDataName(i) & vbTab)
            Next
            ' The final column name is written without a separator.
            sb.Append(m_PackageDataName(m_PackageDataName.Count - 1))
            Return sb.ToString
        End Function
        ''' <summary>
        ''' パッケージ - プログラムキーデータのレコードを返します
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetPackageDataRecord() As String
            ' Builds one tab-separated data line for this key. Its columns line up with
            ' GetPackageHeader when both lists have matching entries.
            Dim sb As New System.Text.StringBuilder
            ' Each dotted path starts at a property of this class, such as KeyNo or
            ' SendConfiguration, and is resolved against this instance by
            ' CDataUtility.GetValueByPath. The array order is the column order.
            Dim packageElement As String() = {"KeyNo", _
                                              "Name", _
                                              "SendConfiguration.SendGroup", _
                                              "SendConfiguration.AddressInfo.SendMode", _
                                              "ReferLicence.UseReferLicence", _
                                              "ReferLicence.ReferPossibleLevel", _
                                              "ReferLicence.ReferGroupNo", _
                                              "SendConfiguration.AddressInfo.EmailMode.ToInfo", _
                                              "SendConfiguration.AddressInfo.FtpServerMode.User", _
                                              "SendConfiguration.AddressInfo.FtpServerMode.Password", _
                                              "SendConfiguration.AddressInfo.FtpServerMode.Folder", _
                                              "SendConfiguration.AddressInfo.FtpServerMode.Address", _
                                              "SendConfiguration.AddressInfo.FtpServerMode.PortNo", _
                                              "SendConfiguration.AddressInfo.FtpServerMode.Proxy", _
                                              "SendConfiguration.AddressInfo.FtpServerMode.Anonymous", _
                                              "SendConfiguration.AddressInfo.FtpServerMode.Passive", _
                                              "SendConfiguration.AddressInfo.SmbMode.Host", _
                                              "SendConfiguration.AddressInfo.SmbMode.User", _
                                              "SendConfiguration.AddressInfo.SmbMode.Password", _
                                              "SendConfiguration.AddressInfo.SmbMode.Folder", _
                                              "SendConfiguration.AddressInfo.BoxMode.Name", _
                                              "SendConfiguration.AddressInfo.BoxMode.BoxID", _
                                              "SendConfiguration.AddressInfo.FaxMode.PhoneNumber", _
                                              "SendConfiguration.AddressInfo.IfaxMode.ToInfo", _
                                              "SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber", _
                                              "SendConfiguration.AddressInfo.IPAddressFaxMode.Host", _
                                              "SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo", _
                                              "SendConfiguration.AddressInfo.AbbrNo", _
                                              "SendConfiguration.AddressInfo.GroupAbbrNo", _
                                              "SendConfiguration.AddressInfo.SmimeData", _
                                              "FaxConfiguration.FaxCommonMode.FaxCapability", _
                                              "FaxConfiguration.FaxCommonMode.CommLine.AutoInfo", _
                                              "FaxConfiguration.FaxCommonMode.CommLine.CommLine", _
                                              "FaxConfiguration.FaxCommonMode.Overseas", _
                                              "FaxConfiguration.FaxCommonMode.Ecm", _
                                              "FaxConfiguration.FaxCommonMode.V34Modem", _
                                              "FaxConfiguration.FaxCommonMode.Check", _
                                              "FaxConfiguration.NetworkFaxMode.Model", _
                                              "FaxConfiguration.IfaxMode.Capability.IfaxCapability", _
                                              "FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100", _
                                              "FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200", _
                                              "FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400", _
                                              "FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600", _
                                              "FaxConfiguration.IfaxMode.Capability.PaperCapability.FaxOriginalWidth1", _
                                              "FaxConfiguration.IfaxMode.Capability.PaperCapability.FaxOriginalWidth2", _
                                              "FaxConfiguration.IfaxMode.Capability.PaperCapability.FaxOriginalWidth3", _
                                              "FaxConfiguration.IfaxMode.Capability.Compression.Mh", _
                                              "FaxConfiguration.IfaxMode.Capability.Compression.Mr", _
                                              "FaxConfiguration.IfaxMode.Capability.Compression.Mmr", _
                                              "EnableScanSetting", _
                                              "EnableCommunicationSetting", _
                                              "JobCommonConfiguration.JobInfo.JobName", _
                                              "JobCommonConfiguration.ColorInfo.AutoInfo", _
                                              "JobCommonConfiguration.ColorInfo.Mode", _
                                              "JobCommonConfiguration.ImageAdjust.AutoExpo", _
                                              "JobCommonConfiguration.ImageAdjust.Brightness", _
                                              "JobCommonConfiguration.ImageAdjust.Density", _
                                              "JobCommonConfiguration.ImageAdjust.MonochromeDensity", _
                                              "JobCommonConfiguration.ImageAdjust.BackGroundDensity", _
                                              "ScanConfiguration.DuplexMode", _
                                              "ScanConfiguration.CoverAndDuplex", _
                                              "ScanConfiguration.DividedReading", _
                                              "ScanConfiguration.Thick", _
                                              "ScanConfiguration.NoImageAreaErase", _
                                              "ScanConfiguration.FullRangeImage", _
                                              "ScanConfiguration.DoneStamp", _
                                              "ScanConfiguration.OriginalOrientation.Direction", _
                                              "ScanConfiguration.OriginalImage.Type", _
                                              "ScanConfiguration.OriginalSize.AutoInfo", _
                                              "ScanConfiguration.OriginalSize.SizeCode", _
                                              "ScanConfiguration.OriginalSize.Dimension.X", _
                                              "ScanConfiguration.OriginalSize.Dimension.Y", _
                                              "ScanConfiguration.OriginalSize.FeedDirection", _
                                              "ScanConfiguration.SpecialOriginModeType", _
                                              "ScanConfiguration.Resolution.Type", _
                                              "ScanConfiguration.FileFormat", _
                                              "ScanConfiguration.PdfMergeType", _
                                              "ScanConfiguration.OutputPageMode", _
                                              "ScanConfiguration.Zoom.AutoInfo", _
                                              "ScanConfiguration.Zoom.XYZoom.X", _
                                              "ScanConfiguration.Zoom.XYZoom.Y", _
                                              "ScanConfiguration.OriginalErase.FrameErase", _
                                              "ScanConfiguration.OriginalErase.Center", _
                                              "ScanConfiguration.OriginalErase.Top", _
                                              "ScanConfiguration.OriginalErase.Bottom", _
                                              "ScanConfiguration.OriginalErase.Right", _
                                              "ScanConfiguration.OriginalErase.Left", _
                                              "ScanConfiguration.Bind.AutoInfo", _
                                              "ScanConfiguration.Bind.Direction", _
                                              "ScanConfiguration.BookCopy.Enable", _
                                              "ScanConfiguration.BookCopy.BookCopyType", _
                                              "ScanConfiguration.BookCopy.Bind", _
                                              "PrintConfiguration.TextPrintInfo.Stamp.Enable", _
                                              "PrintConfiguration.TextPrintInfo.Stamp.Only1stPage", _
                                              "PrintConfiguration.TextPrintInfo.Stamp.TypeSelect", _
                                              "PrintConfiguration.TextPrintInfo.Stamp.Type", _
                                              "PrintConfiguration.TextPrintInfo.Stamp.DownloadFileID", _
                                              "PrintConfiguration.TextPrintInfo.Stamp.Position", _
                                              "PrintConfiguration.TextPrintInfo.Stamp.PositionAdjust.Horizontal.Enable", _
                                              "PrintConfiguration.TextPrintInfo.Stamp.PositionAdjust.Horizontal.Direction", _
                                              "PrintConfiguration.TextPrintInfo.Stamp.PositionAdjust.Horizontal.Value", _
                                              "PrintConfiguration.TextPrintInfo.Stamp.PositionAdjust.Vertical.Enable", _
                                              "PrintConfiguration.TextPrintInfo.Stamp.PositionAdjust.Vertical.Direction", _
                                              "PrintConfiguration.TextPrintInfo.Stamp.PositionAdjust.Vertical.Value", _
                                              "PrintConfiguration.TextPrintInfo.Stamp.CharacterSize", _
                                              "PrintConfiguration.TextPrintInfo.Stamp.Color", _
                                              "PrintConfiguration.TextPrintInfo.DateStamp.Enable", _
                                              "PrintConfiguration.TextPrintInfo.DateStamp.Only1stPage", _
                                              "PrintConfiguration.TextPrintInfo.DateStamp.DateType", _
                                              "PrintConfiguration.TextPrintInfo.DateStamp.TimeType", _
                                              "PrintConfiguration.TextPrintInfo.DateStamp.CharacterPoint", _
                                              "PrintConfiguration.TextPrintInfo.DateStamp.Position", _
                                              "PrintConfiguration.TextPrintInfo.DateStamp.PositionAdjust.Horizontal.Enable", _
                                              "PrintConfiguration.TextPrintInfo.DateStamp.PositionAdjust.Horizontal.Direction", _
                                              "PrintConfiguration.TextPrintInfo.DateStamp.PositionAdjust.Horizontal.Value", _
                                              "PrintConfiguration.TextPrintInfo.DateStamp.PositionAdjust.Vertical.Enable", _
                                              "PrintConfiguration.TextPrintInfo.DateStamp.PositionAdjust.Vertical.Direction", _
                                              "PrintConfiguration.TextPrintInfo.DateStamp.PositionAdjust.Vertical.Value", _
                                              "PrintConfiguration.TextPrintInfo.DateStamp.Color", _
                                              "PrintConfiguration.TextPrintInfo.PageStamp.Enable", _
                                              "PrintConfiguration.TextPrintInfo.PageStamp.Type", _
                                              "PrintConfiguration.TextPrintInfo.PageStamp.StartPage", _
                                              "PrintConfiguration.TextPrintInfo.PageStamp.StartChapter", _
                                              "PrintConfiguration.TextPrintInfo.PageStamp.Position", _
                                              "PrintConfiguration.TextPrintInfo.PageStamp.PositionAdjust.Horizontal.Enable", _
                                              "PrintConfiguration.TextPrintInfo.PageStamp.PositionAdjust.Horizontal.Direction", _
                                              "PrintConfiguration.TextPrintInfo.PageStamp.PositionAdjust.Horizontal.Value", _
                                              "PrintConfiguration.TextPrintInfo.PageStamp.PositionAdjust.Vertical.Enable", _
                                              "PrintConfiguration.TextPrintInfo.PageStamp.PositionAdjust.Vertical.Direction", _
                                              "PrintConfiguration.TextPrintInfo.PageStamp.PositionAdjust.Vertical.Value", _
                                              "PrintConfiguration.TextPrintInfo.PageStamp.Color", _
                                              "PrintConfiguration.TextPrintInfo.PageStamp.CharacterPoint", _
                                              "PrintConfiguration.TextPrintInfo.HeaderFooterStamp.Enable", _
                                              "PrintConfiguration.TextPrintInfo.HeaderFooterStamp.HeaderFooterID", _
                                              "SendConfiguration.NotificationMode.Notification", _
                                              "SendConfiguration.NotificationMode.EmailMode.ToInfo", _
                                              "SendConfiguration.EmailInfo.SubjectNo", _
                                              "SendConfiguration.EmailInfo.ContentsNo", _
                                              "FaxConfiguration.FaxSendMode.FCode", _
                                              "FaxConfiguration.FaxSendMode.TxSUB", _
                                              "FaxConfiguration.FaxSendMode.PasswordSend", _
                                              "FaxConfiguration.FaxSendMode.TxPWD", _
                                              "FaxConfiguration.FaxSendMode.Timer.Enable", _
                                              "FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour", _
                                              "FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute", _
                                              "SendConfiguration.AddressInfo.WebDavMode.User", _
                                              "SendConfiguration.AddressInfo.WebDavMode.Password", _
                                              "SendConfiguration.AddressInfo.WebDavMode.Folder", _
                                              "SendConfiguration.AddressInfo.WebDavMode.Address", _
                                              "SendConfiguration.AddressInfo.WebDavMode.PortNo", _
                                              "SendConfiguration.AddressInfo.WebDavMode.Proxy", _
                                              "SendConfiguration.AddressInfo.WebDavMode.Ssl", _
                                              "FaxConfiguration.IfaxMode.Capability.Compression.JpegColor", _
                                              "FaxConfiguration.IfaxMode.Capability.Compression.JpegGray", _
                                              "JobCommonConfiguration.ImageAdjust.GroundAdjustmentMode", _
                                              "ScanConfiguration.PageUnit", _
                                              "PrintConfiguration.TextPrintInfo.DateStamp.CharacterType", _
                                              "PrintConfiguration.TextPrintInfo.PageStamp.CharacterType", _
                                              "ScanConfiguration.SearchablePdf.Enable", _
                                              "ScanConfiguration.SearchablePdf.SelectLanguage", _
                                              "ScanConfiguration.SearchablePdf.DirectionCorrectionSetting", _
                                              "ScanConfiguration.OutlinePdf", _
                                              "SendConfiguration.EmailInfo.AttachmentFileSetting", _
                                              "ScanConfiguration.Pdf_A", _
                                              "ScanConfiguration.LinearizedPdf", _
                                              "ScanConfiguration.OfficeOpenXml.OcrEnable", _
                                              "ScanConfiguration.OfficeOpenXml.SelectLanguage", _
                                              "ScanConfiguration.OfficeOpenXml.DirectionCorrectionSetting", _
                                              "ScanConfiguration.WhitePaperRemoval", _
                                              "ScanConfiguration.FaxResolution.Type", _
                                              "ScanConfiguration.ThinPaperOriginMode", _
                                              "ScanConfiguration.DespeckleOriginMode", _
                                              "ScanConfiguration.SearchablePdf.SearchablePdfAutoFileName", _
                                              "ScanConfiguration.OfficeOpenXml.OutputType", _
                                              "ScanConfiguration.SignatureSetting.Signature", _
                                              "ScanConfiguration.SignatureSetting.EncryptionLevel"}
            Dim item As String

            ' Walks the paths in array order, so the first value is the key number and the last is
            ' the signature encryption level.
            For i As Integer = 0 To packageElement.Length - 1
                item = packageElement(i)
                ' Whatever GetValueByPath returns is appended as is. No quoting or escaping is
                ' added.
                sb.Append(CDataUtility.GetValueByPath(Me, item))
                ' A tab goes only between values: three paths with values 1, Key and Scan give 1,
                ' tab, Key, tab, Scan, the same layout as the header.
                If i <> (packageElement.Length - 1) Then
                    sb.Append(vbTab)
                End If
            Next i
            ' Produces one record with no line terminator. Any line breaks between records are
            ' left to the caller.
            Return sb.ToString
        End Function
        ''' <summary>
        ''' パッケージ-Ｓ／ＭＩＭＥのＨＥＡＤ部を返します
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetSmimePackageHeader() As String
            ' Four columns in the order GetSmimePackageDataRecord writes them: address type, key
            ' number, certificate size, and the converted certificate data.
            Return "AddressType" & vbTab & "AddressNo" & vbTab & "CertSize" & vbTab & "CertData"
        End Function
        ''' <summary>
        ''' パッケージ-Ｓ／ＭＩＭＥのDATA部を返します
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetSmimePackageDataRecord() As String
            ' The size stays 0 when there is no certificate data.
            Dim CertificationSize As Integer = 0
            ' Hex text, so the size below counts two characters per byte.
            Dim hexdata As String = Me.SendConfiguration.AddressInfo.CertificationData
            If Me.SendConfiguration.AddressInfo.CertificationData IsNot Nothing Then
                ' Length / 2 is floating-point division and CInt rounds half to even: 8 characters
                ' give 4, while an odd 5 gives 2.5, rounded to 2, and 7 gives 3.5, rounded to 4.
                CertificationSize = CInt(hexdata.Length / 2)
            End If

            ' The fixed text ProgramKey fills AddressType and KeyNo fills AddressNo. The hex text
            ' goes to CDataUtility.ConvertHexDataToMimeData even when it is Nothing, so that
            ' helper alone decides the last column for a key with no certificate.
            Return "ProgramKey" & vbTab _
                   & Me.KeyNo & vbTab _
                   & CertificationSize & vbTab _
                   & CDataUtility.ConvertHexDataToMimeData(hexdata)
        End Function
    End Class
End Namespace
