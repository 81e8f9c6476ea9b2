' Keeps the device's operation-level lock settings as the text read from and written to XML, and
' adds typed views for code that needs true or false. Most locks use "True"/"False" text, handled
' by CStr and CBool in XmlIgnore'd Boolean properties that come in lock and inverted permission
' pairs. The authentication, sync and program-function settings use the "On"/"Off" constants
' instead. Several getters write a default into an empty field, so reading a view can change what
' is later serialized. Copy duplicates every field including EditFlag. Equals mixes Boolean-view
' and raw-text comparisons, and IsError and IsEdited report the EditFlag state.
Option Strict On
Option Explicit On

Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV611.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV611.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV611.Device.Common.CEnumDefine

Namespace AdminSetting.Permanent

	''' <summary>操作レベル設定データクラス</summary>
	Public Class COperationLevel

#Region "定数"
        ''' <summary>ON</summary>
		Public Const FUNC_COMMON_ON As String = "On"

        ''' <summary>OFF</summary>
        Public Const FUNC_COMMON_OFF As String = "Off"

        ''' <summary>
        ''' アドレス帳へのアドレス追加・変更・削除ができます。
        ''' </summary>
        Public Const AddressLock_Allow As String = "Allow"

        ''' <summary>
        ''' アドレス帳へのアドレス追加・変更・削除はできません。<br/>
        ''' ただし、本体設定からのアドレス帳への追加・変更・削除は可能です。<br/>
        ''' </summary>
        Public Const AddressLock_FixedAdmin As String = "FixedAdminAddr"

        ''' <summary>
        ''' 本体設定からアドレス帳にアドレスを追加・変更・削除ができ、自動取引・メモリー送信の宛先は追加・変更・削除時に優先します。
        ''' ただし、宛先名称が重複する場合は、情報の上書き登録はできません。<br/>
        ''' </summary>
        Public Const AddressLock_PriorityUser As String = "PriorityUserAddr"


        ''' <summary>ファクスにのみ直接編集を制限します</summary>
		Public Const DirectEditAddressLock_FaxOnly As String = "FaxOnly"

        ''' <summary>ONにする</summary>
		Public Const DirectEditAddressLock_On As String = "On"

        ''' <summary>OFFにする</summary>
		Public Const DirectEditAddressLock_Off As String = "Off"
#End Region

#Region "Privte変数"
        ''' <summary>特定の作業を行うときに、個人認証を必要としないコピー機能プログラム</summary>
        Private myProtectCopyProgramList As New CProtectCopyProgramCollection

        ''' <summary>コンビニエンスコピー機能時の変倍率について</summary>
        Private myMagnificationLock As String = ""

        ''' <summary>コンビニエンスコピー機能時の元画像の重ね合わせについて</summary>
        Private myOverlayLock As String = ""

        ''' <summary>アドレス帳へのアドレス追加・変更・削除</summary>
        Private myAddressLock As String = ""

        ''' <summary>操作バーの印刷中ジョブ削除ボタンの操作を拒否する場合にチェックする（ジョブ削除ボタンのロック）</summary>
        Private myDeleteJobLock As String = ""

        ''' <summary>印刷中ジョブの優先印刷・一時停止機能を禁止する</summary>
        Private myPriorityJobChangeLock As String = ""

        ''' <summary>送信元の直接入力を拒否する場合にチェックする（送信元の直接入力）</summary>
        Private myDirectEditAddressLock As String = ""

        ''' <summary>
        ''' The second direct-edit lock has no Boolean view. It stays raw text, and Equals matches
        ''' it exactly, case included.
        ''' </summary>
        Private myDirectEditAddressLock2 As String = ""

        ''' <summary>
        ''' The first from-address lock is read as "True"/"False" through IsFromAddressLock, while
        ''' FromAddressLock2 is only compared as raw text.
        ''' </summary>
        Private myFromAddressLock As String = ""

        ''' <summary>PC保存時の送信元名称の直接入力を拒否する場合にチェックする（送信元の直接入力）</summary>
        Private myFromAddressLock2 As String = ""

        ''' <summary>認証カード紐づけの変更を許可しない場合にチェックする</summary>
        Private myAuthDataRegisterLock As String = ""

        ''' <summary>オンライン同期機能を利用するか</summary>
        Private myChangeSynchronizedTrack As String = "Off"

        ''' <summary> プログラム機能によるFAX設定の変更を許可する場合にチェックする </summary>
        Private myProgramFunctionByUser As String = "Off"

        ''' <summary>
        ''' Starts as Registered. EditFlag is not serialized, so this default is also what a
        ''' deserialized instance starts with. Copy carries it over, but Equals ignores it.
        ''' </summary>
        Private myEditFlag As EEditFlag = EEditFlag.Registered

