Option Strict On
Imports System.Xml.Serialization

Namespace AdminSetting.Permanent.Parameter
	''' <summary>Deep sleep setting class</summary>
	<XmlType(TypeName:="DeepSleep")> Public Class CDeepSleep

		''' <summary>Common high setting constant</summary>
		Public Const COMM_HIGH As String = "High"
		''' <summary>Common normal setting constant</summary>
		Public Const COMM_NORMAL As String = "Normal"
		''' <summary>Common off setting constant</summary>
		Public Const COMM_OFF As String = "Off"
		''' <summary>On value when the setting is checked</summary>
		Public Const COMMON_ON As String = "On"
		''' <summary>Off value when the setting is checked</summary>
		Public Const COMMON_OFF As String = "Off"

		Private myEnable As String
		Private myExtendedEnable As String

#Region " Constructors & Destructors "
		''' <summary>Constructor</summary>
		Public Sub New()
			'ユーザーが確認を行っていないため
			'For User didn't check enable checkbox
			myEnable = COMM_OFF
			' Enable starts as "Off", the same string as COMMON_OFF, so IsEnable reads False.
			' ExtendedEnable starts as "Normal".
			myExtendedEnable = COMM_NORMAL
		End Sub
#End Region

		''' <summary>Gets or sets the Enable property</summary>
		Public Property Enable() As String
			Get
				Return myEnable
			End Get
			Set(ByVal Value As String)
				myEnable = Value
			End Set
		End Property
		''' <summary>Gets or sets the ExtendEnable property</summary>
		Public Property ExtendedEnable() As String
			Get
				Return myExtendedEnable
			End Get
			Set(ByVal Value As String)
				myExtendedEnable = Value
			End Set
		End Property

		''' <summary>Copies the cDeepSleep instance</summary>
		''' <returns>A cDeepSleep instance</returns>
		Public Function Copy() As CDeepSleep

			' Both Enable and ExtendedEnable are copied.
			Dim objCopy As New CDeepSleep

			With objCopy
				.Enable = Enable
				.ExtendedEnable = ExtendedEnable
			End With

			Return objCopy

		End Function

		''' <summary>Determine whether this instance of cDeepSleep is equal to another</summary>
		''' <param name="objInfo">Instance to compare</param>
		''' <returns>True if equal; False if not</returns>
        Public Function Equals(ByVal objInfo As CDeepSleep) As Boolean
            If Not String.Equals(Enable, objInfo.Enable) Then Return False
            If Not ExtendedEnable.Equals(objInfo.ExtendedEnable) Then Return False
            Return True
        End Function

        ''' <summary>Gets or sets whether deep sleep is enabled</summary>
        <XmlIgnore()>
        Public Property IsEnable() As Boolean
            Get
                ' An empty or Nothing Enable is rewritten to "Off" when read, so this getter can
                ' change the stored value.
                If (myEnable Is Nothing OrElse myEnable = String.Empty) Then
                    myEnable = COMMON_OFF
                End If

                ' COMM_OFF and COMMON_OFF are the same string. Only the exact "On" reads as
                ' enabled.
                Return myEnable.Equals(COMMON_ON)
            End Get
            Set(ByVal Value As Boolean)
                If Value Then
                    myEnable = COMMON_ON
                Else
                    myEnable = COMMON_OFF
                End If
            End Set
        End Property
    End Class
End Namespace
