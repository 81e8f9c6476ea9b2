' Holds persistent device settings for operation locks, the control panel and paper trays, and
' lets callers make copies and compare them. Each class's constructor sets defaults. Copy builds a
' new instance and assigns its string values, and it calls Copy on each nested settings object.
' Equals checks the members in a fixed order and returns False at the first one that differs. In
' COperationLevel, the lock values are stored as strings, which XML serialization writes.
' XmlIgnore Boolean properties turn that text into True/False and back. Each lock/permission pair
' of Boolean properties reads and writes the same field, with one the inverse of the other.
Imports System
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV72.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV72.Device.Common

Namespace AdminSetting.Permanent
#Region "装置カスタマイズ"

#Region "操作制限"
    ''' <summary>
    ''' 【永続設定変更】パネル操作制限レベル の コピー・クローン・比較 を行うクラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class COperationLevel
#Region "Definition"
        ''' <summary>
        ''' The On/Off text for the AuthDataRegisterLock, ChangeSynchronizedTrack and
        ''' ProgramFunctionByUser fields. Their Boolean views treat only the exact text "On" as
        ''' True. The constructor uses FUNC_COMMON_OFF as the default for the last two.
        ''' </summary>
        Public Const FUNC_COMMON_ON As String = "On"       ' ON
        Public Const FUNC_COMMON_OFF As String = "Off"     ' OFF
        ''' <summary>
        ''' These AddressLock values and the DirectEditAddressLock values below are text forms for
        ''' the string properties. IsAddressLock reads the AddressLock values.
        ''' </summary>
        Public Const AddressLock_Allow As String = "Allow"
        ''' <summary>
        ''' IsAddressLock returns True for both of these values. Equals compares that Boolean rather
        ''' than the text, so two objects holding FixedAdminAddr and PriorityUserAddr compare as
        ''' equal.
        ''' </summary>
        Public Const AddressLock_FixedAdmin As String = "FixedAdminAddr"
        Public Const AddressLock_PriorityUser As String = "PriorityUserAddr"
        ''' <summary>
        ''' DirectEditAddressLock has no Boolean view. Equals compares its stored text exactly, so
        ''' "FaxOnly", "On", "Off" and an empty string all count as different values.
        ''' </summary>
        Public Const DirectEditAddressLock_FaxOnly As String = "FaxOnly"
        Public Const DirectEditAddressLock_On As String = "On"
        Public Const DirectEditAddressLock_Off As String = "Off"

        ''' <summary>
        ''' Nested collection, created by the constructor so that Copy and Equals can call it
        ''' directly. Copy duplicates it through the collection's own Copy instead of sharing the
        ''' reference.
        ''' </summary>
        Private myProtectCopyProgramList As CProtectCopyProgramCollection
        ''' <summary>
        ''' The lock fields store text. An empty string means not set. The Is* getters first rewrite
        ''' an empty value to "False" and then parse it, so reading a Boolean view can change the
        ''' stored string.
        ''' </summary>
        Private myMagnificationLock As String
        Private myOverlayLock As String
        Private myAddressLock As String
        Private myDeleteJobLock As String
        Private myPriorityJobChangeLock As String
        ''' <summary>
        ''' DirectEditAddressLock, DirectEditAddressLock2 and FromAddressLock2 have no Boolean view.
        ''' Equals compares them as exact strings.
        ''' </summary>
        Private myDirectEditAddressLock As String
        Private myDirectEditAddressLock2 As String
        Private myFromAddressLock As String
        Private myFromAddressLock2 As String
        Private myAuthDataRegisterLock As String
        ''' <summary>
        ''' These two fields store "On"/"Off" text, and the constructor starts both at "Off". An
        ''' empty value is rewritten to "Off" when the matching Is* getter is read.
        ''' </summary>
        Private myChangeSynchronizedTrack As String
        Private myProgramFunctionByUser As String
#End Region

