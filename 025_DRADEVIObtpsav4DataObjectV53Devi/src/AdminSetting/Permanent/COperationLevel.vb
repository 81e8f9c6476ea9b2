' Holds one set of operation-level lock and switch settings as strings, so XmlSerializer writes
' and reads them exactly as stored, and layers Boolean views marked XmlIgnore over those same
' fields. Two string encodings coexist. The lock fields are read through CType as "True"/"False",
' and AddressLock also accepts three named modes. AuthDataRegisterLock and the three by-user
' switches use "On"/"Off" instead. All Boolean getters except IsAuthDataRegisterLock write a
' default back into an empty field, so reading a Boolean view can change what the raw string
' property returns afterwards.
Option Explicit On
Option Strict On

Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common

Namespace AdminSetting.Permanent
    ''' <summary>
    ''' 403:運用レベルオブジェクト
    ''' </summary>
    Public Class COperationLevel
        ''' <summary>
        ''' Edit state read by IsError and IsEdited; EditFlag is XmlIgnore, so an instance built by
        ''' XmlSerializer keeps this Registered default.
        ''' </summary>
        Private myEditFlag As CEnumDefine.EEditFlag = CEnumDefine.EEditFlag.Registered

        ''' <summary>
        ''' Created per instance so the list is never Nothing at start; Copy and Equals call members
        ''' on it without checking, so assigning Nothing through the property makes them throw.
        ''' </summary>
        Private myProtectCopyProgramList As New Parameter.CProtectCopyProgramCollection

        ''' <summary>
        ''' Empty until set or until IsMagnificationLock or its _Permission twin reads it, which
        ''' replaces empty with "False".
        ''' </summary>
        Private myMagnificationLock As String   = ""

        Private myOverlayLock As String         = ""

        ''' <summary>
        ''' Holds either CType text "True"/"False" or one of the AddressLock_ constants; the Boolean
        ''' setters only ever write the former.
        ''' </summary>
        Private myAddressLock As String = ""

        Private myDeleteJobLock As String = ""

        Private myPriorityJobChangeLock As String = ""

        ''' <summary>
        ''' No Boolean view exists for this field, DirectEditAddressLock2 or FromAddressLock2; they
        ''' are kept and compared only as raw text.
        ''' </summary>
        Private myDirectEditAddressLock As String = ""

        Private myDirectEditAddressLock2 As String = ""

        Private myFromAddressLock As String = ""

        Private myFromAddressLock2 As String = ""

        ''' <summary>
        ''' Uses "On"/"Off" rather than "True"/"False"; only the exact text "On" reads as locked.
        ''' </summary>
        Private myAuthDataRegisterLock As String = ""

        ''' <summary>
        ''' The three by-user switches default to "Off", so they read as disabled and serialize as
        ''' "Off" before anything sets them.
        ''' </summary>
        Private myChangeSynchronizedTrack As String = "Off"

        Private myOriginalSizeAutoDetectByUser As String = "Off"

        Private myProgramFunctionByUser As String = "Off"

#Region "定数定義"
        ''' <summary>
        ''' Stored text for AuthDataRegisterLock and the three by-user switches; the Boolean setters
        ''' write exactly these two values.
        ''' </summary>
        Public Const FUNC_COMMON_ON As String = "On"

        Public Const FUNC_COMMON_OFF As String = "Off"

        ''' <summary>
        ''' Named AddressLock modes recognised by IsAddressLock: Allow reads as unlocked, the other
        ''' two as locked.
        ''' </summary>
        Public Const AddressLock_Allow As String = "Allow"
        Public Const AddressLock_FixedAdmin As String = "FixedAdminAddr"
        Public Const AddressLock_PriorityUser As String = "PriorityUserAddr"

        ''' <summary>
        ''' DirectEditAddressLock is never interpreted in this class, so these values pass through
        ''' unchanged.
        ''' </summary>
        Public Const DirectEditAddressLock_FaxOnly As String = "FaxOnly"
        Public Const DirectEditAddressLock_On As String = "On"
        Public Const DirectEditAddressLock_Off As String = "Off"


#End Region

