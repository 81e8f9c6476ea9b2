' Holds three groups of permanent admin settings for a device: operation locks, operation-panel
' settings and paper feed tray settings. Each class keeps its values in private fields behind
' properties and offers Copy and Equals. Copy builds a new instance and gives each nested object
' its own Copy. Equals compares member by member and returns False at the first difference. In
' COperationLevel the locks are stored as strings, and Boolean views marked XmlIgnore read and
' write those strings. Reading some of these views also writes into an empty field, so a call to
' Equals can change the stored text of both objects it compares.
Imports DRADEVIO.bt.psa.v4.DataObjectV63.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV63.Device.Common.CEnumDefine

Namespace AdminSetting.Permanent
#Region " COperationLevel "

    ''' <summary>
    ''' Each lock is kept as text, so only the String properties are serialized. The Is* Boolean
    ''' properties are views over the same fields. Most of them use "True"/"False" text through
    ''' CBool, but three use the "On"/"Off" constants.
    ''' </summary>
    Public Class COperationLevel

#Region " メンバー"
        ''' <summary>
        ''' Starts at Registered, so a new or deserialized object is neither in error nor edited.
        ''' Copy carries this value over, but Equals never compares it.
        ''' </summary>
        Private myEditFlag As EEditFlag = EEditFlag.Registered '編集状況
        ''' <summary>
        ''' Equals compares this list through its own Equals. Copy replaces it with the result of
        ''' its Copy rather than sharing the reference.
        ''' </summary>
        Private myProtectCopyProgramList As New CProtectCopyProgramCollection
        ''' <summary>
        ''' Starts as "". The Boolean views rewrite it as "True" or "False", and a Boolean getter
        ''' rewrites an empty value as "False".
        ''' </summary>
        Private myMagnificationLock As String = ""          ' IDS_Magnification_Lock
        Private myOverlayLock As String = ""            ' Overlay_Lock
        Private myAddressLock As String = ""                ' IDS_Address_Lock
        Private myDeleteJobLock As String = ""              ' IDS_DeleteJob_Lock
        Private myPriorityJobChangeLock As String = ""      ' PriorityJobChangeLock
        ''' <summary>
        ''' No Boolean view reads this field or DirectEditAddressLock2, so Equals compares both as
        ''' exact text. The DirectEditAddressLock_* constants are the values defined for them here.
        ''' </summary>
        Private myDirectEditAddressLock As String = ""    ' IDS_Address_Lock
        Private myDirectEditAddressLock2 As String = ""    ' IDS_Address_Lock
        Private myFromAddressLock As String = ""      ' IDS_FromAddress_Lock
        Private myFromAddressLock2 As String = ""      ' IDS_FromAddress_Lock
        ''' <summary>
        ''' Unlike the other locks, this field is read and written as "On"/"Off" text through
        ''' IsAuthDataRegisterLock, not through CBool.
        ''' </summary>
        Private myAuthDataRegisterLock As String = ""       ' IDS_AuthDataRegisterLock
        ''' <summary>
        ''' While AddressLock holds one of these values, IsAddressLock and IsAddressLock_Permission
        ''' throw InvalidCastException, because they read the field through CBool.
        ''' </summary>
        Public Const AddressLock_Allow As String = "Allow"
        ''' <summary>
        ''' These three strings are the full set that IsAddressLockChoice recognises. When either
        ''' side holds one of them, Equals compares the raw text.
        ''' </summary>
        Public Const AddressLock_FixedAdmin As String = "FixedAdminAddr"
        Public Const AddressLock_PriorityUser As String = "PriorityUserAddr"
        Public Const DirectEditAddressLock_FaxOnly As String = "FaxOnly"
        ' CSPカスタムの仕様(On, Off)に合わせて定数値を個別に定義
        Public Const DirectEditAddressLock_On As String = "On"                  ' IDS_FromStoredName_On
        Public Const DirectEditAddressLock_Off As String = "Off"                ' IDS_FromStoredName_Off
        ''' <summary>
        ''' These are the texts written by the setters of IsAuthDataRegisterLock,
        ''' IsChangeSynchronizedTrack and IsProgramFunctionByUser. Their getters treat only an
        ''' exact, case-sensitive "On" as True.
        ''' </summary>
        Public Const FUNC_COMMON_ON As String = "On"                            ' IDS_On
        Public Const FUNC_COMMON_OFF As String = "Off"                          ' IDS_Off
        ''' <summary>
        ''' Starting at "Off" matches what the Boolean setter writes for False. This matters because
        ''' Equals compares this field and the next one as raw text.
        ''' </summary>
        Private myChangeSynchronizedTrack As String = FUNC_COMMON_OFF 'トラック追加同調変更
        Private myProgramFunctionByUser As String = FUNC_COMMON_OFF 'ユーザ別プログラムファンクション

#End Region

