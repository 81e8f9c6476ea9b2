' Stores copy operation-restriction settings as strings, and adds Boolean views marked XmlIgnore
' over them, so the views and EditFlag stay out of XML serialization. Most Is* getters turn a null
' or empty string into "False" or "Off" and write that back, so reading a view changes the stored
' value. Each *_Permission view is the logical inverse of the matching lock view. AddressLock can
' also hold one of three mode strings, which its views and Equals handle before any Boolean
' conversion. Copy builds a fresh instance with a deep-copied program list, Equals compares mostly
' through the Boolean views, and EditFlag feeds IsError and IsEdited.
Imports System.Xml.Serialization




Namespace AdminSetting.Permanent

    ' *****************************************
    ' <summary>コピーオペレーションレベル情報</summary>
    ' *****************************************
    Public Class COperationLevel

#Region "定数宣言"

        ''' <summary>機能（共通）：ON</summary>
        Public Const FUNC_COMMON_ON As String = "On"
        ''' <summary>機能（共通）：OFF</summary>
        Public Const FUNC_COMMON_OFF As String = "Off"

#End Region

#Region "定数宣言"

        ''' <summary>アドレス帳 アドレス設定変更の制限（"Allow"）</summary>
        Public Const AddressLock_Allow As String = "Allow"
        ''' <summary>アドレス帳 アドレス設定変更の制限("FixedAdminAddr")</summary>
        Public Const AddressLock_FixedAdmin As String = "FixedAdminAddr"
        ''' <summary>アドレス帳 アドレス設定変更の制限("PriorityUserAddr")</summary>
        Public Const AddressLock_PriorityUser As String = "PriorityUserAddr"

        ''' <summary>簡単ワンタッチ登録 ファックスのみ有効("FaxOnly")</summary>
        Public Const DirectEditAddressLock_FaxOnly As String = "FaxOnly"
        ''' <summary>簡単ワンタッチ登録 有効("On")</summary>
        Public Const DirectEditAddressLock_On As String = "On"
        ''' <summary>簡単ワンタッチ登録 無効("Off")</summary>
        Public Const DirectEditAddressLock_Off As String = "Off"

#End Region

#Region "フィールド"

        ' 保護コピープログラムリスト
        Private myProtectCopyProgramList As Parameter.CProtectCopyProgramCollection

        ' 倍率変更の制限
        Private myMagnificationLock As String

        '合成の制限
        Private myOverlayLock As String

        'アドレス帳 アドレス設定変更の制限
        Private myAddressLock As String

        'ジョブの削除
        Private myDeleteJobLock As String

        'ジョブの優先実行
        Private myPriorityJobChangeLock As String

        ' 簡単ワンタッチ登録の制限
        Private myDirectEditAddressLock As String

        ' 簡単ワンタッチ登録(プロテクト)の制限
        Private myDirectEditAddressLock2 As String

        ' アドレス帳に一時保存制限
        Private myFromAddressLock As String

        ' 編集状態
        Private myEditFlag As Device.Common.CEnumDefine.EEditFlag = Device.Common.CEnumDefine.EEditFlag.Registered

        ' アドレス帳(プロテクト)に一時保存制限
        Private myFromAddressLock2 As String

        '不正認証データの登録引受タイミング
        Private myAuthDataRegisterLock As String

        '同期追跡の変更機能を有効とするか
        Private myChangeSynchronizedTrack As String

        '各プログラム内で機能ON/OFF
        Private myProgramFunctionByUser As String

#End Region

