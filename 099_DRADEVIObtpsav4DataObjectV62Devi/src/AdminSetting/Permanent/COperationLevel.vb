' Keeps operation-level lock settings as strings, which are the form written to and read from XML,
' and lays Boolean views over them for code to use. The Is... properties carry XmlIgnore, so they
' stay out of XmlSerializer output. They turn the stored text ("True"/"False", "On"/"Off", or an
' address mode such as "Allow") into a Boolean, and each _Permission twin returns the inverse of
' the same field. Several of these getters write a default into an empty field as they read it, so
' reading a property can change the stored text. Copy duplicates every setting, EditFlag included.
' Equals compares the settings but never EditFlag, and it relies on those defaulting getters for
' most lock fields.
Option Explicit On

Imports System.Xml.Serialization

Namespace AdminSetting.Permanent
''' <summary>
''' 操作レベル
''' </summary>
<Serializable()> Public Class COperationLevel

#Region " Declare - Private "
    ''' <summary>
    ''' New instances start as Registered. Copy carries this value across, but Equals never looks at
    ''' it, so two objects that differ only in edit state compare equal.
    ''' </summary>
    Private myEditFlag As Common.CEnumDefine.EEditFlag = DRADEVIO.bt.psa.v4.DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Registered
    ''' <summary>保護対象プログラムリスト</summary>
    Private myProtectCopyProgramList As Parameter.CProtectCopyProgramCollection = New Parameter.CProtectCopyProgramCollection
    ''' <summary>拡大率（ロック状態）</summary>
    Private myMagnificationLock As String = ""
    ''' <summary>オーバーレイ（ロック状態）</summary>
    Private myOverlayLock As String = ""
    ''' <summary>アドレス</summary>
    Private myAddressLock As String = ""
    ''' <summary>ジョブ削除（ロック状態）</summary>
    Private myDeleteJobLock As String = ""
    ''' <summary>ジョブの優先実行（ロック状態）</summary>
    Private myPriorityJobChangeLock As String = ""
    ''' <summary>アドレス直接入力</summary>
    Private myDirectEditAddressLock As String = ""
    ''' <summary>アドレス直接入力2</summary>
    Private myDirectEditAddressLock2 As String = ""
    ''' <summary>送信元アドレス設定</summary>
    Private myFromAddressLock As String = ""
    ''' <summary>送信元アドレス設定2</summary>
    Private myFromAddressLock2 As String = ""
    ''' <summary>認証データ登録／編集</summary>
    ''' <remarks>このノードは存在しなくてもよい。デフォルトはOff</remarks>
    Private myAuthDataRegisterLock As String = ""
    ''' <summary>クイックモード/トラックモードを利用者変更可否</summary>
    Private myChangeSynchronizedTrack As String = "Off"

    ''' <summary>利用者によるコピープログラムの登録削除可否</summary>
    Private myProgramFunctionByUser As String = "Off"

#End Region

#Region " Declare - Public "
    ''' <summary>On</summary>
    Public Const FUNC_COMMON_ON As String = "On"
    ''' <summary>Off</summary>
    Public Const FUNC_COMMON_OFF As String = "Off"

    ''' <summary>アドレス(ロック)：制限なし</summary>
    Public Const AddressLock_Allow As String = "Allow"
    ''' <summary>アドレス(ロック)：固定管理者</summary>
    Public Const AddressLock_FixedAdmin As String = "FixedAdminAddr"
    ''' <summary>アドレス(ロック)：優先利用者</summary>
    Public Const AddressLock_PriorityUser As String = "PriorityUserAddr"

    ''' <summary>アドレス直接入力(ロック)：FAXのみ</summary> 
    Public Const DirectEditAddressLock_FaxOnly As String = "FaxOnly"
    ''' <summary>アドレス直接入力(ロック)：On</summary> 
    Public Const DirectEditAddressLock_On As String = "On"
    ''' <summary>アドレス直接入力(ロック)：Off</summary> 
    Public Const DirectEditAddressLock_Off As String = "Off"
#End Region

#Region " Property "
    ''' <summary>保護対象プログラムリストを取得／設定します．</summary>
    ''' <value>保護対象プログラムリスト</value>
    ''' <returns>保護対象プログラムリスト</returns>
    Public Property ProtectCopyProgramList() As Parameter.CProtectCopyProgramCollection
        Get
            ' Returns the held collection itself, so changes made through it show in this object.
            ' Copy calls the collection's own Copy instead of handing out this reference.
            Return Me.myProtectCopyProgramList
        End Get
        Set(ByVal Value As Parameter.CProtectCopyProgramCollection)
            ' Nothing is accepted here, but Copy and Equals then raise NullReferenceException when
            ' they call members on the list.
            Me.myProtectCopyProgramList = Value
        End Set
    End Property

    ''' <summary>拡大率（ロック状態）を取得／設定します．</summary>
    ''' <value>拡大率（ロック状態）</value>
    ''' <returns>拡大率（ロック状態）</returns>
    Public Property MagnificationLock() As String
        Get
            Return (Me.myMagnificationLock)
        End Get
        Set(ByVal Value As String)
            Me.myMagnificationLock = Value
        End Set
    End Property

    ''' <summary>オーバーレイ（ロック状態）を取得／設定します．</summary>
    ''' <value>オーバーレイ（ロック状態）</value>
    ''' <returns>オーバーレイ（ロック状態）</returns>
    Public Property OverlayLock() As String
        Get
            Return (Me.myOverlayLock)
        End Get
        Set(ByVal Value As String)
            Me.myOverlayLock = Value
        End Set
    End Property

    ''' <summary>アドレス制限を取得／設定します．</summary>
    ''' <value>アドレス制限</value>
    ''' <returns>アドレス制限</returns>
    Public Property AddressLock() As String
        Get
            Return Me.myAddressLock
        End Get
        Set(ByVal Value As String)
            ' Any text is stored. The IsAddressLock getter understands "True"/"False" and the
            ' three AddressLock_ constants, and Equals compares those constants as text.
            Me.myAddressLock = Value
        End Set
    End Property

    ''' <summary>ジョブ削除（ロック状態）を取得／設定します．</summary>
    ''' <value>ジョブ削除（ロック状態）</value>
    ''' <returns>ジョブ削除（ロック状態）</returns>
    Public Property DeleteJobLock() As String
        Get
            Return (Me.myDeleteJobLock)
        End Get
        Set(ByVal Value As String)
            Me.myDeleteJobLock = Value
        End Set
    End Property

    ''' <summary>ジョブの優先実行（ロック状態）を取得／設定します．</summary>
    ''' <value>ジョブの優先実行（ロック状態）</value>
    ''' <returns>ジョブの優先実行（ロック状態）</returns>
    Public Property PriorityJobChangeLock() As String
        Get
            Return (Me.myPriorityJobChangeLock)
        End Get
        Set(ByVal Value As String)
            Me.myPriorityJobChangeLock = Value
        End Set
    End Property

    ''' <summary>アドレス直接入力を取得／設定します．</summary>
    ''' <value>アドレス直接入力</value>
    ''' <returns>アドレス直接入力</returns>
    Public Property DirectEditAddressLock() As String
        Get
            Return Me.myDirectEditAddressLock
        End Get
        Set(ByVal Value As String)
            ' Has no Boolean view and is compared as raw text in Equals. The
            ' DirectEditAddressLock_ constants name three values for it, but the setter does not
            ' limit it to them.
            Me.myDirectEditAddressLock = Value
        End Set
    End Property

    ''' <summary>アドレス直接入力2を取得／設定します．</summary>
    ''' <value>アドレス直接入力2</value>
    ''' <returns>アドレス直接入力2</returns>
    Public Property DirectEditAddressLock2() As String
        Get
            Return Me.myDirectEditAddressLock2
        End Get
        Set(ByVal Value As String)
            Me.myDirectEditAddressLock2 = Value
        End Set
    End Property

    ''' <summary>送信元アドレス設定を取得／設定します．</summary>
    ''' <value>送信元アドレス設定</value>
    ''' <returns>送信元アドレス設定</returns>
    Public Property FromAddressLock() As String
        Get
            Return Me.myFromAddressLock
        End Get
        Set(ByVal Value As String)
            Me.myFromAddressLock = Value
        End Set
    End Property

    ''' <summary>送信元アドレス設定2を取得／設定します．</summary>
    ''' <value>送信元アドレス設定2</value>
    ''' <returns>送信元アドレス設定2</returns>
    Public Property FromAddressLock2() As String
        Get
            Return Me.myFromAddressLock2
        End Get
        Set(ByVal Value As String)
            ' Unlike FromAddressLock, this value has no Boolean view, so Equals compares it as
            ' exact text.
            Me.myFromAddressLock2 = Value
        End Set
    End Property

    ''' <summary>認証データ登録／編集を取得／設定します．</summary>
    ''' <value>認証データ登録／編集</value>
    ''' <returns>認証データ登録／編集</returns>
    Public Property AuthDataRegisterLock() As String
        Get
            Return Me.myAuthDataRegisterLock
        End Get
        Set(ByVal Value As String)
            ' Stays "" when the node is absent. The IsAuthDataRegisterLock getter reads that as
            ' off and does not write anything back.
            Me.myAuthDataRegisterLock = Value
        End Set
    End Property

    ''' <summary>クイックモード/トラックモードを利用者変更可否を取得／設定します．</summary>
    ''' <value>クイックモード/トラックモードを利用者変更可否</value>
    ''' <returns>クイックモード/トラックモードを利用者変更可否</returns>
    Public Property ChangeSynchronizedTrack() As String
        Get
            Return Me.myChangeSynchronizedTrack
        End Get
        Set(ByVal Value As String)
            Me.myChangeSynchronizedTrack = Value
        End Set
    End Property


    ''' <summary>
    ''' Holds "On" or "Off" as text. IsProgramFunctionByUser is its Boolean view, and Equals
    ''' compares this raw string, so "" and "Off" differ here.
    ''' </summary>
    Public Property ProgramFunctionByUser() As String
        Get
            Return Me.myProgramFunctionByUser
        End Get
        Set(ByVal value As String)
            Me.myProgramFunctionByUser = value
        End Set
    End Property

#End Region

#Region " Method "
    ''' <summary>オブジェクトのコピーを返します．</summary>
    ''' <returns><see cref="COperationLevel">コピーである操作レベル情報</see></returns>
    Public Function Copy() As COperationLevel
        ' Builds the new instance through the public setters. Strings are immutable in .NET, so
        ' assigning them leaves no changeable state shared between the two objects.
        Dim objInfo As New COperationLevel
        With objInfo
            .EditFlag = Me.EditFlag
            ' The collection goes through its own Copy instead of having this object's reference
            ' assigned.
            .ProtectCopyProgramList = Me.ProtectCopyProgramList.Copy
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
            ' A new field must be added both here and in Equals, or the copy keeps the field's
            ' initial value.
            .ProgramFunctionByUser = Me.ProgramFunctionByUser
        End With
        Return objInfo
    End Function

    ''' <summary>
    ''' オブジェクトが等しいかを返します．
    ''' </summary>
    ''' <param name="objInfo">比較対象の<see cref="COperationLevel">操作レベル</see>情報</param>
    ''' <returns>オブジェクトが等しければ True</returns>
    Public Overloads Function Equals(ByVal objInfo As COperationLevel) As Boolean
        ' objInfo must not be Nothing, because the first member access on it raises
        ' NullReferenceException. Only a call with a COperationLevel-typed argument reaches this
        ' overload, since Object.Equals is overloaded here, not overridden.
        Dim objTmp As COperationLevel = objInfo

        ' The program list is checked first through the collection's own Equals, and any mismatch
        ' ends the comparison at once.
        If (Me.ProtectCopyProgramList.Equals(objTmp.ProtectCopyProgramList) = False) Then Return False
        ' The lock fields here, except AddressLock, are compared through their Is properties, so
        ' "" and "False" count as equal. Reading them also writes "False" into empty fields of
        ' both objects. AddressLock's own mode values (Allow and the like) are compared as text.
        If (Me.IsMagnificationLock.Equals(objTmp.IsMagnificationLock) = False) Then Return False
        If (Me.IsOverlayLock.Equals(objTmp.IsOverlayLock) = False) Then Return False
        ' Example: if Me holds "Allow" and the other holds "", this branch runs and fails on text,
        ' although IsAddressLock would read False for both. If Me holds "False" and the other
        ' holds "", the ElseIf runs instead; it writes "False" into the other object and finds the
        ' two equal.
        If IsAddressLockMode(Me.AddressLock) OrElse IsAddressLockMode(objTmp.AddressLock) Then
            If (String.Equals(Me.AddressLock, objTmp.AddressLock) = False) Then Return False
        ElseIf (Me.IsAddressLock.Equals(objTmp.IsAddressLock) = False) Then
            Return False
        End If
        If (Me.IsDeleteJobLock.Equals(objTmp.IsDeleteJobLock) = False) Then Return False
        If (Me.IsPriorityJobChangeLock.Equals(objTmp.IsPriorityJobChangeLock) = False) Then Return False
        ' Both direct-entry fields are compared as exact, case-sensitive text, so "" and "Off"
        ' differ. A Nothing value on Me raises NullReferenceException.
        If (Me.DirectEditAddressLock.Equals(objTmp.DirectEditAddressLock) = False) Then Return False
        If (Me.DirectEditAddressLock2.Equals(objTmp.DirectEditAddressLock2) = False) Then Return False
        If (Me.IsFromAddressLock.Equals(objTmp.IsFromAddressLock) = False) Then Return False
        ' FromAddressLock2 is compared as raw text, while FromAddressLock above goes through its
        ' Boolean view.
        If (Me.FromAddressLock2.Equals(objTmp.FromAddressLock2) = False) Then Return False
        ' IsAuthDataRegisterLock reads both "" and "Off" as False without writing anything back,
        ' so an absent value and an explicit Off compare equal.
        If (Me.IsAuthDataRegisterLock.Equals(objTmp.IsAuthDataRegisterLock) = False) Then Return False
        ' These two are compared as stored text. A field still holding "" therefore differs from
        ' one the Is getters have already defaulted to "Off".
        If (Me.ChangeSynchronizedTrack.Equals(objTmp.ChangeSynchronizedTrack) = False) Then Return False
        If (Me.ProgramFunctionByUser.Equals(objTmp.ProgramFunctionByUser) = False) Then Return False
        ' Clears only the local alias; the caller's reference is not touched.
        objTmp = Nothing
        Return True
    End Function

    ''' <summary>
    ''' Address Lockが宣言済みの選択値(Allow等)かどうか
    ''' </summary>
    Private Shared Function IsAddressLockMode(ByVal value As String) As Boolean
        ' Each test is an exact, case-sensitive match. Nothing or "" returns False, because
        ' String.Equals returns False for a null or different argument.
        Return AddressLock_Allow.Equals(value) OrElse AddressLock_FixedAdmin.Equals(value) _
            OrElse AddressLock_PriorityUser.Equals(value)
    End Function

    ''' <summary>ジョブの優先実行（ロック状態）を取得／設定します．</summary>
    ''' <value>ジョブの優先実行（ロック状態）</value>
    ''' <returns>ジョブの優先実行（ロック状態。禁止であればTrue）</returns>
    <XmlIgnoreAttribute()> Public Property IsPriorityJobChangeLock() As Boolean
        Get
            ' In VB, comparing a String to Nothing with = is True for both null and empty text, so
            ' either case is replaced before conversion. The getter therefore changes the stored
            ' field.
            If (Me.myPriorityJobChangeLock = Nothing) OrElse (Me.myPriorityJobChangeLock.Length = 0) Then
                ' With Option Strict off, assigning the Boolean False stores its text form
                ' "False", and that text is what serialization then writes.
                Me.myPriorityJobChangeLock = False
            End If
            ' CBool accepts "True"/"False" in any letter case, and numeric text where 0 is False
            ' and any other number is True. Other text, such as "On", raises InvalidCastException.
            Return CBool(Me.myPriorityJobChangeLock)
        End Get
        Set(ByVal Value As Boolean)
            ' The Boolean is stored as its text form, "True" or "False".
            Me.myPriorityJobChangeLock = Value
        End Set
    End Property

    ''' <summary>
    ''' Inverse view of the same field: permission is True when the lock is False. Example: setting
    ''' it to True stores "False", and reading an empty field writes "False" and returns True.
    ''' </summary>
    <XmlIgnoreAttribute()> Public Property IsPriorityJobChangeLock_Permission() As Boolean
        Get
            If (Me.myPriorityJobChangeLock = Nothing) OrElse (Me.myPriorityJobChangeLock.Length = 0) Then
                Me.myPriorityJobChangeLock = False
            End If
            Return Not CBool(Me.myPriorityJobChangeLock)
        End Get
        Set(ByVal Value As Boolean)
            Me.myPriorityJobChangeLock = Not Value
        End Set
    End Property

    ''' <summary>ジョブ削除（ロック状態）を取得／設定します．</summary>
    ''' <value>ジョブ削除（ロック状態）</value>
    ''' <returns>ジョブ削除（ロック状態。禁止であればTrue）</returns>
    <XmlIgnoreAttribute()> Public Property IsDeleteJobLock() As Boolean
        Get
            ' Defaults and converts the same way as IsPriorityJobChangeLock, but works on the
            ' job-delete field.
            If (Me.myDeleteJobLock = Nothing) OrElse (Me.myDeleteJobLock.Length = 0) Then
                Me.myDeleteJobLock = False
            End If
            Return CBool(Me.myDeleteJobLock)
        End Get
        Set(ByVal Value As Boolean)
            Me.myDeleteJobLock = Value
        End Set
    End Property

    ''' <summary>
    ''' Inverse of IsDeleteJobLock over the same field. Setting permission to False stores "True".
    ''' </summary>
    <XmlIgnoreAttribute()> Public Property IsDeleteJobLock_Permission() As Boolean
        Get
            If (Me.myDeleteJobLock = Nothing) OrElse (Me.myDeleteJobLock.Length = 0) Then
                Me.myDeleteJobLock = False
            End If
            Return Not CBool(Me.myDeleteJobLock)
        End Get
        Set(ByVal Value As Boolean)
            Me.myDeleteJobLock = Not Value
        End Set
    End Property

    ''' <summary>宛先を取得／設定します．</summary>
    ''' <value>アドレス（制限状態）</value>
    ''' <returns>アドレス（制限状態）</returns>
    <XmlIgnoreAttribute()> Public Property IsAddressLock() As Boolean
        Get
            ' An empty value becomes "False" first, so the Equals calls on the next lines never
            ' run on Nothing.
            If (Me.myAddressLock = Nothing) OrElse (Me.myAddressLock.Length = 0) Then
                Me.myAddressLock = False
            End If
            ' Mode values are resolved before CBool, which would reject them. "Allow" returns
            ' False here, and "FixedAdminAddr" or "PriorityUserAddr" returns True on the next
            ' line.
            If Me.myAddressLock.Equals(AddressLock_Allow) Then Return False
            If Me.myAddressLock.Equals(AddressLock_FixedAdmin) OrElse Me.myAddressLock.Equals(AddressLock_PriorityUser) Then Return True
            ' Only Boolean-like text reaches this point; for example "True" returns True, and any
            ' other unknown text throws.
            Return CBool(Me.myAddressLock)
        End Get
        Set(ByVal Value As Boolean)
            ' Stores "True" or "False". Setting this property on an object that holds a mode such
            ' as "PriorityUserAddr" therefore replaces the mode with plain Boolean text.
            Me.myAddressLock = Value
        End Set
    End Property
    <XmlIgnoreAttribute()> Public Property IsAddressLock_Permission() As Boolean
        Get
            If (Me.myAddressLock = Nothing) OrElse (Me.myAddressLock.Length = 0) Then
                Me.myAddressLock = False
            End If
            ' Delegates to IsAddressLock so that the mode constants are honoured; a stored "Allow"
            ' therefore reads True here.
            Return Not IsAddressLock
        End Get
        Set(ByVal Value As Boolean)
            ' Stores the inverse as "True" or "False", so any mode text is lost, the same as with
            ' the IsAddressLock setter.
            Me.myAddressLock = Not Value
        End Set
    End Property

    ''' <summary>拡大率（ロック状態）を取得／設定します．</summary>
    ''' <value>拡大率（ロック状態）</value>
    ''' <returns>拡大率（ロック状態。禁止であればTrue）</returns>
    <XmlIgnoreAttribute()> Public Property IsMagnificationLock() As Boolean
        Get
            If (Me.myMagnificationLock = Nothing) OrElse (Me.myMagnificationLock.Length = 0) Then
                Me.myMagnificationLock = False
            End If
            Return CBool(Me.myMagnificationLock)
        End Get
        Set(ByVal Value As Boolean)
            Me.myMagnificationLock = Value
        End Set
    End Property

    ''' <summary>
    ''' Inverse view over the magnification field. Setting permission to False stores "True".
    ''' </summary>
    <XmlIgnoreAttribute()> Public Property IsMagnificationLock_Permission() As Boolean
        Get
            If (Me.myMagnificationLock = Nothing) OrElse (Me.myMagnificationLock.Length = 0) Then
                Me.myMagnificationLock = False
            End If
            Return Not CBool(Me.myMagnificationLock)
        End Get
        Set(ByVal Value As Boolean)
            Me.myMagnificationLock = Not Value
        End Set
    End Property

    ''' <summary>送信元アドレス設定（ロック状態）を取得／設定します．</summary>
    ''' <value>送信元アドレス設定（ロック状態）</value>
    ''' <returns>送信元アドレス設定（ロック状態。禁止であればTrue）</returns>
    <XmlIgnoreAttribute()> Public Property IsFromAddressLock() As Boolean
        Get
            If (Me.myFromAddressLock = Nothing) OrElse (Me.myFromAddressLock.Length = 0) Then
                Me.myFromAddressLock = False
            End If
            Return CBool(Me.myFromAddressLock)
        End Get
        Set(ByVal Value As Boolean)
            Me.myFromAddressLock = Value
        End Set
    End Property

    ''' <summary>
    ''' Inverse of IsFromAddressLock over the same field; FromAddressLock2 is not affected.
    ''' </summary>
    <XmlIgnoreAttribute()> Public Property IsFromAddressLock_Permission() As Boolean
        Get
            If (Me.myFromAddressLock = Nothing) OrElse (Me.myFromAddressLock.Length = 0) Then
                Me.myFromAddressLock = False
            End If
            Return Not CBool(Me.myFromAddressLock)
        End Get
        Set(ByVal Value As Boolean)
            Me.myFromAddressLock = Not Value
        End Set
    End Property

    ''' <summary>オーバーレイ（ロック状態）を取得／設定します．</summary>
    ''' <value>オーバーレイ（ロック状態）</value>
    ''' <returns>オーバーレイ（ロック状態。禁止であればTrue）</returns>
    <XmlIgnoreAttribute()> Public Property IsOverlayLock() As Boolean
        Get
            If (Me.myOverlayLock = Nothing) OrElse (Me.myOverlayLock.Length = 0) Then
                Me.myOverlayLock = False
            End If
            Return CBool(Me.myOverlayLock)
        End Get
        Set(ByVal Value As Boolean)
            Me.myOverlayLock = Value
        End Set
    End Property

    ''' <summary>
    ''' Inverse of IsOverlayLock. For example, a stored "True" reads False here.
    ''' </summary>
    <XmlIgnoreAttribute()> Public Property IsOverlayLock_Permission() As Boolean
        Get
            If (Me.myOverlayLock = Nothing) OrElse (Me.myOverlayLock.Length = 0) Then
                Me.myOverlayLock = False
            End If
            Return Not CBool(Me.myOverlayLock)
        End Get
        Set(ByVal Value As Boolean)
            Me.myOverlayLock = Not Value
        End Set
    End Property


    ''' <summary>編集状態を取得／設定します．</summary>
    ''' <value>編集状態</value>
    ''' <returns>編集状態</returns>
    <XmlIgnoreAttribute()> Public Property EditFlag() As Common.CEnumDefine.EEditFlag
        Get
            ' XmlIgnore keeps the edit state out of XmlSerializer output, so it is held only in
            ' memory and carried across by Copy.
            Return Me.myEditFlag
        End Get
        Set(ByVal Value As Common.CEnumDefine.EEditFlag)
            Me.myEditFlag = Value
        End Set
    End Property

    ''' <summary>エラーデータか否か</summary>
    ''' <returns>エラーデータならTrue</returns>
    Public Function IsError() As Boolean
        ' OnError and OnErrorDuplicate both count as errors. Every other flag, including Modified,
        ' returns False.
        Select Case Me.myEditFlag
            Case Common.CEnumDefine.EEditFlag.OnError, Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                Return True
            Case Else
                Return False
        End Select
    End Function

    ''' <summary>編集済みか否か</summary>
    ''' <returns>編集済みならtrue</returns>
    Public Function IsEdited() As Boolean
        ' Only Modified counts as edited. Because the error flags return False here, IsError and
        ' IsEdited are never both True.
        Select Case Me.myEditFlag
            Case Common.CEnumDefine.EEditFlag.Modified
                Return True
            Case Else
                Return False
        End Select
    End Function
    ''' <summary>
    ''' 認証データ登録／編集を取得／設定します
    ''' </summary>
    ''' <returns>認証データ登録／編集の許可設定状態</returns>
    <XmlIgnore()> _
    Public Property IsAuthDataRegisterLock() As Boolean
        Get
            ' Unlike the other lock getters, this one does not write back a default when the value
            ' is absent, so the field stays "".
            If (Me.myAuthDataRegisterLock = Nothing) OrElse (Me.myAuthDataRegisterLock.Length = 0) Then
                Return False
            End If
            ' Exact, case-sensitive match: only "On" gives True, and "on", "True" or any other
            ' text reads as False.
            If Me.myAuthDataRegisterLock.Equals(COperationLevel.FUNC_COMMON_ON) Then
                Return True
            End If
            Return False
        End Get
        Set(ByVal value As Boolean)
            ' Writes the On/Off constants, not "True"/"False", to keep the text form this field
            ' uses.
            If value Then
                Me.myAuthDataRegisterLock = COperationLevel.FUNC_COMMON_ON
            Else
                Me.myAuthDataRegisterLock = COperationLevel.FUNC_COMMON_OFF
            End If
        End Set
    End Property