#Region " プロパティ"
        ''' <summary>
        ''' The getter hands out the live collection and the setter keeps the given reference, so
        ''' changes made through either one reach this object.
        ''' </summary>
        Public Property ProtectCopyProgramList() As CProtectCopyProgramCollection
            Get
                Return myProtectCopyProgramList
            End Get
            Set(ByVal value As CProtectCopyProgramCollection)
                myProtectCopyProgramList = value
            End Set
        End Property

        ''' <summary>倍率キー操作禁止</summary>
        Public Property MagnificationLock() As String
            Get
                Return myMagnificationLock
            End Get
            Set(ByVal Value As String)
                myMagnificationLock = Value
            End Set
        End Property

        ''' <summary>はり込み／つづり禁止</summary>
        Public Property OverlayLock() As String
            Get
                Return myOverlayLock
            End Get
            Set(ByVal Value As String)
                myOverlayLock = Value
            End Set
        End Property

        ''' <summary>アドレス帳操作制限</summary>
        Public Property AddressLock() As String
            Get
                Return myAddressLock
            End Get
            Set(ByVal Value As String)
                myAddressLock = Value
            End Set
        End Property

        ''' <summary>ジョブ削除禁止</summary>
        Public Property DeleteJobLock() As String
            Get
                Return myDeleteJobLock
            End Get
            Set(ByVal Value As String)
                myDeleteJobLock = Value
            End Set
        End Property

        ''' <summary>優先実行禁止</summary>
        Public Property PriorityJobChangeLock() As String
            Get
                Return myPriorityJobChangeLock
            End Get
            Set(ByVal Value As String)
                myPriorityJobChangeLock = Value
            End Set
        End Property

        ''' <summary>MFP本体直接入力操作制限</summary>
        Public Property DirectEditAddressLock() As String
            Get
                Return myDirectEditAddressLock
            End Get
            Set(ByVal Value As String)
                myDirectEditAddressLock = Value
            End Set
        End Property

        ''' <summary>MFP本体直接入力操作制限2</summary>
        Public Property DirectEditAddressLock2() As String
            Get
                Return myDirectEditAddressLock2
            End Get
            Set(ByVal Value As String)
                myDirectEditAddressLock2 = Value
            End Set
        End Property

        ''' <summary>発信元情報操作禁止</summary>
        Public Property FromAddressLock() As String
            Get
                Return myFromAddressLock
            End Get
            Set(ByVal Value As String)
                myFromAddressLock = Value
            End Set
        End Property

        ''' <summary>発信元情報操作禁止2</summary>
        Public Property FromAddressLock2() As String
            Get
                Return myFromAddressLock2
            End Get
            Set(ByVal Value As String)
                myFromAddressLock2 = Value
            End Set
        End Property

        ''' <summary>アドレス帳認証情報操作禁止</summary>
        Public Property AuthDataRegisterLock() As String
            Get
                Return myAuthDataRegisterLock
            End Get
            Set(ByVal Value As String)
                myAuthDataRegisterLock = Value
            End Set
        End Property

        ''' <summary>トラック追加同調変更</summary>
        Public Property ChangeSynchronizedTrack() As String
            Get
                Return myChangeSynchronizedTrack
            End Get
            Set(ByVal Value As String)
                myChangeSynchronizedTrack = Value
            End Set
        End Property

        ''' <summary>ユーザ別プログラムファンクション</summary>
        Public Property ProgramFunctionByUser() As String
            Get
                Return myProgramFunctionByUser
            End Get
            Set(ByVal Value As String)
                myProgramFunctionByUser = Value
            End Set
        End Property

        ''' <summary>
        ''' XmlIgnore keeps this view out of XML, so only PriorityJobChangeLock is persisted.
        ''' Writing True here stores the text "True" in that field.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsPriorityJobChangeLock() As Boolean
            Get
                If (myPriorityJobChangeLock = Nothing) OrElse (myPriorityJobChangeLock.Length = 0) Then
                    ' Assigning a Boolean to the String field stores the text "False" through VB's
                    ' implicit conversion. Because of this, merely reading the property turns a
                    ' stored "" into "False".
                    myPriorityJobChangeLock = False                  ' デフォルト
                End If
                ' CBool accepts "True"/"False" in any case, and numeric text, where nonzero means
                ' True. For example, "1" gives True and "0" gives False; any other text throws
                ' InvalidCastException.
                Return CBool(myPriorityJobChangeLock)
            End Get
            Set(ByVal value As Boolean)
                myPriorityJobChangeLock = value
            End Set
        End Property
        ''' <summary>
        ''' This is the inverse view of the same field. Reading it normalises an empty field exactly
        ''' as IsPriorityJobChangeLock does, then negates the result.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsPriorityJobChangeLock_Permission() As Boolean
            Get
                If (myPriorityJobChangeLock = Nothing) OrElse (myPriorityJobChangeLock.Length = 0) Then
                    myPriorityJobChangeLock = False                 ' デフォルト
                End If
                Return Not CBool(myPriorityJobChangeLock)
            End Get
            Set(ByVal value As Boolean)
                ' The value is negated before it is stored. Setting permission to True therefore
                ' writes "False", and IsPriorityJobChangeLock then reads False.
                myPriorityJobChangeLock = Not value
            End Set
        End Property

        ''' <summary>
        ''' Same normalise-then-CBool pattern over DeleteJobLock. Equals compares this view, so ""
        ''' and "False" count as equal.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsDeleteJobLock() As Boolean
            Get
                If (myDeleteJobLock = Nothing) OrElse (myDeleteJobLock.Length = 0) Then
                    myDeleteJobLock = False                      ' デフォルト
                End If
                Return CBool(myDeleteJobLock)
            End Get
            Set(ByVal value As Boolean)
                myDeleteJobLock = value
            End Set
        End Property
        ''' <summary>
        ''' This is the negated view of DeleteJobLock. The setter stores Not value, so permission
        ''' True is stored as "False".
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsDeleteJobLock_Permission() As Boolean
            Get
                If (myDeleteJobLock = Nothing) OrElse (myDeleteJobLock.Length = 0) Then
                    myDeleteJobLock = False                      ' デフォルト
                End If
                Return Not CBool(myDeleteJobLock)
            End Get
            Set(ByVal value As Boolean)
                myDeleteJobLock = Not value
            End Set
        End Property


        ''' <summary>
        ''' Equals calls this view only when neither side holds an AddressLock_* choice string, so a
        ''' comparison never parses those strings with CBool.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsAddressLock() As Boolean
            Get
                If (myAddressLock = Nothing) OrElse (myAddressLock.Length = 0) Then
                    myAddressLock = False                        ' デフォルト
                End If
                Return CBool(myAddressLock)
            End Get
            Set(ByVal value As Boolean)
                myAddressLock = value
            End Set
        End Property
        ''' <summary>
        ''' This is the negated view of AddressLock. Reading it on an empty field also stores
        ''' "False" before negating.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsAddressLock_Permission() As Boolean
            Get
                If (myAddressLock = Nothing) OrElse (myAddressLock.Length = 0) Then
                    myAddressLock = False                        ' デフォルト
                End If
                Return Not CBool(myAddressLock)
            End Get
            Set(ByVal value As Boolean)
                myAddressLock = Not value
            End Set
        End Property

        ''' <summary>
        ''' Same pattern over MagnificationLock. Equals goes through this view, so "0", "False" and
        ''' "" all compare equal as False.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsMagnificationLock() As Boolean
            Get
                If (myMagnificationLock = Nothing) OrElse (myMagnificationLock.Length = 0) Then
                    myMagnificationLock = False                        ' デフォルト
                End If
                Return CBool(myMagnificationLock)
            End Get
            Set(ByVal value As Boolean)
                myMagnificationLock = value
            End Set
        End Property
        ''' <summary>
        ''' Permission view of MagnificationLock. It reads Not CBool and stores Not value.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsMagnificationLock_Permission() As Boolean
            Get
                If (myMagnificationLock = Nothing) OrElse (myMagnificationLock.Length = 0) Then
                    myMagnificationLock = False                        ' デフォルト
                End If
                Return Not CBool(myMagnificationLock)
            End Get
            Set(ByVal value As Boolean)
                myMagnificationLock = Not value
            End Set
        End Property

        ''' <summary>
        ''' Only FromAddressLock has Boolean views. FromAddressLock2 has none, and Equals compares
        ''' it as raw text.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsFromAddressLock() As Boolean
            Get
                If (myFromAddressLock = Nothing) OrElse (myFromAddressLock.Length = 0) Then
                    myFromAddressLock = False                        ' デフォルト
                End If
                Return CBool(myFromAddressLock)
            End Get
            Set(ByVal value As Boolean)
                myFromAddressLock = value
            End Set
        End Property
        ''' <summary>
        ''' Negated view of FromAddressLock. Permission True stores "False".
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsFromAddressLock_Permission() As Boolean
            Get
                If (myFromAddressLock = Nothing) OrElse (myFromAddressLock.Length = 0) Then
                    myFromAddressLock = False                        ' デフォルト
                End If
                Return Not CBool(myFromAddressLock)
            End Get
            Set(ByVal value As Boolean)
                myFromAddressLock = Not value
            End Set
        End Property

        ''' <summary>
        ''' Same pattern over OverlayLock. Reading it rewrites an empty field to "False".
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsOverlayLock() As Boolean
            Get
                If (myOverlayLock = Nothing) OrElse (myOverlayLock.Length = 0) Then
                    myOverlayLock = False                        ' デフォルト
                End If
                Return CBool(myOverlayLock)
            End Get
            Set(ByVal value As Boolean)
                myOverlayLock = value
            End Set
        End Property

        ''' <summary>
        ''' Negated view of OverlayLock, built the same way as the other _Permission properties.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsOverlayLock_Permission() As Boolean
            Get
                If (myOverlayLock = Nothing) OrElse (myOverlayLock.Length = 0) Then
                    myOverlayLock = False                        ' デフォルト
                End If
                Return Not CBool(myOverlayLock)
            End Get
            Set(ByVal value As Boolean)
                myOverlayLock = Not value
            End Set
        End Property


        ''' <summary>
        ''' XmlIgnore leaves the edit state out of XML, so a deserialized instance starts at the
        ''' Registered default.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property EditFlag() As EEditFlag
            Get
                Return myEditFlag
            End Get
            Set(ByVal value As EEditFlag)
                myEditFlag = value
            End Set
        End Property

        ''' <summary>
        ''' Both error states count. Any other flag, including Modified, returns False.
        ''' </summary>
        Public Function IsError() As Boolean
            Select Case myEditFlag
                Case EEditFlag.OnError, EEditFlag.OnErrorDuplicate
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' Only Modified counts. An object flagged OnError is not reported as edited, even if its
        ''' values changed.
        ''' </summary>
        Public Function IsEdited() As Boolean
            Select Case myEditFlag
                Case EEditFlag.Modified
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>アドレス帳認証情報操作禁止</summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsAuthDataRegisterLock() As Boolean
            Get
                ' Unlike the CBool-based views, this getter leaves an empty field untouched and
                ' never throws. Any text other than exactly "On", such as "on" or "True", reads as
                ' False.
                If (myAuthDataRegisterLock = Nothing) OrElse (myAuthDataRegisterLock.Length = 0) Then
                    Return False
                ElseIf myAuthDataRegisterLock.Equals(FUNC_COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                ' The setter writes "On"/"Off", never "True"/"False", so the stored text always
                ' keeps the form this getter recognises.
                If value Then
                    myAuthDataRegisterLock = FUNC_COMMON_ON
                Else
                    myAuthDataRegisterLock = FUNC_COMMON_OFF
                End If
            End Set
        End Property


        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsChangeSynchronizedTrack() As Boolean
            Get
                ' Reading rewrites Nothing or "" to "Off". After that read, a raw comparison in
                ' Equals sees "Off" instead of "".
                If String.IsNullOrEmpty(myChangeSynchronizedTrack) Then
                    myChangeSynchronizedTrack = FUNC_COMMON_OFF
                End If

                ' String.Equals is ordinal and case-sensitive here, so "on" reads as False.
                If myChangeSynchronizedTrack.Equals(FUNC_COMMON_ON) Then
                    Return True
                End If
                Return False
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    myChangeSynchronizedTrack = FUNC_COMMON_ON
                Else
                    myChangeSynchronizedTrack = FUNC_COMMON_OFF
                End If
            End Set
        End Property

        ''' <summary>
        ''' Same On/Off pattern as IsChangeSynchronizedTrack, including writing "Off" into an empty
        ''' field when read.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsProgramFunctionByUser() As Boolean
            Get
                If String.IsNullOrEmpty(myProgramFunctionByUser) Then
                    myProgramFunctionByUser = FUNC_COMMON_OFF
                End If

                If myProgramFunctionByUser.Equals(FUNC_COMMON_ON) Then
                    Return True
                End If
                Return False
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    myProgramFunctionByUser = FUNC_COMMON_ON
                Else
                    myProgramFunctionByUser = FUNC_COMMON_OFF
                End If
            End Set
        End Property

#End Region

#Region " 操作"
        ''' <summary>
        ''' The result is returned through the function-name variable. String fields are assigned
        ''' directly, which is enough because strings are immutable.
        ''' </summary>
        Public Function Copy() As COperationLevel
            Copy = New COperationLevel
            With Copy
                .EditFlag = Me.EditFlag
                ' The list is the only member replaced by its own Copy, so changing the copy's
                ' list does not change this object's list.
                .ProtectCopyProgramList = ProtectCopyProgramList.Copy()
                .MagnificationLock = Me.MagnificationLock
                .OverlayLock = Me.OverlayLock
                .AddressLock = Me.AddressLock
                .DeleteJobLock = Me.DeleteJobLock
                .PriorityJobChangeLock = Me.PriorityJobChangeLock
                .DirectEditAddressLock = Me.DirectEditAddressLock
                .DirectEditAddressLock2 = Me.DirectEditAddressLock2
                .FromAddressLock = Me.FromAddressLock
                .FromAddressLock2 = Me.FromAddressLock2
                .AuthDataRegisterLock = Me.AuthDataRegisterLock
                .ChangeSynchronizedTrack = Me.ChangeSynchronizedTrack
                .ProgramFunctionByUser = Me.ProgramFunctionByUser
            End With
        End Function

        ''' <summary>
        ''' Most locks are compared through their Boolean views, and the other string fields as
        ''' exact text. Calling the Boolean getters can store "False" or "Off" into empty fields of
        ''' both objects. For example, "" against "False" in MagnificationLock compares equal, but
        ''' "" against "Off" in ChangeSynchronizedTrack does not.
        ''' </summary>
        Public Function Equals(ByVal objInfo As COperationLevel) As Boolean
            With objInfo
                ' The collection is compared first through its own Equals. The first difference
                ' found anywhere ends the check.
                If Not ProtectCopyProgramList.Equals(.ProtectCopyProgramList) Then Return False

                ' 倍率キー操作禁止
                If Not IsMagnificationLock.Equals(.IsMagnificationLock) Then Return False
                ' はり込み／つづり禁止
                If Not IsOverlayLock.Equals(.IsOverlayLock) Then Return False
                ' アドレス帳操作制限
                If IsAddressLockChoice(AddressLock) OrElse IsAddressLockChoice(.AddressLock) Then
                    ' Shared String.Equals accepts Nothing on either side. So "Allow" against
                    ' "FixedAdminAddr" is unequal, "Allow" against "" is unequal, and "Allow"
                    ' against "Allow" passes on to the next check.
                    If Not String.Equals(AddressLock, .AddressLock) Then Return False
                ElseIf Not IsAddressLock.Equals(.IsAddressLock) Then
                    Return False
                End If
                ' ジョブ削除禁止
                If Not IsDeleteJobLock.Equals(.IsDeleteJobLock) Then Return False
                ' 優先実行禁止
                If Not IsPriorityJobChangeLock.Equals(.IsPriorityJobChangeLock) Then Return False
                ' MFP本体直接入力操作制限
                If Not DirectEditAddressLock.Equals(.DirectEditAddressLock) Then Return False
                ' MFP本体直接入力操作制限2
                If Not DirectEditAddressLock2.Equals(.DirectEditAddressLock2) Then Return False
                ' 発信元情報操作禁止
                If Not IsFromAddressLock.Equals(.IsFromAddressLock) Then Return False
                ' 発信元情報操作禁止2
                If Not FromAddressLock2.Equals(.FromAddressLock2) Then Return False
                ' アドレス帳認証情報操作禁止
                If Not IsAuthDataRegisterLock.Equals(.IsAuthDataRegisterLock) Then Return False
                ' These two are compared as exact text, not through their Boolean views. So ""
                ' against "Off" fails unless a getter has already normalised the empty side.
                If Not ChangeSynchronizedTrack.Equals(.ChangeSynchronizedTrack) Then Return False
                If Not ProgramFunctionByUser.Equals(.ProgramFunctionByUser) Then Return False
            End With
            ' Every compared member matched. EditFlag is not part of the comparison.
            Return True
        End Function

        ''' <summary>
        ''' VB's = treats Nothing as "". Nothing and "" therefore both return False and go through
        ''' the Boolean path in Equals.
        ''' </summary>
        Private Shared Function IsAddressLockChoice(ByVal value As String) As Boolean
            Return value = AddressLock_Allow OrElse value = AddressLock_FixedAdmin OrElse value = AddressLock_PriorityUser
        End Function

#End Region

    End Class

#End Region

#Region "パネル"

    ''' <summary>
    ''' Groups operation-panel settings: nested setting objects plus plain strings. Each nested
    ''' object provides its own Copy and Equals, and this class calls them.
    ''' </summary>
    Public Class CPanel

#Region " メンバー"

        ''' <summary>システムオートリセット</summary>
        Private mySystemAutoReset As New Permanent.Parameter.CSystemAutoReset

        ''' <summary>オートリセット無効(OPT.)</summary>
        Private myAutoReset As New CAutoReset

        ''' <summary>ADF設定状態の解除(OPT.)</summary>
        Private myAdfReset As String = ""

        ''' <summary>完了ジョブからのリセット</summary>
        Private myNextJobReset As New CNextJobReset

        ''' <summary>自動消去</summary>
        Private myAutoClearByUser As String = ""            'IDS_AutoClear

        ''' <summary>普通／拡大まとめて初期設定(OPT.)</summary>
        Private myNormalAndEnlargeInitialSetting As String = COMMON_OFF

        ''' <summary>拡大表示</summary>
        Private myEnlargedDisplay As New CEnlargedDisplay

        ''' <summary>初期モード</summary>
        Private myInitialMode As New CInitialMode

        ''' <summary>スキャン表示</summary>
        Private myScanDisplay As New CScanDisplay

        ''' <summary>FAX表示</summary>
        Private myFaxDisplay As New CFaxDisplay

        ''' <summary>ジョブ表示</summary>
        Private myJobDisplay As String = ""

        ''' <summary>コピー他表示</summary>
        Private myCopyDisplay As String = ""

        ''' <summary>パネル表示言語</summary>
        Private myLanguage As String = ""

        ''' <summary>パネル表示言語メニュー</summary>
        Private myLanguageDisplay As String = COMMON_OFF   ' CSパネル変更メニュー

        ''' <summary>測定系</summary>
        Private myUnit As String = ""

        ''' <summary>ジャムコード表示</summary>
        Private myDisplayJamCode As String = COMMON_OFF

        ''' <summary>アプリケーションキートップ画面</summary>
        Private myApplicationKey As New CApplicationKey

        ''' <summary>ソフトキー設定</summary>
        Private mySoftKeySetting As New CSoftKeySetting

        ''' <summary>登録アプリケーション表示設定</summary>
        Private myOpenapiApplicationEntryList As New Permanent.Parameter.COpenapiApplicationEntryList

        ''' <summary>サービス用アプリケーション設定</summary>
        Private myOpenapiAppSetting As New COpenapiAppSetting

        ''' <summary>グループ所属アプリ登録</summary>
        Private myGroupAffiliationAppList As New CGroupAffiliationAppList

        ''' <summary>トップメニュー設定</summary>
        Private myPanelTopMenuList As New CPanelTopMenuList

#End Region

#Region "定数"
        ''' <summary> 単位選択:メートル法 </summary>
        Public Const Unit_Metric As String = "Metric"       '"IDS_Metric"
        ''' <summary> 単位選択:ヤード・ポンド法（インチ・小数点表記） </summary>
        Public Const Unit_Inch As String = "Inch"       '"IDS_Inch"
        ''' <summary> 単位選択:ヤード・ポンド法（インチ・分数表記） </summary>
        Public Const Unit_InchFraction As String = "InchFraction"       '"IDS_Inch_Fraction"

        ''' <summary>
        ''' These are the starting values of NormalAndEnlargeInitialSetting, LanguageDisplay and
        ''' DisplayJamCode. Equals compares those fields as exact text, so "Off" and "" differ.
        ''' </summary>
        Public Const COMMON_ON As String = "On"
        Public Const COMMON_OFF As String = "Off"

#End Region

#Region " プロパティ"

        ''' <summary>システムオートリセット</summary>
        Public Property SystemAutoReset() As Permanent.Parameter.CSystemAutoReset
            Get
                ' The getter returns the live object, so changes a caller makes to it change this
                ' panel's setting. Copy is the way to get an independent instance.
                Return mySystemAutoReset
            End Get
            Set(ByVal Value As Permanent.Parameter.CSystemAutoReset)
                ' The setter stores the given reference without copying it.
                mySystemAutoReset = Value
            End Set
        End Property

        ''' <summary>オートリセット無効(OPT.)</summary>
        Public Property AutoReset() As CAutoReset
            Get
                Return myAutoReset
            End Get
            Set(ByVal Value As CAutoReset)
                myAutoReset = Value
            End Set
        End Property

        ''' <summary>ADF設定状態の解除(OPT.)</summary>
        Public Property AdfReset() As String
            Get
                ' Starts as "". Equals compares it with the instance String.Equals, which is exact
                ' and case-sensitive.
                Return myAdfReset
            End Get
            Set(ByVal Value As String)
                myAdfReset = Value
            End Set
        End Property

        ''' <summary>完了ジョブからのリセット</summary>
        Public Property NextJobReset() As CNextJobReset
            Get
                Return myNextJobReset
            End Get
            Set(ByVal Value As CNextJobReset)
                myNextJobReset = Value
            End Set
        End Property

        ''' <summary>自動消去</summary>
        Public Property AutoClearByUser() As String
            Get
                ' Starts as "", and any text is accepted. Equals compares it exactly.
                Return myAutoClearByUser
            End Get
            Set(ByVal Value As String)
                myAutoClearByUser = Value
            End Set
        End Property

        ''' <summary>普通／拡大まとめて初期設定(OPT.)</summary>
        Public Property NormalAndEnlargeInitialSetting() As String
            Get
                ' Starts at COMMON_OFF rather than "". Two panels therefore match only when both
                ' hold the same text.
                Return myNormalAndEnlargeInitialSetting
            End Get
            Set(ByVal Value As String)
                myNormalAndEnlargeInitialSetting = Value
            End Set
        End Property

        ''' <summary>初期モード</summary>
        Public Property InitialMode() As Permanent.Parameter.CInitialMode
            Get
                Return myInitialMode
            End Get
            Set(ByVal Value As Permanent.Parameter.CInitialMode)
                myInitialMode = Value
            End Set
        End Property

        ''' <summary>スキャン表示</summary>
        Public Property ScanDisplay() As Permanent.Parameter.CScanDisplay
            Get
                Return myScanDisplay
            End Get
            Set(ByVal Value As Permanent.Parameter.CScanDisplay)
                myScanDisplay = Value
            End Set
        End Property

        ''' <summary>FAX表示</summary>
        Public Property FaxDisplay() As Permanent.Parameter.CFaxDisplay
            Get
                Return myFaxDisplay
            End Get
            Set(ByVal Value As Permanent.Parameter.CFaxDisplay)
                myFaxDisplay = Value
            End Set
        End Property

        ''' <summary>ジョブ表示</summary>
        Public Property JobDisplay() As String
            Get
                Return myJobDisplay
            End Get
            Set(ByVal Value As String)
                myJobDisplay = Value
            End Set
        End Property

        ''' <summary>コピー他表示</summary>
        Public Property CopyDisplay() As String
            Get
                Return myCopyDisplay
            End Get
            Set(ByVal Value As String)
                myCopyDisplay = Value
            End Set
        End Property

        ''' <summary>パネル表示言語</summary>
        Public Property Language() As String
            Get
                Return myLanguage
            End Get
            Set(ByVal Value As String)
                myLanguage = Value
            End Set
        End Property

        ''' <summary>パネル表示言語メニュー</summary>
        Public Property LanguageDisplay() As String
            Get
                Return myLanguageDisplay
            End Get
            Set(ByVal Value As String)
                myLanguageDisplay = Value
            End Set
        End Property

        ''' <summary>測定系</summary>
        Public Property Unit() As String
            Get
                ' The Unit_* constants define the expected texts, but this setter stores any value
                ' unchecked. Equals matches the text exactly, case included.
                Return myUnit
            End Get
            Set(ByVal Value As String)
                myUnit = Value
            End Set
        End Property

        ''' <summary>ジャムコード表示</summary>
        Public Property DisplayJamCode() As String
            Get
                ' Starts at COMMON_OFF. The text is compared exactly in Equals.
                Return myDisplayJamCode
            End Get
            Set(ByVal Value As String)
                myDisplayJamCode = Value
            End Set
        End Property

        ''' <summary>拡大表示</summary>
        Public Property EnlargedDisplay() As Permanent.Parameter.CEnlargedDisplay
            Get
                Return myEnlargedDisplay
            End Get
            Set(ByVal Value As Permanent.Parameter.CEnlargedDisplay)
                myEnlargedDisplay = Value
            End Set
        End Property


        ''' <summary>アプリケーションキートップ画面</summary>
        Public Property ApplicationKey() As Permanent.Parameter.CApplicationKey
            Get
                Return myApplicationKey
            End Get
            Set(ByVal Value As Permanent.Parameter.CApplicationKey)
                myApplicationKey = Value
            End Set
        End Property

        ''' <summary>ソフトキー設定</summary>
        Public Property SoftKeySetting() As Permanent.Parameter.CSoftKeySetting
            Get
                Return mySoftKeySetting
            End Get
            Set(ByVal Value As Permanent.Parameter.CSoftKeySetting)
                mySoftKeySetting = Value
            End Set
        End Property

        ''' <summary>登録アプリケーション表示設定</summary>
        Public Property OpenapiApplicationEntryList() As Permanent.Parameter.COpenapiApplicationEntryList
            Get
                Return myOpenapiApplicationEntryList
            End Get
            Set(ByVal Value As Permanent.Parameter.COpenapiApplicationEntryList)
                myOpenapiApplicationEntryList = Value
            End Set
        End Property

        ''' <summary>サービス用アプリケーション設定</summary>
        Public Property OpenapiAppSetting() As COpenapiAppSetting
            Get
                Return myOpenapiAppSetting
            End Get
            Set(ByVal Value As COpenapiAppSetting)
                myOpenapiAppSetting = Value
            End Set
        End Property

        ''' <summary>グループ所属アプリ登録</summary>
        Public Property GroupAffiliationAppList() As CGroupAffiliationAppList
            Get
                Return myGroupAffiliationAppList
            End Get
            Set(ByVal Value As CGroupAffiliationAppList)
                myGroupAffiliationAppList = Value
            End Set
        End Property

        ''' <summary>トップメニュー設定</summary>
        Public Property PanelTopMenuList() As CPanelTopMenuList
            Get
                ' Returns the live list object, in the same way as the other nested-setting
                ' properties.
                Return myPanelTopMenuList
            End Get
            Set(ByVal Value As CPanelTopMenuList)
                myPanelTopMenuList = Value
            End Set
        End Property

#End Region

#Region " 操作"

        ''' <summary>
        ''' Each nested setting object is replaced by its own Copy, and the strings are assigned
        ''' directly. The copy can be edited without the original seeing the change, provided each
        ''' nested Copy does not share its own contents.
        ''' </summary>
        Public Function Copy() As CPanel
            Copy = New CPanel
            With Copy
                .SystemAutoReset = SystemAutoReset.Copy()
                .AutoReset = AutoReset.Copy()
                .AdfReset = AdfReset
                .NextJobReset = NextJobReset.Copy()
                .AutoClearByUser = AutoClearByUser
                .NormalAndEnlargeInitialSetting = NormalAndEnlargeInitialSetting
                .EnlargedDisplay = EnlargedDisplay.Copy()
                .InitialMode = InitialMode.Copy()
                .ScanDisplay = ScanDisplay.Copy()
                .FaxDisplay = FaxDisplay.Copy()
                .JobDisplay = JobDisplay
                .CopyDisplay = CopyDisplay
                .Language = Language
                .LanguageDisplay = LanguageDisplay
                .Unit = Unit
                .DisplayJamCode = DisplayJamCode
                .ApplicationKey = ApplicationKey.Copy()
                .OpenapiApplicationEntryList = OpenapiApplicationEntryList.Copy()
                .OpenapiAppSetting = OpenapiAppSetting.Copy()
                .GroupAffiliationAppList = GroupAffiliationAppList.Copy()
                .SoftKeySetting = SoftKeySetting.Copy()
                .PanelTopMenuList = PanelTopMenuList.Copy()
            End With
        End Function

        ''' <summary>
        ''' Compares in a fixed order and returns False at the first mismatch. The nested objects
        ''' use their own Equals, and the strings use exact, ordinal comparison. SoftKeySetting is
        ''' checked last here, although Copy handles it earlier.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CPanel) As Boolean
            With objInfo
                ' システムオートリセット
                If Not SystemAutoReset.Equals(.SystemAutoReset) Then Return False

                ' オートリセット無効(OPT.)
                If Not AutoReset.Equals(.AutoReset) Then Return False

                ' ADF設定状態の解除(OPT.)
                If Not AdfReset.Equals(.AdfReset) Then Return False

                ' 完了ジョブからのリセット
                If Not NextJobReset.Equals(.NextJobReset) Then Return False

                ' 自動消去
                If Not AutoClearByUser.Equals(.AutoClearByUser) Then Return False

                ' 普通／拡大まとめて初期設定(OPT.)
                If Not NormalAndEnlargeInitialSetting.Equals(.NormalAndEnlargeInitialSetting) Then Return False

                ' 拡大表示
                If Not EnlargedDisplay.Equals(.EnlargedDisplay) Then Return False

                ' 初期モード
                If Not InitialMode.Equals(.InitialMode) Then Return False

                ' スキャン表示
                If Not ScanDisplay.Equals(.ScanDisplay) Then Return False

                ' FAX表示
                If Not FaxDisplay.Equals(.FaxDisplay) Then Return False

                ' ジョブ表示
                If Not JobDisplay.Equals(.JobDisplay) Then Return False

                ' コピー他表示
                If Not CopyDisplay.Equals(.CopyDisplay) Then Return False

                ' パネル表示言語
                If Not Language.Equals(.Language) Then Return False

                ' パネル表示言語メニュー
                If Not LanguageDisplay.Equals(.LanguageDisplay) Then Return False

                ' 測定系
                If Not Unit.Equals(.Unit) Then Return False

                ' ジャムコード表示
                If Not DisplayJamCode.Equals(.DisplayJamCode) Then Return False

                ' アプリケーションキートップ画面
                If Not ApplicationKey.Equals(.ApplicationKey) Then Return False

                ' 登録アプリケーション表示設定
                If Not OpenapiApplicationEntryList.Equals(.OpenapiApplicationEntryList) Then Return False

                ' サービス用アプリケーション設定
                If Not OpenapiAppSetting.Equals(.OpenapiAppSetting) Then Return False

                'グループ所属アプリ登録
                If Not GroupAffiliationAppList.Equals(.GroupAffiliationAppList) Then Return False

                'トップメニュー設定
                If Not PanelTopMenuList.Equals(.PanelTopMenuList) Then Return False

                ' ソフトキー設定
                If Not SoftKeySetting.Equals(.SoftKeySetting) Then Return False
            End With
            ' Every member of the panel matched.
            Return True
        End Function

#End Region

    End Class

#End Region

#Region " 給紙トレイ "

    ''' <summary>
    ''' Wraps the tray settings collection so the tray group has the same Copy/Equals shape as the
    ''' other setting classes.
    ''' </summary>
    Public Class CPaperFeedTray
#Region " メンバー"
        ''' <summary>
        ''' Starts as an empty collection, so Copy and Equals have an object to call before anything
        ''' is loaded.
        ''' </summary>
        Private myTraySettingList As New CTraySettingCollection
#End Region

#Region " プロパティ"
        Public Property TraySettingList() As CTraySettingCollection
            Get
                Return myTraySettingList
            End Get
            Set(ByVal Value As CTraySettingCollection)
                myTraySettingList = Value
            End Set
        End Property
#End Region

#Region " 操作"
        ''' <summary>
        ''' The collection is replaced by its own Copy, so trays edited in the copy do not change
        ''' this instance.
        ''' </summary>
        Public Function Copy() As CPaperFeedTray
            Copy = New CPaperFeedTray
            With Copy
                .TraySettingList = TraySettingList.Copy()
            End With
        End Function

        ''' <summary>
        ''' Equality depends only on the collection's own Equals, because it is the only member.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CPaperFeedTray) As Boolean
            With objInfo
                If Not TraySettingList.Equals(.TraySettingList) Then Return False
            End With
            ' The tray collections matched.
            Return True
        End Function
#End Region
    End Class

#End Region 'CPaperFeedTray
End Namespace