#Region "プロパティ"

        ''' <summary>
        ''' 保護コピープログラムリストを取得／設定します
        ''' </summary>
        ''' <remarks></remarks>
        Public Property ProtectCopyProgramList() As Parameter.CProtectCopyProgramCollection
            Get
                Return myProtectCopyProgramList
            End Get
            Set(ByVal value As Parameter.CProtectCopyProgramCollection)
                myProtectCopyProgramList = value
            End Set
        End Property

        ''' <summary>
        ''' 倍率変更の制限を取得／設定します。
        ''' </summary>
        ''' <remarks></remarks>
        Public Property MagnificationLock() As String
            Get
                Return myMagnificationLock
            End Get
            Set(ByVal value As String)
                myMagnificationLock = value
            End Set
        End Property

        ''' <summary>
        ''' 合成の制限を取得／設定します。
        ''' </summary>
        ''' <remarks></remarks>
        Public Property OverlayLock() As String
            Get
                Return myOverlayLock
            End Get
            Set(ByVal value As String)
                myOverlayLock = value
            End Set
        End Property

        ''' <summary>
        ''' アドレス帳 アドレス設定変更の制限を取得／設定します。
        ''' </summary>
        ''' <remarks></remarks>
        Public Property AddressLock() As String
            Get
                Return myAddressLock
            End Get
            Set(ByVal value As String)
                myAddressLock = value
            End Set
        End Property

        ''' <summary>
        ''' ジョブの削除の制限を取得／設定します。
        ''' </summary>
        ''' <remarks></remarks>
        Public Property DeleteJobLock() As String
            Get
                Return myDeleteJobLock
            End Get
            Set(ByVal value As String)
                myDeleteJobLock = value
            End Set
        End Property

        ''' <summary>
        ''' ジョブの優先実行の制限を取得／設定します。
        ''' </summary>
        ''' <remarks></remarks>
        Public Property PriorityJobChangeLock() As String
            Get
                Return myPriorityJobChangeLock
            End Get
            Set(ByVal value As String)
                myPriorityJobChangeLock = value
            End Set
        End Property

        ''' <summary>
        ''' 簡単ワンタッチ登録の制限を取得／設定します。
        ''' </summary>
        ''' <remarks></remarks>
        Public Property DirectEditAddressLock() As String
            Get
                Return myDirectEditAddressLock
            End Get
            Set(ByVal value As String)
                myDirectEditAddressLock = value
            End Set
        End Property

        ''' <summary>
        ''' 簡単ワンタッチ登録(プロテクト)の制限を取得／設定します。
        ''' </summary>
        ''' <remarks></remarks>
        Public Property DirectEditAddressLock2() As String
            Get
                Return myDirectEditAddressLock2
            End Get
            Set(ByVal value As String)
                myDirectEditAddressLock2 = value
            End Set
        End Property

        ''' <summary>
        ''' アドレス帳に一時保存制限を取得／設定します。
        ''' </summary>
        ''' <remarks></remarks>
        Public Property FromAddressLock() As String
            Get
                Return myFromAddressLock
            End Get
            Set(ByVal value As String)
                myFromAddressLock = value
            End Set
        End Property

        ''' <summary>
        ''' アドレス帳(プロテクト)に一時保存制限を取得／設定します。
        ''' </summary>
        ''' <remarks></remarks>
        Public Property FromAddressLock2() As String
            Get
                Return myFromAddressLock2
            End Get
            Set(ByVal value As String)
                myFromAddressLock2 = value
            End Set
        End Property

        ''' <summary>
        ''' 不正認証データの登録を取得／設定します。
        ''' </summary>
        ''' <remarks></remarks>
        Public Property AuthDataRegisterLock() As String
            Get
                Return myAuthDataRegisterLock
            End Get
            Set(ByVal value As String)
                myAuthDataRegisterLock = value
            End Set
        End Property

        ''' <summary>
        ''' 同期追跡の変更機能の有効・無効を取得／設定します。
        ''' </summary>
        ''' <remarks></remarks>
        Public Property ChangeSynchronizedTrack() As String
            Get
                Return myChangeSynchronizedTrack
            End Get
            Set(ByVal value As String)
                myChangeSynchronizedTrack = value
            End Set
        End Property

        ''' <summary>
        ''' 各プログラムでの機能切り替えを取得／設定します。
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ProgramFunctionByUser() As String
            Get
                Return myProgramFunctionByUser
            End Get
            Set(ByVal value As String)
                myProgramFunctionByUser = value
            End Set
        End Property

#End Region

