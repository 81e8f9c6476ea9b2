' Holds the operation level settings that restrict what users may do: a protected copy program
' list plus several text-valued restrictions. Each restriction is stored as text in a String
' property, which XmlSerializer writes. Most restrictions are also exposed through an XmlIgnore
' Boolean view that translates between that text and True/False. Several Boolean getters write a
' default back into the field when it is empty, so reading a Boolean view can change what the
' String property returns and what Equals compares. EditFlag tracks the editing state, is copied
' by Copy, but is neither serialized nor compared.
Imports DRADEVIO.bt.psa.v4.DataObjectV5211.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Common.CEnumDefine
Imports System.Xml.Serialization

Namespace AdminSetting.Permanent

	''' <summary>
	''' オペレーションレベルクラス
	''' </summary>
	Public Class COperationLevel

#Region "定数宣言"
		''' <summary>
		''' This is the text stored for the three On/Off restrictions; their Boolean views treat
		''' only the exact, case-sensitive "On" as True.
		''' </summary>
		Public Const FUNC_COMMON_ON As String = "On"
        Public Const FUNC_COMMON_OFF As String = "Off"

        ''' <summary>
        ''' ユーザーによるアドレス帳取得制限
        ''' </summary>
        Public Const AddressLock_Allow As String = "Allow"
        ''' <summary>
        ''' Besides "Allow", which reads as no lock, either of these two values makes IsAddressLock
        ''' return True.
        ''' </summary>
        Public Const AddressLock_FixedAdmin As String = "FixedAdminAddr"
        Public Const AddressLock_PriorityUser As String = "PriorityUserAddr"

        ''' <summary>
        ''' ユーザーによる直接入力制限
        ''' </summary>
        Public Const DirectEditAddressLock_FaxOnly As String = "FaxOnly"
        Public Const DirectEditAddressLock_On As String = "On"
        Public Const DirectEditAddressLock_Off As String = "Off"
#End Region

#Region "コンストラクタ"
		''' <summary>
		''' コンストラクタ
		''' </summary>
		Sub New()
			' A new object starts as Registered, so IsError and IsEdited both return False on it.
			myEditFlag = EEditFlag.Registered
			myProtectCopyProgramList = New CProtectCopyProgramCollection
            ' The address and magnification fields start empty and become "False" on the first
            ' read of their Boolean views, while the three On/Off fields start as "Off" outright.
            myMagnificationLock = ""
            myAddressLock = ""
            myDirectEditAddressLock = ""
            myChangeSynchronizedTrack = FUNC_COMMON_OFF
            myOriginalSizeAutoDetectByUser = FUNC_COMMON_OFF
            myProgramFunctionByUser = FUNC_COMMON_OFF
		End Sub
#End Region

