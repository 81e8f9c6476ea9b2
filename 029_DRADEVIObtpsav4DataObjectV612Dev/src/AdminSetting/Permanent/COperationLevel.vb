' Holds a device's operation-restriction settings, storing each lock as a string. Paired Boolean
' views translate those strings, and XmlIgnore keeps them out of XML serialization, so the strings
' are what gets written out. The plain view reads the lock as prohibited and the _Permission view
' reads its inverse. The CBool-based views write back "True"/"False", while the authentication,
' synchronized-track and program-function views use "On"/"Off". Reading a CBool-based view on an
' empty field first stores "False" there, so a getter can change state. Copy duplicates every
' field, Equals compares them through a mix of views and raw strings, and IsError and IsEdited
' classify the separately held edit flag.
Imports DRADEVIO.bt.psa.v4.DataObjectV612.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV612.Device.Common


Namespace AdminSetting.Permanent
''' <summary>
''' 操作制限設定データオブジェクト管理クラス
''' </summary>
''' <remarks></remarks>
Public Class COperationLevel

    ''' <summary>
    ''' Text used by the On/Off-style fields; IsAuthDataRegisterLock, IsChangeSynchronizedTrack and
    ''' IsProgramFunctionByUser treat only the exact, case-sensitive "On" as True.
    ''' </summary>
    Public Const FUNC_COMMON_ON As String = "On"
    Public Const FUNC_COMMON_OFF As String = "Off"

    '宛先を使用するロック設定
    Public Const AddressLock_Allow As String = "Allow"
    ''' <summary>
    ''' Besides "True"/"False", IsAddressLock recognizes these values: Allow reads as not locked,
    ''' and the other two read as locked.
    ''' </summary>
    Public Const AddressLock_FixedAdmin As String = "FixedAdminAddr"
    Public Const AddressLock_PriorityUser As String = "PriorityUserAddr"

    '宛先の直接入力設定
    Public Const DirectEditAddressLock_FaxOnly As String = "FaxOnly"
    ''' <summary>
    ''' Named values for the direct address-entry setting. That field has no Boolean view and is
    ''' compared as raw text, so these must match exactly as written.
    ''' </summary>
    Public Const DirectEditAddressLock_On As String = "On"
    Public Const DirectEditAddressLock_Off As String = "Off"