#Region "プロパティ"
        ''' <summary>
        ''' These public string and collection properties have no XmlIgnore, so XmlSerializer reads
        ''' and writes them. The Is* Boolean properties are excluded from serialization. The setters
        ''' store values without any checks.
        ''' </summary>
        Public Property ProtectCopyProgramList() As CProtectCopyProgramCollection
            Get
                Return myProtectCopyProgramList
            End Get
            Set(ByVal Value As CProtectCopyProgramCollection)
                myProtectCopyProgramList = Value
            End Set
        End Property
        ''' <summary>
        ''' IsMagnificationLock parses this text with CBool. Any value it is expected to read must
        ''' therefore be text CBool accepts, such as "True", "False" or a numeric string like "0" or
        ''' "1".
        ''' </summary>
        Public Property MagnificationLock() As String
            Get
                Return myMagnificationLock
            End Get
            Set(ByVal value As String)
                myMagnificationLock = value
            End Set
        End Property
        Public Property OverlayLock() As String
            Get
                Return myOverlayLock
            End Get
            Set(ByVal value As String)
                myOverlayLock = value
            End Set
        End Property
        ''' <summary>
        ''' Besides "True"/"False", IsAddressLock also recognises the AddressLock_ constant texts.
        ''' The Boolean setters only ever write "True" or "False".
        ''' </summary>
        Public Property AddressLock() As String
            Get
                Return myAddressLock
            End Get
            Set(ByVal value As String)
                myAddressLock = value
            End Set
        End Property
        Public Property DeleteJobLock() As String
            Get
                Return myDeleteJobLock
            End Get
            Set(ByVal value As String)
                myDeleteJobLock = value
            End Set
        End Property
        Public Property PriorityJobChangeLock() As String
            Get
                Return myPriorityJobChangeLock
            End Get
            Set(ByVal value As String)
                myPriorityJobChangeLock = value
            End Set
        End Property
        ''' <summary>
        ''' Stored and compared as plain text. No Boolean property reads or writes this field.
        ''' </summary>
        Public Property DirectEditAddressLock() As String
            Get
                Return myDirectEditAddressLock
            End Get
            Set(ByVal value As String)
                myDirectEditAddressLock = value
            End Set
        End Property
        Public Property DirectEditAddressLock2() As String
            Get
                Return myDirectEditAddressLock2
            End Get
            Set(ByVal value As String)
                myDirectEditAddressLock2 = value
            End Set
        End Property
        Public Property FromAddressLock() As String
            Get
                Return myFromAddressLock
            End Get
            Set(ByVal value As String)
                myFromAddressLock = value
            End Set
        End Property
        Public Property FromAddressLock2() As String
            Get
                Return myFromAddressLock2
            End Get
            Set(ByVal value As String)
                myFromAddressLock2 = value
            End Set
        End Property
        Public Property AuthDataRegisterLock() As String
            Get
                Return myAuthDataRegisterLock
            End Get
            Set(ByVal value As String)
                myAuthDataRegisterLock = value
            End Set
        End Property
        Public Property ChangeSynchronizedTrack() As String
            Get
                Return myChangeSynchronizedTrack
            End Get
            Set(ByVal value As String)
                myChangeSynchronizedTrack = value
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
#Region "新規作成"

        ''' <summary>
        ''' 【永続設定変更】パネル操作制限レベル の 新規作成 を行う関数
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' Lock strings start empty, so every lock Boolean view reads False (not locked) until
            ' a value is set. The collection is created here so that Copy and Equals can call it
            ' without a Nothing check.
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
            ' Starting at "Off" means the Is* getters for these two fields see a non-empty value.
            ' A new object therefore stores "Off" rather than an empty string.
            myChangeSynchronizedTrack = FUNC_COMMON_OFF
            myProgramFunctionByUser = FUNC_COMMON_OFF

        End Sub

#End Region

#Region "コピー"
        ''' <summary>
        ''' 【永続設定変更】パネル操作制限レベル の コピー を行う関数
        ''' </summary>
        ''' <returns>複製された 【永続設定変更】パネル操作制限レベル クラス</returns>
        ''' <remarks></remarks>
        Public Function Copy() As COperationLevel
            Dim objNew As COperationLevel
            objNew = New COperationLevel()
            ' EditFlag is carried into the copy so its error/edited state is kept. Equals does not
            ' compare EditFlag.
            objNew.EditFlag = EditFlag
            ' The string properties below are assigned directly, which is enough because .NET
            ' strings are immutable. The collection gets its own Copy so later changes to one
            ' object's list do not reach the other.
            objNew.ProtectCopyProgramList = ProtectCopyProgramList.Copy
            ' The raw string properties are read here, not the Is* views. Empty values therefore
            ' stay empty in the copy, and the source object is not rewritten.
            objNew.MagnificationLock = MagnificationLock
            objNew.OverlayLock = OverlayLock
            objNew.AddressLock = AddressLock
            objNew.DeleteJobLock = DeleteJobLock
            objNew.PriorityJobChangeLock = PriorityJobChangeLock
            objNew.DirectEditAddressLock = DirectEditAddressLock
            objNew.DirectEditAddressLock2 = DirectEditAddressLock2
            objNew.FromAddressLock = FromAddressLock
            objNew.FromAddressLock2 = FromAddressLock2
            objNew.AuthDataRegisterLock = AuthDataRegisterLock
            objNew.ChangeSynchronizedTrack = ChangeSynchronizedTrack
            objNew.ProgramFunctionByUser = ProgramFunctionByUser
            Return objNew
        End Function

#End Region

