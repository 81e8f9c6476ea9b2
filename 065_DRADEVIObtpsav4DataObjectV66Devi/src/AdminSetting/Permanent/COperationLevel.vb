' Holds the operation-level lock settings as strings, so an XmlSerializer writes only the string
' properties, while the Boolean Is… properties marked XmlIgnore read and write the same fields.
' Most Is… getters replace a null or empty field with the text "False" before parsing it with
' CBool, so reading them changes the stored value. The _Permission twins return and store the
' inverse. AuthDataRegisterLock, ChangeSynchronizedTrack and ProgramFunctionByUser use the
' "On"/"Off" text of FUNC_COMMON_ON and FUNC_COMMON_OFF instead. Copy builds a new instance with a
' copied program list, and Equals compares each lock either by meaning or by exact text, depending
' on the field.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV66.Device.Common

'**********************************************************
' クラスID：COperationLevel
'　機能：操作レベル情報を定義するクラス
'　　　：
' 備考　：
' 更新日：2011/10/06
'**********************************************************
Namespace AdminSetting.Permanent
	''' <summary>
	''' Serializable lets formatter-based serialization carry every private field, including
	''' myEditFlag. XmlIgnore keeps that field out of XML only.
	''' </summary>
	<Serializable()> _
	Public Class COperationLevel

        'Privateメンバ
        Private myProtectCopyProgramList As New AdminSetting.Permanent.Parameter.CProtectCopyProgramCollection
        ''' <summary>
        ''' Empty by default. The matching Is… getter treats empty as not locked and writes the text
        ''' "False" here on its first read.
        ''' </summary>
        Private myMagnificationLock As String = ""
        Private myOverlayLock As String = ""
        Private myAddressLock As String = ""
        ''' <summary>
        ''' Same empty-then-"False" rule as the other CBool-backed locks, through IsDeleteJobLock
        ''' and IsDeleteJobLock_Permission.
        ''' </summary>
        Private myDeleteJobLock As String = ""
        Private myPriorityJobChangeLock As String = ""
        ''' <summary>
        ''' Has no Boolean view. It is meant to hold the DirectEditAddressLock_ texts, but the
        ''' setter does not check them, and Equals compares the raw text, so "" and "Off" count as
        ''' different.
        ''' </summary>
        Private myDirectEditAddressLock As String = ""
        Private myDirectEditAddressLock2 As String = ""
        ''' <summary>
        ''' Only this sender lock has a Boolean view. FromAddressLock2 is kept and compared as raw
        ''' text.
        ''' </summary>
        Private myFromAddressLock As String = ""
        ''' <summary>
        ''' Starts as Registered. IsError and IsEdited read it, Copy carries it, and Equals ignores
        ''' it.
        ''' </summary>
        Private myEditFlag As CEnumDefine.EEditFlag = CEnumDefine.EEditFlag.Registered
        Private myFromAddressLock2 As String = ""
        ''' <summary>
        ''' Read only as "On" or not "On" by IsAuthDataRegisterLock. Unlike the CBool-backed locks,
        ''' an empty value is never rewritten.
        ''' </summary>
        Private myAuthDataRegisterLock As String = ""
        ''' <summary>
        ''' Starts as "Off" rather than empty, which is the same text the getter would write on
        ''' first read.
        ''' </summary>
        Private myChangeSynchronizedTrack As String = "Off"
        Private myProgramFunctionByUser As String = "Off"

        'AddressLockのとる値
        Public Const FUNC_COMMON_ON As String = "On"
        Public Const FUNC_COMMON_OFF As String = "Off"

        ''' <summary>
        ''' IsAddressLock and Equals accept these values as well as the Boolean text or numbers that
        ''' CBool reads.
        ''' </summary>
        Public Const AddressLock_Allow As String = "Allow"
        ''' <summary>
        ''' IsAddressLock reads both FixedAdminAddr and PriorityUserAddr as locked. Only Allow reads
        ''' as unlocked.
        ''' </summary>
        Public Const AddressLock_FixedAdmin As String = "FixedAdminAddr"
        Public Const AddressLock_PriorityUser As String = "PriorityUserAddr"

        ''' <summary>
        ''' Intended values for both DirectEditAddressLock properties. Nothing in the class enforces
        ''' them.
        ''' </summary>
        Public Const DirectEditAddressLock_FaxOnly As String = "FaxOnly"
        Public Const DirectEditAddressLock_On As String = "On"
        Public Const DirectEditAddressLock_Off As String = "Off"


        '******************************************************************************
        '機能　：Publicプロパティ
        '書式　：Public Property プロパティ名 As データ型
        '引数　：
        '戻り値：プロパティの仕様を参照
        '機能説明　：各メンバ変数へのアクセスを行う
        '******************************************************************************

        '保護するコピー/送信プログラム(放置自動初期化機能)
        Public Property ProtectCopyProgramList() As AdminSetting.Permanent.Parameter.CProtectCopyProgramCollection
            Get
                Return myProtectCopyProgramList
            End Get
            Set(ByVal Value As AdminSetting.Permanent.Parameter.CProtectCopyProgramCollection)
                myProtectCopyProgramList = Value
            End Set
        End Property

        '変倍
        Public Property MagnificationLock() As String
            Get
                Return myMagnificationLock
            End Get
            Set(ByVal Value As String)
                myMagnificationLock = Value
            End Set
        End Property

        'プリセットオーバーレイ設定
        Public Property OverlayLock() As String
            Get
                Return myOverlayLock
            End Get
            Set(ByVal Value As String)
                myOverlayLock = Value
            End Set
        End Property

        '宛先持ち込み (AddressList自体は持たない。値を制限するためのStringプロパティ）
        Public Property AddressLock() As String
            Get
                Return myAddressLock
            End Get
            Set(ByVal Value As String)
                ' Any text is stored. In IsAddressLock, text that is neither a named constant nor
                ' something CBool can parse throws InvalidCastException.
                myAddressLock = Value
            End Set
        End Property

        'ジョブ削除
        Public Property DeleteJobLock() As String
            Get
                Return myDeleteJobLock
            End Get
            Set(ByVal Value As String)
                myDeleteJobLock = Value
            End Set
        End Property

        '優先ジョブ変更
        Public Property PriorityJobChangeLock() As String
            Get
                Return myPriorityJobChangeLock
            End Get
            Set(ByVal Value As String)
                myPriorityJobChangeLock = Value
            End Set
        End Property

        '宛先直接入力(送信)
        Public Property DirectEditAddressLock() As String
            Get
                Return myDirectEditAddressLock
            End Get
            Set(ByVal Value As String)
                myDirectEditAddressLock = Value
            End Set
        End Property

        '宛先直接入力(FAX)
        Public Property DirectEditAddressLock2() As String
            Get
                Return myDirectEditAddressLock2
            End Get
            Set(ByVal Value As String)
                myDirectEditAddressLock2 = Value
            End Set
        End Property

        '送信元
        Public Property FromAddressLock() As String
            Get
                Return myFromAddressLock
            End Get
            Set(ByVal Value As String)
                myFromAddressLock = Value
            End Set
        End Property

        '送信元(FAX)
        Public Property FromAddressLock2() As String
            Get
                Return myFromAddressLock2
            End Get
            Set(ByVal Value As String)
                myFromAddressLock2 = Value
            End Set
        End Property

        '認証情報登録
        Public Property AuthDataRegisterLock() As String
            Get
                Return myAuthDataRegisterLock
            End Get
            Set(ByVal Value As String)
                myAuthDataRegisterLock = Value
            End Set
        End Property

        '宛先設定最新化時のトラック
        Public Property ChangeSynchronizedTrack() As String
            Get
                Return myChangeSynchronizedTrack
            End Get
            Set(ByVal Value As String)
                myChangeSynchronizedTrack = Value
            End Set
        End Property

        'プログラム機能呼出時，ユーザ承認を行う
        Public Property ProgramFunctionByUser() As String
            Get
                Return myProgramFunctionByUser
            End Get
            Set(ByVal Value As String)
                myProgramFunctionByUser = Value
            End Set
        End Property
        '******************************************************************************
        '機能　：インスタンス生成
        '書式　：
        '引数　：なし
        '戻り値：なし
        '機能説明　：各メンバ変数を初期化する
        '******************************************************************************
        Public Sub New()
        End Sub


        '************************************************************************************
        '機能　：オブジェクトのコピーを返す
        '書式　：Public Function Copy() As COperationLevel
        '引数　：なし
        '戻り値：コピーしたインスタンス
        '機能説明　：オブジェクトのディープコピーを行う
        '************************************************************************************
        Public Function Copy() As COperationLevel
            ' The new instance starts with the field defaults, and every field is then overwritten
            ' from this one.
            Dim objNewInstance As New COperationLevel

            With objNewInstance
                .EditFlag = Me.EditFlag
                ' The list goes through its own Copy instead of sharing the reference. The strings
                ' can be assigned directly because .NET strings are immutable.
                .ProtectCopyProgramList = Me.ProtectCopyProgramList.Copy
                .MagnificationLock = Me.MagnificationLock
                .OverlayLock = Me.OverlayLock
                ' The raw text is copied without normalising, so an empty lock stays empty in the
                ' copy and is not turned into "False".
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

            Return objNewInstance
        End Function


        '***********************************************************************************
        '機能　：同値性の判断（個別）
        '書式　：Public Function Equals(objInfo As COperationLevel) As Boolean
        '引数　：objInfo   COperationLevel 比較対象のインスタンス
        '戻り値：比較結果　True:同値、False:非同値
        '機能説明　：指定されたインスタンスと現在のインスタンスとのプロパティ値を比較する
        '***********************************************************************************
        Public Shadows Function Equals(ByVal objInfo As COperationLevel) As Boolean
            ' objInfo must not be Nothing. The first mismatch returns False, so the later fields
            ' are not read.
            With objInfo
                If Not Me.ProtectCopyProgramList.Equals(.ProtectCopyProgramList) Then
                    Return False
                End If

                ' Compared through the Boolean getters, so "True" matches "1" and "" matches
                ' "False". Calling them also writes "False" into an empty field of both instances.
                If Not Me.IsMagnificationLock.Equals(.IsMagnificationLock) Then
                    Return False
                End If

                If Not Me.IsOverlayLock.Equals(.IsOverlayLock) Then
                    Return False
                End If

                ' If either side holds a named value, the exact text must match. For example,
                ' "FixedAdminAddr" and "PriorityUserAddr" differ here, even though IsAddressLock
                ' is True for both. "1" and "True" fall through to the Boolean comparison and
                ' match.
                If IsAddressLockNamedValue(Me.AddressLock) OrElse IsAddressLockNamedValue(.AddressLock) Then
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

                ' Compared as raw text: ordinal and case-sensitive, with "" differing from "Off".
                ' Because the instance Equals is called on it, this object's value must not be
                ' Nothing.
                If Not Me.DirectEditAddressLock.Equals(.DirectEditAddressLock) Then
                    Return False
                End If

                If Not Me.DirectEditAddressLock2.Equals(.DirectEditAddressLock2) Then
                    Return False
                End If

                ' Only FromAddressLock is compared by meaning. FromAddressLock2, just below, is
                ' compared by exact text.
                If Not Me.IsFromAddressLock.Equals(.IsFromAddressLock) Then
                    Return False
                End If

                If Not Me.FromAddressLock2.Equals(.FromAddressLock2) Then
                    Return False
                End If

                ' Any text other than "On" counts as off, so "", "Off" and "True" all compare
                ' equal here.
                If Not Me.IsAuthDataRegisterLock.Equals(.IsAuthDataRegisterLock) Then
                    Return False
                End If

                ' Raw text again. "" and "Off" differ until IsChangeSynchronizedTrack is read,
                ' which turns "" into "Off".
                If Not Me.ChangeSynchronizedTrack.Equals(.ChangeSynchronizedTrack) Then
                    Return False
                End If

                If Not Me.ProgramFunctionByUser.Equals(.ProgramFunctionByUser) Then
                    Return False
                End If
            End With

            ' Since EditFlag is skipped, a Modified instance and a Registered one with the same
            ' settings are equal.
            Return True
        End Function

        <XmlIgnore()> _
        Public Property IsPriorityJobChangeLock() As Boolean
            Get
                ' In VB, comparing a String with Nothing also matches "". Assigning the Boolean
                ' False stores the text "False", so the field is filled as a side effect of the
                ' read.
                If (myPriorityJobChangeLock = Nothing) OrElse (myPriorityJobChangeLock.Length = 0) Then
                    myPriorityJobChangeLock = False
                End If
                ' CBool accepts "True" and "False" in any letter case, as well as numeric text,
                ' where any non-zero value is True. Any other text throws InvalidCastException.
                Return CBool(myPriorityJobChangeLock)
            End Get
            Set(ByVal Value As Boolean)
                ' CStr stores "True" or "False", which CBool reads back unchanged.
                myPriorityJobChangeLock = CStr(Value)
            End Set
        End Property

        ''' <summary>
        ''' Inverse view of the same field. Setting True stores "False", and a missing value reads
        ''' as permitted.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsPriorityJobChangeLock_Permission() As Boolean
            Get
                If (myPriorityJobChangeLock = Nothing) OrElse (myPriorityJobChangeLock.Length = 0) Then
                    myPriorityJobChangeLock = False
                End If
                Return Not CBool(myPriorityJobChangeLock)
            End Get
            Set(ByVal Value As Boolean)
				myPriorityJobChangeLock = CStr(Not Value)
            End Set
        End Property

        ''' <summary>
        ''' Same pattern as IsPriorityJobChangeLock, applied to myDeleteJobLock.
        ''' </summary>
        <XmlIgnore()> _
       Public Property IsDeleteJobLock() As Boolean
            Get
                If (myDeleteJobLock = Nothing) OrElse (myDeleteJobLock.Length = 0) Then
                    myDeleteJobLock = False
                End If
                Return CBool(myDeleteJobLock)
            End Get
            Set(ByVal Value As Boolean)
                myDeleteJobLock = CStr(Value)
            End Set
        End Property

        ''' <summary>
        ''' Inverse of IsDeleteJobLock. Setting True stores "False".
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsDeleteJobLock_Permission() As Boolean
            Get
                If (myDeleteJobLock = Nothing) OrElse (myDeleteJobLock.Length = 0) Then
                    myDeleteJobLock = False
                End If
                Return Not CBool(myDeleteJobLock)
            End Get
            Set(ByVal Value As Boolean)
                myDeleteJobLock = CStr(Not Value)
            End Set
        End Property

        ''' <summary>
        ''' Equals uses this only when neither side holds a named AddressLock value.
        ''' </summary>
        <XmlIgnore()> _
       Public Property IsAddressLock() As Boolean
            Get
                If (myAddressLock = Nothing) OrElse (myAddressLock.Length = 0) Then
                    myAddressLock = False
                End If
                ' Named values are handled before CBool, because CBool cannot parse them. "Allow"
                ' gives False, and "FixedAdminAddr" or "PriorityUserAddr" give True.
                If IsAddressLockNamedValue(myAddressLock) Then
                    Return Not myAddressLock.Equals(AddressLock_Allow)
                End If
                Return CBool(myAddressLock)
            End Get
            Set(ByVal Value As Boolean)
                ' Writing through this property replaces any named value with "True" or "False".
                myAddressLock = CStr(Value)
            End Set
        End Property

        ''' <summary>
        ''' The shared String.Equals accepts Nothing and compares ordinally, so "allow" is not a
        ''' named value.
        ''' </summary>
        Private Shared Function IsAddressLockNamedValue(ByVal strValue As String) As Boolean
            Return String.Equals(strValue, AddressLock_Allow) OrElse _
                String.Equals(strValue, AddressLock_FixedAdmin) OrElse _
                String.Equals(strValue, AddressLock_PriorityUser)
        End Function

        ''' <summary>
        ''' Reads the stored text with CBool and returns the negation. Setting True stores "False".
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsAddressLock_Permission() As Boolean
            Get
                If (myAddressLock = Nothing) OrElse (myAddressLock.Length = 0) Then
                    myAddressLock = False
                End If
                Return Not CBool(myAddressLock)
            End Get
            Set(ByVal Value As Boolean)
				myAddressLock = CStr(Not Value)
            End Set
        End Property

        ''' <summary>
        ''' CBool-backed like the other locks. Equals compares this through the Boolean view.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsMagnificationLock() As Boolean
            Get
                If (myMagnificationLock = Nothing) OrElse (myMagnificationLock.Length = 0) Then
                    myMagnificationLock = False
                End If
                Return CBool(myMagnificationLock)
            End Get
            Set(ByVal Value As Boolean)
                myMagnificationLock = CStr(Value)
            End Set
        End Property

        ''' <summary>
        ''' Inverse of IsMagnificationLock over the same field.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsMagnificationLock_Permission() As Boolean
            Get
                If (myMagnificationLock = Nothing) OrElse (myMagnificationLock.Length = 0) Then
                    myMagnificationLock = False
                End If
                Return Not CBool(myMagnificationLock)
            End Get
            Set(ByVal Value As Boolean)
				myMagnificationLock = CStr(Not Value)
            End Set
        End Property

        ''' <summary>
        ''' Boolean view of FromAddressLock, with the same empty-to-"False" rewrite on read.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsFromAddressLock() As Boolean
            Get
                If (myFromAddressLock = Nothing) OrElse (myFromAddressLock.Length = 0) Then
                    myFromAddressLock = False
                End If
                Return CBool(myFromAddressLock)
            End Get
            Set(ByVal Value As Boolean)
                myFromAddressLock = CStr(Value)
            End Set
        End Property

        ''' <summary>
        ''' Inverse of IsFromAddressLock. Setting True stores "False".
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsFromAddressLock_Permission() As Boolean
            Get
                If (myFromAddressLock = Nothing) OrElse (myFromAddressLock.Length = 0) Then
                    myFromAddressLock = False
                End If
                Return Not CBool(myFromAddressLock)
            End Get
            Set(ByVal Value As Boolean)
                myFromAddressLock = CStr(Not Value)
            End Set
        End Property

        ''' <summary>
        ''' Equals compares OverlayLock through this view, so "" and "False" match.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsOverlayLock() As Boolean
            Get
                If (myOverlayLock = Nothing) OrElse (myOverlayLock.Length = 0) Then
                    myOverlayLock = False
                End If
                Return CBool(myOverlayLock)
            End Get
            Set(ByVal Value As Boolean)
                myOverlayLock = CStr(Value)
            End Set
        End Property

        ''' <summary>
        ''' Inverse of IsOverlayLock over the same field.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsOverlayLock_Permission() As Boolean
            Get
                If (myOverlayLock = Nothing) OrElse (myOverlayLock.Length = 0) Then
                    myOverlayLock = False
                End If
                Return Not CBool(myOverlayLock)
            End Get
            Set(ByVal Value As Boolean)
				myOverlayLock = CStr(Not Value)
            End Set
        End Property

        '編集モード定義(For Delete & Registered)
        <XmlIgnore()> _
        Public Property EditFlag() As CEnumDefine.EEditFlag
            Get
                ' XmlIgnore keeps the edit state out of XML, so a deserialized instance starts as
                ' Registered.
                Return myEditFlag
            End Get
            Set(ByVal Value As CEnumDefine.EEditFlag)
                myEditFlag = Value
            End Set
        End Property

        '******************************************************************************
        '機能　：エラー状態ステータスを返す
        '書式　：Public Function IsError() As Boolean
        '引数　：なし
        '戻り値：Editフラグがエラー状態であれば True
        '　　　：Editフラグがエラー状態でなければ False
        '機能説明　：自身がエラー状態であるかどうかを返す
        '******************************************************************************
        Public Function IsError() As Boolean
            ' Both error values count as an error. Every other flag, including Modified, does not.
            Select Case myEditFlag
                Case CEnumDefine.EEditFlag.OnError, CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        '******************************************************************************
        '機能　：編集ステータスを返す
        '書式　：Public Function IsEdited() As Boolean
        '引数　：なし
        '戻り値：Editフラグが編集状態であれば True
        '　　　：Editフラグが編集状態でなければ False
        '機能説明　：自身が編集状態であるかどうかを返す
        '******************************************************************************
        Public Function IsEdited() As Boolean
            ' Only Modified counts as edited. Registered and the error values do not.
            Select Case myEditFlag
                Case CEnumDefine.EEditFlag.Modified
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' Unlike the CBool-backed getters, this one never writes to the field, and it does not
        ''' throw on unexpected text.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsAuthDataRegisterLock() As Boolean
            Get
                If (myAuthDataRegisterLock = Nothing) OrElse (myAuthDataRegisterLock.Length = 0) Then
                    Return False
                End If
                ' Exact, case-sensitive match only. "True" or "on" reads as False.
                If myAuthDataRegisterLock.Equals(FUNC_COMMON_ON) Then
                    Return True
                End If
                Return False
            End Get
            Set(ByVal value As Boolean)
                ' Writes "On"/"Off", not the "True"/"False" that the CStr-based setters write.
                If value Then
                    myAuthDataRegisterLock = FUNC_COMMON_ON
                Else
                    myAuthDataRegisterLock = FUNC_COMMON_OFF
                End If
            End Set
        End Property

        '宛先設定最新化時のトラック
        <XmlIgnore()> _
        Public Property IsChangeSynchronizedTrack() As Boolean
            Get
                ' Filling an empty value with "Off" changes the raw text that Equals compares. An
                ' empty and an "Off" instance differ before this read and match after it.
                If (String.IsNullOrEmpty(myChangeSynchronizedTrack)) Then
                    myChangeSynchronizedTrack = FUNC_COMMON_OFF
                End If

                ' Only the exact text "On" reads as True.
                If (myChangeSynchronizedTrack.Equals(FUNC_COMMON_ON)) Then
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


        'プログラム機能呼出時，ユーザ承認を行う
        <XmlIgnore()> _
        Public Property IsProgramFunctionByUser() As Boolean
            Get
                ' Same empty-to-"Off" rewrite, which also affects the raw-text comparison in
                ' Equals.
                If (String.IsNullOrEmpty(myProgramFunctionByUser)) Then
                    myProgramFunctionByUser = FUNC_COMMON_OFF
                End If

                If (myProgramFunctionByUser.Equals(FUNC_COMMON_ON)) Then
                    Return True
                End If
                Return False
            End Get
            Set(ByVal value As Boolean)
                ' Stores the On/Off constants so the text matches the field's "Off" default.
                If value Then
                    myProgramFunctionByUser = FUNC_COMMON_ON
                Else
                    myProgramFunctionByUser = FUNC_COMMON_OFF
                End If
            End Set
        End Property
    End Class
End Namespace
