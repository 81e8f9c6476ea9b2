' Holds operation-level lock settings, storing each flag as a string. The String properties carry
' the stored text, while the Boolean properties marked XmlIgnore translate that text for local and
' display use. Each Boolean Is property reads and writes the same backing field as its String
' twin, and each _Permission property is its logical inverse, so setting any one of the three
' changes the other two. Several Is getters write "False" or "Off" into an empty field while
' reading, which changes what the String property returns afterwards. Copy carries over every
' field including EditFlag, while Equals compares a mix of Boolean views and raw strings and
' ignores EditFlag.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.Common.CEnumDefine

Namespace AdminSetting.Permanent
''' <summary>
''' Defaults: most lock strings start empty, which the Is getters read as False, while
''' ChangeSynchronizedTrack and ProgramFunctionByUser start as "Off" and EditFlag starts as
''' Registered.
''' </summary>
Public Class COperationLevel
#Region "Field"
    ''' <summary>操作レベル録保護コピープログラム指定</summary>
    Private myProtectCopyProgramList As New CProtectCopyProgramCollection
    ''' <summary>操作レベル倍率固定設定</summary>
    Private myMagnificationLock As String = ""
    ''' <summary>操作レベルオーバーレイ固定設定</summary>
    Private myOverlayLock As String = ""
    ''' <summary>操作レベルアドレス固定設定</summary>
    Private myAddressLock As String = ""
    ''' <summary>操作レベル 別のユーザー認証ジョブの削除禁止</summary>
    Private myDeleteJobLock As String = ""
    ''' <summary>操作レベル 予約ジョブの優先実行禁止</summary>
    Private myPriorityJobChangeLock As String = ""
    ''' <summary>操作レベル アドレス ダイレクト編集</summary>
    Private myDirectEditAddressLock As String = ""
    ''' <summary>操作レベル アドレス ダイレクト編集</summary>
    ''' <remarks>Added for Agila</remarks>
    Private myDirectEditAddressLock2 As String = ""
    ''' <summary>操作レベル 発信元アドレス確認禁止</summary>
    Private myFromAddressLock As String = ""
    ''' <summary>登録状態</summary>
    Private myEditFlag As EEditFlag = EEditFlag.Registered
    ''' <summary>操作レベル 発信元アドレス確認禁止</summary>
    ''' <remarks>Added for Agila</remarks>
    Private myFromAddressLock2 As String = ""
    ''' <summary>操作レベル 認証データ登録禁止設定</summary>
    ''' <remarks>Added for Agila</remarks>
    Private myAuthDataRegisterLock As String = ""
    ''' <summary>操作レベル カード認証 カードと指静脈の登録情報同期</summary>
    Private myChangeSynchronizedTrack As String = FUNC_COMMON_OFF
    ''' <summary>操作レベル ユーザーごとのファンクションキーのプログラム機能を提供する</summary>
    ''' <remarks>Added for Rosetta</remarks>
    Private myProgramFunctionByUser As String = FUNC_COMMON_OFF

    ''' <summary>共通状態 ON</summary>
    Public Const FUNC_COMMON_ON As String = "On"
    ''' <summary>共通状態 OFF</summary>
    Public Const FUNC_COMMON_OFF As String = "Off"

    ''' <summary>操作レベル　アドレス固定設定 する</summary>
    Public Const AddressLock_Allow As String = "Allow"
    ''' <summary>操作レベル　アドレス固定設定 固定アドレス（管理者設定）を優先する</summary>
    Public Const AddressLock_FixedAdmin As String = "FixedAdminAddr"
    ''' <summary>操作レベル　アドレス固定設定 固定アドレス（ユーザー設定）を優先する</summary>
    Public Const AddressLock_PriorityUser As String = "PriorityUserAddr"

    ''' <summary>操作レベル　アドレス選択 宛先のダイレクト編集可（ファクスのみ）</summary>
    Public Const DirectEditAddressLock_FaxOnly As String = "FaxOnly"
    ''' <summary>操作レベル　アドレス選択 宛先のダイレクト編集可</summary>
    Public Const DirectEditAddressLock_On As String = "On"
    ''' <summary>操作レベル　アドレス選択 宛先のダイレクト編集不可</summary>
    Public Const DirectEditAddressLock_Off As String = "Off"
#End Region

#Region "Property"

    ''' <summary>
    ''' 操作レベル録プログラムを取得・設定
    ''' </summary>
    Public Property ProtectCopyProgramList() As CProtectCopyProgramCollection
        Set(ByVal value As CProtectCopyProgramCollection)
            ' Stores the caller's collection by reference, so later changes the caller makes to it
            ' show up here; Copy calls the collection's own Copy instead.
            myProtectCopyProgramList = value
        End Set
        Get
            Return myProtectCopyProgramList
        End Get
    End Property

    ''' <summary>
    ''' 操作レベル倍率固定設定を取得・設定
    ''' </summary>
    Public Property MagnificationLock() As String
        Set(ByVal value As String)
            ' Takes any text unchecked. IsMagnificationLock later passes it to CBool, so only
            ' "True" or "False" in any case, or numeric text, reads back without an
            ' InvalidCastException.
            myMagnificationLock = value
        End Set
        Get
            Return myMagnificationLock
        End Get
    End Property

    ''' <summary>
    ''' 操作レベルオーバーレイ固定設定を取得・設定
    ''' </summary>
    Public Property OverlayLock() As String
        Set(ByVal value As String)
            myOverlayLock = value
        End Set
        Get
            Return myOverlayLock
        End Get
    End Property

    ''' <summary>
    ''' 操作レベルアドレス固定設定を取得・設定
    ''' </summary>
    Public Property AddressLock() As String
        Set(ByVal value As String)
            ' Besides "True"/"False" written by the Boolean setters, the AddressLock_ constants of
            ' this class are the texts IsAddressLock maps to a Boolean.
            myAddressLock = value
        End Set
        Get
            Return myAddressLock
        End Get
    End Property

    ''' <summary>
    ''' 操作レベル 別のユーザー認証ジョブの削除禁止を取得・設定
    ''' </summary>
    Public Property DeleteJobLock() As String
        Set(ByVal value As String)
            myDeleteJobLock = value
        End Set
        Get
            Return myDeleteJobLock
        End Get
    End Property

    ''' <summary>
    ''' 操作レベル 予約ジョブの優先実行禁止を取得・設定
    ''' </summary>
    Public Property PriorityJobChangeLock() As String
        Set(ByVal value As String)
            myPriorityJobChangeLock = value
        End Set
        Get
            Return myPriorityJobChangeLock
        End Get
    End Property

    ''' <summary>
    ''' 宛先のダイレクト編集を取得・設定する
    ''' </summary>
    ''' <value>宛先のダイレクト編集</value>
    ''' <returns>設定されている宛先のダイレクト編集</returns>
    Public Property DirectEditAddressLock() As String
        Set(ByVal value As String)
            ' The DirectEditAddressLock_ constants give the texts "FaxOnly", "On" and "Off". No
            ' Boolean view exists for this field, nothing checks the text, and Equals compares it
            ' ordinally.
            myDirectEditAddressLock = value
        End Set
        Get
            Return myDirectEditAddressLock
        End Get
    End Property

    ''' <summary>
    ''' 宛先のダイレクト編集を取得・設定する
    ''' </summary>
    ''' <value>宛先のダイレクト編集</value>
    ''' <returns>設定されている宛先のダイレクト編集</returns>
    Public Property DirectEditAddressLock2() As String
        Set(ByVal value As String)
            ' Stored apart from DirectEditAddressLock and compared on its own in Equals.
            myDirectEditAddressLock2 = value
        End Set
        Get
            Return myDirectEditAddressLock2
        End Get
    End Property

    ''' <summary>
    ''' 操作レベル 発信元アドレス確認禁止を取得・設定
    ''' </summary>
    Public Property FromAddressLock() As String
        Set(ByVal value As String)
            myFromAddressLock = value
        End Set
        Get
            Return myFromAddressLock
        End Get
    End Property

    ''' <summary>
    ''' 操作レベル 発信元アドレス確認禁止を取得・設定
    ''' </summary>
    Public Property FromAddressLock2() As String
        Set(ByVal value As String)
            ' Unlike FromAddressLock, this field has no Boolean view, so Equals compares it as raw
            ' text and "" and "False" count as different.
            myFromAddressLock2 = value
        End Set
        Get
            Return myFromAddressLock2
        End Get
    End Property

    ''' <summary>
    ''' 操作レベル 認証データ登録禁止設定を取得・設定
    ''' </summary>
    ''' <remarks>Added for Agila</remarks>
    Public Property AuthDataRegisterLock() As String
        Set(ByVal value As String)
            ' IsAuthDataRegisterLock writes "On" or "Off" here and reads only "On" as True, so any
            ' other text, including "True", reads as False.
            myAuthDataRegisterLock = value
        End Set
        Get
            Return myAuthDataRegisterLock
        End Get
    End Property

    ''' <summary>
    ''' 操作レベル カード認証 カードと指静脈の登録情報同期を取得・設定
    ''' </summary>
    Public Property ChangeSynchronizedTrack() As String
        Set(ByVal value As String)
            ' Equals compares this raw text, so "" and "Off" differ there, even though
            ' IsChangeSynchronizedTrack reads both as False and rewrites "" to "Off" when read.
            myChangeSynchronizedTrack = value
        End Set
        Get
            Return myChangeSynchronizedTrack
        End Get
    End Property

    ''' <summary>
    ''' 操作レベル ユーザーごとのファンクションキーのプログラム機能を提供する を取得・設定
    ''' </summary>
    Public Property ProgramFunctionByUser() As String
        Set(ByVal value As String)
            myProgramFunctionByUser = value
        End Set
        Get
            Return myProgramFunctionByUser
        End Get
    End Property
#End Region

#Region "Method"
    ''' <summary>
    ''' 同じパラメータを持つインスタンスを複製する
    ''' </summary>
    ''' <returns>複製したインスタンスのクローン</returns>
    Public Function Copy() As COperationLevel
        ' Strings are copied as they are, so an empty lock stays empty rather than becoming
        ' "False". Only the program list goes through its own Copy, and EditFlag is carried over
        ' even though Equals does not compare it.
        Return New COperationLevel With _
            {.EditFlag = EditFlag, _
             .ProtectCopyProgramList = ProtectCopyProgramList.Copy, _
             .MagnificationLock = MagnificationLock, _
             .OverlayLock = OverlayLock, _
             .AddressLock = AddressLock, _
             .DeleteJobLock = DeleteJobLock, _
             .PriorityJobChangeLock = PriorityJobChangeLock, _
             .DirectEditAddressLock = DirectEditAddressLock, _
             .DirectEditAddressLock2 = DirectEditAddressLock2, _
             .FromAddressLock = FromAddressLock, _
             .FromAddressLock2 = FromAddressLock2, _
             .AuthDataRegisterLock = AuthDataRegisterLock, _
             .ChangeSynchronizedTrack = ChangeSynchronizedTrack, _
             .ProgramFunctionByUser = ProgramFunctionByUser _
             }
    End Function

    ''' <summary>
    ''' 同じパラメータを保持しているかチェックする
    ''' </summary>
    ''' <param name="objInfo">保持しているパラメータと同じものを所持するか</param>
    ''' <returns>TRUE:同じパラメータを所持する</returns>
    Public Overloads Function Equals(ByVal objInfo As COperationLevel) As Boolean
        ' objInfo must not be Nothing. Because this is an Overloads with a typed parameter, it is
        ' chosen only when the argument's static type is COperationLevel; calls made through
        ' Object still use reference equality.
        With objInfo
            If Me.ProtectCopyProgramList.Equals(.ProtectCopyProgramList) = False Then Return False
            ' Comparing Boolean views makes "" and "False" equal. Because these getters normalise
            ' empty fields, the comparison also writes "False" into empty fields of both objects,
            ' for every check it reaches before returning.
            If Me.IsMagnificationLock.Equals(.IsMagnificationLock) = False Then Return False
            If Me.IsOverlayLock.Equals(.IsOverlayLock) = False Then Return False
            ' Compared as text rather than through IsAddressLock, so "FixedAdminAddr" and
            ' "PriorityUserAddr" differ here even though both read as locked. The shared
            ' String.Equals also treats two Nothing values as equal.
            If String.Equals(Me.AddressLock, .AddressLock) = False Then Return False
            If Me.IsDeleteJobLock.Equals(.IsDeleteJobLock) = False Then Return False
            If Me.IsPriorityJobChangeLock.Equals(.IsPriorityJobChangeLock) = False Then Return False
            ' Instance String.Equals is ordinal and case-sensitive, so "on" and "On" differ.
            If Me.DirectEditAddressLock.Equals(.DirectEditAddressLock) = False Then Return False
            If Me.DirectEditAddressLock2.Equals(.DirectEditAddressLock2) = False Then Return False
            If Me.IsFromAddressLock.Equals(.IsFromAddressLock) = False Then Return False
            If Me.FromAddressLock2.Equals(.FromAddressLock2) = False Then Return False
            ' IsAuthDataRegisterLock maps "", "Off" and any text other than "On" to False, so all
            ' of those compare equal here.
            If Me.IsAuthDataRegisterLock.Equals(.IsAuthDataRegisterLock) = False Then Return False
            If Me.ChangeSynchronizedTrack.Equals(.ChangeSynchronizedTrack) = False Then Return False
            If Me.ProgramFunctionByUser.Equals(.ProgramFunctionByUser) = False Then Return False
        End With
        Return True
    End Function