#Region "コンストラクタ"

        ''' <summary>
        ''' 新しいインスタンスを生成します
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()

            ' Starts with an empty program list rather than Nothing, because Copy and Equals call
            ' members of ProtectCopyProgramList without a null check.
            myProtectCopyProgramList = New Parameter.CProtectCopyProgramCollection()

            ' The lock strings start empty. The Boolean views read an empty value as False and
            ' then store "False" in its place, so a fresh object and one holding "False" compare
            ' equal in Equals.
            myMagnificationLock = ""
            myOverlayLock = ""
            myAddressLock = ""
            myDeleteJobLock = ""
            myPriorityJobChangeLock = ""
            myDirectEditAddressLock = ""
            myDirectEditAddressLock2 = ""
            myFromAddressLock = ""
            myFromAddressLock2 = ""
            myAuthDataRegisterLock = ""
            ' The two function toggles start at "Off" instead of empty, which is the same value
            ' IsChangeSynchronizedTrack and IsProgramFunctionByUser would write back on first
            ' read.
            myChangeSynchronizedTrack = FUNC_COMMON_OFF
            myProgramFunctionByUser = FUNC_COMMON_OFF
        End Sub

#End Region

#Region "メソッド"

        '============================================
        '機能：オブジェクトをコピーする
        '============================================
        Public Function Copy() As COperationLevel

            ' The new instance already owns an empty program list from its constructor, and that
            ' list is replaced below by a copy of this one.
            Dim retObj As COperationLevel = New COperationLevel()

            With retObj
                ' EditFlag is copied so the clone gives the same IsError and IsEdited answers,
                ' although Equals does not compare it.
                .EditFlag = Me.EditFlag
                ' The list goes through its own Copy, so editing the clone's list does not reach
                ' this object's list. The strings below are assigned directly, which is enough
                ' because .NET strings are immutable.
                .ProtectCopyProgramList = Me.ProtectCopyProgramList.Copy()
                ' Raw strings are copied rather than the Boolean views, so mode values such as
                ' "FixedAdminAddr" and empty, not yet normalized values survive unchanged.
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

            Return retObj
        End Function

        '============================================
        '機能：オブジェクトを比較する
        '============================================
        Public Overloads Function Equals(ByVal objInfo As COperationLevel) As Boolean

            ' Compares field by field and returns False at the first difference. EditFlag is
            ' ignored, so an edited copy with equal values still compares equal. objInfo must not
            ' be Nothing, because the With block reads its members at once.
            With objInfo

                ' Equality of the program lists is left to the collection's own Equals.
                If Not Me.ProtectCopyProgramList.Equals(.ProtectCopyProgramList) Then
                    Return False
                End If

                ' Lock settings are compared through their Boolean views, so "" and "False" match.
                ' Reading those views writes "False" into empty fields of both objects, so a
                ' comparison can change their stored strings.
                If Not Me.IsMagnificationLock.Equals(.IsMagnificationLock) Then
                    Return False
                End If

                If Not Me.IsOverlayLock.Equals(.IsOverlayLock) Then
                    Return False
                End If

                ' When either side holds a mode string, the raw strings must match exactly.
                ' "FixedAdminAddr" against "PriorityUserAddr" is unequal though both read as
                ' locked, and "Allow" against "False" is unequal though both read as unlocked.
                ' Only when neither side holds a mode do the Boolean views decide, so "" and
                ' "False" still match.
                If IsAddressLockMode(Me.AddressLock) OrElse IsAddressLockMode(.AddressLock) Then
                    If Not String.Equals(Me.AddressLock, .AddressLock) Then
                        Return False
                    End If
                ElseIf Not Me.IsAddressLock.Equals(.IsAddressLock) Then
                    Return False
                End If

                If Not Me.IsDeleteJobLock.Equals(.IsDeleteJobLock) Then
                    Return False
                End If

                If Not Me.IsPriorityJobChangeLock.Equals(.IsPriorityJobChangeLock) Then
                    Return False
                End If

                ' These two settings are compared as raw strings with String.Equals, so "" and
                ' "Off" differ. Me's value must not be Nothing, since the call is made on it.
                If Not Me.DirectEditAddressLock.Equals(.DirectEditAddressLock) Then
                    Return False
                End If

                If Not Me.DirectEditAddressLock2.Equals(.DirectEditAddressLock2) Then
                    Return False
                End If

                ' FromAddressLock goes through its Boolean view, while FromAddressLock2 below is
                ' compared as a raw string.
                If Not Me.IsFromAddressLock.Equals(.IsFromAddressLock) Then
                    Return False
                End If

                If Not Me.FromAddressLock2.Equals(.FromAddressLock2) Then
                    Return False
                End If

                ' Through this view every value other than exactly "On" reads False, so "Off", ""
                ' and Nothing are all equal here.
                If Not Me.IsAuthDataRegisterLock.Equals(.IsAuthDataRegisterLock) Then
                    Return False
                End If

                ' Raw comparison, so "" and "Off" differ here, even though the matching Is* view
                ' reads both as False and stores "Off" when it reads an empty value.
                If Not Me.ChangeSynchronizedTrack.Equals(.ChangeSynchronizedTrack) Then
                    Return False
                End If

                If Not Me.ProgramFunctionByUser.Equals(.ProgramFunctionByUser) Then
                    Return False
                End If

            End With

            Return True
        End Function

        '============================================
        '機能：アドレス設定変更の制限の設定値か判定する
        '============================================
        Private Shared Function IsAddressLockMode(ByVal value As String) As Boolean
            ' True only for one of the three AddressLock mode strings. Nothing and "True"/"False"
            ' values give False, which sends callers down the CBool path.
            Return value = AddressLock_Allow OrElse value = AddressLock_FixedAdmin OrElse value = AddressLock_PriorityUser
        End Function

