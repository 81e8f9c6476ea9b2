' Holds operation-level lock and permission settings as strings, the form in which they are
' serialized, and adds Boolean views over those strings for code that works in true and false. The
' string properties carry the stored values. The XmlIgnore-marked Is* properties translate them
' into Booleans, and the *_Permission variants give the inverse of the same field, so writing
' through any of the three views changes one shared string. Copy duplicates the raw strings and
' the edit flag, while Equals mostly compares the Boolean readings, so two instances whose raw
' text differs can still be equal. Reading several of the Boolean views writes a normalized value
' back into an empty field.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent
    ''' <summary>
    ''' 運用レベル
    ''' </summary>
    Public Class COperationLevel
        ''' <summary>
        ''' The list field has no initializer, so it is created here; the initializers of the other
        ''' fields run before this body even though they are declared further down. XmlSerializer
        ''' needs a public parameterless constructor to create instances.
        ''' </summary>
        Public Sub New()
            myProtectCopyProgramList = New CProtectCopyProgramCollection
        End Sub

#Region " Constant "

        ' 機能フラグ
        Public Const FUNC_COMMON_ON As String = "On"
        ''' <summary>
        ''' On/Off pair used as the stored text by IsAuthDataRegisterLock and the last three Boolean
        ''' properties; those views treat only the exact text "On" as true.
        ''' </summary>
        Public Const FUNC_COMMON_OFF As String = "Off"


        ''' <summary>
        ''' Stored AddressLock values that IsAddressLock understands in addition to True/False text:
        ''' "Allow" reads as not locked, and the other two read as locked.
        ''' </summary>
        Public Const AddressLock_Allow As String = "Allow"
        Public Const AddressLock_FixedAdmin As String = "FixedAdminAddr"
        Public Const AddressLock_PriorityUser As String = "PriorityUserAddr"

        ''' <summary>
        ''' Text values for the direct-edit address locks; no logic in this class interprets them,
        ''' and Equals compares both direct-edit fields as raw strings.
        ''' </summary>
        Public Const DirectEditAddressLock_FaxOnly As String = "FaxOnly"
        Public Const DirectEditAddressLock_On As String = "On"
        Public Const DirectEditAddressLock_Off As String = "Off"

#End Region