#End Region

#Region "Newly add   [Use Control]     [2011.10.24]"

    ''' <summary>
    ''' 操作レベル 予約ジョブの優先実行禁止を取得・設定(ローカル用)
    ''' </summary>
    <XmlIgnore()> _
    Public Property IsPriorityJobChangeLock() As Boolean
        Set(ByVal value As Boolean)
            ' CStr of a Boolean gives "True" or "False", which CBool in the getter reads back
            ' unchanged.
            myPriorityJobChangeLock = CStr(value)
        End Set
        Get
            ' An empty or Nothing field is rewritten to "False" before conversion, so reading has
            ' a side effect: afterwards PriorityJobChangeLock returns "False" instead of "".
            If myPriorityJobChangeLock = Nothing OrElse myPriorityJobChangeLock.Length = 0 Then
                myPriorityJobChangeLock = CStr(False)
            End If
            ' CBool accepts "True"/"False" in any case or numeric text, where any nonzero number
            ' gives True; other text such as "On" throws InvalidCastException.
            Return CBool(myPriorityJobChangeLock)
        End Get
    End Property
    ''' <summary>
    ''' 操作レベル 予約ジョブの優先実行禁止(reverse)を取得・設定(Display用)
    ''' </summary>
    <XmlIgnore()> _
    Public Property IsPriorityJobChangeLock_Permission() As Boolean
        Set(ByVal value As Boolean)
            ' Stores the inverse: setting permission to True writes "False", meaning not locked.
            myPriorityJobChangeLock = CStr(Not value)
        End Set
        Get
            If myPriorityJobChangeLock = Nothing OrElse myPriorityJobChangeLock.Length = 0 Then
                myPriorityJobChangeLock = CStr(False)
            End If
            ' Example: a stored "True" (locked) reads here as False (not permitted).
            Return Not CBool(myPriorityJobChangeLock)
        End Get
    End Property

    ''' <summary>
    ''' 操作レベル 別のユーザー認証ジョブの削除禁止を取得・設定(ローカル用)
    ''' </summary>
    <XmlIgnore()> _
    Public Property IsDeleteJobLock() As Boolean
        Set(ByVal value As Boolean)
            ' Same conversion rules as IsPriorityJobChangeLock; writes "True" or "False" into the
            ' field behind DeleteJobLock.
            myDeleteJobLock = CStr(value)
        End Set
        Get
            If myDeleteJobLock = Nothing OrElse myDeleteJobLock.Length = 0 Then
                myDeleteJobLock = CStr(False)
            End If
            Return CBool(myDeleteJobLock)
        End Get
    End Property
    ''' <summary>
    ''' 操作レベル 別のユーザー認証ジョブの削除禁止(reverse)を取得・設定(Display用)
    ''' </summary>
    <XmlIgnore()> _
    Public Property IsDeleteJobLock_Permission() As Boolean
        Set(ByVal value As Boolean)
            ' Setting permission to False stores "True", which IsDeleteJobLock then reads as
            ' locked.
            myDeleteJobLock = CStr(Not value)
        End Set
        Get
            If myDeleteJobLock = Nothing OrElse myDeleteJobLock.Length = 0 Then
                myDeleteJobLock = CStr(False)
            End If
            Return Not CBool(myDeleteJobLock)
        End Get
    End Property

    ''' <summary>
    ''' 操作レベルアドレス固定設定を取得・設定(ローカル用)
    ''' </summary>
    <XmlIgnore()> _
    Public Property IsAddressLock() As Boolean
        Set(ByVal value As Boolean)
            ' Writes "True" or "False" and replaces any AddressLock_ constant, so after setting
            ' True the difference between FixedAdminAddr and PriorityUserAddr is lost.
            myAddressLock = CStr(value)
        End Set
        Get
            ' Empty text is rewritten to "False" here and so reads as unlocked.
            If myAddressLock = Nothing OrElse myAddressLock.Length = 0 Then
                myAddressLock = CStr(False)
            End If
            ' "Allow" reads as unlocked.
            If myAddressLock.Equals(AddressLock_Allow) Then Return False
            ' Both fixed-address choices read as locked.
            If myAddressLock.Equals(AddressLock_FixedAdmin) OrElse myAddressLock.Equals(AddressLock_PriorityUser) Then Return True
            ' Remaining text goes through CBool, so "True"/"False" from the Boolean setters work
            ' and any other text throws InvalidCastException.
            Return CBool(myAddressLock)
        End Get
    End Property
    ''' <summary>
    ''' 操作レベルアドレス固定設定(reverse)を取得・設定(Display用)
    ''' </summary>
    <XmlIgnore()> _
    Public Property IsAddressLock_Permission() As Boolean
        Set(ByVal value As Boolean)
            ' Setting permission to True stores "False", which IsAddressLock reads as unlocked; it
            ' does not write AddressLock_Allow.
            myAddressLock = CStr(Not value)
        End Set
        Get
            If myAddressLock = Nothing OrElse myAddressLock.Length = 0 Then
                myAddressLock = CStr(False)
            End If
            ' Goes through IsAddressLock, so the constant mapping applies here too: "Allow" gives
            ' True and "PriorityUserAddr" gives False.
            Return Not IsAddressLock
        End Get
    End Property
    ''' <summary>
    ''' 操作レベル倍率固定設定を取得・設定(ローカル用)
    ''' </summary>
    <XmlIgnore()> _
    Public Property IsMagnificationLock() As Boolean
        Set(ByVal value As Boolean)
            myMagnificationLock = CStr(value)
        End Set
        Get
            If myMagnificationLock = Nothing OrElse myMagnificationLock.Length = 0 Then
                myMagnificationLock = CStr(False)
            End If
            Return CBool(myMagnificationLock)
        End Get
    End Property
    ''' <summary>
    ''' 操作レベル倍率固定設定(reverse)を取得・設定(Display用)
    ''' </summary>
    <XmlIgnore()> _
    Public Property IsMagnificationLock_Permission() As Boolean
        Set(ByVal value As Boolean)
            ' Setting permission to True stores "False"; the getter below then returns True.
            myMagnificationLock = CStr(Not value)
        End Set
        Get
            If myMagnificationLock = Nothing OrElse myMagnificationLock.Length = 0 Then
                myMagnificationLock = CStr(False)
            End If
            Return Not CBool(myMagnificationLock)
        End Get
    End Property

    ''' <summary>
    ''' 操作レベル 発信元アドレス確認禁止を取得・設定(ローカル用)
    ''' </summary>
    <XmlIgnore()> _
    Public Property IsFromAddressLock() As Boolean
        Set(ByVal value As Boolean)
            myFromAddressLock = CStr(value)
        End Set
        Get
            If myFromAddressLock = Nothing OrElse myFromAddressLock.Length = 0 Then
                myFromAddressLock = CStr(False)
            End If
            Return CBool(myFromAddressLock)
        End Get
    End Property
    ''' <summary>
    ''' 操作レベル 発信元アドレス確認禁止(reverse)を取得・設定(Display用)
    ''' </summary>
    <XmlIgnore()> _
    Public Property IsFromAddressLock_Permission() As Boolean
        Set(ByVal value As Boolean)
            ' Stores the inverse of the permission in the field behind FromAddressLock, which
            ' IsFromAddressLock reads directly.
            myFromAddressLock = CStr(Not value)
        End Set
        Get
            If myFromAddressLock = Nothing OrElse myFromAddressLock.Length = 0 Then
                myFromAddressLock = CStr(False)
            End If
            Return Not CBool(myFromAddressLock)
        End Get
    End Property

    ''' <summary>
    '''  操作レベルオーバーレイ固定設定を取得・設定(ローカル用)
    ''' </summary>
    <XmlIgnore()> _
    Public Property IsOverlayLock() As Boolean
        Set(ByVal value As Boolean)
            myOverlayLock = CStr(value)
        End Set
        Get
            If myOverlayLock = Nothing OrElse myOverlayLock.Length = 0 Then
                myOverlayLock = CStr(False)
            End If
            Return CBool(myOverlayLock)
        End Get
    End Property
    ''' <summary>
    ''' 操作レベルオーバーレイ固定設定(reverse)を取得・設定(Display用)
    ''' </summary>
    <XmlIgnore()> _
    Public Property IsOverlayLock_Permission() As Boolean
        Set(ByVal value As Boolean)
            ' Setting permission to False stores "True", which IsOverlayLock reads as locked.
            myOverlayLock = CStr(Not value)
        End Set
        Get
            If myOverlayLock = Nothing OrElse myOverlayLock.Length = 0 Then
                myOverlayLock = CStr(False)
            End If
            Return Not CBool(myOverlayLock)
        End Get
    End Property

    ''' <summary>
    ''' 登録状態を取得・設定
    ''' </summary>
    <XmlIgnore()> _
    Public Property EditFlag() As EEditFlag
        Set(ByVal value As EEditFlag)
            ' Marked XmlIgnore, so the registration state is not serialized and a deserialized
            ' instance starts as Registered.
            myEditFlag = value
        End Set
        Get
            Return myEditFlag
        End Get
    End Property

    ''' <summary>
    ''' ダウンロード・アップロードエラーかを取得
    ''' </summary>
    Public Function IsError() As Boolean
        ' Only the two transfer-error states count; every other state, Edited and Registered
        ' included, gives False.
        Select Case myEditFlag
            Case EEditFlag.DownloadError, EEditFlag.UploadError
                Return True
            Case Else
                Return False
        End Select
    End Function

    ''' <summary>
    ''' 編集されている状態かを取得
    ''' </summary>
    Public Function IsEdited() As Boolean
        ' True only for Edited, so IsError and IsEdited are never both True for the same state.
        Select Case myEditFlag
            Case EEditFlag.Edited
                Return True
            Case Else
                Return False
        End Select
    End Function

    ''' <summary>
    ''' 操作レベル 認証データ登録禁止設定を取得・設定(ローカル用)
    ''' </summary>
    ''' <value>認証データ登録禁止設定</value>
    ''' <returns>認証データ登録禁止設定 (True:登録禁止有効、False:登録禁止無効)</returns>
    <XmlIgnore()> _
    Public Property IsAuthDataRegisterLock() As Boolean
        Set(ByVal value As Boolean)
            ' Unlike the CBool-based flags, this one stores "On"/"Off", matching how its getter
            ' reads the text.
            If value = True Then
                myAuthDataRegisterLock = FUNC_COMMON_ON
            Else
                myAuthDataRegisterLock = FUNC_COMMON_OFF
            End If
        End Set
        Get
            ' Empty or Nothing reads as False without rewriting the field, so this getter, unlike
            ' the CBool-based ones, leaves the stored text untouched.
            If myAuthDataRegisterLock = Nothing OrElse myAuthDataRegisterLock.Length = 0 Then
                Return False
            Else
                ' The comparison is ordinal and case-sensitive, so "on" or "True" read as False.
                If myAuthDataRegisterLock.Equals(FUNC_COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End If
        End Get
    End Property

    ''' <summary>
    ''' 操作レベル カード認証 カードと指静脈の登録情報同期を取得・設定(ローカル用)
    ''' </summary>
    <XmlIgnore()> _
    Public Property IsChangeSynchronizedTrack() As Boolean
        Set(ByVal value As Boolean)
            ' Writes "On"/"Off" in the same way as IsAuthDataRegisterLock.
            If value = True Then
                myChangeSynchronizedTrack = FUNC_COMMON_ON
            Else
                myChangeSynchronizedTrack = FUNC_COMMON_OFF
            End If
        End Set
        Get
            ' Empty or Nothing is normalised to "Off" in the field itself, which changes what
            ' ChangeSynchronizedTrack returns afterwards.
            If String.IsNullOrEmpty(myChangeSynchronizedTrack) = True Then
                myChangeSynchronizedTrack = FUNC_COMMON_OFF
            End If

            ' Only the exact text "On" is True; any other text, including "True", is False.
            If myChangeSynchronizedTrack.Equals(FUNC_COMMON_ON) Then
                Return True
            End If
            Return False

        End Get
    End Property

    ''' <summary>
    ''' 操作レベル ユーザーごとのファンクションキーのプログラム機能を提供する を取得・設定(ローカル用)
    ''' </summary>
    <XmlIgnore()> _
    Public Property IsProgramFunctionByUser() As Boolean
        Set(ByVal value As Boolean)
            ' Stores "On"/"Off", which the getter below reads back exactly.
            If value = True Then
                myProgramFunctionByUser = FUNC_COMMON_ON
            Else
                myProgramFunctionByUser = FUNC_COMMON_OFF
            End If
        End Set
        Get
            ' Reading turns an empty field into "Off", the same normalisation as
            ' IsChangeSynchronizedTrack.
            If String.IsNullOrEmpty(myProgramFunctionByUser) = True Then
                myProgramFunctionByUser = FUNC_COMMON_OFF
            End If

            If myProgramFunctionByUser.Equals(FUNC_COMMON_ON) Then
                Return True
            End If

            Return False
        End Get
    End Property

#End Region

End Class
End Namespace
