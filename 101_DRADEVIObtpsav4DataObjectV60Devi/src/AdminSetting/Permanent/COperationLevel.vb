' Holds the admin Operation Level settings, mostly lock switches, as strings, with Boolean views
' layered over them. Each setting lives in a String field behind a plain property. Most Is...
' properties convert that string to a Boolean, and their _Permission twins return the inverse. All
' of those views are marked XmlIgnore, so XmlSerializer skips them and writes only the string
' forms and the program list. Several Boolean getters write a normalized value back into the
' field, so reading them changes what the string properties return. Copy duplicates the raw
' strings, while Equals compares some settings through the Boolean views and others as raw
' strings.
Imports DRADEVIO.bt.psa.v4.DataObjectV60.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV60.Device.AdminSetting.Permanent.Parameter
Imports System.Xml.Serialization
Namespace AdminSetting.Permanent
	''' <summary>
	''' Admin Setting > Operation Level情報
	''' </summary>
	''' <remarks></remarks>
    Public Class COperationLevel
#Region "Field"
        ''' <summary>編集フラグ</summary>
		Private myEditFlag As CEnumDefine.EEditFlag = CEnumDefine.EEditFlag.Registered
#End Region
#Region "Field"
        ''' <summary>Protect Copy Program</summary>
        Private myProtectCopyProgramList As CProtectCopyProgramCollection = New CProtectCopyProgramCollection
        ''' <summary>Magnification Lock</summary>
        Private myMagnificationLock As String = String.Empty
        ''' <summary>Overlay Lock</summary>
        Private myOverlayLock As String = String.Empty
        ''' <summary>Address Lock</summary>
        Private myAddressLock As String = String.Empty
        ''' <summary>Delete Job Lock</summary>
        Private myDeleteJobLock As String = String.Empty
        ''' <summary>Priority Job Change Lock</summary>
        '''<remarks>[ジョブプライオリティ設定]Exclude Job Priority Change From Lock解除対象</remarks>
        Private myPriorityJobChangeLock As String = String.Empty
        ''' <summary>Direct Edit Address Lock</summary>
        Private myDirectEditAddressLock As String = String.Empty
        ''' <summary>ダイレクトメール宛先一覧への追加</summary>
        Private myDirectEditAddressLock2 As String = String.Empty
        ''' <summary>差出人入力禁止</summary>
        Private myFromAddressLock As String = String.Empty
        ''' <summary>宛先一覧へ追加</summary>
        Private myFromAddressLock2 As String = String.Empty
        ''' <summary>ユーザー情報の登録追加</summary>
        Private myAuthDataRegisterLock As String = String.Empty
        ' 20090126-01 >>>>>>
        Private myChangeSynchronizedTrack As String = "Off"
        ' 20090126-01 <<<<<<
        Private myProgramFunctionByUser As String = "Off"

#End Region

#Region "Const"

        ''' <summary>
        ''' These match the "On"/"Off" literals that the IsAuthDataRegisterLock,
        ''' IsChangeSynchronizedTrack and IsProgramFunctionByUser setters write and their getters
        ''' test.
        ''' </summary>
        Public Const FUNC_COMMON_ON As String = "On"
        Public Const FUNC_COMMON_OFF As String = "Off"

        ' Address Lock
        Public Const AddressLock_Allow As String = "Allow"
        ''' <summary>
        ''' Together with Allow, these are the only values IsAddressLockMode recognizes.
        ''' IsAddressLock reads Allow as unlocked and these two as locked. Once either side holds
        ''' one of the three, Equals compares AddressLock as an exact string.
        ''' </summary>
        Public Const AddressLock_FixedAdmin As String = "FixedAdminAddr"
        Public Const AddressLock_PriorityUser As String = "PriorityUserAddr"

        ' Direct Edit Address Lock
        Public Const DirectEditAddressLock_FaxOnly As String = "FaxOnly"
        ''' <summary>
        ''' DirectEditAddressLock has no Boolean view in this class, and Equals compares its raw
        ''' string, so FaxOnly, On, Off and an empty value are all different settings there.
        ''' </summary>
        Public Const DirectEditAddressLock_On As String = "On"
        Public Const DirectEditAddressLock_Off As String = "Off"

#End Region

#Region "Property"

        ''' <summary>
        ''' Get and Set hand out and store the list by reference; only Copy asks the list for its
        ''' own Copy.
        ''' </summary>
        Public Property ProtectCopyProgramList() As CProtectCopyProgramCollection
            Get
                Return Me.myProtectCopyProgramList
            End Get
            Set(ByVal value As CProtectCopyProgramCollection)
                Me.myProtectCopyProgramList = value
            End Set
        End Property

        ''' <summary>
        ''' Raw text behind IsMagnificationLock and its _Permission twin; those setters store "True"
        ''' or "False" here, and reading either getter turns an empty value into "False".
        ''' </summary>
        Public Property MagnificationLock() As String
            Get
                Return Me.myMagnificationLock
            End Get
            Set(ByVal value As String)
                Me.myMagnificationLock = value
            End Set
        End Property

        Public Property OverlayLock() As String
            Get
                Return Me.myOverlayLock
            End Get
            Set(ByVal value As String)
                Me.myOverlayLock = value
            End Set
        End Property

        ''' <summary>
        ''' May hold an address mode name (see the AddressLock_ constants) or the "True"/"False"
        ''' text written by IsAddressLock and IsAddressLock_Permission. Setting either Boolean
        ''' property replaces a mode name with that text.
        ''' </summary>
        Public Property AddressLock() As String
            Get
                Return Me.myAddressLock
            End Get
            Set(ByVal value As String)
                Me.myAddressLock = value
            End Set
        End Property

        Public Property DeleteJobLock() As String
            Get
                Return Me.myDeleteJobLock
            End Get
            Set(ByVal value As String)
                Me.myDeleteJobLock = value
            End Set
        End Property

        ''' <summary>
        ''' Raw text behind IsPriorityJobChangeLock and IsPriorityJobChangeLock_Permission; reading
        ''' either one replaces an empty value with "False".
        ''' </summary>
        Public Property PriorityJobChangeLock() As String
            Get
                Return Me.myPriorityJobChangeLock
            End Get
            Set(ByVal value As String)
                Me.myPriorityJobChangeLock = value
            End Set
        End Property

        Public Property DirectEditAddressLock() As String
            Get
                Return Me.myDirectEditAddressLock
            End Get
            Set(ByVal value As String)
                Me.myDirectEditAddressLock = value
            End Set
        End Property

        ''' <summary>
        ''' No Boolean view exists for this value, and Equals compares it as a raw string.
        ''' </summary>
        Public Property DirectEditAddressLock2() As String
            Get
                Return Me.myDirectEditAddressLock2
            End Get
            Set(ByVal value As String)
                Me.myDirectEditAddressLock2 = value
            End Set
        End Property

        Public Property FromAddressLock() As String
            Get
                Return Me.myFromAddressLock
            End Get
            Set(ByVal value As String)
                Me.myFromAddressLock = value
            End Set
        End Property

        ''' <summary>
        ''' Unlike FromAddressLock, this value has no Boolean view and is compared raw in Equals.
        ''' </summary>
        Public Property FromAddressLock2() As String
            Get
                Return Me.myFromAddressLock2
            End Get
            Set(ByVal value As String)
                Me.myFromAddressLock2 = value
            End Set
        End Property

        ''' <summary>
        ''' Unlike most lock strings, this one takes "On"/"Off", the text IsAuthDataRegisterLock
        ''' writes and tests.
        ''' </summary>
        Public Property AuthDataRegisterLock() As String
            Get
                Return Me.myAuthDataRegisterLock
            End Get
            Set(ByVal value As String)
                Me.myAuthDataRegisterLock = value
            End Set
        End Property

        ''' <summary>
        ''' Defaults to "Off". Equals compares this raw string, so an empty value and "Off" differ
        ''' there even though IsChangeSynchronizedTrack reads both as False.
        ''' </summary>
        Public Property ChangeSynchronizedTrack() As String
            Get
                Return Me.myChangeSynchronizedTrack
            End Get
            Set(ByVal value As String)
                Me.myChangeSynchronizedTrack = value
            End Set
        End Property

        Public Property ProgramFunctionByUser() As String
            Get
                Return Me.myProgramFunctionByUser
            End Get
            Set(ByVal value As String)
                Me.myProgramFunctionByUser = value
            End Set
        End Property

