' Keeps the device's operation-level restriction settings as strings for XML serialization, and
' puts XmlIgnore Boolean properties over several of the same fields so callers can treat each
' restriction as a lock flag or as its inverted permission flag. Most of these Boolean getters
' turn an empty or Nothing field into "False" before converting, so reading one rewrites the
' string that serialization will later see. Copy builds a new instance setting by setting and
' clones the protected copy program list through its own Copy. Equals compares mostly through the
' Boolean views, so "" and "False" count as the same setting. EditFlag carries the element's
' registration state, which IsError and IsEdited classify; Copy carries it over, but Equals
' ignores it.
Option Strict On
Option Explicit On

Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV422.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV422.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent

    ''' <summary>
    ''' 使用権限カスタマイズ
    ''' </summary>
    Public Class COperationLevel
        'プロパティ項目一覧
        '
        'Group: JobControl
        '   保護コピープログラムリスト   ProtectCopyProgramList      0 - 127	
        '
        'Group: ForbidList
        '   ジョブ中の拡大率変更禁止設定    IsMagnificationLock
        '   ジョブ中の原稿セット方向確認禁止設定    IsOverlayLock
        '
        'Group: AddressLock
        '   アドレス編集禁止設定    IsAddressLock
        '   アドレス帳Ｅメール送信元変更禁止設定  IsFromAddressLock
        '
        'Group: DeleteJobLock
        '   「逐次データ」ボタンによるジョブキャンセル禁止設定
        '
        'Group: PriorityJobChangeLock
        '   スケジュールジョブの優先禁止設定
        '
        'Group: AuthDataRegisterLock
        '   利用者／部門登録禁止設定
        '
        'Group: DirectEditAddressLock
        '＊Protocol設定無する。
        '   アドレス帳一覧以外へ新しい宛先の追加通信禁止設定
        '
        Public Const FUNC_COMMON_ON As String = "On"                      '許可
        ''' <summary>
        ''' Together with FUNC_COMMON_ON, these are the only strings IsAuthDataRegisterLock writes,
        ''' and its getter treats only an exact "On" as locked.
        ''' </summary>
        Public Const FUNC_COMMON_OFF As String = "Off"                    '禁止

        ''' <summary>
        ''' These three AddressLock values are not Boolean literals. IsAddressLockChoice recognizes
        ''' them, IsAddressLock maps Allow to False and the other two to True, and Equals compares
        ''' them as exact strings.
        ''' </summary>
        Public Const AddressLock_Allow As String = "Allow"                'Allow
        Public Const AddressLock_FixedAdmin As String = "FixedAdminAddr"                    '管理者のアドレス帳を表示する
        Public Const AddressLock_PriorityUser As String = "PriorityUserAddr"                      '利用者のアドレス帳を表示する

        ''' <summary>
        ''' Equals compares DirectEditAddressLock as a raw string, so any of these values matches
        ''' only the identical, case-sensitive text.
        ''' </summary>
        Public Const DirectEditAddressLock_FaxOnly As String = "FaxOnly"                    'アドレス帳一覧以外へ新しい宛先の追加通信禁止設定
        Public Const DirectEditAddressLock_On As String = "On"                    'アドレス帳一覧以外へ新しい宛先の追加通信禁止設定
        Public Const DirectEditAddressLock_Off As String = "Off"

        ''' <summary>
        ''' Created at declaration rather than in New, so every instance starts with a freshly
        ''' constructed collection. Copy and Equals call into it without a Nothing check, so
        ''' assigning Nothing through the setter makes both throw NullReferenceException.
        ''' </summary>
        Private myProtectCopyProgramList As New CProtectCopyProgramCollection
        ''' <summary>
        ''' 保護コピープログラムリスト
        ''' </summary>
        Public Property ProtectCopyProgramList() As CProtectCopyProgramCollection
            Get
                Return CType(myProtectCopyProgramList, CProtectCopyProgramCollection)
            End Get
            Set(ByVal Value As CProtectCopyProgramCollection)
                myProtectCopyProgramList = Value
            End Set
        End Property

        ''' <summary>
        ''' Raw string behind MagnificationLock and its two Boolean views. Those views write "True"
        ''' or "False" here, and reading them replaces "" or Nothing with "False".
        ''' </summary>
        Private myMagnificationLock As String
        ''' <summary>
        ''' ジョブ中の拡大率変更禁止設定
        ''' </summary>
        Public Property MagnificationLock() As String
            Get
                Return CStr(myMagnificationLock)
            End Get
            Set(ByVal Value As String)
                myMagnificationLock = Value
            End Set
        End Property

        Private myOverlayLock As String
        ''' <summary>
        ''' ジョブ中の原稿セット方向確認禁止設定
        ''' </summary>
        Public Property OverlayLock() As String
            Get
                Return CStr(myOverlayLock)
            End Get
            Set(ByVal Value As String)
                myOverlayLock = Value
            End Set
        End Property

        ''' <summary>
        ''' Holds either a Boolean string written by IsAddressLock or IsAddressLock_Permission, or
        ''' one of the AddressLock_ choice values set through AddressLock. Setting either Boolean
        ''' view replaces a choice value with "True" or "False".
        ''' </summary>
        Private myAddressLock As String
        ''' <summary>
        ''' アドレス編集禁止設定
        ''' </summary>
        Public Property AddressLock() As String
            Get
                Return CStr(myAddressLock)
            End Get
            Set(ByVal Value As String)
                myAddressLock = Value
            End Set
        End Property

        Private myDeleteJobLock As String
        ''' <summary>
        ''' 「逐次データ」ボタンによるジョブキャンセル禁止設定
        ''' </summary>
        Public Property DeleteJobLock() As String
            Get
                Return CStr(myDeleteJobLock)
            End Get
            Set(ByVal Value As String)
                myDeleteJobLock = Value
            End Set
        End Property

        Private myPriorityJobChangeLock As String
        ''' <summary>
        ''' スケジュールジョブの優先禁止設定
        ''' </summary>
        Public Property PriorityJobChangeLock() As String
            Get
                Return CStr(myPriorityJobChangeLock)
            End Get
            Set(ByVal Value As String)
                myPriorityJobChangeLock = Value
            End Set
        End Property

        ''' <summary>
        ''' Neither this field nor myDirectEditAddressLock2 has a Boolean view or any normalization.
        ''' Equals compares both as raw strings, so "" and "Off" count as different settings.
        ''' </summary>
        Private myDirectEditAddressLock As String


        ''' <summary>
        ''' アドレス帳一覧以外へ新しい宛先の追加通信禁止設定_FAXのみ
        ''' </summary>
        Public Property DirectEditAddressLock() As String
            Get
                Return CStr(myDirectEditAddressLock)
            End Get
            Set(ByVal Value As String)
                myDirectEditAddressLock = Value
            End Set
        End Property

        Private myDirectEditAddressLock2 As String

        ''' <summary>
        ''' アドレス帳一覧以外へ新しい宛先の追加通信禁止設定
        ''' </summary>
        Public Property DirectEditAddressLock2() As String
            Get
                Return CStr(myDirectEditAddressLock2)
            End Get
            Set(ByVal Value As String)
                myDirectEditAddressLock2 = Value
            End Set
        End Property

        ''' <summary>
        ''' Read through IsFromAddressLock, which converts with CType. When that view is read, only
        ''' "", Nothing (stored as "False"), Boolean literals or numeric strings avoid an
        ''' InvalidCastException.
        ''' </summary>
        Private myFromAddressLock As String

        ''' <summary>
        ''' アドレス帳Ｅメール送信元変更禁止設定 Allowed / NotChange / Fixed
        ''' </summary>
        Public Property FromAddressLock() As String
            Get
                Return CStr(myFromAddressLock)
            End Get
            Set(ByVal Value As String)
                myFromAddressLock = Value
            End Set
        End Property

        ''' <summary>
        ''' Has no Boolean view and is never normalized; Equals compares it as an exact string.
        ''' </summary>
        Private myFromAddressLock2 As String

        ''' <summary>
        ''' アドレス帳Ｅメール送信元変更禁止設定 login user address
        ''' </summary>
        Public Property FromAddressLock2() As String
            Get
                Return myFromAddressLock2
            End Get
            Set(ByVal value As String)
                myFromAddressLock2 = value
            End Set
        End Property


        ''' <summary>
        ''' Uses "On"/"Off" instead of "True"/"False". Unlike the other Boolean views,
        ''' IsAuthDataRegisterLock never rewrites an empty value here.
        ''' </summary>
        Private myAuthDataRegisterLock As String
        ''' <summary>
        ''' 利用者／部門登録禁止設定
        ''' </summary>
        Public Property AuthDataRegisterLock() As String
            Get
                Return CStr(myAuthDataRegisterLock)
            End Get
            Set(ByVal Value As String)
                myAuthDataRegisterLock = Value
            End Set
        End Property

        ''' <summary>
        ''' Sets every string field to "" instead of leaving it Nothing, so the raw-string .Equals
        ''' calls in Equals have an instance to call on. The Boolean views later read these empty
        ''' values as False. EditFlag already starts at Registered through its field initializer.
        ''' </summary>
        Public Sub New()

            '全てのプロパティを初期化する。

            'Group: ForbidList
            myMagnificationLock = ""
            myOverlayLock = ""

            'Group: AddressLock
            myAddressLock = ""

            'Group: DeleteJobLock
            myDeleteJobLock = ""

            'Group: PriorityJobChangeLock
            myPriorityJobChangeLock = ""

            'Group: DirectEditAddressLock
            myDirectEditAddressLock = ""
            myDirectEditAddressLock2 = ""

            'Group: AddressLock
            myFromAddressLock = ""
            myFromAddressLock2 = ""

            'Group: AuthDataRegisterLock
            myAuthDataRegisterLock = ""


        End Sub

        ''' <summary>
        ''' Assigns through the public setters, so each string is carried over exactly as stored,
        ''' including "" that Equals would treat as "False". EditFlag is copied even though Equals
        ''' does not compare it.
        ''' </summary>
        Public Function Copy() As COperationLevel
            Dim newInfo As New COperationLevel

            With newInfo

                .EditFlag = EditFlag

                'Group: JobControl
                .ProtectCopyProgramList = ProtectCopyProgramList.Copy()

                'Group: ForbidList
                .MagnificationLock = MagnificationLock
                .OverlayLock = OverlayLock

                'Group: AddressLock
                .AddressLock = AddressLock

                'Group: DeleteJobLock
                .DeleteJobLock = DeleteJobLock

                'Group: PriorityJobChangeLock
                .PriorityJobChangeLock = PriorityJobChangeLock

                'Group: DirectEditAddressLock
                .DirectEditAddressLock = DirectEditAddressLock
                .DirectEditAddressLock2 = DirectEditAddressLock2

                'Group: AddressLock
                .FromAddressLock = FromAddressLock
                .FromAddressLock2 = FromAddressLock2

                'Group: AuthDataRegisterLock
                .AuthDataRegisterLock = AuthDataRegisterLock


            End With

            Return newInfo
        End Function


        ''' <summary>
        ''' Equalsメソッドオーバーロード
        ''' </summary>
        ''' <param name="objInfo">比較対象</param>
        ''' <returns>等価判定結果</returns>
        Public Overloads Function Equals(ByVal objInfo As COperationLevel) As Boolean

            ' Checks each setting in turn and returns False at the first difference. objInfo must
            ' not be Nothing, because the first member access through the With block would throw
            ' NullReferenceException. Comparing through the Is properties runs their getters on
            ' both objects, which rewrites empty fields on either side to "False".
            With objInfo

                '保護コピープログラムリスト
                If ProtectCopyProgramList.Equals(.ProtectCopyProgramList) = False Then
                    Return False
                End If

                'ジョブ中の拡大率変更禁止設定
                If IsMagnificationLock.Equals(.IsMagnificationLock) = False Then
                    Return False
                End If

                'ジョブ中の原稿セット方向確認禁止設定
                If IsOverlayLock.Equals(.IsOverlayLock) = False Then
                    Return False
                End If

                'アドレス編集禁止設定
                If IsAddressLockChoice(AddressLock) OrElse IsAddressLockChoice(.AddressLock) Then
                    ' When either side holds a choice value, the raw strings must match exactly.
                    ' For example, "FixedAdminAddr" against "True" is unequal even though both
                    ' read as locked, while "" against "False" falls to the Boolean branch and is
                    ' equal.
                    If String.Equals(AddressLock, .AddressLock) = False Then
                        Return False
                    End If
                ElseIf IsAddressLock.Equals(.IsAddressLock) = False Then
                    Return False
                End If

                '「逐次データ」ボタンによるジョブキャンセル禁止設定
                If IsDeleteJobLock.Equals(.IsDeleteJobLock) = False Then
                    Return False
                End If

                'スケジュールジョブの優先禁止設定
                If IsPriorityJobChangeLock.Equals(.IsPriorityJobChangeLock) = False Then
                    Return False
                End If

                'アドレス帳一覧以外へ新しい宛先の追加通信禁止設定
                If DirectEditAddressLock.Equals(.DirectEditAddressLock) = False Then
                    Return False
                End If

                'アドレス帳一覧以外へ新しい宛先の追加通信禁止設定
                If DirectEditAddressLock2.Equals(.DirectEditAddressLock2) = False Then
                    Return False
                End If

                'アドレス帳ｅメール送信禁止設定
                If IsFromAddressLock.Equals(.IsFromAddressLock) = False Then
                    Return False
                End If

                'アドレス帳ｅメール送信禁止設定
                If FromAddressLock2.Equals(.FromAddressLock2) = False Then
                    Return False
                End If

                '利用者／部門登録禁止設定
                If IsAuthDataRegisterLock.Equals(.IsAuthDataRegisterLock) = False Then
                    Return False
                End If

            End With

            Return True

        End Function

        ''' <summary>
        ''' True only for exact matches of the three AddressLock_ constants. "", Nothing, "True" and
        ''' "False" all return False, so those values take the Boolean comparison in Equals.
        ''' </summary>
        Private Shared Function IsAddressLockChoice(ByVal value As String) As Boolean
            Return value = AddressLock_Allow OrElse value = AddressLock_FixedAdmin OrElse value = AddressLock_PriorityUser
        End Function

        ''' <summary>
        ''' Reads and writes myPriorityJobChangeLock as a Boolean. The getter first stores "False"
        ''' when the field is "" or Nothing, then converts with CType: "True" and "False" map
        ''' directly, and a string that is neither a Boolean literal nor a number throws
        ''' InvalidCastException. The setter stores "True" or "False". The lock properties below
        ''' follow this pattern unless noted.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsPriorityJobChangeLock() As Boolean
            Get
                If myPriorityJobChangeLock = Nothing OrElse myPriorityJobChangeLock.Length = 0 Then
                    myPriorityJobChangeLock = CStr(False)
                End If
                Return CType(myPriorityJobChangeLock, Boolean)
            End Get
            Set(ByVal Value As Boolean)
                myPriorityJobChangeLock = CStr(Value)
            End Set
        End Property

        ''' <summary>
        ''' Inverse view of the same field, where True means the operation is permitted. Setting it
        ''' to True stores "False", and a stored "True" reads as False.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsPriorityJobChangeLock_Permission() As Boolean
            Get
                If myPriorityJobChangeLock = Nothing OrElse myPriorityJobChangeLock.Length = 0 Then
                    myPriorityJobChangeLock = CStr(False)
                End If
                Return Not CType(myPriorityJobChangeLock, Boolean)
            End Get
            Set(ByVal Value As Boolean)
                myPriorityJobChangeLock = CStr(Not Value)
            End Set
        End Property

        ''' <summary>
        ''' Same pattern as IsPriorityJobChangeLock over myDeleteJobLock; IsDeleteJobLock_Permission
        ''' below is its inverse.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsDeleteJobLock() As Boolean
            Get
                If myDeleteJobLock = Nothing OrElse myDeleteJobLock.Length = 0 Then
                    myDeleteJobLock = CStr(False)
                End If
                Return CType(myDeleteJobLock, Boolean)
            End Get
            Set(ByVal Value As Boolean)
                myDeleteJobLock = CStr(Value)
            End Set
        End Property

        <XmlIgnore()> _
        Public Property IsDeleteJobLock_Permission() As Boolean
            Get
                If myDeleteJobLock = Nothing OrElse myDeleteJobLock.Length = 0 Then
                    myDeleteJobLock = CStr(False)
                End If
                Return Not CType(myDeleteJobLock, Boolean)
            End Get
            Set(ByVal Value As Boolean)
                myDeleteJobLock = CStr(Not Value)
            End Set
        End Property


        ''' <summary>
        ''' Same pattern as IsPriorityJobChangeLock. It reads and writes the same field as
        ''' AddressLock; of the AddressLock_ values, Allow reads as False and the others as True.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsAddressLock() As Boolean
            Get
                If myAddressLock = Nothing OrElse myAddressLock.Length = 0 Then
                    myAddressLock = CStr(False)
                End If
                ' The choice values must be handled before CType, which would throw
                ' InvalidCastException on "Allow" or either of the other two non-Boolean strings.
                If myAddressLock.Equals(AddressLock_Allow) Then Return False
                If myAddressLock.Equals(AddressLock_FixedAdmin) OrElse myAddressLock.Equals(AddressLock_PriorityUser) Then Return True
                Return CType(myAddressLock, Boolean)
            End Get
            Set(ByVal Value As Boolean)
                myAddressLock = CStr(Value)
            End Set
        End Property

        ''' <summary>
        ''' Normalizes the field and then negates IsAddressLock, so choice values map as well:
        ''' "PriorityUserAddr" reads as False here and "Allow" as True. The setter overwrites any
        ''' choice value with "True" or "False".
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsAddressLock_Permission() As Boolean
            Get
                If myAddressLock = Nothing OrElse myAddressLock.Length = 0 Then
                    myAddressLock = CStr(False)
                End If
                Return Not IsAddressLock
            End Get
            Set(ByVal Value As Boolean)
                myAddressLock = CStr(Not Value)
            End Set
        End Property


        ''' <summary>
        ''' Same pattern as IsPriorityJobChangeLock over myMagnificationLock, with
        ''' IsMagnificationLock_Permission as its inverse.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsMagnificationLock() As Boolean
            Get
                If myMagnificationLock = Nothing OrElse myMagnificationLock.Length = 0 Then
                    myMagnificationLock = CStr(False)
                End If
                Return CType(myMagnificationLock, Boolean)
            End Get
            Set(ByVal Value As Boolean)
                myMagnificationLock = CStr(Value)
            End Set
        End Property

        <XmlIgnore()> _
        Public Property IsMagnificationLock_Permission() As Boolean
            Get
                If myMagnificationLock = Nothing OrElse myMagnificationLock.Length = 0 Then
                    myMagnificationLock = CStr(False)
                End If
                Return Not CType(myMagnificationLock, Boolean)
            End Get
            Set(ByVal Value As Boolean)
                myMagnificationLock = CStr(Not Value)
            End Set
        End Property

        ''' <summary>
        ''' Eメール送信元ロック
        ''' </summary>
        <XmlIgnore()>
        Public Property IsFromAddressLock() As Boolean
            Get
                ' Same normalization and CType conversion as the other lock views, applied to
                ' myFromAddressLock; FromAddressLock2 is untouched.
                If myFromAddressLock = Nothing OrElse myFromAddressLock.Length = 0 Then
                    myFromAddressLock = CStr(False)
                End If
                Return CType(myFromAddressLock, Boolean)
            End Get
            Set(ByVal value As Boolean)
                myFromAddressLock = CStr(value)
            End Set
        End Property

        <XmlIgnore()> _
        Public Property IsFromAddressLock_Permission() As Boolean
            Get
                If myFromAddressLock = Nothing OrElse myFromAddressLock.Length = 0 Then
                    myFromAddressLock = CStr(False)
                End If
                Return Not CType(myFromAddressLock, Boolean)
            End Get
            Set(ByVal Value As Boolean)
                myFromAddressLock = CStr(Not Value)
            End Set
        End Property

        ''' <summary>
        ''' Same pattern as IsPriorityJobChangeLock over myOverlayLock, with
        ''' IsOverlayLock_Permission as its inverse.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsOverlayLock() As Boolean
            Get
                If myOverlayLock = Nothing OrElse myOverlayLock.Length = 0 Then
                    myOverlayLock = CStr(False)
                End If
                Return CType(myOverlayLock, Boolean)
            End Get
            Set(ByVal Value As Boolean)
                myOverlayLock = CStr(Value)
            End Set
        End Property

        <XmlIgnore()> _
        Public Property IsOverlayLock_Permission() As Boolean
            Get
                If myOverlayLock = Nothing OrElse myOverlayLock.Length = 0 Then
                    myOverlayLock = CStr(False)
                End If
                Return Not CType(myOverlayLock, Boolean)
            End Get
            Set(ByVal Value As Boolean)
                myOverlayLock = CStr(Not Value)
            End Set
        End Property


        ''' <summary>
        ''' 要素の登録状態
        ''' </summary>
        Private myEditFlag As EEditFlag = EEditFlag.Registered
        ''' <summary>
        ''' 要素の登録状態(Property)
        ''' </summary>
        <XmlIgnore()> _
        Public Property EditFlag() As EEditFlag
            Get
                Return myEditFlag
            End Get
            Set(ByVal Value As EEditFlag)
                myEditFlag = Value
            End Set
        End Property

        ''' <summary>
        ''' ジョブアサインの状態をエラーか否かの判定をする
        ''' </summary>
        Public Function IsError() As Boolean
            ' Only OnError and OnErrorDuplicate count as errors. Every other EEditFlag value,
            ' including the default Registered, returns False.
            Select Case myEditFlag
                Case EEditFlag.OnError, EEditFlag.OnErrorDuplicate
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' ジョブアサインの状態が編集後か判定する
        ''' </summary>
        Public Function IsEdited() As Boolean
            ' True only for Modified; Registered and the error states all return False.
            Select Case myEditFlag
                Case EEditFlag.Modified
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' 利用者／部門登録禁止設定
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsAuthDataRegisterLock() As Boolean
            Get
                ' Only the exact string "On" reads as locked, so a stored "True" reads as False.
                ' "" or Nothing returns False without writing to the field, unlike the other
                ' Boolean views.
                If myAuthDataRegisterLock = Nothing OrElse myAuthDataRegisterLock.Length = 0 Then
                    Return False
                End If

                If myAuthDataRegisterLock.Equals(FUNC_COMMON_ON) = True Then
                    Return True
                Else
                    Return False
                End If

            End Get
            Set(ByVal value As Boolean)
                ' Writes "On" or "Off", so this setter never leaves "True" or "False" in
                ' AuthDataRegisterLock.
                If value = True Then
                    myAuthDataRegisterLock = FUNC_COMMON_ON
                Else
                    myAuthDataRegisterLock = FUNC_COMMON_OFF
                End If
            End Set
        End Property

    End Class

End Namespace