#Region "プロパティ"
        ''' <summary>
        ''' Keeps whatever reference is assigned; Copy is what gives a new object its own list.
        ''' </summary>
        Public Property ProtectCopyProgramList() As Parameter.CProtectCopyProgramCollection
            Get
                Return Me.myProtectCopyProgramList
            End Get
            Set(ByVal value As Parameter.CProtectCopyProgramCollection)
                Me.myProtectCopyProgramList = value
            End Set
        End Property

        ''' <summary>
        ''' These raw string properties are what XmlSerializer round-trips; the Is* Boolean views
        ''' over the same fields are excluded.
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
        ''' Raw text, so it can hold a named mode such as "PriorityUserAddr" that the Boolean
        ''' setters would replace.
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

        Public Property FromAddressLock2() As String
            Get
                Return Me.myFromAddressLock2
            End Get
            Set(ByVal value As String)
                Me.myFromAddressLock2 = value
            End Set
        End Property

        Public Property AuthDataRegisterLock() As String
            Get
                Return Me.myAuthDataRegisterLock
            End Get
            Set(ByVal value As String)
                Me.myAuthDataRegisterLock = value
            End Set
        End Property

        Public Property ChangeSynchronizedTrack() As String
            Get
                Return Me.myChangeSynchronizedTrack
            End Get
            Set(ByVal value As String)
                Me.myChangeSynchronizedTrack = value
            End Set
        End Property

        Public Property OriginalSizeAutoDetectByUser() As String
            Get
                Return Me.myOriginalSizeAutoDetectByUser
            End Get
            Set(ByVal value As String)
                Me.myOriginalSizeAutoDetectByUser = value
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
        ''' Copies through the raw string properties, so empty text and named AddressLock modes
        ''' survive unchanged; going through the Boolean views would turn "" into "False" and
        ''' "PriorityUserAddr" into "True".
        ''' </summary>
        Public Function Copy() As COperationLevel
            Dim objNew As New COperationLevel

            With objNew
                .EditFlag = Me.EditFlag

                ' Calls the collection's own Copy instead of assigning the reference, so the new
                ' object does not hold the same list instance.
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
                .OriginalSizeAutoDetectByUser = Me.OriginalSizeAutoDetectByUser
                .ProgramFunctionByUser = Me.ProgramFunctionByUser

            End With

            Return objNew
        End Function

        ''' <summary>
        ''' objInfo must not be Nothing, as every check dereferences it. Some fields are compared
        ''' through their Boolean views and others as raw text, so two objects can be equal under
        ''' one check and unequal under another.
        ''' </summary>
        Public Function Equals(ByVal objInfo As COperationLevel) As Boolean
            With objInfo
                If Not ProtectCopyProgramList.Equals(.ProtectCopyProgramList) Then Return False
                ' Compared as Booleans: "" on one side and "False" on the other both read False
                ' and match; reading also writes "False" into any empty field on both objects.
                If Not IsMagnificationLock.Equals(.IsMagnificationLock) Then Return False
                If Not IsOverlayLock.Equals(.IsOverlayLock) Then Return False
                ' Raw text compare: "Allow" and "False" both mean unlocked but differ here, as do
                ' "" and "False".
                If Not String.Equals(AddressLock, .AddressLock) Then Return False
                If Not IsDeleteJobLock.Equals(.IsDeleteJobLock) Then Return False
                If Not IsPriorityJobChangeLock.Equals(.IsPriorityJobChangeLock) Then Return False

                ' Instance String.Equals on this object's field, so the field on this side must
                ' not be Nothing.
                If Not DirectEditAddressLock.Equals(.DirectEditAddressLock) Then Return False
                If Not DirectEditAddressLock2.Equals(.DirectEditAddressLock2) Then Return False

                If Not IsFromAddressLock.Equals(.IsFromAddressLock) Then Return False
                If Not FromAddressLock2.Equals(.FromAddressLock2) Then Return False

                ' Only exact "On" reads True, so "", "Off" and "True" all compare equal here.
                If Not IsAuthDataRegisterLock.Equals(.IsAuthDataRegisterLock) Then Return False

                ' Raw text compare, so "" and "Off" differ even though IsChangeSynchronizedTrack
                ' reads both as Off.
                If Not ChangeSynchronizedTrack.Equals(.ChangeSynchronizedTrack) Then Return False
                If Not OriginalSizeAutoDetectByUser.Equals(.OriginalSizeAutoDetectByUser) Then Return False
                If Not ProgramFunctionByUser.Equals(.ProgramFunctionByUser) Then Return False
            End With

            ' EditFlag is not compared, so a Modified copy still equals a Registered original.
            Return True
        End Function

#Region " プロパティ "

        ''' <summary>ロック状態の取得/設定</summary>
        ''' <value>ロック状態 (True = ロック有り)</value>
        <XmlIgnore()> _
        Public Property IsPriorityJobChangeLock() As Boolean
            Get
                ' In VB, = Nothing on a String is true for both Nothing and "", so either becomes
                ' "False" and the getter itself changes the stored field.
                If myPriorityJobChangeLock = Nothing OrElse myPriorityJobChangeLock.Length = 0 Then
                    myPriorityJobChangeLock = CType(False, String)
                End If
                ' CType from String accepts "True"/"False" in any case and numeric text (0 gives
                ' False, any other number gives True); other text such as "On" raises
                ' InvalidCastException.
                Return CType(myPriorityJobChangeLock, Boolean)
            End Get
            Set(ByVal value As Boolean)
                ' Stores "True" or "False", overwriting whatever text was there.
                myPriorityJobChangeLock = CType(value, String)
            End Set
        End Property

        ''' <summary>許可状態の取得/設定</summary>
        ''' <value>許可状態 (True = ロック無し)</value>
        <XmlIgnore()> _
        Public Property IsPriorityJobChangeLock_Permission() As Boolean
            Get
                If myPriorityJobChangeLock = Nothing OrElse myPriorityJobChangeLock.Length = 0 Then
                    myPriorityJobChangeLock = CType(False, String)
                End If
                ' Inverse of IsPriorityJobChangeLock over the same field: "False" reads as
                ' permitted.
                Return CType(myPriorityJobChangeLock, Boolean) = False
            End Get
            Set(ByVal value As Boolean)
                ' Inverts before storing: setting permission True stores "False".
                myPriorityJobChangeLock = CType(CType(value, Boolean) = False, String)
            End Set
        End Property

        ''' <summary>ロック状態の取得/設定</summary>
        ''' <value>ロック状態 (True = ロック有り)</value>
        <XmlIgnore()> _
        Public Property IsDeleteJobLock() As Boolean
            Get
                If myDeleteJobLock = Nothing OrElse myDeleteJobLock.Length = 0 Then
                    myDeleteJobLock = CType(False, String)
                End If
                Return CType(myDeleteJobLock, Boolean)
            End Get
            Set(ByVal value As Boolean)
                ' Stores "True" or "False"; the _Permission twin below reads the same field
                ' inverted.
                myDeleteJobLock = CType(value, String)
            End Set
        End Property

        ''' <summary>許可状態の取得/設定</summary>
        ''' <value>許可状態 (True = ロック無し)</value>
        <XmlIgnore()> _
        Public Property IsDeleteJobLock_Permission() As Boolean
            Get
                If myDeleteJobLock = Nothing OrElse myDeleteJobLock.Length = 0 Then
                    myDeleteJobLock = CType(False, String)
                End If
                Return CType(myDeleteJobLock, Boolean) = False
            End Get
            Set(ByVal value As Boolean)
                ' Permission True stores "False", so both views stay consistent over the one
                ' field.
                myDeleteJobLock = CType(CType(value, Boolean) = False, String)
            End Set
        End Property

        ''' <summary>ロック状態の取得/設定</summary>
        ''' <value>ロック状態 (True = ロック有り)</value>
        <XmlIgnore()> _
        Public Property IsAddressLock() As Boolean
            Get
                If myAddressLock = Nothing OrElse myAddressLock.Length = 0 Then
                    myAddressLock = CType(False, String)
                End If
                ' Checked before CType because named modes are not Boolean text and would fail
                ' conversion.
                If myAddressLock.Equals(AddressLock_Allow) Then Return False
                ' Both named modes count as locked: "FixedAdminAddr" reads True, and
                ' IsAddressLock_Permission then reads False.
                If myAddressLock.Equals(AddressLock_FixedAdmin) OrElse myAddressLock.Equals(AddressLock_PriorityUser) Then Return True
                Return CType(myAddressLock, Boolean)
            End Get
            Set(ByVal value As Boolean)
                ' Replaces any named mode with "True"/"False"; after setting True the raw
                ' AddressLock no longer shows which lock mode applied.
                myAddressLock = CType(value, String)
            End Set
        End Property

        ''' <summary>許可状態の取得/設定</summary>
        ''' <value>許可状態 (True = ロック無し)</value>
        <XmlIgnore()> _
        Public Property IsAddressLock_Permission() As Boolean
            Get
                If myAddressLock = Nothing OrElse myAddressLock.Length = 0 Then
                    myAddressLock = CType(False, String)
                End If
                ' Delegates to IsAddressLock so named modes are honoured, unlike the other
                ' _Permission getters, which convert the field directly.
                Return Not IsAddressLock
            End Get
            Set(ByVal value As Boolean)
                ' Stores "True" or "False", never AddressLock_Allow, even when granting
                ' permission.
                myAddressLock = CType(CType(value, Boolean) = False, String)
            End Set
        End Property

        ''' <summary>ロック状態の取得/設定</summary>
        ''' <value>ロック状態 (True = ロック有り)</value>
        <XmlIgnore()> _
        Public Property IsMagnificationLock() As Boolean
            Get
                If myMagnificationLock = Nothing OrElse myMagnificationLock.Length = 0 Then
                    myMagnificationLock = CType(False, String)
                End If
                Return CType(myMagnificationLock, Boolean)
            End Get
            Set(ByVal value As Boolean)
                ' Stores "True" or "False"; "" and "False" both read as unlocked.
                myMagnificationLock = CType(value, String)
            End Set
        End Property

        ''' <summary>許可状態の取得/設定</summary>
        ''' <value>許可状態 (True = ロック無し)</value>
        <XmlIgnore()> _
        Public Property IsMagnificationLock_Permission() As Boolean
            Get
                If myMagnificationLock = Nothing OrElse myMagnificationLock.Length = 0 Then
                    myMagnificationLock = CType(False, String)
                End If
                Return CType(myMagnificationLock, Boolean) = False
            End Get
            Set(ByVal value As Boolean)
                myMagnificationLock = CType(CType(value, Boolean) = False, String)
            End Set
        End Property

        ''' <summary>ロック状態の取得/設定</summary>
        ''' <value>ロック状態 (True = ロック有り)</value>
        <XmlIgnore()> _
        Public Property IsFromAddressLock() As Boolean
            Get
                If myFromAddressLock = Nothing OrElse myFromAddressLock.Length = 0 Then
                    myFromAddressLock = CType(False, String)
                End If
                Return CType(myFromAddressLock, Boolean)
            End Get
            Set(ByVal value As Boolean)
                ' Only FromAddressLock has Boolean views; FromAddressLock2 stays raw text.
                myFromAddressLock = CType(value, String)
            End Set
        End Property

        ''' <summary>許可状態の取得/設定</summary>
        ''' <value>許可状態 (True = ロック無し)</value>
        <XmlIgnore()> _
        Public Property IsFromAddressLock_Permission() As Boolean
            Get
                If myFromAddressLock = Nothing OrElse myFromAddressLock.Length = 0 Then
                    myFromAddressLock = CType(False, String)
                End If
                Return CType(myFromAddressLock, Boolean) = False
            End Get
            Set(ByVal value As Boolean)
                myFromAddressLock = CType(CType(value, Boolean) = False, String)
            End Set
        End Property

        ''' <summary>ロック状態の取得/設定</summary>
        ''' <value>ロック状態 (True = ロック有り)</value>
        <XmlIgnore()> _
        Public Property IsOverlayLock() As Boolean
            Get
                If myOverlayLock = Nothing OrElse myOverlayLock.Length = 0 Then
                    myOverlayLock = CType(False, String)
                End If
                Return CType(myOverlayLock, Boolean)
            End Get
            Set(ByVal value As Boolean)
                ' Stores "True" or "False"; the _Permission twin below inverts the same field.
                myOverlayLock = CType(value, String)
            End Set
        End Property

        ''' <summary>許可状態の取得/設定</summary>
        ''' <value>許可状態 (True = ロック無し)</value>
        <XmlIgnore()> _
        Public Property IsOverlayLock_Permission() As Boolean
            Get
                If myOverlayLock = Nothing OrElse myOverlayLock.Length = 0 Then
                    myOverlayLock = CType(False, String)
                End If
                Return CType(myOverlayLock, Boolean) = False
            End Get
            Set(ByVal value As Boolean)
                myOverlayLock = CType(CType(value, Boolean) = False, String)
            End Set
        End Property

        ''' <summary>編集フラグ</summary>
        ''' <value>編集フラグ</value>
        <Xml.Serialization.XmlIgnore()> _
        Public Property EditFlag() As CEnumDefine.EEditFlag
            Get
                Return myEditFlag
            End Get
            Set(ByVal value As CEnumDefine.EEditFlag)
                myEditFlag = value
            End Set
        End Property

        ''' <summary>エラー中かを確認する</summary>
        ''' <returns>確認結果 (True = エラー中)</returns>
        Public Function IsError() As Boolean
            ' Both error states count; any other flag reads as not in error.
            Select Case myEditFlag
                Case CEnumDefine.EEditFlag.OnError, CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return True

                Case Else
                    Return False

            End Select

        End Function

        ''' <summary>編集されているかを確認する</summary>
        ''' <returns>確認結果 (True = 編集されている)</returns>
        Public Function IsEdited() As Boolean
            ' Only Modified counts, so the Registered default reads as not edited.
            Select Case myEditFlag
                Case CEnumDefine.EEditFlag.Modified
                    Return True

                Case Else
                    Return False

            End Select

        End Function

        ''' <summary>AuthDataRegisterのロック取得/設定</summary>
        ''' <value>値の設定状態 (True = ロック有り)</value>
        <XmlIgnore()> _
        Public Property IsAuthDataRegisterLock() As Boolean
            Get
                ' Unlike the other getters this one does not write back, so an empty field stays
                ' empty after reading. The text compare is exact and case-sensitive: "on" or
                ' "True" reads as unlocked.
                If myAuthDataRegisterLock = Nothing OrElse myAuthDataRegisterLock.Length = 0 Then
                    Return False
                Else
                    'Onの場合ロック有り
                    If myAuthDataRegisterLock.Equals(FUNC_COMMON_ON) = True Then
                        Return True
                    Else
                        Return False
                    End If
                End If
            End Get

            Set(ByVal value As Boolean)
                ' Writes "On"/"Off", not the "True"/"False" used by the other lock setters.
                If value = True Then
                    'ロック有り場合はOn
                    myAuthDataRegisterLock = FUNC_COMMON_ON
                Else
                    myAuthDataRegisterLock = FUNC_COMMON_OFF
                End If
            End Set
        End Property

        ''' <summary>Synchronized Trackの設定有無を読込/設定</summary>
        ''' <value>Synchronized Trackの設定 (True = On)</value>
        <XmlIgnore()> _
        Public Property IsChangeSynchronizedTrack() As Boolean
            Get
                ' Empty or Nothing is replaced by "Off" and written back, so reading changes the
                ' raw string property.
                If String.IsNullOrEmpty(myChangeSynchronizedTrack) Then
                    myChangeSynchronizedTrack = FUNC_COMMON_OFF
                End If

                ' Exact, case-sensitive match; any other text, including "True", reads as Off.
                If myChangeSynchronizedTrack.Equals(FUNC_COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get

            Set(ByVal value As Boolean)
                If value Then
                    myChangeSynchronizedTrack = FUNC_COMMON_ON
                Else
                    myChangeSynchronizedTrack = FUNC_COMMON_OFF
                End If
            End Set
        End Property

        ''' <summary>Original Size Auto Detection By Userの設定有無を読込/設定</summary>
        ''' <value>Original Size Auto Detection By Userの設定 (True = On)</value>
        <XmlIgnore()> _
        Public Property IsOriginalSizeAutoDetectByUser() As Boolean
            Get
                ' Same pattern as IsChangeSynchronizedTrack: empty becomes "Off" on read, and only
                ' exact "On" reads as enabled.
                If String.IsNullOrEmpty(myOriginalSizeAutoDetectByUser) Then
                    myOriginalSizeAutoDetectByUser = FUNC_COMMON_OFF
                End If

                If myOriginalSizeAutoDetectByUser.Equals(FUNC_COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get

            Set(ByVal value As Boolean)
                If value Then
                    myOriginalSizeAutoDetectByUser = FUNC_COMMON_ON
                Else
                    myOriginalSizeAutoDetectByUser = FUNC_COMMON_OFF
                End If
            End Set
        End Property

        ''' <summary>Program Function ByUserの設定有無を読込/設定</summary>
        ''' <value>Program Function ByUserの設定 (True = On)</value>
        <XmlIgnore()> _
        Public Property IsProgramFunctionByUser() As Boolean
            Get
                ' Same normalising read: empty is stored back as "Off" before the exact "On" test.
                If String.IsNullOrEmpty(myProgramFunctionByUser) Then
                    myProgramFunctionByUser = FUNC_COMMON_OFF
                End If

                If myProgramFunctionByUser.Equals(FUNC_COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get

            Set(ByVal value As Boolean)
                ' Writes only FUNC_COMMON_ON or FUNC_COMMON_OFF, matching what the getter tests
                ' for.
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
