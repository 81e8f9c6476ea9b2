' Holds the operation-level admin settings as strings and adds Boolean views over most of them.
' Every Boolean view and EditFlag carry XmlIgnore, so the XmlSerializer only sees the string
' properties and the program list. Each Is... property reads its backing string and treats Nothing
' or "" as off. Most write "True"/"False" back; the last three write "On"/"Off", and each
' _Permission twin gives the inverse. Copy assigns member by member. Equals checks some fields
' through their Boolean views and some as raw text. Several getters store a default into an empty
' field, so reading them, including from Equals, can change what the string properties return
' later.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV61.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV61.Device.Common.CEnumDefine


Namespace AdminSetting.Permanent
    Public Class COperationLevel
#Region "Enum/Const"
        ''' <summary>
        ''' On/Off text stored by IsAuthDataRegisterLock, IsChangeSynchronizedTrack and
        ''' IsProgramFunctionByUser; their getters treat only an exact, case-sensitive "On" as True.
        ''' </summary>
        Public Const FUNC_COMMON_ON As String = "On"
        Public Const FUNC_COMMON_OFF As String = "Off"

        ''' <summary>
        ''' 宛先登録ボタン表示モード:許可
        ''' </summary>
        ''' <remarks></remarks>
        Public Const AddressLock_Allow As String = "Allow"
        ''' <summary>
        ''' 宛先登録ボタン表示モード:固定管理者アドレス
        ''' </summary>
        ''' <remarks></remarks>
        Public Const AddressLock_FixedAdmin As String = "FixedAdminAddr"
        ''' <summary>
        ''' 宛先登録ボタン表示モード:優先ユーザアドレス
        ''' </summary>
        ''' <remarks></remarks>
        Public Const AddressLock_PriorityUser As String = "PriorityUserAddr"
        ''' <summary>
        ''' From宛先Bccを表示する:FAXのみ
        ''' </summary>
        ''' <remarks></remarks>
        Public Const DirectEditAddressLock_FaxOnly As String = "FaxOnly"
        ''' <summary>
        ''' From宛先Bccを表示する:On
        ''' </summary>
        ''' <remarks></remarks>
        Public Const DirectEditAddressLock_On As String = "On"
        ''' <summary>
        ''' From宛先Bccを表示する:Off
        ''' </summary>
        ''' <remarks></remarks>
        Public Const DirectEditAddressLock_Off As String = "Off"
#End Region

#Region "Member"
        ''' <summary>
        ''' コピー実行画面表示時に使用するプログラムリスト
        ''' </summary>
        ''' <remarks></remarks>
        Private myProtectCopyProgramList As CProtectCopyProgramCollection = New CProtectCopyProgramCollection()

        ''' <summary>
        ''' 倍率固定設定値（文字列型）
        ''' </summary>
        ''' <remarks></remarks>
        Private myMagnificationLock As String = ""

        ''' <summary>
        ''' オーバーレイコピー登録の固定設定値（文字列型）
        ''' </summary>
        ''' <remarks></remarks>
        Private myOverlayLock As String = ""

        ''' <summary>
        ''' 宛先登録ボタン表示モードの設定値（文字列型）
        ''' </summary>
        ''' <remarks></remarks>
        Private myAddressLock As String = ""

        ''' <summary>
        ''' 蓄積ジョブの削除禁止設定の固定設定値（文字列型）
        ''' </summary>
        ''' <remarks></remarks>
        Private myDeleteJobLock As String = ""

        ''' <summary>
        ''' 蓄積ジョブの優先順位変更禁止設定（文字列型）
        ''' </summary>
        ''' <remarks></remarks>
        Private myPriorityJobChangeLock As String = ""

        ''' <summary>
        ''' From宛先Bccを表示するの設定値（文字列型）
        ''' </summary>
        ''' <remarks></remarks>
        Private myDirectEditAddressLock As String = ""

        ''' <summary>
        ''' From宛先Bccを表示するの設定値（文字列型）
        ''' </summary>
        ''' <remarks></remarks>
        Private myDirectEditAddressLock2 As String = ""

        ''' <summary>
        ''' Fromの固定設定値（文字列型）
        ''' </summary>
        ''' <remarks></remarks>
        Private myFromAddressLock As String = ""

        ''' <summary>
        ''' データの状態（数値型）
        ''' </summary>
        ''' <remarks></remarks>
        Private myEditFlag As EEditFlag = EEditFlag.Registered

        ''' <summary>
        ''' Fromの固定設定値2（文字列型）
        ''' </summary>
        ''' <remarks></remarks>
        Private myFromAddressLock2 As String = ""


        ''' <summary>
        ''' 認証データ登録固定設定値(文字列型)
        ''' </summary>
        ''' <remarks></remarks>
        Private myAuthDataRegisterLock As String = ""

        ''' <summary>
        ''' 同期トラック配送アプリのトラック名変更同期設定(文字列型)
        ''' </summary>
        ''' <remarks></remarks>
        Private myChangeSynchronizedTrack As String = FUNC_COMMON_OFF

        ''' <summary>
        ''' ユーザ別適用機能設定(文字列型)
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private myProgramFunctionByUser As String = FUNC_COMMON_OFF