#Region "同じかどうかを調べる"

        ''' <summary>
        ''' 【永続設定変更】パネル操作制限レベル が 同じデータを保持しているかどうか を返す関数
        ''' </summary>
        ''' <param name="objInfo">比較する 【永続設定変更】パネル操作制限レベル クラス</param>
        ''' <returns>True:同じ False:異なる</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As COperationLevel) As Boolean
            ' objInfo must not be Nothing, because the first check reads its collection. Each
            ' check returns False as soon as it finds a difference, and True is returned only
            ' after every listed member matches.
            Dim objOriginInfo As COperationLevel = objInfo

            ' プロテクトコピープログラムリスト
            If Not ProtectCopyProgramList.Equals(objOriginInfo.ProtectCopyProgramList) Then Return False

            ' 倍率
            If Not IsMagnificationLock.Equals(objOriginInfo.IsMagnificationLock) Then Return False

            ' 重ね
            If Not IsOverlayLock.Equals(objOriginInfo.IsOverlayLock) Then Return False

            ' 送信先指定
            If Not IsAddressLock.Equals(objOriginInfo.IsAddressLock) Then Return False

            ' Job Delete
            If Not IsDeleteJobLock.Equals(objOriginInfo.IsDeleteJobLock) Then Return False

            ' Priority Job Change
            If Not IsPriorityJobChangeLock.Equals(objOriginInfo.IsPriorityJobChangeLock) Then Return False

            ' アドレス帳直接編集
            If Not DirectEditAddressLock.Equals(objOriginInfo.DirectEditAddressLock) Then Return False

            ' アドレス帳直接編集2
            If Not DirectEditAddressLock2.Equals(objOriginInfo.DirectEditAddressLock2) Then Return False

            ' 送信元宛先表示
            If Not IsFromAddressLock.Equals(objOriginInfo.IsFromAddressLock) Then Return False

            ' 送信元宛先表示2
            If Not FromAddressLock2.Equals(objOriginInfo.FromAddressLock2) Then Return False

            ' 認証データ登録
            If Not IsAuthDataRegisterLock.Equals(objOriginInfo.IsAuthDataRegisterLock) Then Return False

            ' 他画面同期
            If Not ChangeSynchronizedTrack.Equals(objOriginInfo.ChangeSynchronizedTrack) Then Return False

            ' ユーザーのプログラム機能
            If Not ProgramFunctionByUser.Equals(objOriginInfo.ProgramFunctionByUser) Then Return False

            ' This only clears the local variable. The caller's object is not affected.
            objOriginInfo = Nothing
            Return True
        End Function

#End Region

#Region "Priority Job Change"
        ''' <summary>
        ''' プライオリティジョブ変更、を使用するか否か。
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks> Trueはロック無し、FalseはPriority Job Changeを行えない。</remarks>
        <XmlIgnore()> _
        Public Property IsPriorityJobChangeLock() As Boolean
            Get
                ' In VB, comparing a string with = vbNullString is True for both Nothing and "".
                ' The fallback writes "False" into the field, so this getter has a side effect on
                ' the stored value.
                If Me.myPriorityJobChangeLock = vbNullString OrElse Me.myPriorityJobChangeLock.Length = 0 Then
                    Me.myPriorityJobChangeLock = CStr(False)
                End If
                ' CBool parses "True"/"False" without regard to case, and parses numeric strings
                ' as well. For example, "1" gives True and "0" gives False.
                Return CBool(Me.myPriorityJobChangeLock)
            End Get
            Set(ByVal value As Boolean)
                ' CStr(True) gives "True", which is the same text CBool reads back in the getter.
                Me.myPriorityJobChangeLock = CStr(value)
            End Set
        End Property
        ''' <summary>
        ''' プライオリティジョブ変更、を使用するか否か。
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks> Trueは許可されている、Falseは許可されていない（Job　Jobの変更はできるが、PriorityJobChangeはできない）</remarks>
        <XmlIgnore()> _
        Public Property IsPriorityJobChangeLock_Permission() As Boolean
            Get
                ' This is the same field as IsPriorityJobChangeLock, but inverted. Example: an
                ' empty field becomes "False", so this property returns True (permitted).
                If Me.myPriorityJobChangeLock = vbNullString OrElse Me.myPriorityJobChangeLock.Length = 0 Then
                    Me.myPriorityJobChangeLock = CStr(False)
                End If
                Return Not CBool(Me.myPriorityJobChangeLock)
            End Get
            Set(ByVal value As Boolean)
                ' Writing Permission = True stores "False", so IsPriorityJobChangeLock then reads
                ' False. The two properties can never disagree.
                Me.myPriorityJobChangeLock = CStr(Not value)
            End Set
        End Property
#End Region
#Region "ジョブ削除禁止の設定状態"
        ''' <summary>
        ''' ﾛｯｸ「ジョブ削除禁止」の設定状態<br/>
        ''' Lock 「ジョブ削除禁止」と同じ事。Priority Job Changeではない
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks> MFPでは、0:Allow, 1:Prohibit</remarks>
        <XmlIgnore()> _
        Public Property IsDeleteJobLock() As Boolean
            Get
                ' Same pattern as the priority job change lock: an empty value is rewritten to
                ' "False" and then parsed with CBool. True means job deletion is locked.
                If Me.myDeleteJobLock = vbNullString OrElse Me.myDeleteJobLock.Length = 0 Then
                    Me.myDeleteJobLock = CStr(False)
                End If
                Return CBool(Me.myDeleteJobLock)
            End Get
            Set(ByVal value As Boolean)
                Me.myDeleteJobLock = CStr(value)
            End Set
        End Property
        ''' <summary>
        ''' ﾛｯｸ「ジョブ削除許可」の設定状態<br/>
        ''' Lock 「ジョブ削除禁止」と同じ事。Priority Job Changeではない
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks> MFPでは、0:Allow, 1:Prohibit</remarks>
        <XmlIgnore()> _
        Public Property IsDeleteJobLock_Permission() As Boolean
            Get
                ' This is the inverse view of IsDeleteJobLock over the same field. Setting it to
                ' False stores "True", which locks deletion.
                If Me.myDeleteJobLock = vbNullString OrElse Me.myDeleteJobLock.Length = 0 Then
                    Me.myDeleteJobLock = CStr(False)
                End If
                Return Not CBool(Me.myDeleteJobLock)
            End Get
            Set(ByVal value As Boolean)
                Me.myDeleteJobLock = CStr(Not value)
            End Set
        End Property
#End Region
#Region "送信先指定の表示許可の設定状態"
        ''' <summary>
        ''' ﾛｯｸ「送信先指定の表示禁止」の設定状態
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks> MFPでは、0:Allow, 1:Prohibit</remarks>
        <XmlIgnore()> _
        Public Property IsAddressLock() As Boolean
            Get
                ' Uses the same empty-to-"False" rewrite and CBool parsing as
                ' IsPriorityJobChangeLock. The AddressLock_ text values read as locked, except
                ' AddressLock_Allow.
                If Me.myAddressLock = vbNullString OrElse Me.myAddressLock.Length = 0 Then
                    ' After this rewrite, control falls through to CBool("False"), which returns
                    ' False. The ElseIf branches are skipped.
                    Me.myAddressLock = CStr(False)
                ElseIf Me.myAddressLock.Equals(AddressLock_Allow) Then
                    ' These early returns run before CBool, so the constant texts are never passed
                    ' to it. They also leave the stored text unchanged.
                    Return False
                ElseIf Me.myAddressLock.Equals(AddressLock_FixedAdmin) OrElse Me.myAddressLock.Equals(AddressLock_PriorityUser) Then
                    Return True
                End If
                Return CBool(Me.myAddressLock)
            End Get
            Set(ByVal value As Boolean)
                ' Setting the value replaces any AddressLock_ constant text with "True" or
                ' "False". Example: "PriorityUserAddr" reads True, and assigning True stores
                ' "True", so IsAddressLock stays True but the specific mode text is gone.
                Me.myAddressLock = CStr(value)
            End Set
        End Property
        ''' <summary>
        ''' ﾛｯｸ「送信先指定の表示許可」の設定状態
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlIgnore()> _
            Public Property IsAddressLock_Permission() As Boolean
            Get
                ' This negates IsAddressLock instead of calling CBool itself, so the constant
                ' texts are handled too. Example: "Allow" gives IsAddressLock False, so this
                ' returns True.
                If Me.myAddressLock = vbNullString OrElse Me.myAddressLock.Length = 0 Then
                    Me.myAddressLock = CStr(False)
                End If
                Return Not IsAddressLock
            End Get
            Set(ByVal value As Boolean)
                ' This writes "True"/"False" only. Like the IsAddressLock setter, it replaces any
                ' AddressLock_ constant text.
                Me.myAddressLock = CStr(Not value)
            End Set
        End Property
#End Region
#Region "倍率の表示許可の設定状態"
        ''' <summary>
        ''' ﾛｯｸ「倍率の表示禁止」の設定状態
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks> MFPでは、0:Allow, 1:Prohibit</remarks>
        <XmlIgnore()> _
        Public Property IsMagnificationLock() As Boolean
            Get
                ' Same empty-to-"False" rewrite and CBool parsing as the other lock views. True
                ' means magnification is locked.
                If Me.myMagnificationLock = vbNullString OrElse Me.myMagnificationLock.Length = 0 Then
                    Me.myMagnificationLock = CStr(False)
                End If
                Return CBool(Me.myMagnificationLock)
            End Get
            Set(ByVal value As Boolean)
                Me.myMagnificationLock = CStr(value)
            End Set
        End Property
        ''' <summary>
        ''' ﾛｯｸ「倍率の表示許可」の設定状態
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlIgnore()> _
            Public Property IsMagnificationLock_Permission() As Boolean
            Get
                ' The inverse view over the same field. Example: when the stored value is "True",
                ' this returns False.
                If Me.myMagnificationLock = vbNullString OrElse Me.myMagnificationLock.Length = 0 Then
                    Me.myMagnificationLock = CStr(False)
                End If
                Return Not CBool(Me.myMagnificationLock)
            End Get
            Set(ByVal value As Boolean)
                Me.myMagnificationLock = CStr(Not value)
            End Set
        End Property
#End Region
#Region "送信元宛先の表示許可の設定状態"
        ''' <summary>
        ''' ﾛｯｸ「送信元宛先の表示禁止」の設定状態
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks> MFPでは、0:Allow, 1:Prohibit</remarks>
        <XmlIgnore()> _
        Public Property IsFromAddressLock() As Boolean
            Get
                ' True means the sender address display is locked. This view covers
                ' FromAddressLock only, not FromAddressLock2.
                If Me.myFromAddressLock = vbNullString OrElse Me.myFromAddressLock.Length = 0 Then
                    Me.myFromAddressLock = CStr(False)
                End If
                Return CBool(Me.myFromAddressLock)
            End Get
            Set(ByVal value As Boolean)
                Me.myFromAddressLock = CStr(value)
            End Set
        End Property
        ''' <summary>
        ''' ﾛｯｸ「送信元宛先の表示許可」の設定状態
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlIgnore()> _
            Public Property IsFromAddressLock_Permission() As Boolean
            Get
                ' The inverse of IsFromAddressLock. Setting it to True stores "False".
                If Me.myFromAddressLock = vbNullString OrElse Me.myFromAddressLock.Length = 0 Then
                    Me.myFromAddressLock = CStr(False)
                End If
                Return Not CBool(Me.myFromAddressLock)
            End Get
            Set(ByVal value As Boolean)
                Me.myFromAddressLock = CStr(Not value)
            End Set
        End Property
#End Region
#Region "重ねの表示許可の設定状態"
        ''' <summary>
        ''' ﾛｯｸ「重ねの表示禁止」の設定状態
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks> MFPでは、0:Allow, 1:Prohibit</remarks>
        <XmlIgnore()> _
        Public Property IsOverlayLock() As Boolean
            Get
                ' True means overlay is locked. An empty value is first stored as "False".
                If Me.myOverlayLock = vbNullString OrElse Me.myOverlayLock.Length = 0 Then
                    Me.myOverlayLock = CStr(False)
                End If
                Return CBool(Me.myOverlayLock)
            End Get
            Set(ByVal value As Boolean)
                Me.myOverlayLock = CStr(value)
            End Set
        End Property
        ''' <summary>
        ''' ﾛｯｸ「重ねの表示許可」の設定状態
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property IsOverlayLock_Permission() As Boolean
            Get
                ' The inverse view. Setting it to False stores "True", so IsOverlayLock then reads
                ' True.
                If Me.myOverlayLock = vbNullString OrElse Me.myOverlayLock.Length = 0 Then
                    Me.myOverlayLock = CStr(False)
                End If
                Return Not CBool(Me.myOverlayLock)
            End Get
            Set(ByVal value As Boolean)
                Me.myOverlayLock = CStr(Not value)
            End Set
        End Property
#End Region
#Region "IsError, IsEdited"

        ''' <summary>
        ''' XmlIgnore keeps the edit state out of the serialized settings. Copy carries it to the
        ''' new object, but Equals does not compare it.
        ''' </summary>
        <XmlIgnore()> _
        Public Property EditFlag() As CEnumDefine.EEditFlag
            Get
                Return Me.myEditFlag
            End Get
            Set(ByVal value As CEnumDefine.EEditFlag)
                Me.myEditFlag = value
            End Set
        End Property
        ''' <summary>
        ''' New objects start as Registered, so both IsError and IsEdited return False until the
        ''' flag is changed.
        ''' </summary>
        Private myEditFlag As CEnumDefine.EEditFlag = CEnumDefine.EEditFlag.Registered
        ''' <summary>
        ''' Returns True only for the two error states. Any other flag value gives False.
        ''' </summary>
        Public Function IsError() As Boolean
            Dim blnRet As Boolean
            Select Case Me.myEditFlag
                Case CEnumDefine.EEditFlag.Modified_Error, CEnumDefine.EEditFlag.Registered_Error
                    blnRet = True
                Case Else
                    blnRet = False
            End Select
            Return blnRet
        End Function
        ''' <summary>
        ''' Only the Edited state returns True. The error states return False here, even
        ''' Modified_Error.
        ''' </summary>
        Public Function IsEdited() As Boolean
            Dim blnRet As Boolean
            Select Case Me.myEditFlag
                Case CEnumDefine.EEditFlag.Edited
                    blnRet = True
                Case Else
                    blnRet = False
            End Select
            Return blnRet
        End Function