#End Region

#Region "Publicプロパティ"
        ''' <summary>
        ''' 特定の作業を行うときに、個人認証を必要としないコピー機能のプログラムを保持する
        ''' </summary>
        Public Property ProtectCopyProgramList() As CProtectCopyProgramCollection
            Get
                Return myProtectCopyProgramList
            End Get
            Set(ByVal Value As CProtectCopyProgramCollection)
                myProtectCopyProgramList = Value
            End Set
        End Property

        ''' <summary>コンビニエンスコピー機能時の変倍率について</summary>
		Public Property MagnificationLock() As String
			Get
				Return myMagnificationLock
			End Get
			Set(ByVal Value As String)
				myMagnificationLock = Value
			End Set
		End Property

		''' <summary>コンビニエンスコピー機能時の元画像の重ね合わせについて</summary>
		Public Property OverlayLock() As String
			Get
				Return myOverlayLock
			End Get
			Set(ByVal Value As String)
				myOverlayLock = Value
			End Set
		End Property

        ''' <summary>
        ''' アドレス帳へのアドレス追加・変更・削除<br/>
        ''' 値の意味は<see cref="COperationLevel">COperationLevel</see>の定数定義を参照
        ''' </summary>
        Public Property AddressLock() As String
            Get
                Return myAddressLock
            End Get
            Set(ByVal Value As String)
                myAddressLock = Value
            End Set
        End Property

        ''' <summary>操作バーの印刷中ジョブ削除ボタンの操作を拒否する場合にチェックする（ジョブ削除ボタンのロック）</summary>
        Public Property DeleteJobLock() As String
            Get
                Return myDeleteJobLock
            End Get
            Set(ByVal Value As String)
                myDeleteJobLock = Value
            End Set
        End Property

        ''' <summary>印刷中ジョブの優先印刷・一時停止機能を禁止する</summary>
		Public Property PriorityJobChangeLock() As String
			Get
				Return myPriorityJobChangeLock
			End Get
			Set(ByVal Value As String)
				myPriorityJobChangeLock = Value
			End Set
		End Property

        ''' <summary>送信元の直接入力を拒否する場合にチェックする（送信元の直接入力）</summary>
        ''' <remarks>
        ''' 値の意味は<see cref="COperationLevel">COperationLevel</see>の定数定義を参照
        ''' </remarks>
		Public Property DirectEditAddressLock() As String
			Get
				Return myDirectEditAddressLock
			End Get
			Set(ByVal Value As String)
				myDirectEditAddressLock = Value
			End Set
		End Property

		''' <summary>ファクスの送信先を変更することを許可する場合にチェックする（送信先の直接入力）<br/>
        ''' NIJ以降から<see cref="DirectEditAddressLock">DirectEditAddressLock</see>は
        ''' FXとその他でことなる利用用途に関する設定項目となった。
        ''' </summary>
        ''' <remarks>
        ''' <ul>
        ''' <li>NIJ151：DirectEditAddressLock = true->On, false->Off</li>
        ''' <li>NIJ200：DirectEditAddressLock = true->On, false->Off</li>
        ''' <li>NIJ300：DirectEditAddressLock = true->FaxOnly, false->Off</li>
        ''' <li>NIJ302：DirectEditAddressLock = true->On, false->Off</li>
        ''' </ul>
        ''' 値の意味は<see cref="COperationLevel">COperationLevel</see>の定数定義を参照
        ''' </remarks>
		Public Property DirectEditAddressLock2() As String
			Get
				Return myDirectEditAddressLock2
			End Get
			Set(ByVal Value As String)
				myDirectEditAddressLock2 = Value
			End Set
		End Property

        ''' <summary>PC保存時の送信元名称の直接入力を拒否する場合にチェックする（送信元の直接入力）</summary>
        ''' <remarks>
        ''' 値の意味は<see cref="COperationLevel">COperationLevel</see>の定数定義を参照
        ''' </remarks>
        Public Property FromAddressLock() As String
            Get
                Return myFromAddressLock
            End Get
            Set(ByVal Value As String)
                myFromAddressLock = Value
            End Set
        End Property

        ''' <summary>送信元の直接入力を拒否する場合にチェックする（送信元の直接入力）<br/>
        ''' NIJ以降から<see cref="FromAddressLock">FromAddressLock</see>は
        ''' FXとその他でことなる利用用途に関する設定項目となった。
        ''' </summary>
        ''' <remarks>
        ''' <ul>
        ''' <li>NIJ151：FromAddressLock = true->On, false->Off</li>
        ''' <li>NIJ200：FromAddressLock = true->On, false->Off</li>
        ''' <li>NIJ300：FromAddressLock = true->FaxOnly, false->Off</li>
        ''' <li>NIJ302：FromAddressLock = true->On, false->Off</li>
        ''' </ul>
        ''' 値の意味は<see cref="COperationLevel">COperationLevel</see>の定数定義を参照
        ''' </remarks>
        Public Property FromAddressLock2() As String
            Get
                Return myFromAddressLock2
            End Get
            Set(ByVal Value As String)
                myFromAddressLock2 = Value
            End Set
        End Property

        ''' <summary>認証カード紐づけの変更を許可しない場合にチェックする</summary>
        Public Property AuthDataRegisterLock() As String
            Get
                Return myAuthDataRegisterLock
            End Get
            Set(ByVal Value As String)
                myAuthDataRegisterLock = Value
            End Set
        End Property

        ''' <summary>オンライン同期機能を利用する</summary>
        Public Property ChangeSynchronizedTrack() As String
            Get
                Return myChangeSynchronizedTrack
            End Get
            Set(ByVal Value As String)
                myChangeSynchronizedTrack = Value
            End Set
        End Property

        ''' <summary>プログラム機能によるFAX設定の変更を許可する</summary>
        Public Property ProgramFunctionByUser() As String
            Get
                Return Me.myProgramFunctionByUser
            End Get
            Set(ByVal value As String)
                Me.myProgramFunctionByUser = value
            End Set
        End Property