#End Region

#Region "プロパティ"
        ''' <summary>
        ''' パラメータ=コピー実行画面表示時に使用するプログラムリスト
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ProtectCopyProgramList() As CProtectCopyProgramCollection
            Get
                ' The field starts as a newly built collection; Copy and Equals both rely on this
                ' collection's own Copy and Equals methods rather than looking inside it.
                Return myProtectCopyProgramList
            End Get
            Set(ByVal value As CProtectCopyProgramCollection)
                ' Stores the given collection as it is, with no check; Copy and Equals call
                ' methods on it.
                myProtectCopyProgramList = value
            End Set
        End Property

        ''' <summary>
        ''' パラメータ=倍率固定設定
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property MagnificationLock() As String
            Get
                ' Raw text, "" until set, but it becomes "False" once IsMagnificationLock or
                ' IsMagnificationLock_Permission has been read while it was empty.
                Return myMagnificationLock
            End Get
            Set(ByVal value As String)
                ' Any string is accepted; the Boolean views expect text that converts to Boolean,
                ' and Equals looks at this value only through IsMagnificationLock, so "" and
                ' "False" count as equal.
                myMagnificationLock = value
            End Set
        End Property

        ''' <summary>
        ''' パラメータ=オーバーレイコピー登録の固定設定
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property OverlayLock() As String
            Get
                ' Same pattern as MagnificationLock: raw text that IsOverlayLock and its
                ' _Permission twin turn into "False" when empty.
                Return myOverlayLock
            End Get
            Set(ByVal value As String)
                ' Equals compares this value only as a Boolean, so "False" and "" match, and
                ' "True" and "true" match too because CType ignores case.
                myOverlayLock = value
            End Set
        End Property

        ''' <summary>
        ''' パラメータ=宛先登録ボタン表示モード
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property AddressLock() As String
            Get
                ' Unlike the other lock strings, this one may hold a display-mode constant (Allow,
                ' FixedAdminAddr or PriorityUserAddr) as well as "True"/"False", and Equals
                ' compares it as exact text.
                Return myAddressLock
            End Get
            Set(ByVal value As String)
                ' Setting a mode string here keeps it; setting IsAddressLock or
                ' IsAddressLock_Permission instead replaces it with "True" or "False".
                myAddressLock = value
            End Set
        End Property

        ''' <summary>
        ''' パラメータ=蓄積ジョブの削除禁止設定の固定設定
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property DeleteJobLock() As String
            Get
                ' Raw text read by IsDeleteJobLock and IsDeleteJobLock_Permission, which write
                ' "False" into the field when it is empty.
                Return myDeleteJobLock
            End Get
            Set(ByVal value As String)
                myDeleteJobLock = value
            End Set
        End Property

        ''' <summary>
        ''' パラメータ=蓄積ジョブの優先順位変更禁止設定
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property PriorityJobChangeLock() As String
            Get
                ' Raw text behind IsPriorityJobChangeLock; Equals compares it only through that
                ' Boolean view.
                Return myPriorityJobChangeLock
            End Get
            Set(ByVal value As String)
                myPriorityJobChangeLock = value
            End Set
        End Property

        ''' <summary>
        ''' パラメータ=From宛先Bccを表示する
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property DirectEditAddressLock() As String
            Get
                ' There is no Boolean view for this value; Equals compares the raw text with an
                ' ordinal, case-sensitive String.Equals.
                Return myDirectEditAddressLock
            End Get
            Set(ByVal value As String)
                myDirectEditAddressLock = value
            End Set
        End Property

        ''' <summary>
        ''' パラメータ=From宛先Bccを表示する2
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property DirectEditAddressLock2() As String
            Get
                ' Compared as raw text in Equals, the same way as DirectEditAddressLock.
                Return myDirectEditAddressLock2
            End Get
            Set(ByVal value As String)
                myDirectEditAddressLock2 = value
            End Set
        End Property

        ''' <summary>
        ''' パラメータ=Fromの固定設定
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property FromAddressLock() As String
            Get
                ' Equals compares this value through IsFromAddressLock, so only its Boolean
                ' meaning matters.
                Return myFromAddressLock
            End Get
            Set(ByVal value As String)
                myFromAddressLock = value
            End Set
        End Property

        ''' <summary>
        ''' パラメータ=Fromの固定設定2
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property FromAddressLock2() As String
            Get
                ' Unlike FromAddressLock, this value has no Boolean view and Equals compares it as
                ' exact text, so "" and "False" differ here.
                Return myFromAddressLock2
            End Get
            Set(ByVal value As String)
                myFromAddressLock2 = value
            End Set
        End Property

        ''' <summary>
        ''' パラメータ=認証データ登録
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property AuthDataRegisterLock() As String
            Get
                ' Equals compares this through IsAuthDataRegisterLock, so "", "Off", "True" and
                ' any text other than an exact "On" all compare equal.
                Return myAuthDataRegisterLock
            End Get
            Set(ByVal value As String)
                myAuthDataRegisterLock = value
            End Set
        End Property

        ''' <summary>
        ''' パラメータ=同期トラック配送アプリのトラック名変更同期設定
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ChangeSynchronizedTrack() As String
            Get
                ' Starts as "Off" and is compared as raw text. So "" and "Off" are unequal in
                ' Equals, even though IsChangeSynchronizedTrack reads both as False.
                Return myChangeSynchronizedTrack
            End Get
            Set(ByVal value As String)
                myChangeSynchronizedTrack = value
            End Set
        End Property


        ''' <summary>
        ''' パラメータ=ユーザー別機能適用設定
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ProgramFunctionByUser() As String
            Get
                ' Starts as "Off" and is compared as raw text, like ChangeSynchronizedTrack.
                Return myProgramFunctionByUser
            End Get
            Set(ByVal value As String)
                myProgramFunctionByUser = value
            End Set
        End Property