#Region "メンバ変数"

    ''' <summary>
    ''' Created at construction so Copy and Equals can call into it; assigning Nothing through the
    ''' property would make both throw.
    ''' </summary>
    Private myProtectCopyProgramList As New CProtectCopyProgramCollection
    ''' <summary>
    ''' Lock strings start empty; the Boolean views treat empty or Nothing as "False" and store that
    ''' text on first read.
    ''' </summary>
    Private myMagnificationLock As String = ""
    Private myOverlayLock As String = ""
    Private myAddressLock As String = ""

    Private myDeleteJobLock As String = ""
    Private myPriorityJobChangeLock As String = ""
    Private myDirectEditAddressLock As String = ""
    Private myDirectEditAddressLock2 As String = ""

    Private myFromAddressLock As String = ""
    ''' <summary>登録状態 </summary>
    Private myEditFlag As CEnumDefine.EEditFlag = CEnumDefine.EEditFlag.Registered
    Private myFromAddressLock2 As String = ""
    Private myAuthDataRegisterLock As String = ""
    ''' <summary>
    ''' Unlike the lock strings above, this field and the program-function field start as "Off", the
    ''' same text their Boolean views store on an empty read.
    ''' </summary>
    Private myChangeSynchronizedTrack As String = "Off"

    '$01 For ProgramFunction add by User -->
    Private myProgramFunctionByUser As String = "Off"

    '$01 <--

#End Region

    ''' <summary> 複写プログラム電子登録禁止状態リストの取得・設定 </summary>
    Public Property ProtectCopyProgramList() As CProtectCopyProgramCollection
        Get
            Return myProtectCopyProgramList
        End Get
        Set(ByVal value As CProtectCopyProgramCollection)
            myProtectCopyProgramList = value
        End Set
    End Property
    ''' <summary>  倍率変更禁止状態の取得・設定 </summary>
    Public Property MagnificationLock() As String
        Get
            Return myMagnificationLock
        End Get
        Set(ByVal value As String)
            myMagnificationLock = value
        End Set
    End Property
    ''' <summary> オーバーレイ印刷禁止状態の取得・設定 </summary>
    Public Property OverlayLock() As String
        Get
            Return myOverlayLock
        End Get
        Set(ByVal value As String)
            myOverlayLock = value
        End Set
    End Property
    ''' <summary> アドレスロックの取得・設定 </summary>
    Public Property AddressLock() As String
        Get
            Return myAddressLock
        End Get
        Set(ByVal value As String)
            ' Accepts any text. AddressLock_* values set here stay as written, while the
            ' IsAddressLock setter replaces them with "True"/"False".
            myAddressLock = value
        End Set
    End Property
    ''' <summary> 削除禁止状態の取得・設定 </summary>
    Public Property DeleteJobLock() As String
        Get
            Return myDeleteJobLock
        End Get
        Set(ByVal value As String)
            myDeleteJobLock = value
        End Set
    End Property
    ''' <summary> プライオリティ変更禁止状態の取得・設定 </summary>
    Public Property PriorityJobChangeLock() As String
        Get
            Return myPriorityJobChangeLock
        End Get
        Set(ByVal value As String)
            myPriorityJobChangeLock = value
        End Set
    End Property
    ''' <summary>宛先直接入力禁止の取得・設定 </summary>
    Public Property DirectEditAddressLock() As String
        Get
            Return myDirectEditAddressLock
        End Get
        Set(ByVal value As String)
            myDirectEditAddressLock = value
        End Set
    End Property
    ''' <summary>宛先直接入力禁止の取得・設定(備考#17037) </summary>
    Public Property DirectEditAddressLock2() As String
        Get
            Return myDirectEditAddressLock2
        End Get
        Set(ByVal value As String)
            myDirectEditAddressLock2 = value
        End Set
    End Property

    ''' <summary> 送信元宛先ロックの取得・設定 </summary>
    Public Property FromAddressLock() As String
        Get
            Return myFromAddressLock
        End Get
        Set(ByVal value As String)
            myFromAddressLock = value
        End Set
    End Property

    ''' <summary> 送信元アドレスロックの取得・設定 </summary>
    Public Property FromAddressLock2() As String
        Get
            Return myFromAddressLock2
        End Get
        Set(ByVal value As String)
            myFromAddressLock2 = value
        End Set
    End Property
    ''' <summary> 認証情報登録禁止 </summary>
    Public Property AuthDataRegisterLock() As String
        Get
            Return myAuthDataRegisterLock
        End Get
        Set(ByVal value As String)
            myAuthDataRegisterLock = value
        End Set
    End Property
    ''' <summary> Change Synchronized Track </summary>
    '$12 -->
    Public Property ChangeSynchronizedTrack() As String
        Get
            ' Holds "On"/"Off" text; IsChangeSynchronizedTrack is the Boolean view that maps it.
            Return myChangeSynchronizedTrack
        End Get
        Set(ByVal value As String)
            myChangeSynchronizedTrack = value
        End Set
    End Property
    '$12 <--

    '$01 For ProgramFunction add by User -->
    ''' <summary> プログラム機能Byユーザー　</summary>
    Public Property ProgramFunctionByUser() As String
        Get
            Return myProgramFunctionByUser
        End Get
        Set(ByVal Value As String)
            myProgramFunctionByUser = Value
        End Set
    End Property
    '$01 <--

    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()

    End Sub

    ''' <summary>
    ''' オブジェクトのコピー
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Copy() As COperationLevel
        ' Starts from a default instance and overwrites every field through the public setters.
        ' Strings are immutable, so sharing their references is equivalent to copying them, while
        ' the program list is duplicated through its own Copy.
        Dim objImage As COperationLevel = New COperationLevel
        With objImage
            .EditFlag = EditFlag
            .ProtectCopyProgramList = ProtectCopyProgramList.Copy
            ' Values are assigned through the string properties, not the Boolean views, so empty
            ' text stays empty in the copy and no getter side effect occurs.
            .MagnificationLock = MagnificationLock
            .OverlayLock = OverlayLock
            .AddressLock = AddressLock
            .DeleteJobLock = DeleteJobLock
            .PriorityJobChangeLock = PriorityJobChangeLock
            .DirectEditAddressLock = DirectEditAddressLock
            .DirectEditAddressLock2 = DirectEditAddressLock2
            .FromAddressLock = FromAddressLock '要件:2788 CP-DC20-20070608-038対応
            .FromAddressLock2 = FromAddressLock2
            .AuthDataRegisterLock = AuthDataRegisterLock
            ' ChangeSynchronizedTrack and ProgramFunctionByUser copy their "On"/"Off" text
            ' unchanged, including any other value they hold.
            .ChangeSynchronizedTrack = ChangeSynchronizedTrack  '$12

            '$01 For ProgramFunction add by User -->
            .ProgramFunctionByUser = ProgramFunctionByUser
            '$01 <--

        End With
        Return objImage
    End Function

    ''' <summary>
    ''' オブジェクト内のデータをクラス内データと比較する
    ''' </summary>
    ''' <param name="objInfo"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Equals(ByVal objInfo As COperationLevel) As Boolean
        ' Six locks are compared through their Boolean views, so "" equals "False". For
        ' AuthDataRegisterLock, any value but "On" counts as equal. Reading the CBool-based
        ' getters writes "False" into empty fields on both objects. The other properties compare
        ' raw strings, ordinal and case-sensitive, and throw if this side holds Nothing. EditFlag
        ' is not compared.
        With objInfo
            ' The program list is compared first, through its own Equals. objInfo must not be
            ' Nothing, since every check reads from it.
            If ProtectCopyProgramList.Equals(.ProtectCopyProgramList) = False Then Return False
            If IsMagnificationLock.Equals(.IsMagnificationLock) = False Then Return False
            If IsOverlayLock.Equals(.IsOverlayLock) = False Then Return False
            ' AddressLock is compared as text rather than through IsAddressLock, with empty or
            ' Nothing on either side read as "False" and letter case ignored. So "Allow" and
            ' "allow" match, but "Allow" and "False" do not, although IsAddressLock reads both as
            ' False.
            If String.Equals(If(String.IsNullOrEmpty(AddressLock), CStr(False), AddressLock), If(String.IsNullOrEmpty(.AddressLock), CStr(False), .AddressLock), StringComparison.OrdinalIgnoreCase) = False Then Return False
            If IsDeleteJobLock.Equals(.IsDeleteJobLock) = False Then Return False
            If IsPriorityJobChangeLock.Equals(.IsPriorityJobChangeLock) = False Then Return False
            ' DirectEditAddressLock, DirectEditAddressLock2 and FromAddressLock2 have no Boolean
            ' view. An empty value on one side and "Off" on the other therefore count as a
            ' difference.
            If DirectEditAddressLock.Equals(.DirectEditAddressLock) = False Then Return False
            If DirectEditAddressLock2.Equals(.DirectEditAddressLock2) = False Then Return False
            '2788 CP-DC20-20070608-038対応
            If IsFromAddressLock.Equals(.IsFromAddressLock) = False Then Return False
            If FromAddressLock2.Equals(.FromAddressLock2) = False Then Return False
            If IsAuthDataRegisterLock.Equals(.IsAuthDataRegisterLock) = False Then Return False
            ' ChangeSynchronizedTrack is compared as stored text, not through
            ' IsChangeSynchronizedTrack. "" on one side and "Off" on the other are unequal even
            ' though both views read False.
            If ChangeSynchronizedTrack.Equals(.ChangeSynchronizedTrack) = False Then Return False  '$12

            '$01 For ProgramFunction add by User -->
            If ProgramFunctionByUser.Equals(.ProgramFunctionByUser) = False Then Return False
            '$01 <--

        End With
        Return True
    End Function

    ''' <summary>
    ''' プライオリティ変更禁止(ON/OFF)bool型情報で取得する
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlIgnore()> _
    Public Property IsPriorityJobChangeLock() As Boolean
        Get
            ' In Visual Basic a String compared with = Nothing is also True for "", so this single
            ' test covers both Nothing and the empty string.
            If myPriorityJobChangeLock = Nothing OrElse myPriorityJobChangeLock.Length = 0 Then
                '初期値をFalseセットする
                myPriorityJobChangeLock = CStr(False)
            End If
            ' CBool accepts "True"/"False" in any letter case and numeric text, where 0 is False
            ' and any other number is True. Other text, such as "On", raises InvalidCastException.
            Return CBool(myPriorityJobChangeLock)
        End Get
        Set(ByVal value As Boolean)
            'そのまま文字列変換して保持しておく
            myPriorityJobChangeLock = CStr(value)
        End Set
    End Property

    ''' <summary>
    ''' プライオリティ変更禁止(ON/OFF)bool型情報で取得する
    ''' 2013mini移行後 
    ''' 廃止になったため許可・禁止の設定を行うデバイスが存在しなくなった
    ''' 内部処理の都合上仮の禁止許可状態を保持する必要 
    ''' （画面上の表示に関わる部分のみ）
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlIgnore()> _
    Public Property IsPriorityJobChangeLock_Permission() As Boolean
        Get
            ' Normalizing here too means that reading either view of this lock leaves "False" in
            ' an empty field.
            If myPriorityJobChangeLock = Nothing OrElse myPriorityJobChangeLock.Length = 0 Then
                '初期値をFalseセットする
                myPriorityJobChangeLock = CStr(False)
            End If
            ' The _Permission view inverts the stored lock: "True" (locked) reads as False (not
            ' permitted), and setting True stores "False".
            Return Not CBool(myPriorityJobChangeLock)
        End Get
        Set(ByVal value As Boolean)
            'そのまま文字列変換して保持しておく
            myPriorityJobChangeLock = CStr(Not value)
        End Set
    End Property

    ''' <summary>
    ''' 削除禁止(ON/OFF)bool型情報で取得する
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlIgnore()> _
    Public Property IsDeleteJobLock() As Boolean
        Get
            If myDeleteJobLock = Nothing OrElse myDeleteJobLock.Length = 0 Then
                '初期値をFalseセットする
                myDeleteJobLock = CStr(False)
            End If
            ' Because of the getter's side effect, merely reading this view replaces an empty
            ' DeleteJobLock with "False". Copy and the serialized string property then carry that
            ' text.
            Return CBool(myDeleteJobLock)
        End Get
        Set(ByVal value As Boolean)
            'そのまま文字列変換して保持しておく
            myDeleteJobLock = CStr(value)
        End Set
    End Property

    ''' <summary>
    ''' 削除禁止(ON/OFF)bool型情報で取得する
    ''' 2013mini移行後 
    ''' 廃止になったため許可・禁止の設定を行うデバイスが存在しなくなった
    ''' 内部処理の都合上仮の禁止許可状態を保持する必要 
    ''' （画面上の表示に関わる部分のみ）
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlIgnore()> _
    Public Property IsDeleteJobLock_Permission() As Boolean
        Get
            If myDeleteJobLock = Nothing OrElse myDeleteJobLock.Length = 0 Then
                '初期値をFalseセットする
                myDeleteJobLock = CStr(False)
            End If
            ' This view shares its field with IsDeleteJobLock, so setting either view overwrites
            ' the value the other reads.
            Return Not CBool(myDeleteJobLock)
        End Get
        Set(ByVal value As Boolean)
            'そのまま文字列変換して保持しておく
            myDeleteJobLock = CStr(Not value)
        End Set
    End Property

    ''' <summary>
    ''' アドレスロック(ON/OFF)bool型情報で取得する
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlIgnore()> _
    Public Property IsAddressLock() As Boolean
        Get
            ' Empty text is reset before the checks below, so an unset AddressLock reaches
            ' CBool("False") and reads as not locked.
            If myAddressLock = Nothing OrElse myAddressLock.Length = 0 Then
                '初期値をFalseセットする
                myAddressLock = CStr(False)
            End If
            ' Of the AddressLock_* values, Allow reads as False and FixedAdminAddr and
            ' PriorityUserAddr read as True.
            If myAddressLock.Equals(AddressLock_Allow) Then Return False
            If myAddressLock.Equals(AddressLock_FixedAdmin) OrElse myAddressLock.Equals(AddressLock_PriorityUser) Then Return True
            ' Only "True"/"False" (any case) and numeric text get past this line; other text
            ' raises InvalidCastException.
            Return CBool(myAddressLock)
        End Get
        Set(ByVal value As Boolean)
            'そのまま文字列変換して保持しておく
            myAddressLock = CStr(value)
        End Set
    End Property

    ''' <summary>
    ''' アドレスロック(ON/OFF)bool型情報で取得する
    ''' 2013mini移行後 
    ''' 廃止になったため許可・禁止の設定を行うデバイスが存在しなくなった
    ''' 内部処理の都合上仮の禁止許可状態を保持する必要 
    ''' （画面上の表示に関わる部分のみ）
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlIgnore()> _
    Public Property IsAddressLock_Permission() As Boolean
        Get
            If myAddressLock = Nothing OrElse myAddressLock.Length = 0 Then
                '初期値をFalseセットする
                myAddressLock = CStr(False)
            End If
            ' Negates IsAddressLock rather than the raw CBool, so "Allow" reads as True
            ' (permitted) and "FixedAdminAddr" as False. Setting this view stores only
            ' "True"/"False", which replaces any FixedAdminAddr or PriorityUserAddr text.
            Return Not IsAddressLock
        End Get
        Set(ByVal value As Boolean)
            'そのまま文字列変換して保持しておく
            myAddressLock = CStr(Not value)
        End Set
    End Property

    ''' <summary>
    ''' 倍率変更禁止(ON/OFF)bool型情報で取得する
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlIgnore()> _
    Public Property IsMagnificationLock() As Boolean
        Get
            ' Example: a MagnificationLock of "true" passes CBool and reads as locked, even though
            ' the setter would store "True".
            If myMagnificationLock = Nothing OrElse myMagnificationLock.Length = 0 Then
                '初期値をFalseセットする
                myMagnificationLock = CStr(False)
            End If
            Return CBool(myMagnificationLock)
        End Get
        Set(ByVal value As Boolean)
            'そのまま文字列変換して保持しておく
            myMagnificationLock = CStr(value)
        End Set
    End Property

    ''' <summary>
    ''' 倍率変更禁止(ON/OFF)bool型情報で取得する
    ''' 2013mini移行後 
    ''' 廃止になったため許可・禁止の設定を行うデバイスが存在しなくなった
    ''' 内部処理の都合上仮の禁止許可状態を保持する必要 
    ''' （画面上の表示に関わる部分のみ）
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlIgnore()> _
    Public Property IsMagnificationLock_Permission() As Boolean
        Get
            If myMagnificationLock = Nothing OrElse myMagnificationLock.Length = 0 Then
                '初期値をFalseセットする
                myMagnificationLock = CStr(False)
            End If
            ' Example: with MagnificationLock "", this getter first stores "False", then returns
            ' Not False = True (permitted).
            Return Not CBool(myMagnificationLock)
        End Get
        Set(ByVal value As Boolean)
            'そのまま文字列変換して保持しておく
            myMagnificationLock = CStr(Not value)
        End Set
    End Property

    '2788 CP-DC20-20070608-038対応
    ''' <summary>
    ''' 送信元アドレスロック(ON/OFF)bool型情報で取得する
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlIgnore()> _
    Public Property IsFromAddressLock() As Boolean
        Get
            If myFromAddressLock = Nothing OrElse myFromAddressLock.Length = 0 Then
                '初期値をFalseセットする
                myFromAddressLock = CStr(False)
            End If
            ' Numeric text also passes: "1" reads as locked and "0" as not locked.
            Return CBool(myFromAddressLock)
        End Get
        Set(ByVal value As Boolean)
            'そのまま文字列変換して保持しておく
            myFromAddressLock = CStr(value)
        End Set
    End Property

    ''' <summary>
    ''' 送信元アドレスロック(ON/OFF)bool型情報で取得する
    ''' 2013mini移行後 
    ''' 廃止になったため許可・禁止の設定を行うデバイスが存在しなくなった
    ''' 内部処理の都合上仮の禁止許可状態を保持する必要
    ''' （画面上の表示に関わる部分のみ）
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlIgnore()> _
    Public Property IsFromAddressLock_Permission() As Boolean
        Get
            If myFromAddressLock = Nothing OrElse myFromAddressLock.Length = 0 Then
                '初期値をFalseセットする
                myFromAddressLock = CStr(False)
            End If
            Return Not CBool(myFromAddressLock)
        End Get
        Set(ByVal value As Boolean)
            'そのまま文字列変換して保持しておく
            myFromAddressLock = CStr(Not value)
        End Set
    End Property

    ''' <summary>
    ''' オーバーレイ禁止(ON/OFF)bool型情報で取得する
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlIgnore()> _
    Public Property IsOverlayLock() As Boolean
        Get
            If myOverlayLock = Nothing OrElse myOverlayLock.Length = 0 Then
                '初期値をFalseセットする
                myOverlayLock = CStr(False)
            End If
            Return CBool(myOverlayLock)
        End Get
        Set(ByVal value As Boolean)
            'そのまま文字列変換して保持しておく
            myOverlayLock = CStr(value)
        End Set
    End Property

    ''' <summary>
    ''' オーバーレイ禁止(ON/OFF)bool型情報で取得する
    ''' 2013mini移行後 
    ''' 廃止になったため許可・禁止の設定を行うデバイスが存在しなくなった
    ''' 内部処理の都合上仮の禁止許可状態を保持する必要 
    ''' （画面上の表示に関わる部分のみ）
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlIgnore()> _
    Public Property IsOverlayLock_Permission() As Boolean
        Get
            If myOverlayLock = Nothing OrElse myOverlayLock.Length = 0 Then
                '初期値をFalseセットする
                myOverlayLock = CStr(False)
            End If
            ' This view shares its field with IsOverlayLock, and the two return opposite values
            ' for any text CBool accepts.
            Return Not CBool(myOverlayLock)
        End Get
        Set(ByVal value As Boolean)
            'そのまま文字列変換して保持しておく
            myOverlayLock = CStr(Not value)
        End Set
    End Property

    ''' <summary> 編集状態 </summary>
    <System.Xml.Serialization.XmlIgnore()>
    Public Property EditFlag() As CEnumDefine.EEditFlag
        Get
            Return myEditFlag
        End Get
        Set(ByVal Value As CEnumDefine.EEditFlag)
            myEditFlag = Value
        End Set
    End Property
    ''' <summary>
    ''' エラーの場合
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function IsError() As Boolean
        ' Both error states, plain and duplicate, count as errors; every other flag, including
        ' Registered and Modified, returns False.
        Select Case myEditFlag
            Case CEnumDefine.EEditFlag.OnError, CEnumDefine.EEditFlag.OnErrorDuplicate
                Return True
            Case Else
                Return False
        End Select
    End Function
    ''' <summary>
    ''' 編集状態が編集された、または編集中の場合
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function IsEdited() As Boolean
        ' Only Modified counts as edited. The error flags and Registered return False, so IsError
        ' and IsEdited are never both True.
        Select Case myEditFlag
            Case CEnumDefine.EEditFlag.Modified
                Return True
            Case Else
                Return False
        End Select
    End Function

    ''' <summary>
    ''' 認証情報登録禁止(ON/OFF)bool型情報で取得する
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlIgnore()> _
    Public Property IsAuthDataRegisterLock() As Boolean
        Get
            ' Unlike the CBool-based views, this getter stores nothing on an empty field and never
            ' throws: only the exact, case-sensitive text "On" reads True.
            If myAuthDataRegisterLock = Nothing OrElse myAuthDataRegisterLock.Length = 0 Then
                '初期値をFalseセットする
                Return False
            Else
                If myAuthDataRegisterLock.Equals("On") Then
                    Return True
                Else
                    Return False
                End If
            End If
        End Get
        Set(ByVal value As Boolean)
            'そのまま文字列変換して保持しておく
            If value = True Then
                ' The setter writes "On"/"Off" rather than "True"/"False", so this field's text
                ' differs in form from the CBool-based locks.
                myAuthDataRegisterLock = "On"
            Else
                myAuthDataRegisterLock = "Off"
            End If
        End Set
    End Property

    '$12 -->
    ''' <summary>
    ''' Change Synchronized Track (ON/OFF)を取得する
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlIgnore()>
    Public Property IsChangeSynchronizedTrack() As Boolean
        Get
            ' Empty text is normalized to "Off" (not "False") and stored, so a read changes the
            ' field. "on" or "ON" read as False because the match below is case-sensitive.
            If String.IsNullOrEmpty(myChangeSynchronizedTrack) Then
                myChangeSynchronizedTrack = "Off"
            End If

            If myChangeSynchronizedTrack.Equals("On") = True Then
                Return True
            Else
                Return False
            End If
        End Get
        Set(ByVal value As Boolean)
            If value = True Then
                myChangeSynchronizedTrack = "On"
            Else
                myChangeSynchronizedTrack = "Off"
            End If
        End Set
    End Property
    '$12 <--

    '$01 For ProgramFunction add by User -->
    ''' <summary>　プログラム機能Byユーザー取得　</summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlIgnore()> _
    Public Property IsProgramFunctionByUser() As Boolean
        Get
            ' Same normalization as IsChangeSynchronizedTrack: after the first read, an empty
            ' field becomes and stays "Off".
            If String.IsNullOrEmpty(myProgramFunctionByUser) Then
                myProgramFunctionByUser = "Off"
            End If

            ' Example: "On" returns True; "Off", "True" and "on" return False, since only the
            ' exact text "On" matches.
            If myProgramFunctionByUser.Equals("On") = True Then
                Return True
            Else
                Return False
            End If
        End Get
        Set(ByVal Value As Boolean)
            ' Writes "On"/"Off", the forms that the getter and the field's default use.
            If Value = True Then
                myProgramFunctionByUser = "On"
            Else
                myProgramFunctionByUser = "Off"
            End If
        End Set
    End Property
    '$01 <--

End Class
End Namespace