#End Region
#Region "認証登録の設定状態"
        ''' <summary>
        ''' 認証データ登録（禁止/許可）の設定状態
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks>本プロパティは、MFPの対応しているプロパティが「On:禁止」「Off:許可」の論理なので</remarks>
        <XmlIgnore()> _
        Public Property IsAuthDataRegisterLock() As Boolean
            Get
                ' Unlike the CBool-based lock views, this getter does not rewrite an empty field.
                ' It compares with the exact text "On", so "on", "True" or "1" all read as False.
                If Me.myAuthDataRegisterLock = vbNullString OrElse Me.myAuthDataRegisterLock.Length = 0 Then
                    Return False
                ElseIf Me.myAuthDataRegisterLock.Equals(COperationLevel.FUNC_COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get

            Set(ByVal value As Boolean)
                ' This always stores "On" or "Off", so reading the value back gives the same
                ' Boolean.
                If value Then
                    Me.myAuthDataRegisterLock = COperationLevel.FUNC_COMMON_ON
                Else
                    Me.myAuthDataRegisterLock = COperationLevel.FUNC_COMMON_OFF
                End If
            End Set
        End Property
#End Region

#Region "他画面同期設定"
        ''' <summary>
        ''' 他画面同期のチェンジシンクロナイズドトラック（On:許可 / Off:禁止）
        ''' </summary>
        ''' <value></value>
        ''' <returns>許可：True, 禁止：False</returns>
        ''' <remarks></remarks>
        <XmlIgnore()> Public Property IsChangeSynchronizedTrack() As Boolean
            Get
                ' An empty value is stored as "Off" before the comparison, so reading this
                ' property fills in the field.
                If String.IsNullOrEmpty(Me.myChangeSynchronizedTrack) Then
                    Me.myChangeSynchronizedTrack = COperationLevel.FUNC_COMMON_OFF
                End If

                ' Exact, case-sensitive match with "On". Any other text reads as False.
                If Me.myChangeSynchronizedTrack.Equals(COperationLevel.FUNC_COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get

            Set(ByVal value As Boolean)
                ' This writes "On"/"Off" only, which are the values Equals compares as raw
                ' strings.
                If value Then
                    Me.myChangeSynchronizedTrack = COperationLevel.FUNC_COMMON_ON
                Else
                    Me.myChangeSynchronizedTrack = COperationLevel.FUNC_COMMON_OFF
                End If
            End Set
        End Property

#End Region

#Region "ユーザーのプログラム機能設定"
        ''' <summary>
        ''' ユーザーのプログラム機能（On:許可 / Off:禁止）
        ''' </summary>
        ''' <value></value>
        ''' <returns>許可：True, 禁止：False</returns>
        ''' <remarks></remarks>
        <XmlIgnore()> Public Property IsProgramFunctionByUser() As Boolean
            Get
                ' Same rewrite as IsChangeSynchronizedTrack: an empty value becomes "Off", then
                ' only "On" reads as True.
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
                ' This stores "On" or "Off". Equals compares the raw text, so two objects set
                ' through this property compare consistently.
                If value Then
                    Me.myProgramFunctionByUser = COperationLevel.FUNC_COMMON_ON
                Else
                    Me.myProgramFunctionByUser = COperationLevel.FUNC_COMMON_OFF
                End If
            End Set
        End Property
#End Region
    End Class
#End Region

#Region "パネル操作"
    ''' <summary>
    ''' 【永続設定変更】パネル操作 の コピー・クローン・比較 を行うクラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CPanel
#Region "プロパティ"
        ''' <summary>
        ''' The nested settings objects are created by the constructor. Copy calls their Copy and
        ''' Equals calls their Equals, so each nested class decides how deep its copy and comparison
        ''' go.
        ''' </summary>
        Public Property SystemAutoReset() As CSystemAutoReset
            Get
                Return mySystemAutoReset
            End Get
            Set(ByVal value As CSystemAutoReset)
                mySystemAutoReset = value
            End Set
        End Property
        Public Property AutoReset() As CAutoReset
            Get
                Return myAutoReset
            End Get
            Set(ByVal value As CAutoReset)
                myAutoReset = value
            End Set
        End Property
        ''' <summary>
        ''' AdfReset and the other string settings are plain text. Equals compares them ordinally
        ''' and case-sensitively.
        ''' </summary>
        Public Property AdfReset() As String
            Get
                Return myAdfReset
            End Get
            Set(ByVal value As String)
                myAdfReset = value
            End Set
        End Property
        Public Property NextJobReset() As CNextJobReset
            Get
                Return myNextJobReset
            End Get
            Set(ByVal value As CNextJobReset)
                myNextJobReset = value
            End Set
        End Property
        Public Property AutoClearByUser() As String
            Get
                Return myAutoClearByUser
            End Get
            Set(ByVal value As String)
                myAutoClearByUser = value
            End Set
        End Property

        Public Property NormalAndEnlargeInitialSetting() As String
            Get
                Return myNormalAndEnlargeInitialSetting
            End Get
            Set(ByVal value As String)
                myNormalAndEnlargeInitialSetting = value
            End Set
        End Property

        Public Property InitialMode() As CInitialMode
            Get
                Return myInitialMode
            End Get
            Set(ByVal value As CInitialMode)
                myInitialMode = value
            End Set
        End Property

        Public Property ScanDisplay() As CScanDisplay
            Get
                Return myScanDisplay
            End Get
            Set(ByVal value As CScanDisplay)
                myScanDisplay = value
            End Set
        End Property
        Public Property FaxDisplay() As CFaxDisplay
            Get
                Return myFaxDisplay
            End Get
            Set(ByVal value As CFaxDisplay)
                myFaxDisplay = value
            End Set
        End Property
        Public Property JobDisplay() As String
            Get
                Return myJobDisplay
            End Get
            Set(ByVal value As String)
                myJobDisplay = value
            End Set
        End Property
        Public Property CopyDisplay() As String
            Get
                Return myCopyDisplay
            End Get
            Set(ByVal value As String)
                myCopyDisplay = value
            End Set
        End Property
        Public Property Language() As String
            Get
                Return myLanguage
            End Get
            Set(ByVal value As String)
                myLanguage = value
            End Set
        End Property
        Public Property LanguageDisplay() As String
            Get
                Return myLanguageDisplay
            End Get
            Set(ByVal value As String)
                myLanguageDisplay = value
            End Set
        End Property
        Public Property Unit() As String
            Get
                Return myUnit
            End Get
            Set(ByVal value As String)
                myUnit = value
            End Set
        End Property

        Public Property DisplayJamCode() As String
            Get
                Return myDisplayJamCode
            End Get
            Set(ByVal value As String)
                myDisplayJamCode = value
            End Set
        End Property

        Public Property EnlargedDisplay() As CEnlargedDisplay
            Get
                Return myEnlargedDisplay
            End Get
            Set(ByVal value As CEnlargedDisplay)
                myEnlargedDisplay = value
            End Set
        End Property
        Public Property ApplicationKey() As CApplicationKey
            Get
                Return myApplicationKey
            End Get
            Set(ByVal value As CApplicationKey)
                myApplicationKey = value
            End Set
        End Property
        Public Property SoftKeySetting() As CSoftKeySetting
            Get
                Return mySoftKeySetting
            End Get
            Set(ByVal value As CSoftKeySetting)
                mySoftKeySetting = value
            End Set
        End Property

        Public Property OpenapiApplicationEntryList() As COpenapiApplicationEntryList
            Get
                Return myOpenapiApplicationEntryList
            End Get
            Set(ByVal value As COpenapiApplicationEntryList)
                myOpenapiApplicationEntryList = value
            End Set
        End Property

        Public Property OpenapiAppSetting() As COpenapiAppSetting
            Get
                Return myOpenapiAppSetting
            End Get
            Set(ByVal value As COpenapiAppSetting)
                myOpenapiAppSetting = value
            End Set
        End Property

        Public Property GroupAffiliationAppList() As CGroupAffiliationAppList
            Get
                Return myGroupAffiliationAppList
            End Get
            Set(ByVal value As CGroupAffiliationAppList)
                myGroupAffiliationAppList = value
            End Set
        End Property

        Public Property PanelTopMenuList() As CPanelTopMenuList
            Get
                Return myPanelTopMenuList
            End Get
            Set(ByVal value As CPanelTopMenuList)
                myPanelTopMenuList = value
            End Set
        End Property
#End Region
#Region "新規作成"

        ''' <summary>
        ''' Text forms for the Unit property. The constructor leaves Unit empty, so one of these
        ''' must be assigned to choose a unit.
        ''' </summary>
        Public Const Unit_Metric As String = "Metric"         ' The units for the panel is metric.
        Public Const Unit_Inch As String = "Inch"           ' The units for the panel is inch.
        Public Const Unit_InchFraction As String = "InchFraction"  ' The units for the panel is inch. Inch fractions shall be displayed.

        ''' <summary>
        ''' The On/Off text used as the default for NormalAndEnlargeInitialSetting, LanguageDisplay
        ''' and DisplayJamCode.
        ''' </summary>
        Public Const COMMON_ON As String = "On"       ' ON
        Public Const COMMON_OFF As String = "Off"     ' OFF

        ''' <summary>
        ''' Each object-typed field is given a fresh instance in the constructor. Each string field
        ''' starts as either "" or "Off".
        ''' </summary>
        Private mySystemAutoReset As CSystemAutoReset
        Private myAutoReset As CAutoReset
        Private myAdfReset As String
        Private myNextJobReset As CNextJobReset
        Private myAutoClearByUser As String

        Private myNormalAndEnlargeInitialSetting As String

        Private myInitialMode As CInitialMode
        Private myScanDisplay As CScanDisplay
        Private myFaxDisplay As CFaxDisplay

        Private myJobDisplay As String
        Private myCopyDisplay As String
        Private myLanguage As String
        Private myLanguageDisplay As String
        Private myUnit As String
        Private myDisplayJamCode As String

        Private myEnlargedDisplay As CEnlargedDisplay
        Private myApplicationKey As CApplicationKey
        Private mySoftKeySetting As CSoftKeySetting
        Private myOpenapiApplicationEntryList As COpenapiApplicationEntryList
        Private myOpenapiAppSetting As COpenapiAppSetting
        Private myGroupAffiliationAppList As CGroupAffiliationAppList
        Private myPanelTopMenuList As CPanelTopMenuList
        ''' <summary>
        ''' 【永続設定変更】パネル操作 の 新規作成 を行う関数
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' Every nested object is created here so that Copy and Equals can call members on it
            ' without checking for Nothing.
            mySystemAutoReset = New CSystemAutoReset
            myAutoReset = New CAutoReset
            myAdfReset = ""
            myNextJobReset = New CNextJobReset
            myAutoClearByUser = ""

            ' Starts at "Off". Equals compares it as text, so a value of "" set later would not
            ' match a default object.
            myNormalAndEnlargeInitialSetting = COMMON_OFF

            myEnlargedDisplay = New CEnlargedDisplay
            myInitialMode = New CInitialMode
            myScanDisplay = New CScanDisplay
            myFaxDisplay = New CFaxDisplay
            ' These strings start empty rather than "Off", so a new object has "" for them and
            ' "Off" for the three COMMON_OFF fields.
            myJobDisplay = ""
            myCopyDisplay = ""
            myLanguage = ""
            myLanguageDisplay = COMMON_OFF
            myUnit = ""
            myDisplayJamCode = COMMON_OFF
            myApplicationKey = New CApplicationKey
            mySoftKeySetting = New CSoftKeySetting

            myOpenapiApplicationEntryList = New COpenapiApplicationEntryList
            myOpenapiAppSetting = New COpenapiAppSetting
            myGroupAffiliationAppList = New CGroupAffiliationAppList
            myPanelTopMenuList = New CPanelTopMenuList
        End Sub

#End Region

#Region "コピー"
        ''' <summary>
        ''' 【永続設定変更】パネル操作 の コピー を行う関数
        ''' </summary>
        ''' <returns>複製された 【永続設定変更】パネル操作 クラス</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CPanel
            ' New CPanel already creates default nested objects. Each one is then replaced with a
            ' Copy of the source, so none of them is shared with the original.
            Dim objNew As New CPanel
            objNew.SystemAutoReset = SystemAutoReset.Copy
            objNew.AutoReset = AutoReset.Copy
            ' Strings are assigned directly, which is enough because .NET strings are immutable.
            objNew.AdfReset = AdfReset
            objNew.NextJobReset = NextJobReset.Copy
            objNew.AutoClearByUser = AutoClearByUser
            objNew.NormalAndEnlargeInitialSetting = NormalAndEnlargeInitialSetting

            objNew.EnlargedDisplay = EnlargedDisplay.Copy
            objNew.InitialMode = InitialMode.Copy
            objNew.ScanDisplay = ScanDisplay.Copy
            objNew.FaxDisplay = FaxDisplay.Copy
            objNew.JobDisplay = JobDisplay
            objNew.CopyDisplay = CopyDisplay
            objNew.Language = Language
            objNew.LanguageDisplay = LanguageDisplay
            objNew.Unit = Unit
            objNew.DisplayJamCode = DisplayJamCode

            objNew.ApplicationKey = ApplicationKey.Copy
            objNew.OpenapiApplicationEntryList = OpenapiApplicationEntryList.Copy
            objNew.OpenapiAppSetting = OpenapiAppSetting.Copy
            objNew.GroupAffiliationAppList = GroupAffiliationAppList.Copy
            objNew.SoftKeySetting = SoftKeySetting.Copy

            objNew.PanelTopMenuList = PanelTopMenuList.Copy

            Return objNew
        End Function

#End Region

#Region "同じかどうかを調べる"
        ''' <summary>
        ''' 【永続設定変更】パネル操作 が 同じデータを保持しているかどうか を返す関数
        ''' </summary>
        ''' <param name="objInfo">比較する 【永続設定変更】パネル操作 クラス</param>
        ''' <returns>True:同じ False:異なる</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CPanel) As Boolean
            ' objInfo must not be Nothing. Nested settings are compared through their own Equals
            ' and strings ordinally, and the first difference returns False.
            Dim objOriginInfo As CPanel = objInfo

            ' 自動復帰
            If Not SystemAutoReset.Equals(objOriginInfo.SystemAutoReset) Then Return False
            If Not AutoReset.Equals(objOriginInfo.AutoReset) Then Return False
            ' Exact text match. For example, "" against "Off" counts as different.
            If Not AdfReset.Equals(objOriginInfo.AdfReset) Then Return False

            If Not NextJobReset.Equals(objOriginInfo.NextJobReset) Then Return False
            If Not AutoClearByUser.Equals(objOriginInfo.AutoClearByUser) Then Return False
            If Not NormalAndEnlargeInitialSetting.Equals(objOriginInfo.NormalAndEnlargeInitialSetting) Then Return False

            If Not EnlargedDisplay.Equals(objOriginInfo.EnlargedDisplay) Then Return False
            If Not InitialMode.Equals(objOriginInfo.InitialMode) Then Return False
            If Not ScanDisplay.Equals(objOriginInfo.ScanDisplay) Then Return False
            If Not FaxDisplay.Equals(objOriginInfo.FaxDisplay) Then Return False
            If Not JobDisplay.Equals(objOriginInfo.JobDisplay) Then Return False
            If Not CopyDisplay.Equals(objOriginInfo.CopyDisplay) Then Return False
            If Not Language.Equals(objOriginInfo.Language) Then Return False
            If Not LanguageDisplay.Equals(objOriginInfo.LanguageDisplay) Then Return False
            If Not Unit.Equals(objOriginInfo.Unit) Then Return False
            If Not DisplayJamCode.Equals(objOriginInfo.DisplayJamCode) Then Return False

            If Not ApplicationKey.Equals(objOriginInfo.ApplicationKey) Then Return False
            If Not OpenapiApplicationEntryList.Equals(objOriginInfo.OpenapiApplicationEntryList) Then Return False
            If Not OpenapiAppSetting.Equals(objOriginInfo.OpenapiAppSetting) Then Return False
            If Not GroupAffiliationAppList.Equals(objOriginInfo.GroupAffiliationAppList) Then Return False
            If Not PanelTopMenuList.Equals(objOriginInfo.PanelTopMenuList) Then Return False

            ' SoftKeySetting is checked last here, although Copy handles it in a different place.
            ' The order only decides which difference ends the check first.
            If Not SoftKeySetting.Equals(objOriginInfo.SoftKeySetting) Then Return False

            ' This only clears the local variable before returning True.
            objOriginInfo = Nothing
            Return True
        End Function

#End Region
    End Class
#End Region

#Region "用紙トレイ"
    ''' <summary>
    ''' 【永続設定変更】用紙トレイ のコピー・クローン・比較 を行うクラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CPaperFeedTray
#Region "プロパティ"
        ''' <summary>
        ''' The only setting in this class. Copy and Equals both delegate to this collection.
        ''' </summary>
        Public Property TraySettingList() As CTraySettingCollection
            Get
                Return myTraySettingList
            End Get
            Set(ByVal Value As CTraySettingCollection)
                myTraySettingList = Value
            End Set
        End Property
        Private myTraySettingList As CTraySettingCollection
#End Region
#Region "新規作成"
        ''' <summary>
        ''' 【永続設定変更】用紙トレイ の 新規作成 を行う関数
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' Created here so that Copy and Equals can call the collection without a Nothing
            ' check.
            myTraySettingList = New CTraySettingCollection
        End Sub
#End Region
#Region "コピー"

        ''' <summary>
        ''' 【永続設定変更】用紙トレイ の コピー を行う関数
        ''' </summary>
        ''' <returns>複製された 【永続設定変更】用紙トレイ クラス</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CPaperFeedTray
            ' The default collection from the constructor is replaced with the source collection's
            ' Copy, so the two objects do not share a list.
            Dim objNew As New CPaperFeedTray
            objNew.TraySettingList = TraySettingList.Copy
            Return objNew
        End Function
#End Region
#Region "同じかどうかを調べる"
        ''' <summary>
        ''' 【永続設定変更】用紙トレイ が 同じデータを保持しているかどうか を返す関数
        ''' </summary>
        ''' <param name="objInfo">比較する 【永続設定変更】用紙トレイ クラス</param>
        ''' <returns>True:同じ False:異なる</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CPaperFeedTray) As Boolean
            ' objInfo must not be Nothing. The result is whatever the collection's Equals returns
            ' for the two tray setting lists.
            Dim objOriginInfo As CPaperFeedTray = objInfo

            ' トレイ設定リスト
            If Not TraySettingList.Equals(objOriginInfo.TraySettingList) Then Return False

            ' This only clears the local variable. The caller's object is unchanged.
            objOriginInfo = Nothing
            Return True
        End Function

#End Region
    End Class

#End Region
#End Region
End Namespace