#Region " Generic Functions ＆ Properties "

		''' <summary>
		''' コピーを作成する
		''' </summary>
		Public Function Copy() As COperationLevel

			' The default list made by this constructor call is replaced below by the source
			' list's Copy. Strings are assigned directly; .NET strings are immutable, so sharing
			' them cannot link the two objects.
			Dim objInfo As New COperationLevel

			With objInfo
				.EditFlag = Me.EditFlag
                .ProtectCopyProgramList = Me.ProtectCopyProgramList.Copy
                .MagnificationLock = Me.MagnificationLock
                .AddressLock = Me.AddressLock
                .DirectEditAddressLock = Me.DirectEditAddressLock
                .ChangeSynchronizedTrack = Me.ChangeSynchronizedTrack
                .OriginalSizeAutoDetectByUser = Me.OriginalSizeAutoDetectByUser
                .ProgramFunctionByUser = Me.ProgramFunctionByUser
			End With

			Return objInfo
		End Function

		''' <summary>
		''' 比較
		''' </summary>
        ''' <param name="objInfo"></param>
		Public Overloads Function Equals(ByVal objInfo As COperationLevel) As Boolean

            ' The magnification lock is compared through its Boolean view, so empty text and
            ' "False" match, and calling this can rewrite that empty field to "False". The other
            ' strings are compared as raw text, so "" and "Off" differ. Throws
            ' if objInfo is Nothing or a compared string on this object is Nothing.
            With objInfo
                ' EditFlag is not compared, so two objects that differ only in editing state are
                ' reported equal.
                If Not Me.ProtectCopyProgramList.Equals(.ProtectCopyProgramList) Then Return False
                If Not Me.IsMagnificationLock.Equals(.IsMagnificationLock) Then Return False
                If Not String.Equals(Me.AddressLock, .AddressLock) Then Return False
                If Not Me.DirectEditAddressLock.Equals(.DirectEditAddressLock) Then Return False
                ' IsAuthDataRegisterLock returns False for every object, so this check never makes
                ' Equals return False.
                If Not Me.IsAuthDataRegisterLock.Equals(.IsAuthDataRegisterLock) Then Return False
                If Not Me.ChangeSynchronizedTrack.Equals(.ChangeSynchronizedTrack) Then Return False
                If Not Me.OriginalSizeAutoDetectByUser.Equals(.OriginalSizeAutoDetectByUser) Then Return False
                If Not Me.ProgramFunctionByUser.Equals(.ProgramFunctionByUser) Then Return False
            End With
			Return True
        End Function


		''' <summary>ユーザーによるアドレス帳取得制限</summary>
		<XmlIgnore()> _
        Public Property IsAddressLock() As Boolean
            Set(ByVal value As Boolean)
                ' Assigning a Boolean to the String field stores "True" or "False", not one of the
                ' AddressLock_ constants, and AddressLock then reads back that text.
                myAddressLock = value
            End Set
            Get
                ' Comparing a String with Nothing by = is also True for an empty string. So both
                ' Nothing and "" are turned into "False" and kept in the field, which changes what
                ' AddressLock returns and what Equals compares.
                If myAddressLock = Nothing OrElse myAddressLock.Length = 0 Then
                    myAddressLock = False
                End If
                ' For example, "Allow" gives False, and "FixedAdminAddr" or "PriorityUserAddr"
                ' gives True. "True" and "False" are parsed by CBool, numeric text such as "1"
                ' gives True, and other text such as "On" throws InvalidCastException.
                If myAddressLock.Equals(AddressLock_Allow) Then Return False
                If myAddressLock.Equals(AddressLock_FixedAdmin) OrElse myAddressLock.Equals(AddressLock_PriorityUser) Then Return True
                Return CBool(myAddressLock)
            End Get
        End Property
        <XmlIgnore()> _
        Public Property IsAddressLock_Permission() As Boolean
            Set(ByVal value As Boolean)
                ' Stores the inverse as text, so setting permission to True writes "False", which
                ' IsAddressLock later reads as no restriction.
                myAddressLock = Not value
            End Set
            Get
                If myAddressLock = Nothing OrElse myAddressLock.Length = 0 Then
                    myAddressLock = False
                End If
                ' After the same empty-to-"False" write, the result is the inverse of
                ' IsAddressLock; for example, "PriorityUserAddr" yields False here.
                Return Not IsAddressLock
            End Get
        End Property

		''' <summary>用紙の選択禁止</summary>
        <XmlIgnore()> _
        Public Property IsMagnificationLock() As Boolean
            Set(ByVal value As Boolean)
                ' Stores "True" or "False". Unlike the address lock, there are no named constants,
                ' so the field is read only through CBool.
                myMagnificationLock = value
            End Set
            Get
                If myMagnificationLock = Nothing OrElse myMagnificationLock.Length = 0 Then
                    myMagnificationLock = False
                End If
                ' Text other than "True", "False" or a number throws InvalidCastException here.
                ' Equals reads this getter, so such a value makes Equals throw as well.
                Return CBool(myMagnificationLock)
            End Get
        End Property
        ''' <summary>用紙の選択禁止</summary>
        <XmlIgnore()> _
        Public Property IsMagnificationLock_Permission() As Boolean
            Set(ByVal value As Boolean)
                ' Writes the inverse, so permission True stores "False" and IsMagnificationLock
                ' then returns False.
                myMagnificationLock = Not value
            End Set
            Get
                If myMagnificationLock = Nothing OrElse myMagnificationLock.Length = 0 Then
                    myMagnificationLock = False
                End If
                Return Not CBool(myMagnificationLock)
            End Get
        End Property

        ''' <summary>ステータスフラグ</summary>
		<XmlIgnore()> _
		Public Property EditFlag() As EEditFlag
			Set(ByVal value As EEditFlag)
				myEditFlag = value
			End Set
			Get
				Return myEditFlag
			End Get
		End Property
        ''' <summary>
        ''' EditFlag is XmlIgnore, so serialized data never sets this field, and a deserialized
        ''' object keeps the constructor's Registered state.
        ''' </summary>
        Private myEditFlag As EEditFlag
#End Region

#Region "機能メソッド"
		''' <summary>
		''' 表示上エラーを表すフラグかどうか返す
		''' </summary>
		Public Function IsError() As Boolean
			' OnError and OnErrorDuplicate both count as display errors; Registered, Modified and
			' any other flag do not.
			Select Case myEditFlag
				Case EEditFlag.OnError, EEditFlag.OnErrorDuplicate
					Return True
				Case Else
					Return False
			End Select
		End Function

		''' <summary>
		''' 編集中である旨を表すフラグかどうか返す
		''' </summary>
		Public Function IsEdited() As Boolean
			' Only Modified counts as being edited, so an object in either error state reports
			' IsEdited as False.
			Select Case myEditFlag
				Case EEditFlag.Modified
					Return True
				Case Else
					Return False
			End Select
		End Function

#End Region

#Region "プロパティ"

        ''' <summary>ユーザーによるアドレス帳の編集権限</summary>
        <XmlIgnore()> _
        Public Property IsAuthDataRegisterLock() As Boolean
            Set(ByVal value As Boolean)
            End Set
            Get
                ' Always returns False, and the setter discards its value, so this view holds no
                ' stored state.
                Return False
            End Get
        End Property

        <XmlIgnore()>
        Public Property IsChangeSynchronizedTrack() As Boolean
            Set(ByVal value As Boolean)
                ' Maps the Boolean onto the "On"/"Off" text that ChangeSynchronizedTrack
                ' serializes.
                If value Then
                    myChangeSynchronizedTrack = FUNC_COMMON_ON
                Else
                    myChangeSynchronizedTrack = FUNC_COMMON_OFF
                End If
            End Set
            Get
                ' An unset field is written back as "Off". After that, only the exact text "On"
                ' gives True, so "on" or "ON" read as False.
                If String.IsNullOrEmpty(myChangeSynchronizedTrack) Then myChangeSynchronizedTrack = FUNC_COMMON_OFF
                If myChangeSynchronizedTrack.Equals(FUNC_COMMON_ON) Then Return True
                Return False
            End Get
        End Property
        <XmlIgnore()>
        Public Property IsOriginalSizeAutoDetectByUser() As Boolean
            Set(ByVal value As Boolean)
                ' Same mapping as IsChangeSynchronizedTrack: True writes "On" and False writes
                ' "Off".
                If value Then
                    myOriginalSizeAutoDetectByUser = FUNC_COMMON_ON
                Else
                    myOriginalSizeAutoDetectByUser = FUNC_COMMON_OFF
                End If
            End Set
            Get
                ' Same rules as IsChangeSynchronizedTrack: an empty field becomes "Off" and only
                ' the exact text "On" returns True.
                If String.IsNullOrEmpty(myOriginalSizeAutoDetectByUser) Then myOriginalSizeAutoDetectByUser = FUNC_COMMON_OFF
                If myOriginalSizeAutoDetectByUser.Equals(FUNC_COMMON_ON) Then Return True
                Return False
            End Get
        End Property
        <XmlIgnore()>
        Public Property IsProgramFunctionByUser() As Boolean
            Set(ByVal value As Boolean)
                ' True writes "On" and False writes "Off" into the serialized
                ' ProgramFunctionByUser text.
                If value Then
                    myProgramFunctionByUser = FUNC_COMMON_ON
                Else
                    myProgramFunctionByUser = FUNC_COMMON_OFF
                End If
            End Set
            Get
                ' An empty field is rewritten as "Off"; only the exact text "On" yields True.
                If String.IsNullOrEmpty(myProgramFunctionByUser) Then myProgramFunctionByUser = FUNC_COMMON_OFF
                If myProgramFunctionByUser.Equals(FUNC_COMMON_ON) Then Return True
                Return False
            End Get
        End Property