#End Region

#Region "publicメソッド"
        ''' <summary>コピーインスタンス生成</summary>
        Public Function Copy() As COperationLevel
            ' The program list gets its own Copy, while the string settings are assigned as they
            ' stand. Empty fields therefore stay empty in the copy instead of being turned into
            ' "False" the way the Boolean getters would do.
            Dim copyInstance As New COperationLevel
            With copyInstance
                ' Because EditFlag is carried over, a copy of an entry marked OnError still
                ' answers True from IsError.
                .EditFlag = EditFlag
                .ProtectCopyProgramList = Me.ProtectCopyProgramList.Copy()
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
            Return copyInstance
        End Function

        ''' <summary>
        ''' 比較結果（一致、不一致）を返す。
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As COperationLevel) As Boolean

            ' Fields are compared one by one, and the method returns False at the first
            ' difference, so the order only decides which check fails first. Several checks read
            ' the Boolean views, and their getters write "False" into empty fields on both
            ' objects. Calling Equals can therefore change the text either object later
            ' serializes.
            With objInfo

                '-----------------------------------------------------------
                '代表プロパティでの比較実施
                '-----------------------------------------------------------
                'プロテクトコピー
                '※プロテクトコピー判定はWEBアプリ側でアプリを全て判定されているため、要素の判定は行なわない
                '------------------------------------
                If Not ProtectCopyProgramList.Equals(objInfo.ProtectCopyProgramList) Then
                    Return False
                End If
                '------------------------------------

                'コンビニ倍率設定
                If Not Me.IsMagnificationLock.Equals(objInfo.IsMagnificationLock) Then
                    ' Comparing as Booleans makes "" and "False" equal, since both read False.
                    ' "True" and "true" are equal too, because CBool ignores case.
                    Return False
                End If

                'コンビニオーハーレイ設定
                If Not Me.IsOverlayLock.Equals(objInfo.IsOverlayLock) Then
                    Return False
                End If

                'アドレス書き込み禁止設定
                If IsAddressLockName(Me.AddressLock) OrElse IsAddressLockName(objInfo.AddressLock) Then
                    ' When either side holds a named AddressLock constant, the text must match
                    ' exactly. For example, "Allow" against "False" fails here even though both
                    ' read False through IsAddressLock. Only when neither side is a named constant
                    ' does the Boolean comparison below decide, so "" and "False" then count as
                    ' equal.
                    If Not String.Equals(Me.AddressLock, objInfo.AddressLock) Then
                        Return False
                    End If
                ElseIf Not Me.IsAddressLock.Equals(objInfo.IsAddressLock) Then
                    Return False
                End If

                '印刷中ジョブの削除禁止設定
                If Not Me.IsDeleteJobLock.Equals(objInfo.IsDeleteJobLock) Then
                    Return False
                End If

                '印刷中ジョブの優先印刷、一時停止禁止設定
                If Not Me.IsPriorityJobChangeLock.Equals(objInfo.IsPriorityJobChangeLock) Then
                    Return False
                End If

                'アドレス方向書き込み禁止設定
                If Not Me.DirectEditAddressLock.Equals(objInfo.DirectEditAddressLock) Then
                    ' This is a raw, case-sensitive text comparison, because the On, Off and
                    ' FaxOnly values are not Booleans: "FaxOnly" differs from "On", and "on"
                    ' differs from "On".
                    Return False
                End If

                'アドレス方向書き込み禁止設定2
                If Not Me.DirectEditAddressLock2.Equals(objInfo.DirectEditAddressLock2) Then
                    Return False
                End If

                'アドレス方向書き込み禁止設定
                If Not Me.IsFromAddressLock.Equals(objInfo.IsFromAddressLock) Then
                    Return False
                End If

                'アドレス方向書き込み禁止設定2
                If Not Me.FromAddressLock2.Equals(objInfo.FromAddressLock2) Then
                    Return False
                End If

                '認証登録者データの登録禁止設定
                If Not Me.IsAuthDataRegisterLock.Equals(objInfo.IsAuthDataRegisterLock) Then
                    Return False
                End If

                'オンライン同期機能を利用する
                If Not Me.ChangeSynchronizedTrack.Equals(objInfo.ChangeSynchronizedTrack) Then
                    ' ChangeSynchronizedTrack and ProgramFunctionByUser are compared as text, not
                    ' through their On/Off views. An empty value and "Off" therefore count as
                    ' different here, even though both views read False.
                    Return False
                End If

                ' プログラム機能によるFAX設定の変更を許可する
                If Not Me.ProgramFunctionByUser.Equals(objInfo.ProgramFunctionByUser) Then
                    Return False
                End If
            End With

            ' すべての項目が一致した場合
            Return True
        End Function

        ''' <summary>AddressLockの定数定義のいずれかであるか</summary>
        Private Shared Function IsAddressLockName(ByVal value As String) As Boolean
            ' Matches the three constants exactly, case included. Each constant is the receiver of
            ' Equals, so a Nothing value simply matches none of them and returns False.
            Return AddressLock_Allow.Equals(value) OrElse AddressLock_FixedAdmin.Equals(value) OrElse AddressLock_PriorityUser.Equals(value)
        End Function