#Region "Property"


        ''' <summary>
        ''' 本体保護プログラムリスト
        ''' </summary>
        Public Property ProtectCopyProgramList() As CProtectCopyProgramCollection
            Get
                Return myProtectCopyProgramList
            End Get
            Set(ByVal value As CProtectCopyProgramCollection)
                ' The setter accepts Nothing, but Copy and Equals call methods on this list, so it
                ' must hold an object when they run.
                myProtectCopyProgramList = value
            End Set
        End Property

        ''' <summary>
        ''' 変倍率のロック
        ''' </summary>
        Public Property MagnificationLock() As String
            Get
                ' Raw stored text behind IsMagnificationLock and IsMagnificationLock_Permission;
                ' those views write "True" or "False" here and read an empty value as false.
                Return myMagnificationLock
            End Get
            Set(ByVal value As String)
                myMagnificationLock = value
            End Set
        End Property

        ''' <summary>
        ''' オーバーレイパターンのロック
        ''' </summary>
        Public Property OverlayLock() As String
            Get
                Return myOverlayLock
            End Get
            Set(ByVal value As String)
                myOverlayLock = value
            End Set
        End Property

        ''' <summary>
        ''' アドレス帳読込み
        ''' </summary>
        Public Property AddressLock() As String
            Get
                ' Unlike most lock fields, this one can also hold one of the AddressLock_
                ' constants. Setting it through IsAddressLock or IsAddressLock_Permission replaces
                ' such a value with "True" or "False".
                Return myAddressLock
            End Get
            Set(ByVal value As String)
                myAddressLock = value
            End Set
        End Property

        ''' <summary>
        ''' 登録データの削除
        ''' </summary>
        Public Property DeleteJobLock() As String
            Get
                Return myDeleteJobLock
            End Get
            Set(ByVal value As String)
                myDeleteJobLock = value
            End Set
        End Property

        ''' <summary>
        ''' ジョブプライオリティーの変更
        ''' </summary>
        Public Property PriorityJobChangeLock() As String
            Get
                Return myPriorityJobChangeLock
            End Get
            Set(ByVal value As String)
                myPriorityJobChangeLock = value
            End Set
        End Property

        ''' <summary>
        ''' 宛先直接入力
        ''' </summary>
        Public Property DirectEditAddressLock() As String
            Get
                ' Has no Boolean view, so it is copied and compared only as text, and "On" and
                ' "on" count as different.
                Return myDirectEditAddressLock
            End Get
            Set(ByVal value As String)
                myDirectEditAddressLock = value
            End Set
        End Property

        ''' <summary>
        ''' 宛先直接入力
        ''' </summary>
        Public Property DirectEditAddressLock2() As String
            Get
                Return myDirectEditAddressLock2
            End Get
            Set(ByVal value As String)
                myDirectEditAddressLock2 = value
            End Set
        End Property


        ''' <summary>
        ''' 自分宛(FROM)
        ''' </summary>
        Public Property FromAddressLock() As String
            Get
                ' Equals compares this field through IsFromAddressLock, whereas it compares
                ' FromAddressLock2 below as raw text.
                Return myFromAddressLock
            End Get
            Set(ByVal value As String)
                myFromAddressLock = value
            End Set
        End Property


        ''' <summary>
        ''' 自分宛(FROM)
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
        ''' ユーザIDと暗証番号の登録可
        ''' </summary>
        Public Property AuthDataRegisterLock() As String
            Get
                ' Holds "On" or "Off" when written through IsAuthDataRegisterLock, not the
                ' "True"/"False" text that the other lock views store.
                Return myAuthDataRegisterLock
            End Get
            Set(ByVal value As String)
                myAuthDataRegisterLock = value
            End Set
        End Property

        ''' <summary>
        ''' This property and the two that follow use the On/Off convention through their Is* views,
        ''' and Equals compares all three as raw text.
        ''' </summary>
        Public Property ChangeSynchronizedTrack() As String
            Get
                Return myChangeSynchronizedTrack
            End Get
            Set(ByVal value As String)
                myChangeSynchronizedTrack = value
            End Set
        End Property

        Public Property OriginalSizeAutoDetectByUser() As String
            Get
                Return myOriginalSizeAutoDetectByUser
            End Get
            Set(ByVal value As String)
                myOriginalSizeAutoDetectByUser = value
            End Set
        End Property

        Public Property ProgramFunctionByUser() As String
            Get
                Return myProgramFunctionByUser
            End Get
            Set(ByVal value As String)
                myProgramFunctionByUser = value
            End Set
        End Property
#End Region

#Region " Private "
        Private myProtectCopyProgramList As CProtectCopyProgramCollection
        ''' <summary>
        ''' These lock fields start empty. The Boolean views read empty as false and, except for
        ''' IsAuthDataRegisterLock, overwrite it with "False" on the first read.
        ''' </summary>
        Private myMagnificationLock As String = "" '変倍率のロック
        Private myOverlayLock As String = "" 'オーバーレイパターンのロック
        Private myAddressLock As String = "" 'アドレス帳読込み
        Private myDeleteJobLock As String = ""
        Private myPriorityJobChangeLock As String = ""
        Private myDirectEditAddressLock As String = "" ' 宛先直接入力
        Private myDirectEditAddressLock2 As String = "" ' 宛先直接入力
        Private myFromAddressLock As String = "" ' 自分宛(From)
        ''' <summary>
        ''' Its property is XmlIgnore, so it is not part of the XML and a deserialized instance
        ''' starts as Registered. Copy carries it over, but Equals does not compare it.
        ''' </summary>
        Private myEditFlag As EEditFlag = EEditFlag.Registered
        Private myFromAddressLock2 As String = "" ' 自分宛(From)
        Private myAuthDataRegisterLock As String = "" 'ユーザIDと暗証番号の登録可
        ''' <summary>
        ''' These three start as "Off" instead of empty, which is what their Is* getters would store
        ''' for a missing value.
        ''' </summary>
        Private myChangeSynchronizedTrack As String = FUNC_COMMON_OFF
        Private myOriginalSizeAutoDetectByUser As String = FUNC_COMMON_OFF
        Private myProgramFunctionByUser As String = FUNC_COMMON_OFF

#End Region

#Region "Method"

#Region " Copyメソッド "
        Public Function Copy() As COperationLevel
            ' The constructor of the new instance already built an empty list, which the next
            ' lines replace with a copy of this one's list.
            Dim newInfo As New COperationLevel
            With newInfo
                .EditFlag = Me.EditFlag
                ' Only the list goes through its own Copy. The strings are assigned directly,
                ' which is enough because .NET strings are immutable.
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
                .OriginalSizeAutoDetectByUser = Me.OriginalSizeAutoDetectByUser
                .ProgramFunctionByUser = Me.ProgramFunctionByUser
            End With
            Return newInfo
        End Function
#End Region

#Region " Equalsメソッド "
        Public Overloads Function Equals(ByVal objInfo As COperationLevel) As Boolean
            ' Most lock fields are compared through their Boolean views, so different text with
            ' the same meaning matches: MagnificationLock "" and "False" both read as false and
            ' compare equal. Reading those views also writes "False" into any empty field on both
            ' objects, so calling Equals can change what is serialized later.
            With objInfo

                If Not Me.ProtectCopyProgramList.Equals(.ProtectCopyProgramList) Then Return False
                If Not Me.IsMagnificationLock.Equals(.IsMagnificationLock) Then Return False
                If Not Me.IsOverlayLock.Equals(.IsOverlayLock) Then Return False
                ' AddressLock alone uses the shared String.Equals, which treats two Nothing values
                ' as equal instead of throwing. Here "Allow" and "False" differ, even though
                ' IsAddressLock reads both as false.
                If Not String.Equals(Me.AddressLock, .AddressLock) Then Return False
                If Not Me.IsDeleteJobLock.Equals(.IsDeleteJobLock) Then Return False
                If Not Me.IsPriorityJobChangeLock.Equals(.IsPriorityJobChangeLock) Then Return False
                ' Fields without a Boolean view are compared as exact, case-sensitive text, so the
                ' value on this instance must not be Nothing.
                If Not Me.DirectEditAddressLock.Equals(.DirectEditAddressLock) Then Return False
                If Not Me.DirectEditAddressLock2.Equals(.DirectEditAddressLock2) Then Return False
                If Not Me.IsFromAddressLock.Equals(.IsFromAddressLock) Then Return False
                If Not Me.FromAddressLock2.Equals(.FromAddressLock2) Then Return False
                ' Through this view "Off", "" and "on" all read as false, so any two of them
                ' compare equal.
                If Not Me.IsAuthDataRegisterLock.Equals(.IsAuthDataRegisterLock) Then Return False
                If Not Me.ChangeSynchronizedTrack.Equals(.ChangeSynchronizedTrack) Then Return False
                If Not Me.OriginalSizeAutoDetectByUser.Equals(.OriginalSizeAutoDetectByUser) Then Return False
                If Not Me.ProgramFunctionByUser.Equals(.ProgramFunctionByUser) Then Return False
            End With

            ' Reached only after all fourteen checks pass; EditFlag plays no part.
            Return True
        End Function
#End Region

#Region " シリアライズ専用プロパティ "
        ''' <summary>
        ''' ジョブプライオリティーの変更
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsPriorityJobChangeLock() As Boolean
            Get
                ' In VB, comparing a String with = Nothing is true for both Nothing and "". In
                ' either case the field is set to False, which implicit conversion turns into the
                ' text "False", so reading this property changes the stored value.
                If myPriorityJobChangeLock = Nothing OrElse myPriorityJobChangeLock.Length = 0 Then
                    myPriorityJobChangeLock = False
                End If
                ' CType from String to Boolean accepts "True" or "False" in any case, and also
                ' numeric text, where "0" gives False and any other number gives True; any other
                ' text throws InvalidCastException.
                Return CType(myPriorityJobChangeLock, Boolean)
            End Get
            Set(ByVal value As Boolean)
                ' The Boolean is stored as its text, "True" or "False".
                myPriorityJobChangeLock = value
            End Set
        End Property
        ''' <summary>
        ''' Inverse view of the same field: reading it gives the opposite of
        ''' IsPriorityJobChangeLock, and setting it to True stores "False", so callers can work in
        ''' permissions instead of locks.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsPriorityJobChangeLock_Permission() As Boolean
            Get
                If myPriorityJobChangeLock = Nothing OrElse myPriorityJobChangeLock.Length = 0 Then
                    myPriorityJobChangeLock = False
                End If
                Return Not CType(myPriorityJobChangeLock, Boolean)
            End Get
            Set(ByVal value As Boolean)
                myPriorityJobChangeLock = Not value
            End Set
        End Property

        ''' <summary>
        ''' 登録データの削除
        ''' </summary>
        <XmlIgnore()> _
                Public Property IsDeleteJobLock() As Boolean
            Get
                If myDeleteJobLock = Nothing OrElse myDeleteJobLock.Length = 0 Then
                    myDeleteJobLock = False
                End If
                Return CType(myDeleteJobLock, Boolean)
            End Get
            Set(ByVal value As Boolean)
                myDeleteJobLock = value
            End Set
        End Property
        <XmlIgnore()> _
        Public Property IsDeleteJobLock_Permission() As Boolean
            Get
                If myDeleteJobLock = Nothing OrElse myDeleteJobLock.Length = 0 Then
                    myDeleteJobLock = False
                End If
                Return Not CType(myDeleteJobLock, Boolean)
            End Get
            Set(ByVal value As Boolean)
                myDeleteJobLock = Not value
            End Set
        End Property

        ''' <summary>
        ''' アドレス帳読込み
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsAddressLock() As Boolean
            Get
                ' Empty text is normalized to "False" first, so the checks below never see
                ' Nothing.
                If myAddressLock = Nothing OrElse myAddressLock.Length = 0 Then
                    myAddressLock = False
                End If
                ' The named address-lock values are checked before CType because they are not
                ' Boolean text; for example, "PriorityUserAddr" returns True and "Allow" returns
                ' False.
                If myAddressLock.Equals(AddressLock_Allow) Then Return False
                If myAddressLock.Equals(AddressLock_FixedAdmin) OrElse myAddressLock.Equals(AddressLock_PriorityUser) Then Return True
                Return CType(myAddressLock, Boolean)
            End Get
            Set(ByVal value As Boolean)
                ' Writes "True" or "False", so a named value such as "FixedAdminAddr" is lost once
                ' this is set.
                myAddressLock = value
            End Set
        End Property
        <XmlIgnore()> _
        Public Property IsAddressLock_Permission() As Boolean
            Get
                If myAddressLock = Nothing OrElse myAddressLock.Length = 0 Then
                    myAddressLock = False
                End If
                ' Uses the getter above rather than CType, so the named values are honoured:
                ' "Allow" gives True here.
                Return Not IsAddressLock
            End Get
            Set(ByVal value As Boolean)
                ' Stores "False" for True and "True" for False, replacing any named value.
                myAddressLock = Not value
            End Set
        End Property

        ''' <summary>
        ''' 変倍率のロック
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsMagnificationLock() As Boolean
            Get
                If myMagnificationLock = Nothing OrElse myMagnificationLock.Length = 0 Then
                    myMagnificationLock = False
                End If
                Return CType(myMagnificationLock, Boolean)
            End Get
            Set(ByVal value As Boolean)
                myMagnificationLock = value
            End Set
        End Property
        <XmlIgnore()> _
        Public Property IsMagnificationLock_Permission() As Boolean
            Get
                If myMagnificationLock = Nothing OrElse myMagnificationLock.Length = 0 Then
                    myMagnificationLock = False
                End If
                Return Not CType(myMagnificationLock, Boolean)
            End Get
            Set(ByVal value As Boolean)
                myMagnificationLock = Not value
            End Set
        End Property

        ''' <summary>
        ''' 自分宛(FROM)
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsFromAddressLock() As Boolean
            Get
                If myFromAddressLock = Nothing OrElse myFromAddressLock.Length = 0 Then
                    myFromAddressLock = False
                End If
                Return CType(myFromAddressLock, Boolean)
            End Get
            Set(ByVal value As Boolean)
                myFromAddressLock = value
            End Set
        End Property
        <XmlIgnore()> _
        Public Property IsFromAddressLock_Permission() As Boolean
            Get
                If myFromAddressLock = Nothing OrElse myFromAddressLock.Length = 0 Then
                    myFromAddressLock = False
                End If
                Return Not CType(myFromAddressLock, Boolean)
            End Get
            Set(ByVal value As Boolean)
                myFromAddressLock = Not value
            End Set
        End Property

        ''' <summary>
        ''' オーバーレイパターンのロック
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsOverlayLock() As Boolean
            Get
                If myOverlayLock = Nothing OrElse myOverlayLock.Length = 0 Then
                    myOverlayLock = False
                End If
                Return CType(myOverlayLock, Boolean)
            End Get
            Set(ByVal value As Boolean)
                myOverlayLock = value
            End Set
        End Property
        <XmlIgnore()> _
        Public Property IsOverlayLock_Permission() As Boolean
            Get
                If myOverlayLock = Nothing OrElse myOverlayLock.Length = 0 Then
                    myOverlayLock = False
                End If
                Return Not CType(myOverlayLock, Boolean)
            End Get
            Set(ByVal value As Boolean)
                myOverlayLock = Not value
            End Set
        End Property

        ''' <summary>
        ''' 編集フラグ
        ''' </summary>
        <XmlIgnore()> _
        Public Property EditFlag() As EEditFlag
            Get
                Return Me.myEditFlag
            End Get
            Set(ByVal value As EEditFlag)
                Me.myEditFlag = value
            End Set
        End Property

        ''' <summary>
        ''' 反映時に エラーとなっているオブジェクト。
        ''' </summary>
        Public Function IsError() As Boolean
            ' OnError and OnErrorDuplicate both count as errors; every other flag value, including
            ' the default Registered, returns False.
            Select Case Me.myEditFlag
                Case EEditFlag.OnError, EEditFlag.OnErrorDuplicate
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' 変更されている状態か
        ''' </summary>
        Public Function IsEdited() As Boolean
            ' Only Modified counts as edited, so an object flagged OnError returns False here and
            ' True from IsError.
            Select Case Me.myEditFlag
                Case EEditFlag.Modified
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' ユーザIDと暗証番号の登録可
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsAuthDataRegisterLock() As Boolean
            Get
                ' Unlike the other lock views, this one reports an empty value as False without
                ' writing anything back to the field.
                If myAuthDataRegisterLock = Nothing OrElse myAuthDataRegisterLock.Length = 0 Then
                    '/ 設定がない場合はOFFを返す
                    Return False
                Else
                    ' Only the exact text "On" is true; "on", "True" and "Off" all return False.
                    If myAuthDataRegisterLock.Equals(FUNC_COMMON_ON) Then
                        Return True
                    Else
                        Return False
                    End If
                End If
            End Get
            Set(ByVal value As Boolean)
                If value = True Then
                    ' Writes the On/Off constants, not "True" or "False", so the string property
                    ' then holds "On" or "Off".
                    myAuthDataRegisterLock = FUNC_COMMON_ON
                Else
                    myAuthDataRegisterLock = FUNC_COMMON_OFF
                End If
            End Set
        End Property

        <XmlIgnore()> _
        Public Property IsChangeSynchronizedTrack() As Boolean
            Get
                ' Missing text is normalized to "Off" and written back, so reading this view on an
                ' empty field changes the stored string to "Off".
                If String.IsNullOrEmpty(myChangeSynchronizedTrack) Then
                    myChangeSynchronizedTrack = FUNC_COMMON_OFF
                End If
                If myChangeSynchronizedTrack.Equals(FUNC_COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                If value = True Then
                    myChangeSynchronizedTrack = FUNC_COMMON_ON
                Else
                    myChangeSynchronizedTrack = FUNC_COMMON_OFF
                End If
            End Set
        End Property

        ''' <summary>
        ''' Follows the same On/Off handling as IsChangeSynchronizedTrack: empty becomes "Off", and
        ''' only "On" is true.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsOriginalSizeAutoDetectByUser() As Boolean
            Get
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
                If value = True Then
                    myOriginalSizeAutoDetectByUser = FUNC_COMMON_ON
                Else
                    myOriginalSizeAutoDetectByUser = FUNC_COMMON_OFF
                End If
            End Set
        End Property
        <XmlIgnore()> _
        Public Property IsProgramFunctionByUser() As Boolean
            Get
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
                If value = True Then
                    myProgramFunctionByUser = FUNC_COMMON_ON
                Else
                    myProgramFunctionByUser = FUNC_COMMON_OFF
                End If
            End Set
        End Property

#End Region

#End Region

    End Class
End Namespace
