' Holds one device's operation-restriction settings as String fields, which XML serialization
' writes, and exposes Boolean views of them marked XmlIgnore that read and write the same fields.
' Each plain Boolean getter first rewrites a null or empty field to "False", so reading a view
' changes what is serialized later. Setters store "True"/"False", except the AuthDataRegisterLock
' and ChangeSynchronizedTrack views, which use "On"/"Off". Copy and Equals walk the same members.
' Equals compares six locks through their Boolean views and AddressLock through AddressLockText.
' EditFlag carries edit state for IsError and IsEdited, and Equals ignores it.
Imports System
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV51.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV51.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent
''' <summary>
''' クラス名：操作制限設定
''' </summary>
''' <remarks></remarks>
Public Class COperationLevel

    ''' <summary>
    ''' 変更禁止プログラム
    ''' </summary>
    ''' <remarks></remarks>
    Private myProtectCopyProgramList As CProtectCopyProgramCollection

    ''' <summary>
    ''' 等倍複写保護
    ''' </summary>
    ''' <remarks></remarks>
    Private myMagnificationLock As String

    ''' <summary>
    ''' 多重コピー保護
    ''' </summary>
    ''' <remarks></remarks>
    Private myOverlayLock As String

    ''' <summary>
    ''' アドレスのプリセット操作禁止
    ''' </summary>
    ''' <remarks></remarks>
    Private myAddressLock As String

    ''' <summary>
    ''' ジョブ削除操作禁止
    ''' </summary>
    ''' <remarks></remarks>
    Private myDeleteJobLock As String

    ''' <summary>
    ''' ジョブ優先実行変更禁止
    ''' </summary>
    ''' <remarks></remarks>
    Private myPriorityJobChangeLock As String

    ''' <summary>
    ''' FAX操作時の直接入力登録操作禁止
    ''' </summary>
    ''' <remarks></remarks>
    Private myDirectEditAddressLock As String

    ''' <summary>
    ''' FAX操作時の直接入力登録操作禁止2
    ''' </summary>
    ''' <remarks></remarks>
    Private myDirectEditAddressLock2 As String

    ''' <summary>
    ''' 登録送信元変更禁止
    ''' </summary>
    ''' <remarks></remarks>
    Private myFromAddressLock As String

    ''' <summary>
    ''' 編集状態
    ''' </summary>
    ''' <remarks></remarks>
    Private myEditFlag As EEditFlag = EEditFlag.Registered

    ''' <summary>
    ''' 登録送信元変更禁止2
    ''' </summary>
    ''' <remarks></remarks>
    Private myFromAddressLock2 As String

    ''' <summary>
    ''' 登録送信元変更禁止
    ''' </summary>
    ''' <remarks></remarks>
    Private myAuthDataRegisterLock As String

    ''' <summary>
    ''' ユーザ/管理者認証時に印刷データを単一トラックへ変換
    ''' </summary>
    ''' <remarks></remarks>
    Private myChangeSynchronizedTrack As String

    ''' <summary>
    ''' These spellings match the literals that IsAuthDataRegisterLock and IsChangeSynchronizedTrack
    ''' write. Those properties use the literals directly, so editing these constants does not
    ''' change what they store.
    ''' </summary>
    Public Const FUNC_COMMON_ON As String = "On"
    Public Const FUNC_COMMON_OFF As String = "Off"

    ''' <summary>
    ''' FAX操作時の直接入力登録操作禁止<Allowed to store the address in the preset page>
    ''' </summary>
    ''' <remarks></remarks>
    Public Const DirectEditAddressLock_FaxOnly As String = "FaxOnly"

    ''' <summary>
    ''' FAX操作時の直接入力登録操作禁止<Not allowed to store the address in the preset page>
    ''' </summary>
    ''' <remarks></remarks>
    Public Const DirectEditAddressLock_On As String = "On"

    ''' <summary>
    ''' FAX操作時の直接入力登録操作禁止<Not restricted - fax/email/folder>
    ''' </summary>
    ''' <remarks></remarks>
    Public Const DirectEditAddressLock_Off As String = "Off"
	' 不在Addressbook設定 (Operation level setting)中改變 Scan/Fax Address lock設定 (Lock level)的值的問題
    Public Const AddressLock_FixedAdmin As String = "FixedAdminAddr"
	''' <summary>
	''' AddressLock may hold one of these named texts instead of Boolean text. AddressLockText
	''' passes them through unchanged, so in Equals each one matches only itself.
	''' </summary>
	Public Const AddressLock_PriorityUser As String = "PriorityUserAddr"
	Public Const AddressLock_Allow As String = "Allow"
    ''' <summary>
    ''' 変更禁止プログラム
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property ProtectCopyProgramList() As CProtectCopyProgramCollection
        Get
            Return myProtectCopyProgramList
        End Get
        Set(ByVal Value As CProtectCopyProgramCollection)
            myProtectCopyProgramList = Value
        End Set
    End Property

    ''' <summary>
    ''' 等倍複写保護
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property MagnificationLock() As String
        Get
            Return myMagnificationLock
        End Get
        Set(ByVal Value As String)
            myMagnificationLock = Value
        End Set
    End Property

    ''' <summary>
    ''' 多重コピー保護
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property OverlayLock() As String
        Get
            Return myOverlayLock
        End Get
        Set(ByVal Value As String)
            myOverlayLock = Value
        End Set
    End Property

    ''' <summary>
    ''' Scan/Fax Address lock
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property AddressLock() As String
        Get
            Return myAddressLock
        End Get
        Set(ByVal Value As String)
            ' Any text is stored without a check, whether Boolean text or one of the AddressLock_
            ' names.
            myAddressLock = Value
        End Set
    End Property

    ''' <summary>
    ''' ジョブ削除操作禁止
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property DeleteJobLock() As String
        Get
            Return myDeleteJobLock
        End Get
        Set(ByVal Value As String)
            myDeleteJobLock = Value
        End Set
    End Property

    ''' <summary>
    ''' ジョブ優先実行変更禁止
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property PriorityJobChangeLock() As String
        Get
            Return myPriorityJobChangeLock
        End Get
        Set(ByVal Value As String)
            myPriorityJobChangeLock = Value
        End Set
    End Property

    ''' <summary>
    ''' FAX操作時の直接入力登録操作禁止
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property DirectEditAddressLock() As String
        Get
            Return myDirectEditAddressLock
        End Get
        Set(ByVal Value As String)
            myDirectEditAddressLock = Value
        End Set
    End Property

    ''' <summary>
    ''' FAX操作時の直接入力登録操作禁止
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property DirectEditAddressLock2() As String
        Get
            Return myDirectEditAddressLock2
        End Get
        Set(ByVal Value As String)
            myDirectEditAddressLock2 = Value
        End Set
    End Property

    ''' <summary>
    ''' 登録送信元変更禁止
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property FromAddressLock() As String
        Get
            Return myFromAddressLock
        End Get
        Set(ByVal Value As String)
            myFromAddressLock = Value
        End Set
    End Property

    ''' <summary>
    ''' 登録送信元変更禁止
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property FromAddressLock2() As String
        Get
            Return myFromAddressLock2
        End Get
        Set(ByVal Value As String)
            myFromAddressLock2 = Value
        End Set
    End Property

    ''' <summary>
    ''' 登録送信元変更禁止
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property AuthDataRegisterLock() As String
        Get
            Return myAuthDataRegisterLock
        End Get
        Set(ByVal Value As String)
            myAuthDataRegisterLock = Value
        End Set
    End Property

    ''' <summary>
    ''' ユーザ/管理者認証時に印刷データを単一トラックへ変換
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property ChangeSynchronizedTrack() As String
        Get
            Return myChangeSynchronizedTrack
        End Get
        Set(ByVal Value As String)
            myChangeSynchronizedTrack = Value
        End Set
    End Property

    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()
        ' Every String starts as "" except ChangeSynchronizedTrack, which starts at "Off". The
        ' Boolean views read "" as False. The list is created here so that Copy and Equals can
        ' call into it without a null check.
        myProtectCopyProgramList = New CProtectCopyProgramCollection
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
        myChangeSynchronizedTrack = "Off"
    End Sub

    ''' <summary>
    ''' インスタンスを複製します
    ''' </summary>
    ''' <returns>複製されたインスタンスを返します</returns>
    ''' <remarks></remarks>
    Public Function Copy() As COperationLevel

        ' Builds a fresh instance and then overwrites every member, EditFlag included, so the copy
        ' keeps the source's edit state. String values are immutable and can be shared between the
        ' two.
        Copy = New COperationLevel()
        With Copy
            .EditFlag = Me.EditFlag
            ' The list is duplicated through its own Copy method instead of being assigned
            ' directly.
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
        End With

    End Function

    ''' <summary>
    ''' プロパティ値を比較します。
    ''' </summary>
    ''' <param name="objInfo">比較対象のインスタンス</param>
    ''' <returns>True:一致 False:不一致</returns>
    ''' <remarks></remarks>
    Public Function Equals(ByVal objInfo As COperationLevel) As Boolean

        ' objInfo must not be Nothing, because its members are read directly. Checks run in a
        ' fixed order and stop at the first mismatch. The Boolean views rewrite null or empty
        ' fields, so calling Equals can turn empty lock strings into "False" on both instances,
        ' and "" and "False" therefore compare equal. EditFlag is not compared, so a Modified copy
        ' still equals its source.
        With objInfo
            If Me.ProtectCopyProgramList.Equals(.ProtectCopyProgramList) = False Then
                Return False
            ElseIf Me.IsMagnificationLock.Equals(.IsMagnificationLock) = False Then
                Return False
            ElseIf Me.IsOverlayLock.Equals(.IsOverlayLock) = False Then
                Return False
            ElseIf String.Equals(AddressLockText(Me.AddressLock), AddressLockText(.AddressLock)) = False Then
                Return False
            ElseIf Me.IsDeleteJobLock.Equals(.IsDeleteJobLock) = False Then
                Return False
            ElseIf Me.IsPriorityJobChangeLock.Equals(.IsPriorityJobChangeLock) = False Then
                Return False
            ElseIf Me.DirectEditAddressLock.Equals(.DirectEditAddressLock) = False Then
                Return False
            ElseIf Me.DirectEditAddressLock2.Equals(.DirectEditAddressLock2) = False Then
                Return False
            ElseIf Me.IsFromAddressLock.Equals(.IsFromAddressLock) = False Then
                Return False
            ElseIf Me.FromAddressLock2.Equals(.FromAddressLock2) = False Then
                Return False
            ElseIf Me.IsAuthDataRegisterLock.Equals(.IsAuthDataRegisterLock) = False Then
                Return False
            ElseIf Me.ChangeSynchronizedTrack.Equals(.ChangeSynchronizedTrack) = False Then
                Return False
            End If
        End With

        Return True

    End Function

    ''' <summary>
    ''' Scan/Fax Address lock の比較用テキスト
    ''' </summary>
    ''' <param name="value">AddressLock の値</param>
    ''' <returns>Boolean として読める値はその表記、それ以外は元の値</returns>
    ''' <remarks></remarks>
    Private Shared Function AddressLockText(ByVal value As String) As String
        ' In VB, comparing a String to Nothing with = is also True for "", so null and empty both
        ' map to "False".
        If value = Nothing Then
            Return Boolean.FalseString
        End If
        Try
            ' CBool accepts "True"/"False" in any letter case, and numeric text such as "0" or
            ' "1". Other text, including the AddressLock_ names, raises InvalidCastException and
            ' is returned unchanged by the Catch.
            Return CBool(value).ToString()
        Catch ex As InvalidCastException
            Return value
        End Try
    End Function

    ''' <summary>
    ''' ジョブ優先実行変更禁止
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <XmlIgnore()> _
    Public Property IsPriorityJobChangeLock() As Boolean
        Get
            ' Null and empty both read as False. The field is first rewritten to "False" through
            ' implicit Boolean-to-String conversion, so after this read the serialized
            ' PriorityJobChangeLock is "False" rather than "". CBool then converts the stored
            ' text; for example, "1" gives True.
            If myPriorityJobChangeLock = Nothing OrElse myPriorityJobChangeLock.Length = 0 Then
                myPriorityJobChangeLock = False
            End If
            Return CBool(myPriorityJobChangeLock)
        End Get
        Set(ByVal value As Boolean)
            ' Stores the Boolean as the text "True" or "False", which CBool in the getter reads
            ' back.
            myPriorityJobChangeLock = value
        End Set
    End Property

    ''' <summary>
    ''' ジョブ優先実行変更禁止
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <XmlIgnore()> _
    Public Property IsPriorityJobChangeLock_Permission() As Boolean
        Get
            ' Applies the same rewrite to the same field as IsPriorityJobChangeLock, then negates
            ' the result, so a stored "True" lock reads as permission False.
            If myPriorityJobChangeLock = Nothing OrElse myPriorityJobChangeLock.Length = 0 Then
                myPriorityJobChangeLock = False
            End If
            Return Not CBool(myPriorityJobChangeLock)
        End Get
        Set(ByVal value As Boolean)
            ' Stores the inverse. Setting permission True writes "False" to the shared field, and
            ' IsPriorityJobChangeLock then reads False.
            myPriorityJobChangeLock = Not value
        End Set
    End Property

    ''' <summary>
    ''' ジョブ削除操作禁止
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <XmlIgnore()> _
    Public Property IsDeleteJobLock() As Boolean
        Get
            ' Null or empty is rewritten to "False" before conversion. A freshly built instance
            ' therefore serializes DeleteJobLock as "False" once this getter has run.
            If myDeleteJobLock = Nothing OrElse myDeleteJobLock.Length = 0 Then
                myDeleteJobLock = False
            End If
            Return CBool(myDeleteJobLock)
        End Get
        Set(ByVal value As Boolean)
            ' Stores "True" or "False" through implicit conversion.
            myDeleteJobLock = value
        End Set
    End Property

    ''' <summary>
    ''' ジョブ削除操作禁止
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <XmlIgnore()> _
    Public Property IsDeleteJobLock_Permission() As Boolean
        Get
            If myDeleteJobLock = Nothing OrElse myDeleteJobLock.Length = 0 Then
                myDeleteJobLock = False
            End If
            ' Negated view of the same field: a stored "False" reads as permission True.
            Return Not CBool(myDeleteJobLock)
        End Get
        Set(ByVal value As Boolean)
            ' Writes the inverse. For example, permission False stores "True".
            myDeleteJobLock = Not value
        End Set
    End Property

    ''' <summary>
    ''' Scan/Fax Address lock
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <XmlIgnore()> _
    Public Property IsAddressLock() As Boolean
        Get
            ' Uses the same null-or-empty rewrite to "False" as the other lock views, then applies
            ' CBool to the stored text. Equals does not use this view for AddressLock.
            If myAddressLock = Nothing OrElse myAddressLock.Length = 0 Then
                myAddressLock = False
            End If
            Return CBool(myAddressLock)
        End Get
        Set(ByVal value As Boolean)
            ' Replaces any named AddressLock_ value with "True" or "False".
            myAddressLock = value
        End Set
    End Property

    ''' <summary>
    ''' Scan/Fax Address lock
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <XmlIgnore()> _
    Public Property IsAddressLock_Permission() As Boolean
        Get
            If myAddressLock = Nothing OrElse myAddressLock.Length = 0 Then
                myAddressLock = False
            End If
            ' Negated reading of the same AddressLock field.
            Return Not CBool(myAddressLock)
        End Get
        Set(ByVal value As Boolean)
            myAddressLock = Not value
        End Set
    End Property

    ''' <summary>
    ''' 等倍複写保護
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <XmlIgnore()> _
    Public Property IsMagnificationLock() As Boolean
        Get
            ' Reading this rewrites an empty MagnificationLock to "False". Equals compares through
            ' this view, so "" and "False" compare equal.
            If myMagnificationLock = Nothing OrElse myMagnificationLock.Length = 0 Then
                myMagnificationLock = False
            End If
            Return CBool(myMagnificationLock)
        End Get
        Set(ByVal value As Boolean)
            myMagnificationLock = value
        End Set
    End Property

    ''' <summary>
    ''' 等倍複写保護
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <XmlIgnore()> _
    Public Property IsMagnificationLock_Permission() As Boolean
        Get
            If myMagnificationLock = Nothing OrElse myMagnificationLock.Length = 0 Then
                myMagnificationLock = False
            End If
            ' Returns the opposite of IsMagnificationLock over the same field.
            Return Not CBool(myMagnificationLock)
        End Get
        Set(ByVal value As Boolean)
            myMagnificationLock = Not value
        End Set
    End Property

    ''' <summary>
    ''' 登録送信元変更禁止
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <XmlIgnore()> _
    Public Property IsFromAddressLock() As Boolean
        Get
            ' Equals compares FromAddressLock through this view, while FromAddressLock2 is
            ' compared as raw text.
            If myFromAddressLock = Nothing OrElse myFromAddressLock.Length = 0 Then
                myFromAddressLock = False
            End If
            Return CBool(myFromAddressLock)
        End Get
        Set(ByVal value As Boolean)
            myFromAddressLock = value
        End Set
    End Property

    ''' <summary>
    ''' 登録送信元変更禁止
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <XmlIgnore()> _
    Public Property IsFromAddressLock_Permission() As Boolean
        Get
            If myFromAddressLock = Nothing OrElse myFromAddressLock.Length = 0 Then
                myFromAddressLock = False
            End If
            ' Inverse of IsFromAddressLock, sharing its empty-to-"False" rewrite.
            Return Not CBool(myFromAddressLock)
        End Get
        Set(ByVal value As Boolean)
            myFromAddressLock = Not value
        End Set
    End Property

    ''' <summary>
    ''' 多重コピー保護
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <XmlIgnore()> _
    Public Property IsOverlayLock() As Boolean
        Get
            ' Example: an OverlayLock of "" reads False, and the field becomes "False".
            If myOverlayLock = Nothing OrElse myOverlayLock.Length = 0 Then
                myOverlayLock = False
            End If
            Return CBool(myOverlayLock)
        End Get
        Set(ByVal value As Boolean)
            myOverlayLock = value
        End Set
    End Property

    ''' <summary>
    ''' 多重コピー保護
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <XmlIgnore()> _
    Public Property IsOverlayLock_Permission() As Boolean
        Get
            If myOverlayLock = Nothing OrElse myOverlayLock.Length = 0 Then
                myOverlayLock = False
            End If
            Return Not CBool(myOverlayLock)
        End Get
        Set(ByVal value As Boolean)
            ' Writes Not value, so once the field is set, IsOverlayLock and this view read
            ' opposite results.
            myOverlayLock = Not value
        End Set
    End Property

    ''' <summary>
    ''' 編集状態
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <XmlIgnore()> _
    Public Property EditFlag() As EEditFlag
        Get
            ' XmlIgnore keeps this out of XML. An instance built by deserialization therefore
            ' starts at the field default, Registered.
            Return myEditFlag
        End Get
        Set(ByVal Value As EEditFlag)
            myEditFlag = Value
        End Set
    End Property

    ''' <summary>
    ''' 編集状態からエラーか判定します
    ''' </summary>
    ''' <returns>True:編集エラー状態  False:不定値または正常</returns>
    ''' <remarks></remarks>
    Public Function IsError() As Boolean
        ' OnError and OnErrorDuplicate are the only states counted as errors. Registered, the
        ' default, and Modified both give False.
        Select Case myEditFlag
            Case EEditFlag.OnError, EEditFlag.OnErrorDuplicate
                Return True
            Case Else
                Return False
        End Select
    End Function

    ''' <summary>
    ''' データが編集されたかどうかを判定します
    ''' </summary>
    ''' <returns>True:編集された  False:不定値または未編集</returns>
    ''' <remarks></remarks>
    Public Function IsEdited() As Boolean
        ' Only Modified counts as edited, so error states report False here. Check IsError
        ' separately.
        Select Case myEditFlag
            Case EEditFlag.Modified
                Return True
            Case Else
                Return False
        End Select
    End Function

    ''' <summary>
    ''' 登録送信元変更禁止
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <XmlIgnore()> _
    Public Property IsAuthDataRegisterLock() As Boolean
        Get
            ' Unlike the other lock views, this one reads "On"/"Off" and does not rewrite an empty
            ' field. Only the exact, case-sensitive "On" gives True; "", "Off", "on" and "True"
            ' all give False.
            If myAuthDataRegisterLock = Nothing OrElse myAuthDataRegisterLock.Length = 0 Then
                Return False
            Else
                If myAuthDataRegisterLock.Equals("On") = True Then
                    Return True
                Else
                    Return False
                End If
            End If
        End Get
        Set(ByVal Value As Boolean)
            ' Writes "On"/"Off" rather than "True"/"False". The constructor's "" becomes "Off"
            ' after the first set with False.
            If Value = True Then
                myAuthDataRegisterLock = "On"
            Else
                myAuthDataRegisterLock = "Off"
            End If
        End Set
    End Property

    ''' <summary>
    ''' ユーザ/管理者認証時に印刷データを単一トラックへ変換
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <XmlIgnore()> _
    Public Property IsChangeSynchronizedTrack() As Boolean
        Get
            ' A null or empty field is rewritten to "Off" before the test, matching the
            ' constructor default. Only the exact text "On" reads True.
            If String.IsNullOrEmpty(myChangeSynchronizedTrack) = True Then
                myChangeSynchronizedTrack = "Off"
            End If
            If myChangeSynchronizedTrack.Equals("On") = True Then
                Return True
            Else
                Return False
            End If
        End Get
        Set(ByVal value As Boolean)
            ' Writes only "On" or "Off", the spellings that the getter tests for.
            If value = True Then
                myChangeSynchronizedTrack = "On"
            Else
                myChangeSynchronizedTrack = "Off"
            End If
        End Set
    End Property
End Class
End Namespace