#End Region
#Region "コピーコンストラクタ"
        ''' <summary>
        ''' Builds a new instance and assigns each member from this one. .NET strings are immutable,
        ''' so assigning them directly cannot let one object change the other's text, while the
        ''' program list goes through its own Copy.
        ''' </summary>
        Public Function Copy() As COperationLevel
            Dim objInfo As New COperationLevel
            With objInfo
                ' EditFlag is carried over although Equals never compares it, so the copy keeps
                ' the source's Registered, Modified or error state.
                .EditFlag = Me.EditFlag
                ' The only member copied through a method call rather than by plain assignment.
                .ProtectCopyProgramList = Me.ProtectCopyProgramList.Copy()
                ' The raw strings are copied, not the Boolean views. Mode text such as
                ' "PriorityUserAddr" in AddressLock therefore survives in the copy unchanged.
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

            Return objInfo
        End Function
#End Region
        ''' <summary>
        ''' 操作レベル情報データ比較メソッド
        ''' </summary>
        ''' <param name="objInfo">比較する操作レベル情報クラス</param>
        ''' <returns>True=一致、False=不一致</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As COperationLevel) As Boolean
            ' Checks thirteen members in turn and returns False at the first mismatch. objInfo
            ' must not be Nothing, because every check reads a property from it.
            With objInfo
                '-------------------------------------------------
                'パラメータ
                '-------------------------------------------------
                '項目比較
                'コピー実行画面表示時に使用するプログラムリスト
                If Not Me.ProtectCopyProgramList.Equals(.ProtectCopyProgramList) Then
                    Return False
                End If
                '倍率固定設定値（文字列型）
                If Not Me.IsMagnificationLock.Equals(.IsMagnificationLock) Then
                    ' The magnification check goes through IsMagnificationLock on both objects,
                    ' and that getter writes "False" into an empty field, so running Equals can
                    ' alter the raw strings of either side.
                    Return False
                End If
                'オーバーレイコピー登録の固定設定値（文字列型）
                If Not Me.IsOverlayLock.Equals(.IsOverlayLock) Then
                    ' As Booleans, "" and "False" match here, so two objects whose OverlayLock
                    ' text differs in only that way still compare equal.
                    Return False
                End If
                '宛先登録ボタン表示モードの設定値（文字列型）
                If Not String.Equals(Me.AddressLock, .AddressLock) Then
                    ' AddressLock uses the shared String.Equals, which accepts Nothing on either
                    ' side. "FixedAdminAddr" and "PriorityUserAddr" differ here even though
                    ' IsAddressLock is True for both.
                    Return False
                End If
                '蓄積ジョブの削除禁止設定の固定設定値（文字列型）
                If Not Me.IsDeleteJobLock.Equals(.IsDeleteJobLock) Then
                    ' Compared through IsDeleteJobLock, which also writes "False" into an empty
                    ' field on each object.
                    Return False
                End If
                '蓄積ジョブの優先順位変更禁止設定（文字列型）
                If Not Me.IsPriorityJobChangeLock.Equals(.IsPriorityJobChangeLock) Then
                    ' Compared through IsPriorityJobChangeLock, with the same write-back of
                    ' "False" for empty text.
                    Return False
                End If
                'From宛先Bccを表示するの設定値（文字列型）
                If Not Me.DirectEditAddressLock.Equals(.DirectEditAddressLock) Then
                    ' The instance String.Equals is ordinal and case-sensitive, so "On" and "on"
                    ' differ. A Nothing value on this object raises NullReferenceException, while
                    ' Nothing on the other side simply compares unequal.
                    Return False
                End If
                'From宛先Bccを表示するの設定値2（文字列型）
                If Not Me.DirectEditAddressLock2.Equals(.DirectEditAddressLock2) Then
                    ' Same raw-text rule as DirectEditAddressLock.
                    Return False
                End If
                'Fromの固定設定値（文字列型）
                If Not Me.IsFromAddressLock.Equals(.IsFromAddressLock) Then
                    ' Compared through IsFromAddressLock; if either side holds text that CType
                    ' cannot read as a Boolean, that getter raises InvalidCastException before any
                    ' result is returned.
                    Return False
                End If
                'Fromの固定設定値2（文字列型）
                If Not Me.FromAddressLock2.Equals(.FromAddressLock2) Then
                    ' FromAddressLock2 is compared as exact text, unlike FromAddressLock just
                    ' above.
                    Return False
                End If
                '認証データ登録固定設定値(文字列型)
                If Not Me.IsAuthDataRegisterLock.Equals(.IsAuthDataRegisterLock) Then
                    ' Both sides read False unless their text is exactly "On", so "" versus "Off"
                    ' is not a mismatch.
                    Return False
                End If
                '同期トラック配送アプリのトラック名変更同期設定
                If Not Me.ChangeSynchronizedTrack.Equals(.ChangeSynchronizedTrack) Then
                    ' Compared as raw text, so "" against the default "Off" is a mismatch here.
                    Return False
                End If
                'ユーザー別機能適用設定
                If Not Me.ProgramFunctionByUser.Equals(.ProgramFunctionByUser) Then
                    ' Same raw-text comparison as ChangeSynchronizedTrack.
                    Return False
                End If
            End With

            ' Reached only when all thirteen checks match; EditFlag is not among them, so a
            ' Modified object can equal a Registered one.
            Return True
        End Function

        ''' <summary>
        ''' パラメータ=蓄積ジョブの優先順位変更禁止設定
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsPriorityJobChangeLock() As Boolean
            Get
                ' VB's = Nothing test on a String is true for both Nothing and "". The default
                ' "False" is then stored in the field, so PriorityJobChangeLock reads "False"
                ' afterwards.
                If myPriorityJobChangeLock = Nothing OrElse myPriorityJobChangeLock.Length = 0 Then
                    myPriorityJobChangeLock = CStr(False)
                End If
                ' CBool reads the "True"/"False" text that CStr produces, ignoring case; text it
                ' cannot convert raises InvalidCastException.
                Return CBool(myPriorityJobChangeLock)
            End Get
            Set(ByVal value As Boolean)
                ' After this setter the field holds exactly "True" or "False".
                myPriorityJobChangeLock = CStr(value)
            End Set
        End Property
        ''' <summary>
        ''' Inverse view over the same field: storing True writes CStr(Not True) = "False", after
        ''' which IsPriorityJobChangeLock reads False and this property reads True.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsPriorityJobChangeLock_Permission() As Boolean
            Get
                If myPriorityJobChangeLock = Nothing OrElse myPriorityJobChangeLock.Length = 0 Then
                    myPriorityJobChangeLock = CStr(False)
                End If
                Return Not CBool(myPriorityJobChangeLock)
            End Get
            Set(ByVal value As Boolean)
                myPriorityJobChangeLock = CStr(Not value)
            End Set
        End Property

        ''' <summary>
        ''' パラメータ=蓄積ジョブの削除禁止設定の固定設定
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsDeleteJobLock() As Boolean
            Get
                ' Same empty-to-"False" write-back as the priority lock, here applied to the
                ' delete-job text.
                If myDeleteJobLock = Nothing OrElse myDeleteJobLock.Length = 0 Then
                    myDeleteJobLock = CStr(False)
                End If
                Return CBool(myDeleteJobLock)
            End Get
            Set(ByVal value As Boolean)
                ' Writes "True" or "False", replacing whatever text was stored before.
                myDeleteJobLock = CStr(value)
            End Set
        End Property
        ''' <summary>
        ''' Inverse of IsDeleteJobLock over the same field; an empty field reads as permitted
        ''' (True).
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsDeleteJobLock_Permission() As Boolean
            Get
                If myDeleteJobLock = Nothing OrElse myDeleteJobLock.Length = 0 Then
                    myDeleteJobLock = CStr(False)
                End If
                Return Not CBool(myDeleteJobLock)
            End Get
            Set(ByVal value As Boolean)
                myDeleteJobLock = CStr(Not value)
            End Set
        End Property

        ''' <summary>
        ''' IS_ADDRESS_LOCK = 宛先登録ボタン表示モードの設定関連
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsAddressLock() As Boolean
            Get
                ' Empty text is stored as "False" before the mode checks run.
                If myAddressLock = Nothing OrElse myAddressLock.Length = 0 Then
                    myAddressLock = CStr(False)
                End If
                ' The mode constants are matched first because they are not Boolean text. Allow
                ' reads as unlocked, and FixedAdminAddr or PriorityUserAddr reads as locked.
                If myAddressLock.Equals(AddressLock_Allow) Then Return False
                If myAddressLock.Equals(AddressLock_FixedAdmin) OrElse myAddressLock.Equals(AddressLock_PriorityUser) Then Return True
                ' Any other text goes through CType to Boolean: "True"/"False" convert, and text
                ' it cannot read raises InvalidCastException.
                Return CType(myAddressLock, Boolean)
            End Get
            Set(ByVal value As Boolean)
                ' Writing the Boolean replaces any mode string. For example, "FixedAdminAddr"
                ' reads True, and writing True back stores "True", so which of the two locked
                ' modes was set is lost.
                myAddressLock = CStr(value)
            End Set
        End Property
        ''' <summary>
        ''' Inverse of IsAddressLock, computed through it so the mode strings get the same handling;
        ''' "Allow" reads True here.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsAddressLock_Permission() As Boolean
            Get
                If myAddressLock = Nothing OrElse myAddressLock.Length = 0 Then
                    myAddressLock = CStr(False)
                End If
                Return Not IsAddressLock
            End Get
            Set(ByVal value As Boolean)
                ' Writes "True" or "False" directly, again dropping any mode string that was
                ' stored.
                myAddressLock = CStr(Not value)
            End Set
        End Property

        ''' <summary>
        ''' IS_MAGNIFICATION_LOCK = 倍率固定設定値（文字列型）
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsMagnificationLock() As Boolean
            Get
                ' Empty text becomes "False" in the field, the same write-back the other lock
                ' views use.
                If myMagnificationLock = Nothing OrElse myMagnificationLock.Length = 0 Then
                    myMagnificationLock = CStr(False)
                End If
                ' CType from String to Boolean converts the same way CBool does: "True"/"False" in
                ' any case, otherwise InvalidCastException.
                Return CType(myMagnificationLock, Boolean)
            End Get
            Set(ByVal value As Boolean)
                myMagnificationLock = CStr(value)
            End Set
        End Property
        ''' <summary>
        ''' Inverse view over the magnification text; storing False writes "True".
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsMagnificationLock_Permission() As Boolean
            Get
                If myMagnificationLock = Nothing OrElse myMagnificationLock.Length = 0 Then
                    myMagnificationLock = CStr(False)
                End If
                Return Not CType(myMagnificationLock, Boolean)
            End Get
            Set(ByVal value As Boolean)
                myMagnificationLock = CStr(Not value)
            End Set
        End Property

        ''' <summary>
        ''' IS_FROM_ADDRESS_LOCK = Fromの固定設定値（文字列型）
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsFromAddressLock() As Boolean
            Get
                ' Empty From-address text is stored as "False" before conversion.
                If myFromAddressLock = Nothing OrElse myFromAddressLock.Length = 0 Then
                    myFromAddressLock = CStr(False)
                End If
                Return CType(myFromAddressLock, Boolean)
            End Get
            Set(ByVal value As Boolean)
                myFromAddressLock = CStr(value)
            End Set
        End Property
        ''' <summary>
        ''' Inverse view; an empty field reads as permitted (True) and is left holding "False".
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsFromAddressLock_Permission() As Boolean
            Get
                If myFromAddressLock = Nothing OrElse myFromAddressLock.Length = 0 Then
                    myFromAddressLock = CStr(False)
                End If
                Return Not CType(myFromAddressLock, Boolean)
            End Get
            Set(ByVal value As Boolean)
                myFromAddressLock = CStr(Not value)
            End Set
        End Property

        ''' <summary>
        ''' IS_OVERLAY_LOCK = オーバーレイコピー登録の固定設定値（文字列型）
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsOverlayLock() As Boolean
            Get
                ' Overlay text follows the same empty-to-"False" rule before CType converts it.
                If myOverlayLock = Nothing OrElse myOverlayLock.Length = 0 Then
                    myOverlayLock = CStr(False)
                End If
                Return CType(myOverlayLock, Boolean)
            End Get
            Set(ByVal value As Boolean)
                myOverlayLock = CStr(value)
            End Set
        End Property
        ''' <summary>
        ''' Inverse view over the overlay text; storing True writes "False".
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsOverlayLock_Permission() As Boolean
            Get
                If myOverlayLock = Nothing OrElse myOverlayLock.Length = 0 Then
                    myOverlayLock = CStr(False)
                End If
                Return Not CType(myOverlayLock, Boolean)
            End Get
            Set(ByVal value As Boolean)
                myOverlayLock = CStr(Not value)
            End Set
        End Property


        ''' <summary>
        ''' データの状態（数値型）
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property EditFlag() As EEditFlag
            Get
                ' Defaults to Registered and is excluded from XML by XmlIgnore; IsError and
                ' IsEdited read it.
                Return myEditFlag
            End Get
            Set(ByVal value As EEditFlag)
                myEditFlag = value
            End Set
        End Property

        ''' <summary>
        ''' データの状態=エラーの場合True
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsError() As Boolean
            ' Both error states, OnError and OnErrorDuplicate, count as an error; every other
            ' flag, including Registered and Modified, returns False.
            Select Case myEditFlag
                Case EEditFlag.OnError, _
               EEditFlag.OnErrorDuplicate
                    Return True
                Case Else
                    Return False
            End Select
        End Function
        ''' <summary>
        ''' データの状態=編集の場合True
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsEdited() As Boolean
            ' Only Modified counts as edited; an error state returns False here.
            Select Case myEditFlag
                Case EEditFlag.Modified
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' パラメータ=認証データ登録固定設定を返す
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlIgnore()> _
         Public Property IsAuthDataRegisterLock() As Boolean
            Get
                ' Unlike the lock views above, this getter leaves an empty field as it is and just
                ' returns False.
                If myAuthDataRegisterLock = Nothing OrElse myAuthDataRegisterLock.Length = 0 Then
                    Return False
                End If
                ' Only the exact, case-sensitive text "On" reads as True; "True", "on" and "Off"
                ' all read False.
                If myAuthDataRegisterLock.Equals(FUNC_COMMON_ON) Then
                    Return True
                End If
                Return False
            End Get
            Set(ByVal value As Boolean)
                ' Writes "On"/"Off" rather than "True"/"False", so the stored text is what the
                ' getter recognises.
                If value Then
                    myAuthDataRegisterLock = FUNC_COMMON_ON
                Else
                    myAuthDataRegisterLock = FUNC_COMMON_OFF
                End If
            End Set
        End Property

        ''' <summary>
        ''' パラメータ=同期トラック配送アプリのトラック名変更同期設定を取得する
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsChangeSynchronizedTrack() As Boolean
            Get
                ' Empty text is replaced with "Off" in the field, so ChangeSynchronizedTrack reads
                ' "Off" after this getter runs. That changes what Equals later compares as raw
                ' text.
                If String.IsNullOrEmpty(myChangeSynchronizedTrack) Then
                    myChangeSynchronizedTrack = FUNC_COMMON_OFF
                End If
                ' Case-sensitive match, so "on" reads as False.
                If myChangeSynchronizedTrack.Equals(FUNC_COMMON_ON) Then
                    Return True
                End If
                Return False
            End Get
            Set(ByVal value As Boolean)
                ' Always stores one of the two On/Off constants.
                If value Then
                    myChangeSynchronizedTrack = FUNC_COMMON_ON
                Else
                    myChangeSynchronizedTrack = FUNC_COMMON_OFF
                End If
            End Set
        End Property

        ''' <summary>
        ''' パラメータ=ユーザー別機能適用設定
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsProgramFunctionByUser() As Boolean
            Get
                ' Same empty-to-"Off" write-back as IsChangeSynchronizedTrack.
                If String.IsNullOrEmpty(myProgramFunctionByUser) Then
                    myProgramFunctionByUser = FUNC_COMMON_OFF
                End If
                ' True only for the exact text "On".
                If myProgramFunctionByUser.Equals(FUNC_COMMON_ON) Then
                    Return True
                End If
                Return False
            End Get
            Set(ByVal value As Boolean)
                ' Stores "On" or "Off".
                If value Then
                    myProgramFunctionByUser = FUNC_COMMON_ON
                Else
                    myProgramFunctionByUser = FUNC_COMMON_OFF
                End If
            End Set
        End Property
    End Class
End Namespace