#End Region

#Region "追加プロパティ"

        ''' <summary>
        ''' ジョブの優先実行の制限を全角プロパティ表示で取得／設定します。(ボタン表示名称デフォルト：On)
        ''' </summary>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property IsPriorityJobChangeLock() As Boolean
            Get
                ' A null or empty value is replaced by "False", the string form of the Boolean
                ' False, and stored. The getter therefore has a side effect that later
                ' serialization will see.
                If myPriorityJobChangeLock = Nothing OrElse myPriorityJobChangeLock.Length = 0 Then
                    myPriorityJobChangeLock = CBool(False)
                End If
                ' CBool on the string accepts "True", "False" or numeric text such as "1" (True)
                ' or "0" (False). Other text, for example "On", raises InvalidCastException.
                Return CBool(myPriorityJobChangeLock)
            End Get
            Set(ByVal value As Boolean)
                ' The Boolean is stored through implicit conversion as "True" or "False", which
                ' the getter can convert back.
                myPriorityJobChangeLock = value
            End Set
        End Property

        ''' <summary>
        ''' ジョブの優先実行の制限を半角反転プロパティ表示で取得／設定します。(ボタン表示名称デフォルト：Off)
        ''' </summary>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property IsPriorityJobChangeLock_Permission() As Boolean
            Get
                If myPriorityJobChangeLock = Nothing OrElse myPriorityJobChangeLock.Length = 0 Then
                    myPriorityJobChangeLock = CBool(False)
                End If
                ' The permission view is the inverse of the lock view, so a stored "True" reads as
                ' permission False.
                Return (Not CBool(myPriorityJobChangeLock))
            End Get
            Set(ByVal value As Boolean)
                ' Stores the inverted value as a string: setting permission True writes "False",
                ' and the lock view then reads False.
                myPriorityJobChangeLock = CBool(Not value)
            End Set
        End Property

        ''' <summary>
        ''' ジョブの削除の制限を全角プロパティ表示で取得／設定します。(ボタン表示名称デフォルト：On)
        ''' </summary>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property IsDeleteJobLock() As Boolean
            Get
                If myDeleteJobLock = Nothing OrElse myDeleteJobLock.Length = 0 Then
                    myDeleteJobLock = CBool(False)
                End If
                Return CBool(myDeleteJobLock)
            End Get
            Set(ByVal value As Boolean)
                myDeleteJobLock = value
            End Set
        End Property

        ''' <summary>
        ''' ジョブの削除の制限を半角反転プロパティ表示で取得／設定します。(ボタン表示名称デフォルト：Off)
        ''' </summary>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property IsDeleteJobLock_Permission() As Boolean
            Get
                If myDeleteJobLock = Nothing OrElse myDeleteJobLock.Length = 0 Then
                    myDeleteJobLock = CBool(False)
                End If
                Return (Not CBool(myDeleteJobLock))
            End Get
            Set(ByVal value As Boolean)
                myDeleteJobLock = CBool(Not value)
            End Set
        End Property

        ''' <summary>
        ''' アドレス帳 アドレス設定変更の制限を全角プロパティ表示で取得／設定します。(ボタン表示名称デフォルト：On)
        ''' </summary>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property IsAddressLock() As Boolean
            Get
                If myAddressLock = Nothing OrElse myAddressLock.Length = 0 Then
                    myAddressLock = CBool(False)
                End If
                ' The mode strings are checked before CBool, because CBool cannot convert them.
                If IsAddressLockMode(myAddressLock) Then
                    ' Any mode other than "Allow" counts as locked. "FixedAdminAddr" or
                    ' "PriorityUserAddr" gives True, and "Allow" gives False.
                    Return myAddressLock <> AddressLock_Allow
                End If
                Return CBool(myAddressLock)
            End Get
            Set(ByVal value As Boolean)
                ' Writing the Boolean replaces any mode string with "True" or "False". A value
                ' such as "PriorityUserAddr" is lost, and Equals then takes its Boolean branch for
                ' this field.
                myAddressLock = value
            End Set
        End Property

        ''' <summary>
        ''' アドレス帳 アドレス設定変更の制限を半角反転プロパティ表示で取得／設定します。(ボタン表示名称デフォルト：Off)
        ''' </summary>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property IsAddressLock_Permission() As Boolean
            Get
                If myAddressLock = Nothing OrElse myAddressLock.Length = 0 Then
                    myAddressLock = CBool(False)
                End If
                If IsAddressLockMode(myAddressLock) Then
                    ' Mirrors IsAddressLock: among the modes, only "Allow" grants permission.
                    Return myAddressLock = AddressLock_Allow
                End If
                Return (Not CBool(myAddressLock))
            End Get
            Set(ByVal value As Boolean)
                ' Like the lock setter, this discards any mode string. Permission True stores
                ' "False".
                myAddressLock = CBool(Not value)
            End Set
        End Property

        ''' <summary>
        ''' 倍率変更の制限を全角プロパティ表示で取得／設定します。(ボタン表示名称デフォルト：Off)
        ''' </summary>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property IsMagnificationLock() As Boolean
            Get
                If myMagnificationLock = Nothing OrElse myMagnificationLock.Length = 0 Then
                    myMagnificationLock = CBool(False)
                End If
                Return CBool(myMagnificationLock)
            End Get
            Set(ByVal value As Boolean)
                myMagnificationLock = value
            End Set
        End Property

        ''' <summary>
        ''' 倍率変更の制限を半角反転プロパティ表示で取得／設定します。(ボタン表示名称デフォルト：On)
        ''' </summary>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property IsMagnificationLock_Permission() As Boolean
            Get
                If myMagnificationLock = Nothing OrElse myMagnificationLock.Length = 0 Then
                    myMagnificationLock = CBool(False)
                End If
                Return (Not CBool(myMagnificationLock))
            End Get
            Set(ByVal value As Boolean)
                myMagnificationLock = CBool(Not value)
            End Set
        End Property

        ''' <summary>
        ''' アドレス帳に一時保存制限を全角プロパティ表示で取得／設定します。(ボタン表示名称デフォルト：On)
        ''' </summary>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property IsFromAddressLock() As Boolean
            Get
                If myFromAddressLock = Nothing OrElse myFromAddressLock.Length = 0 Then
                    myFromAddressLock = CBool(False)
                End If
                Return CBool(myFromAddressLock)
            End Get
            Set(ByVal value As Boolean)
                myFromAddressLock = value
            End Set
        End Property

        ''' <summary>
        ''' アドレス帳に一時保存制限を半角反転プロパティ表示で取得／設定します。(ボタン表示名称デフォルト：Off)
        ''' </summary>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property IsFromAddressLock_Permission() As Boolean
            Get
                If myFromAddressLock = Nothing OrElse myFromAddressLock.Length = 0 Then
                    myFromAddressLock = CBool(False)
                End If
                Return (Not CBool(myFromAddressLock))
            End Get
            Set(ByVal value As Boolean)
                myFromAddressLock = CBool(Not value)
            End Set
        End Property

        ''' <summary>
        ''' 合成の制限を全角プロパティ表示で取得／設定します。(ボタン表示名称デフォルト：On)
        ''' </summary>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property IsOverlayLock() As Boolean
            Get
                If myOverlayLock = Nothing OrElse myOverlayLock.Length = 0 Then
                    myOverlayLock = CBool(False)
                End If
                Return CBool(myOverlayLock)
            End Get
            Set(ByVal value As Boolean)
                myOverlayLock = value
            End Set
        End Property

        ''' <summary>
        ''' 合成の制限を半角反転プロパティ表示で取得／設定します。(ボタン表示名称デフォルト：Off)
        ''' </summary>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property IsOverlayLock_Permission() As Boolean
            Get
                If myOverlayLock = Nothing OrElse myOverlayLock.Length = 0 Then
                    myOverlayLock = CBool(False)
                End If
                Return (Not CBool(myOverlayLock))
            End Get
            Set(ByVal value As Boolean)
                myOverlayLock = CBool(Not value)
            End Set
        End Property

        ''' <summary>
        ''' 設定値の編集状態を取得／設定します。
        ''' </summary>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property EditFlag() As Device.Common.CEnumDefine.EEditFlag
            Get
                Return myEditFlag
            End Get
            Set(ByVal value As Device.Common.CEnumDefine.EEditFlag)
                myEditFlag = value
            End Set
        End Property

        ''' <summary>
        ''' 設定値はエラーを持っているかどうか返す
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsError() As Boolean
            ' Both OnError and OnErrorDuplicate count as errors. Every other edit state, including
            ' the initial Registered, does not.
            Select Case Me.myEditFlag
                Case Device.Common.CEnumDefine.EEditFlag.OnError, _
                     Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' 設定値は編集されているかどうかを返す
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsEdited() As Boolean
            ' Only Modified counts as edited, so Registered and both error states return False
            ' here.
            Select Case Me.myEditFlag
                Case Device.Common.CEnumDefine.EEditFlag.Modified
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' 不正認証データの登録引受制限を全角プロパティ表示で取得／設定します。(ボタン表示名称デフォルト：On)
        ''' </summary>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property IsAuthDataRegisterLock() As Boolean
            Get
                ' Unlike the other lock views, this one does not rewrite an empty value. It simply
                ' reads it as False.
                If myAuthDataRegisterLock = Nothing OrElse myAuthDataRegisterLock.Length = 0 Then
                    Return False
                End If
                ' Only the exact string "On" reads True, so "Off", "True" or any other text reads
                ' False and no conversion error can occur.
                If myAuthDataRegisterLock.Equals("On") Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                ' This setting is stored as "On"/"Off", not in the "True"/"False" form the other
                ' lock setters write.
                If value = True Then
                    myAuthDataRegisterLock = "On"
                Else
                    myAuthDataRegisterLock = "Off"
                End If
            End Set
        End Property

        ''' <summary>
        ''' 同期追跡の変更機能の有効・無効全角プロパティ表示で取得／設定します
        ''' </summary>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property IsChangeSynchronizedTrack() As Boolean
            Get
                ' Empty or Nothing is stored back as "Off", so reading the view normalizes the
                ' field.
                If String.IsNullOrEmpty(Me.myChangeSynchronizedTrack) Then
                    Me.myChangeSynchronizedTrack = COperationLevel.FUNC_COMMON_OFF
                End If

                ' Only exactly "On" counts as enabled.
                If Me.myChangeSynchronizedTrack.Equals(COperationLevel.FUNC_COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    Me.myChangeSynchronizedTrack = COperationLevel.FUNC_COMMON_ON
                Else
                    Me.myChangeSynchronizedTrack = COperationLevel.FUNC_COMMON_OFF
                End If
            End Set
        End Property

        ''' <summary>
        ''' 各プログラムでの機能切り替えの有効・無効を取得／設定します。
        ''' </summary>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property IsProgramFunctionByUser() As Boolean
            Get
                ' Same rule as IsChangeSynchronizedTrack: an empty value becomes "Off", and only
                ' "On" reads True.
                If String.IsNullOrEmpty(Me.myProgramFunctionByUser) Then
                    Me.myProgramFunctionByUser = COperationLevel.FUNC_COMMON_OFF
                End If

                If Me.myProgramFunctionByUser.Equals(COperationLevel.FUNC_COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    Me.myProgramFunctionByUser = COperationLevel.FUNC_COMMON_ON
                Else
                    Me.myProgramFunctionByUser = COperationLevel.FUNC_COMMON_OFF
                End If
            End Set
        End Property

#End Region

    End Class

End Namespace
