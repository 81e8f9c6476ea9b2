'******************************************************************************
'*   DataObject for Ieee8021x
'*
'*******************************************************************************
Option Explicit On 
Option Strict On

Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminSetting.Network.Parameter

Namespace AdminSetting.Network
    ''' <summary>
    ''' Ieee8021x オブジェクト
    ''' </summary>
	<XmlType(TypeName:="Ieee8021x")> _
	Public Class CIeee8021x

		'------------------
		' Public Const
		Public Const COMMON_ON As String = "On"
		''' <summary>
		''' Enable starts empty and becomes "On" or "Off" only when IsEnable is written.
		''' </summary>
		Public Const COMMON_OFF As String = "Off"


		'-------------
		' Member Feild
		Private myEnable As String = ""
        ''' <summary>
        ''' The supplicant is created eagerly because Copy and Equals dereference it without a null
        ''' check.
        ''' </summary>
        Private mySupplicant As CSupplicant = New CSupplicant()
        ''' <summary>
        ''' LanStop is free text compared verbatim, and no constant here restricts its values.
        ''' </summary>
        Private myLanStop As String = ""


		'-----------
		' Property
		''' <summary>
		''' 使用設定
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property Enable() As String
			Get
				Return myEnable
			End Get
			Set(ByVal Value As String)
				myEnable = Value
			End Set
        End Property


        ''' <summary>
        ''' サプリカント
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Supplicant() As CSupplicant
            Get
                Return mySupplicant
            End Get
            Set(ByVal Value As CSupplicant)
                mySupplicant = Value
            End Set
        End Property


        ''' <summary>
        ''' LANと通信をしない
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property LanStop() As String
            Get
                Return myLanStop
            End Get
            Set(ByVal Value As String)
                myLanStop = Value
            End Set
        End Property


        '--------------------
        ' Constructor
        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
		Public Sub New()
		End Sub


        '------------------
        ' Public Method
        ''' <summary>
        ''' コピー
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
		Public Function Copy() As CIeee8021x
			Dim obj As New CIeee8021x

			With obj
				.Enable = Me.Enable
                ' The supplicant goes through its own Copy, so the copy does not share this
                ' supplicant instance.
                .Supplicant = Me.Supplicant.Copy()
                .LanStop = Me.LanStop
			End With

			Return (obj)
		End Function


        ''' <summary>
        ''' 比較
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
		Public Overloads Function Equals(ByVal objInfo As CIeee8021x) As Boolean

			' objInfo, Supplicant and every string field must be non-null, or this throws
			' NullReferenceException.
			With objInfo
                If Not Me.Enable.Equals(.Enable) Then
                    Return (False)
                ElseIf Not Me.Supplicant.Equals(.Supplicant) Then
                    Return (False)
                ElseIf Not Me.LanStop.Equals(.LanStop) Then
                    Return (False)
                End If
			End With

			Return (True)
		End Function


		'-------------------
		' Private Method

#Region " For V1 Compatible "
		''' <summary>
		''' 使用設定 (Boolean)
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks>
		''' <para>Ver1のプロパティを新たに設定</para>''' 
		''' </remarks>
		<XmlIgnore()> _
		Public Property IsEnable() As Boolean
			Get
				' An empty Enable reads as Off and is left as it is.
				If (Me.myEnable Is Nothing OrElse Me.myEnable.Length = 0) Then
					Return False
				End If
				' Only the exact text "On" reads as True.
				If (myEnable.Equals(COMMON_ON)) Then
					Return (True)
				Else
					Return (False)
				End If
			End Get
			Set(ByVal Value As Boolean)
				If (Value) Then
					myEnable = COMMON_ON
				Else
					myEnable = COMMON_OFF
				End If
			End Set
        End Property
#End Region

    End Class

End Namespace