#End Region

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()
            '以降はデフォルト値指定
        End Sub

        ''' <summary>
        ''' コピー生成処理
        ''' </summary>
        ''' <returns>生成後のコピー情報</returns>
        ''' <remarks></remarks>
        Public Function Copy() As COperationLevel
            ' The new instance starts from the field defaults, and every setting is then
            ' overwritten from this one, so none of those defaults remain in the copy.
            Dim dest As COperationLevel = New COperationLevel
            With dest
                ' EditFlag is carried over even though Equals does not compare it.
                .EditFlag = Me.EditFlag

                ' The list goes through its own Copy rather than being shared. The strings below
                ' are assigned directly, which keeps raw forms such as an empty value or an
                ' address mode name exactly as they are instead of passing them through the
                ' Boolean views.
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
                .ProgramFunctionByUser = Me.ProgramFunctionByUser
            End With
            Return dest
        End Function

        ''' <summary>
        ''' 比較処理
        ''' </summary>
        ''' <param name="objInfo">比較対象</param>
        ''' <returns>True:一致 / False:不一致</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As COperationLevel) As Boolean
            ' objInfo must not be Nothing, because the first check reads
            ' dest.ProtectCopyProgramList and would throw NullReferenceException. EditFlag is not
            ' compared, so two objects that differ only in edit state are equal.
            Dim dest As COperationLevel = objInfo

            If Me.ProtectCopyProgramList.Equals(dest.ProtectCopyProgramList) = False Then
                Return False
            End If
            ' From here on, the Is... getters normalize an empty field to "False" in both objects,
            ' so calling Equals can change what the string properties return afterwards. For these
            ' settings, an empty value and "False" compare equal.
            If Me.IsMagnificationLock.Equals(dest.IsMagnificationLock) = False Then
                Return False
            End If
            If Me.IsOverlayLock.Equals(dest.IsOverlayLock) = False Then
                Return False
            End If
            ' If either side holds an address mode name, the strings must match exactly. Example:
            ' "Allow" against "False" is unequal although IsAddressLock is False for both. ""
            ' against "False" takes the ElseIf branch and is equal, because both read False.
            If IsAddressLockMode(Me.AddressLock) OrElse IsAddressLockMode(dest.AddressLock) Then
                If String.Equals(Me.AddressLock, dest.AddressLock) = False Then
                    Return False
                End If
            ElseIf Me.IsAddressLock.Equals(dest.IsAddressLock) = False Then
                Return False
            End If
            If Me.IsDeleteJobLock.Equals(dest.IsDeleteJobLock) = False Then
                Return False
            End If
            If Me.IsPriorityJobChangeLock.Equals(dest.IsPriorityJobChangeLock) = False Then
                Return False
            End If
            ' DirectEditAddressLock, DirectEditAddressLock2 and FromAddressLock2 are compared as
            ' raw, case-sensitive strings with no empty-value normalization. A Nothing value on
            ' this side raises NullReferenceException, while Nothing on the other side just counts
            ' as different.
            If Me.DirectEditAddressLock.Equals(dest.DirectEditAddressLock) = False Then
                Return False
            End If
            If Me.DirectEditAddressLock2.Equals(dest.DirectEditAddressLock2) = False Then
                Return False
            End If
            ' FromAddressLock goes through its Boolean view, while FromAddressLock2 is compared
            ' raw.
            If Me.IsFromAddressLock.Equals(dest.IsFromAddressLock) = False Then
                Return False
            End If
            If Me.FromAddressLock2.Equals(dest.FromAddressLock2) = False Then
                Return False
            End If
            ' IsAuthDataRegisterLock reads empty, "Off" and any text other than "On" as False, so
            ' all of those compare equal here.
            If Me.IsAuthDataRegisterLock.Equals(dest.IsAuthDataRegisterLock) = False Then
                Return False
            End If
            ' ChangeSynchronizedTrack and ProgramFunctionByUser are compared as raw strings, not
            ' through their Is... views, so "" and "Off" differ here.
            If Me.ChangeSynchronizedTrack.Equals(dest.ChangeSynchronizedTrack) = False Then
                Return False
            End If
            If Me.ProgramFunctionByUser.Equals(dest.ProgramFunctionByUser) = False _
            Then
                Return False
            End If
            ' Reached only when every check above matched.
            Return True
        End Function

        ''' <summary>
        ''' Address Lockが宣言済みの選択値(Allow等)かどうか
        ''' </summary>
        Private Shared Function IsAddressLockMode(ByVal value As String) As Boolean
            ' Exact, case-sensitive match against the three AddressLock_ constants. Nothing, "",
            ' "True", "False" and "allow" all return False. The value is tested as stored, without
            ' the empty-to-"False" normalization.
            Return AddressLock_Allow.Equals(value) OrElse AddressLock_FixedAdmin.Equals(value) _
                OrElse AddressLock_PriorityUser.Equals(value)
        End Function

        ''' <summary>
        ''' [ジョブプライオリティ設定]Exclude Job Priority Change From Lock解除対象(設定値)
        ''' </summary>
        ''' <value>True:変更不可 / False:変更可</value>
        ''' <returns>True:変更不可 / False:変更可</returns>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property IsPriorityJobChangeLock() As Boolean
            Get
                ' In VB, comparing a String with Nothing is also true for "", so both cases take
                ' this branch. Assigning False to the String field stores "False", and that
                ' write-back stays after the getter returns.
                If Me.myPriorityJobChangeLock = Nothing OrElse Me.myPriorityJobChangeLock.Length = 0 Then
                    Me.myPriorityJobChangeLock = False
                End If
                ' Returning the String as a Boolean converts it at run time: "True" gives True and
                ' "False" gives False. Text that is neither Boolean nor numeric, such as "On",
                ' raises InvalidCastException.
                Return Me.myPriorityJobChangeLock
            End Get
            Set(ByVal value As Boolean)
                ' The Boolean is stored as its text, "True" or "False".
                Me.myPriorityJobChangeLock = value
            End Set
        End Property

        ''' <summary>
        ''' [ジョブプライオリティ設定]Exclude Job Priority Change From Lock解除対象(判定)
        ''' </summary>
        ''' <value>変更可否</value>
        ''' <returns>変更可否</returns>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property IsPriorityJobChangeLock_Permission() As Boolean
            Get
                If Me.myPriorityJobChangeLock = Nothing OrElse Me.myPriorityJobChangeLock.Length = 0 Then
                    Me.myPriorityJobChangeLock = False
                End If
                ' Same normalization and conversion as IsPriorityJobChangeLock, then negated, so
                ' an empty field reads as True (change permitted).
                Return Not Me.myPriorityJobChangeLock
            End Get
            Set(ByVal value As Boolean)
                ' Stores the inverse, so setting True writes "False".
                Me.myPriorityJobChangeLock = Not value
            End Set
        End Property

        ''' <summary>
        ''' Delete Job Lock(設定値)
        ''' </summary>
        ''' <value>True:削除不可 / False:削除可</value>
        ''' <returns>True:削除不可 / False:削除可</returns>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property IsDeleteJobLock() As Boolean
            Get
                ' Same empty-to-"False" write-back and string-to-Boolean conversion as
                ' IsPriorityJobChangeLock.
                If Me.myDeleteJobLock = Nothing OrElse Me.myDeleteJobLock.Length = 0 Then
                    Me.myDeleteJobLock = False
                End If
                Return Me.myDeleteJobLock
            End Get
            Set(ByVal value As Boolean)
                Me.myDeleteJobLock = value
            End Set
        End Property

        ''' <summary>
        ''' Delete Job Permission
        ''' </summary>
        ''' <value>True:削除可 / False:削除不可</value>
        ''' <returns>True:削除可 / False:削除不可</returns>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property IsDeleteJobLock_Permission() As Boolean
            Get
                If Me.myDeleteJobLock = Nothing OrElse Me.myDeleteJobLock.Length = 0 Then
                    Me.myDeleteJobLock = False
                End If
                ' Inverse view of the same field: an empty value reads as True (deletion allowed),
                ' and the setter stores Not value.
                Return Not Me.myDeleteJobLock
            End Get
            Set(ByVal value As Boolean)
                Me.myDeleteJobLock = Not value
            End Set
        End Property

        ''' <summary>
        ''' Address Lock(設定値)
        ''' </summary>
        ''' <value>True:変更不可 / False:変更可</value>
        ''' <returns>True:アドレスロック有効 / False:アドレスロック無効・変更可</returns>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property IsAddressLock() As Boolean
            Get
                If Me.myAddressLock = Nothing OrElse Me.myAddressLock.Length = 0 Then
                    Me.myAddressLock = False
                End If
                ' Mode names are checked before the generic conversion because they are not
                ' Boolean text. Example: "PriorityUserAddr" returns True, "Allow" returns False,
                ' and "False" falls through to the conversion below and returns False.
                If Me.myAddressLock.Equals(AddressLock_Allow) Then Return False
                If Me.myAddressLock.Equals(AddressLock_FixedAdmin) OrElse Me.myAddressLock.Equals(AddressLock_PriorityUser) Then Return True
                Return Me.myAddressLock
            End Get
            Set(ByVal value As Boolean)
                ' Writes "True" or "False" and replaces any mode name, so the FixedAdmin and
                ' PriorityUser distinction is lost once this setter is used.
                Me.myAddressLock = value
            End Set
        End Property

        ''' <summary>
        ''' Address Lock(判定)
        ''' </summary>
        ''' <value>True:変更可 / False:変更不可</value>
        ''' <returns>True:アドレスを変更できる / False:アドレスロックによる変更不可</returns>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property IsAddressLock_Permission() As Boolean
            Get
                If Me.myAddressLock = Nothing OrElse Me.myAddressLock.Length = 0 Then
                    Me.myAddressLock = False
                End If
                ' Delegates to IsAddressLock so that mode names are honored; with "Allow" stored,
                ' this returns True.
                Return Not IsAddressLock
            End Get
            Set(ByVal value As Boolean)
                ' Stores the inverse of value as "True" or "False", which also discards any mode
                ' name.
                Me.myAddressLock = Not value
            End Set
        End Property

        ''' <summary>
        ''' Magnification Lock(設定値)
        ''' </summary>
        ''' <value>True:変更不可 / False:変更可</value>
        ''' <returns>True:ロック有効 / False:ロック無効・変更可</returns>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property IsMagnificationLock() As Boolean
            Get
                ' Same empty-to-"False" write-back and conversion rules as
                ' IsPriorityJobChangeLock.
                If Me.myMagnificationLock = Nothing OrElse Me.myMagnificationLock.Length = 0 Then
                    Me.myMagnificationLock = False
                End If
                Return Me.myMagnificationLock
            End Get
            Set(ByVal value As Boolean)
                Me.myMagnificationLock = value
            End Set
        End Property

        ''' <summary>
        ''' Magnification Lock(判定)
        ''' </summary>
        ''' <value>True:変更可 / False:変更不可</value>
        ''' <returns>True:変更できる / False:ロックによる変更不可</returns>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property IsMagnificationLock_Permission() As Boolean
            Get
                If Me.myMagnificationLock = Nothing OrElse Me.myMagnificationLock.Length = 0 Then
                    Me.myMagnificationLock = False
                End If
                ' Negated view: an empty field reads as True (change allowed).
                Return Not Me.myMagnificationLock
            End Get
            Set(ByVal value As Boolean)
                Me.myMagnificationLock = Not value
            End Set
        End Property

        ''' <summary>
        ''' From Address Lock (設定値)
        ''' </summary>
        ''' <value>True:変更不可 / False:変更可</value>
        ''' <returns>True:From Address Lock有効(入力不可)</returns>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property IsFromAddressLock() As Boolean
            Get
                If Me.myFromAddressLock = Nothing OrElse Me.myFromAddressLock.Length = 0 Then
                    Me.myFromAddressLock = False
                End If
                ' Converted like the other lock strings; text such as "On" here cannot be read as
                ' a Boolean.
                Return Me.myFromAddressLock
            End Get
            Set(ByVal value As Boolean)
                Me.myFromAddressLock = value
            End Set
        End Property

        ''' <summary>
        ''' From Address Lock (判定)
        ''' </summary>
        ''' <value>True:変更可 / False:変更不可</value>
        ''' <returns>True:From Address Lockに関わらず入力可能 / False:アドレスロックによる変更不可</returns>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property IsFromAddressLock_Permission() As Boolean
            Get
                If Me.myFromAddressLock = Nothing OrElse Me.myFromAddressLock.Length = 0 Then
                    Me.myFromAddressLock = False
                End If
                ' Negated view of FromAddressLock; the setter stores Not value as "True" or
                ' "False".
                Return Not Me.myFromAddressLock
            End Get
            Set(ByVal value As Boolean)
                Me.myFromAddressLock = Not value
            End Set
        End Property

        ''' <summary>
        ''' Overlay Lock(設定値)
        ''' </summary>
        ''' <value>True:変更不可 / False:変更可</value>
        ''' <returns>True:ロック有効 / False:ロック無効・変更可</returns>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property IsOverlayLock() As Boolean
            Get
                If Me.myOverlayLock = Nothing OrElse Me.myOverlayLock.Length = 0 Then
                    Me.myOverlayLock = False
                End If
                ' Same conversion rules as IsPriorityJobChangeLock.
                Return Me.myOverlayLock
            End Get
            Set(ByVal value As Boolean)
                Me.myOverlayLock = value
            End Set
        End Property

        ''' <summary>
        ''' Overlay Lock(判定)
        ''' </summary>
        ''' <value>True:変更可 / False:変更不可</value>
        ''' <returns>True:変更できる / False:ロックによる変更不可</returns>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property IsOverlayLock_Permission() As Boolean
            Get
                If Me.myOverlayLock = Nothing OrElse Me.myOverlayLock.Length = 0 Then
                    Me.myOverlayLock = False
                End If

                Return Not Me.myOverlayLock
            End Get
            Set(ByVal value As Boolean)
                ' Stores the inverse, so setting True writes "False".
                Me.myOverlayLock = Not value
            End Set
        End Property

        ''' <summary>
        ''' 編集フラグ
        ''' </summary>
        ''' <value>編集状態</value>
        ''' <returns>編集状態</returns>
        ''' <remarks>新規追加/編集されたデータかどうかを格納します</remarks>
        <XmlIgnore()> Public Property EditFlag() As CEnumDefine.EEditFlag
            Get
                Return Me.myEditFlag
            End Get
            Set(ByVal value As CEnumDefine.EEditFlag)
                Me.myEditFlag = value
            End Set
        End Property

        ''' <summary>
        ''' 編集フラグがエラーかどうか
        ''' </summary>
        ''' <returns>True:エラー/False:エラーでない</returns>
        ''' <remarks></remarks>
        Public Function IsError() As Boolean
            ' OnError and OnErrorDuplicate both count as errors; every other flag, including the
            ' default Registered, returns False.
            Select Case myEditFlag
                Case CEnumDefine.EEditFlag.OnError, CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' 編集されたかどうか
        ''' </summary>
        ''' <returns>True:編集されている/False:編集されていない</returns>
        ''' <remarks></remarks>
        Public Function IsEdited() As Boolean
            ' Only Modified counts; Registered and the error states return False.
            Select Case myEditFlag
                Case CEnumDefine.EEditFlag.Modified
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' User Authentication/Account TrackのユーザーAuthentication情報登録変更禁止状態かどうかを取得(設定値)します
        ''' </summary>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property IsAuthDataRegisterLock() As Boolean
            Get
                ' Unlike most getters here, this one does not write a default back, so
                ' AuthDataRegisterLock keeps an empty value after a read.
                If myAuthDataRegisterLock = Nothing OrElse myAuthDataRegisterLock.Length = 0 Then
                    Return False
                ElseIf myAuthDataRegisterLock.Equals("On") Then
                    Return True
                End If
                Return False
            End Get
            Set(value As Boolean)
                ' Writes "On"/"Off", not the "True"/"False" text the other lock setters store.
                If value Then
                    myAuthDataRegisterLock = "On"
                Else
                    myAuthDataRegisterLock = "Off"
                End If
            End Set
        End Property

        ''' <summary>
        ''' [機能切替操作の解除]にてユーザーが機能を切り替えたときにSync Printingを維持する(設定値)を設定・取得します
        ''' </summary>
        ''' <value>設定値</value>
        ''' <returns>設定値</returns>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property IsChangeSynchronizedTrack() As Boolean
            Get
                ' An empty value or Nothing is replaced by "Off" in the field, and then only the
                ' exact "On" reads as True.
                If String.IsNullOrEmpty(Me.myChangeSynchronizedTrack) Then
                    Me.myChangeSynchronizedTrack = "Off"
                End If
                Return (Me.myChangeSynchronizedTrack.Equals("On"))
            End Get
            Set(value As Boolean)
                If value Then
                    Me.myChangeSynchronizedTrack = "On"
                Else
                    Me.myChangeSynchronizedTrack = "Off"
                End If
            End Set
        End Property

        ''' <summary>
        ''' Same "On"/"Off" handling and write-back as IsChangeSynchronizedTrack, applied to
        ''' ProgramFunctionByUser, and likewise skipped by XmlSerializer.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsProgramFunctionByUser() As Boolean
            Get
                If String.IsNullOrEmpty(Me.myProgramFunctionByUser) Then
                    Me.myProgramFunctionByUser = "Off"
                End If
                Return (Me.myProgramFunctionByUser.Equals("On"))
            End Get
            Set(value As Boolean)
                If value Then
                    Me.myProgramFunctionByUser = "On"
                Else
                    Me.myProgramFunctionByUser = "Off"
                End If
            End Set
        End Property


    End Class
End Namespace