#End Region

    ''' <summary>クイックモード/トラックモードを利用者変更可否を取得／設定します．</summary>
    ''' <value>クイックモード/トラックモードを利用者変更可否</value>
    ''' <returns>クイックモード/トラックモードを利用者変更可否</returns>
    <XmlIgnore()> _
    Public Property IsChangeSynchronizedTrack() As Boolean
        Get
            ' An empty or Nothing field is set to "Off" as a side effect of reading it.
            If String.IsNullOrEmpty(Me.myChangeSynchronizedTrack) Then
                Me.myChangeSynchronizedTrack = COperationLevel.FUNC_COMMON_OFF
            End If
            ' Only an exact "On" returns True; any other stored text reads as False.
            If Me.myChangeSynchronizedTrack.Equals(COperationLevel.FUNC_COMMON_ON) Then
                Return True
            End If
            Return False
        End Get
        Set(ByVal Value As Boolean)
            If Value Then
                Me.myChangeSynchronizedTrack = COperationLevel.FUNC_COMMON_ON
            Else
                Me.myChangeSynchronizedTrack = COperationLevel.FUNC_COMMON_OFF
            End If
        End Set
    End Property

    ''' <summary>
    ''' 利用者によるコピープログラムの登録削除可否の機能設定状態を取得／設定します.
    ''' </summary>
    ''' <value>True:ON, False:OFF</value>
    ''' <returns>利用者によるコピープログラムの登録削除可否の機能設定状態</returns>
    <XmlIgnoreAttribute()> _
    Public Property IsProgramFunctionByUser() As Boolean
        Get
            ' Defaults in the same way as IsChangeSynchronizedTrack: Nothing or "" becomes "Off"
            ' and then reads False.
            If String.IsNullOrEmpty(Me.myProgramFunctionByUser) Then
                Me.myProgramFunctionByUser = COperationLevel.FUNC_COMMON_OFF
            End If

            If Me.myProgramFunctionByUser.Equals(COperationLevel.FUNC_COMMON_ON) Then
                Return True
            End If
            Return False
        End Get
        Set(ByVal value As Boolean)
            ' Writes "On" or "Off", so the raw ProgramFunctionByUser string that Equals compares
            ' stays in that form.
            If value Then
                Me.myProgramFunctionByUser = COperationLevel.FUNC_COMMON_ON
            Else
                Me.myProgramFunctionByUser = COperationLevel.FUNC_COMMON_OFF
            End If
        End Set
    End Property

End Class

End Namespace