#End Region

#Region "Boolean変換プロパティ"
        ''' <summary>印刷中ジョブの優先印刷・一時停止機能を禁止する</summary>
        <XmlIgnore()> _
        Public Property IsPriorityJobChangeLock() As Boolean
            Get
                ' An empty or Nothing field is replaced by "False" before conversion, so reading
                ' this property also rewrites the stored text. CBool then turns "True" or "False"
                ' into the Boolean in any letter case.
                If myPriorityJobChangeLock = Nothing OrElse myPriorityJobChangeLock.Length = 0 Then
                    myPriorityJobChangeLock = CStr(False)
                End If
                Return CBool(myPriorityJobChangeLock)
            End Get
            Set(ByVal value As Boolean)
                ' CStr(True) stores "True", the same text CBool reads back in the getter, so a
                ' value set here round-trips.
                myPriorityJobChangeLock = CStr(value)
            End Set
        End Property

        ''' <summary>印刷中ジョブの優先印刷・一時停止機能を許可する</summary>
        <XmlIgnore()> _
        Public Property IsPriorityJobChangeLock_Permission() As Boolean
            Get
                ' This is the inverted view of the same field. Setting it True stores "False",
                ' after which IsPriorityJobChangeLock reads False.
                If myPriorityJobChangeLock = Nothing OrElse myPriorityJobChangeLock.Length = 0 Then
                    myPriorityJobChangeLock = CStr(False)
                End If
                Return Not CBool(myPriorityJobChangeLock)
            End Get
            Set(ByVal value As Boolean)
                myPriorityJobChangeLock = CStr(Not value)
            End Set
        End Property

        ''' <summary>ジョブ削除ボタンのロック</summary>
        <XmlIgnore()> _
        Public Property IsDeleteJobLock() As Boolean
            Get
                ' Same empty-to-"False" rewrite as the other lock views; reading this during
                ' Equals fills an empty delete-job lock on both objects.
                If myDeleteJobLock = Nothing OrElse myDeleteJobLock.Length = 0 Then
                    myDeleteJobLock = CStr(False)
                End If
                Return CBool(myDeleteJobLock)
            End Get
            Set(ByVal value As Boolean)
                myDeleteJobLock = CStr(value)
            End Set
        End Property

        ''' <summary>ジョブ削除ボタンの操作を許可する</summary>
        <XmlIgnore()> _
        Public Property IsDeleteJobLock_Permission() As Boolean
            Get
                If myDeleteJobLock = Nothing OrElse myDeleteJobLock.Length = 0 Then
                    myDeleteJobLock = CStr(False)
                End If
                Return Not CBool(myDeleteJobLock)
            End Get
            Set(ByVal value As Boolean)
                ' Stores the opposite text: permission True writes "False" and permission False
                ' writes "True".
                myDeleteJobLock = CStr(Not value)
            End Set
        End Property

        ''' <summary>アドレス書き込み禁止設定</summary>
        <XmlIgnore()> _
        Public Property IsAddressLock() As Boolean
            Get
                ' CBool does not accept AddressLock's named constants (Allow, FixedAdminAddr,
                ' PriorityUserAddr). For those this view reads True for every constant except
                ' Allow, and Equals compares the text itself.
                If myAddressLock = Nothing OrElse myAddressLock.Length = 0 Then
                    myAddressLock = CStr(False)
                End If
                If IsAddressLockName(myAddressLock) Then
                    Return Not myAddressLock.Equals(AddressLock_Allow)
                End If
                Return CBool(myAddressLock)
            End Get
            Set(ByVal value As Boolean)
                ' Writing through this view replaces any named constant with "True" or "False". A
                ' value such as "PriorityUserAddr" cannot be written back through the Boolean.
                myAddressLock = CStr(value)
            End Set
        End Property

        ''' <summary>アドレス書き込み許可設定</summary>
        <XmlIgnore()> _
        Public Property IsAddressLock_Permission() As Boolean
            Get
                If myAddressLock = Nothing OrElse myAddressLock.Length = 0 Then
                    myAddressLock = CStr(False)
                End If
                Return Not CBool(myAddressLock)
            End Get
            Set(ByVal value As Boolean)
                ' The permission setter stores the inverse, so granting permission writes "False"
                ' and turns off any named constant previously held.
                myAddressLock = CStr(Not value)
            End Set
        End Property

        ''' <summary>コンビニ倍率設定</summary>
        <XmlIgnore()> _
        Public Property IsMagnificationLock() As Boolean
            Get
                If myMagnificationLock = Nothing OrElse myMagnificationLock.Length = 0 Then
                    myMagnificationLock = CStr(False)
                End If
                ' For example, "" becomes "False" and reads False, and "True" reads True; Equals
                ' relies on this to treat the first two as the same setting.
                Return CBool(myMagnificationLock)
            End Get
            Set(ByVal value As Boolean)
                myMagnificationLock = CStr(value)
            End Set
        End Property

        ''' <summary>コンビニ倍率変更の許可</summary>
        <XmlIgnore()> _
        Public Property IsMagnificationLock_Permission() As Boolean
            Get
                If myMagnificationLock = Nothing OrElse myMagnificationLock.Length = 0 Then
                    myMagnificationLock = CStr(False)
                End If
                Return Not CBool(myMagnificationLock)
            End Get
            Set(ByVal value As Boolean)
                myMagnificationLock = CStr(Not value)
            End Set
        End Property

        ''' <summary>送信元の直接入力の禁止設定</summary>
        <XmlIgnore()> _
        Public Property IsFromAddressLock() As Boolean
            Get
                If myFromAddressLock = Nothing OrElse myFromAddressLock.Length = 0 Then
                    myFromAddressLock = CStr(False)
                End If
                ' Equals uses this view for FromAddressLock, so "" and "False" count as equal
                ' there.
                Return CBool(myFromAddressLock)
            End Get
            Set(ByVal value As Boolean)
                myFromAddressLock = CStr(value)
            End Set
        End Property

        ''' <summary>送信元の直接入力の許可設定</summary>
        <XmlIgnore()> _
        Public Property IsFromAddressLock_Permission() As Boolean
            Get
                If myFromAddressLock = Nothing OrElse myFromAddressLock.Length = 0 Then
                    myFromAddressLock = CStr(False)
                End If
                Return Not CBool(myFromAddressLock)
            End Get
            Set(ByVal value As Boolean)
                myFromAddressLock = CStr(Not value)
            End Set
        End Property

        ''' <summary>コンビニオーバーレイ設定</summary>
        <XmlIgnore()> _
        Public Property IsOverlayLock() As Boolean
            Get
                ' The overlay lock uses the same rewrite-then-CBool pattern, and Equals compares
                ' the results as Booleans.
                If myOverlayLock = Nothing OrElse myOverlayLock.Length = 0 Then
                    myOverlayLock = CStr(False)
                End If
                Return CBool(myOverlayLock)
            End Get
            Set(ByVal value As Boolean)
                myOverlayLock = CStr(value)
            End Set
        End Property

        ''' <summary>コンビニオーバーレイの許可</summary>
        <XmlIgnore()> _
        Public Property IsOverlayLock_Permission() As Boolean
            Get
                If myOverlayLock = Nothing OrElse myOverlayLock.Length = 0 Then
                    myOverlayLock = CStr(False)
                End If
                Return Not CBool(myOverlayLock)
            End Get
            Set(ByVal value As Boolean)
                myOverlayLock = CStr(Not value)
            End Set
        End Property
