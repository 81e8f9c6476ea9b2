' Stores the searchable-PDF file-name settings as three strings, Enable, MaxLength and
' FileNameConfirm, serialized under the type name SearchablePdfFileNameCreate. The constructor
' sets them to "Off", "8" and "Off". Two XmlIgnore Boolean properties read and write the
' "On"/"Off" strings. Their getters replace an empty or Nothing value with "Off" before testing
' it. Equals checks MaxLength and FileNameConfirm only when Enable is "On", so those settings are
' ignored while the feature is off. Copy carries all three strings in every case.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common

Namespace AdminSetting.Permanent.Parameter
	''' <summary>
	''' SearchablePdfService-> SearchableOcrSettingsMgrServiceのデータオブジェクト
	''' </summary>
	''' <remarks></remarks>
	<XmlType(Typename:="SearchablePdfFileNameCreate")> _
	Public Class CSearchablePdfFileNameCreate

		''' <summary>
		''' <Enable>SC定数定義.Off</Enable>
		''' </summary>
		''' <remarks></remarks>
        Public Const Common_Off As String = "Off"

		''' <summary>
		''' <Enable>SC定数定義.On</Enable>
		''' </summary>
		''' <remarks></remarks>
        Public Const Common_On As String = "On"

		''' <summary>
		''' OCR（検索可能PDF作成）
        ''' </summary>
        ''' <value>機能使用の有無</value>
        ''' <returns>機能使用の有無</returns>
        ''' <remarks>初期値："Off"</remarks>
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal value As String)
                myEnable = value
            End Set
        End Property
        Private myEnable As String

		''' <summary>
		'''  7.最大登録数
		''' </summary>
		''' <returns>最大登録数</returns>
		''' <remarks>初期値："8"</remarks>
		Public Property MaxLength() As String
			Get
				Return myMaxLength
			End Get
			Set(ByVal value As String)
				myMaxLength = value
			End Set
		End Property
		Private myMaxLength As String

		''' <summary>
		''' 保存時に名前を設定する
		''' </summary>
		''' <returns>機能使用の有無</returns>
		''' <remarks>初期値：Off</remarks>
		Public Property FileNameConfirm() As String
			Get
				Return myFileNameConfirm
			End Get
			Set(ByVal value As String)
				myFileNameConfirm = value
			End Set
		End Property
		Private myFileNameConfirm As String


		''' <summary>
		''' コンストラクタ
		''' </summary>
		''' <remarks></remarks>
        Public Sub New()
            Me.myEnable = Common_Off
            ' MaxLength is kept as a string, and nothing in this class checks that it is numeric.
            Me.myMaxLength = "8"
            Me.myFileNameConfirm = Common_Off
        End Sub

		''' <summary>
		''' コピーを生成します。
		''' </summary>
		''' <returns>コピーされたインスタンス</returns>
		''' <remarks></remarks>
		Public Function Copy() As CSearchablePdfFileNameCreate
			Dim retInfo As New CSearchablePdfFileNameCreate
			With retInfo
				.Enable = Me.Enable
				.MaxLength = Me.MaxLength
				.FileNameConfirm = Me.FileNameConfirm
			End With
			Return retInfo
		End Function


		''' <summary>
		''' 等価判定
		''' </summary>
		''' <param name="objInfo">比較対象のオブジェクト</param>
		''' <returns>等価の場合True。非等価の場合False。</returns>
		''' <remarks></remarks>
		Public Overloads Function Equals(ByVal objInfo As CSearchablePdfFileNameCreate) As Boolean
			With objInfo
				' objInfo must not be Nothing; if the Enable values differ, False is returned
				' before the dependent values are looked at.
				If Not Me.Enable.Equals(.Enable) Then Return False
                ' The dependent values count only when the feature is on. Example: with both sides
                ' at Enable "Off", MaxLength "8" against "5" gives True; with both at "On", the
                ' same pair gives False.
                If Me.Enable.Equals(Common_On) Then
                    If Not Me.MaxLength.Equals(.MaxLength) Then Return False
                    If Not Me.FileNameConfirm.Equals(.FileNameConfirm) Then Return False
                End If
            End With
            Return True
        End Function

        ''' <summary>
        ''' OCR（検索可能PDF作成）
        ''' </summary>
        ''' <value>機能使用の有無</value>
        ''' <remarks>初期値："Off"</remarks>
        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' The getter writes "Off" back into the field, so reading IsEnable when Enable is
                ' "" changes the value that Enable and the serialized output hold to "Off".
                If String.IsNullOrEmpty(Me.myEnable) Then
                    Me.myEnable = Common_Off
                End If

                ' Only an exact "On" reads as True; any other non-empty string, such as "Yes",
                ' reads as False, unlike a test for "not Off".
                If Me.myEnable.Equals(Common_On) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                If value = True Then
                    Me.myEnable = Common_On
                Else
                    Me.myEnable = Common_Off
                End If
            End Set
        End Property

        ''' <summary>
        ''' 保存時に名前を設定する
        ''' </summary>
        ''' <value>機能使用の有無</value>
        ''' <remarks>初期値："Off"</remarks>
        <XmlIgnore()> _
		Public Property IsFileNameConfirm() As Boolean
			Get
				' Same normalization as IsEnable: an empty or Nothing FileNameConfirm is rewritten
				' to "Off" when the property is read.
				If String.IsNullOrEmpty(Me.myFileNameConfirm) Then
					Me.myFileNameConfirm = Common_Off
				End If

				If Me.myFileNameConfirm.Equals(Common_On) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                ' The setter stores one of the two constants, so Equals later compares "On" or
                ' "Off" and not the raw Boolean.
                If value = True Then
					Me.myFileNameConfirm = Common_On
                Else
					Me.myFileNameConfirm = Common_Off
                End If
            End Set
        End Property
    End Class
End Namespace