#End Region

#Region "プロパティ"

        ''' <summary>
        ''' 保護されたコピープログラム一覧
        ''' </summary>
        Public Property ProtectCopyProgramList() As CProtectCopyProgramCollection
            Set(ByVal value As CProtectCopyProgramCollection)
                ' Assigning Nothing here makes Copy and Equals throw, because both call into the
                ' list without a check.
                myProtectCopyProgramList = value
            End Set
            Get
                Return myProtectCopyProgramList
            End Get
        End Property
        Private myProtectCopyProgramList As CProtectCopyProgramCollection

        ''' <summary>ユーザーによるアドレス帳取得制限</summary>
        Public Property AddressLock() As String
            Set(ByVal value As String)
                ' Receives the AddressLock_ constants directly, or "True"/"False" through the
                ' Boolean views; IsAddressLock can read all of these.
                myAddressLock = value
            End Set
            Get
                Return myAddressLock
            End Get
        End Property
        Private myAddressLock As String

        ''' <summary>ユーザーによる直接入力制限</summary>
        Public Property DirectEditAddressLock() As String
            Set(ByVal value As String)
                ' Stored and compared as raw text. No Boolean view reads it, and the constructor
                ' leaves it empty rather than setting one of the DirectEditAddressLock_ constants.
                myDirectEditAddressLock = value
            End Set
            Get
                Return myDirectEditAddressLock
            End Get
        End Property
        Private myDirectEditAddressLock As String
        ''' <summary>用紙の選択禁止</summary>
        Public Property MagnificationLock() As String
            Set(ByVal value As String)
                ' Written as "True"/"False" by the Boolean views and read back through CBool by
                ' IsMagnificationLock and Equals.
                myMagnificationLock = value
            End Set
            Get
                Return myMagnificationLock

            End Get
        End Property
        Private myMagnificationLock As String


        ''' <summary>微調整後に同期を取る制限</summary>
        Public Property ChangeSynchronizedTrack() As String
            Set(ByVal value As String)
                ' Raw text read by IsChangeSynchronizedTrack. Equals compares this text itself, so
                ' "Off" and "off" differ there even though both read as False.
                myChangeSynchronizedTrack = value
            End Set
            Get
                Return myChangeSynchronizedTrack
            End Get
        End Property
        Private myChangeSynchronizedTrack As String

        ''' <summary>ユーザーによる原稿自動判別制限</summary>
        Public Property OriginalSizeAutoDetectByUser() As String
            Set(ByVal value As String)
                myOriginalSizeAutoDetectByUser = value
            End Set
            Get
                Return myOriginalSizeAutoDetectByUser
            End Get
        End Property
        Private myOriginalSizeAutoDetectByUser As String

        ''' <summary>ユーザーによるプログラム設定制限</summary>
        Public Property ProgramFunctionByUser() As String
            Set(ByVal value As String)
                myProgramFunctionByUser = value
            End Set
            Get
                Return myProgramFunctionByUser
            End Get
        End Property
        Private myProgramFunctionByUser As String

#End Region

	End Class
End Namespace