#End Region

#Region "Privteプロパティ"
        ''' <summary>
        ''' EditFlag is kept out of XML and is used only by Copy, IsError and IsEdited.
        ''' </summary>
        <XmlIgnore()> _
        Public Property EditFlag() As EEditFlag
            Get
                Return myEditFlag
            End Get
            Set(ByVal value As EEditFlag)
                myEditFlag = value
            End Set
        End Property

#End Region

#Region "commentを追加しています。2013.03.06"
        ''' <summary>
        ''' Only OnError and OnErrorDuplicate count as errors. Every other flag, Modified included,
        ''' reads False.
        ''' </summary>
        Public Function IsError() As Boolean
            Select Case myEditFlag
                ' 重複エラー or エラーの場合
                Case EEditFlag.OnError, EEditFlag.OnErrorDuplicate
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' Only Modified counts as edited. An entry flagged OnError reads False here while IsError
        ''' reads True.
        ''' </summary>
        Public Function IsEdited() As Boolean
            Select Case myEditFlag
                Case EEditFlag.Modified
                    Return True
                Case Else
                    Return False
            End Select
        End Function
#End Region

#Region "On/Off変換プロパティ"
        ''' <summary>認証登録者データの登録禁止設定</summary>
        <XmlIgnore()> _
        Public Property IsAuthDataRegisterLock() As Boolean
            Get
                ' Unlike the other On/Off views, this getter leaves an empty field untouched and
                ' just returns False. Only the exact text "On" reads True, so "True" or "on" read
                ' False.
                If myAuthDataRegisterLock = Nothing OrElse myAuthDataRegisterLock.Length = 0 Then
                    Return False
                End If
                If myAuthDataRegisterLock.Equals(FUNC_COMMON_ON) Then
                    Return True
                End If
                Return False
            End Get
            Set(ByVal value As Boolean)
                ' The setter writes only the "On" and "Off" constants that the getter tests, so a
                ' value set here reads back unchanged and compares consistently in Equals.
                If value Then
                    myAuthDataRegisterLock = FUNC_COMMON_ON
                Else
                    myAuthDataRegisterLock = FUNC_COMMON_OFF
                End If
            End Set
        End Property

        ''' <summary>オンライン同期機能を利用する</summary>
        <XmlIgnore()> _
        Public Property IsChangeSynchronizedTrack() As Boolean
            Get
                ' An empty value is rewritten to "Off", matching the field's starting value, so
                ' reading this view can change the stored text.
                If String.IsNullOrEmpty(myChangeSynchronizedTrack) Then
                    myChangeSynchronizedTrack = FUNC_COMMON_OFF
                End If
                ' The match is exact and case-sensitive, so "on" or "True" read False.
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

        ''' <summary>プログラム機能によるFAX設定の変更を許可する</summary>
        <XmlIgnore()> _
        Public Property IsProgramFunctionByUser() As Boolean
            Get
                ' Follows IsChangeSynchronizedTrack: empty text is rewritten to "Off", and only
                ' the exact text "On" reads True.
                If String.IsNullOrEmpty(myProgramFunctionByUser) Then
                    myProgramFunctionByUser = FUNC_COMMON_OFF
                End If
                If myProgramFunctionByUser.Equals(FUNC_COMMON_ON) Then
                    Return True
                End If
                Return False
            End Get
            Set(ByVal value As Boolean)
                ' Writes only "On" or "Off", the forms the getter and the raw-text check in Equals
                ' both expect.
                If value Then
                    myProgramFunctionByUser = FUNC_COMMON_ON
                Else
                    myProgramFunctionByUser = FUNC_COMMON_OFF
                End If
            End Set
        End Property
#End Region

    End Class

End Namespace
