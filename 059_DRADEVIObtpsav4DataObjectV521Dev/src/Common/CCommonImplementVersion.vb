' Keeps an implementation version split into a core part and a device-customize part, both
' strings, with Copy and Equals working over the pair.
Option Strict On
Option Explicit On

Namespace Common
	Public Class CCommonImplementVersion

#Region "Constructor"
		Public Sub New()
		End Sub
#End Region


		Private myCore As String = ""
		Public Property Core() As String
			Get
				Return myCore
			End Get
			Set(ByVal Value As String)
				myCore = Value
			End Set
		End Property

		Private myDeviceCustomize As String = ""
		Public Property DeviceCustomize() As String
			Get
				Return myDeviceCustomize
			End Get
			Set(ByVal Value As String)
				myDeviceCustomize = Value
			End Set
		End Property


#Region " Function "

#Region " Copy "
		Public Function Copy() As CCommonImplementVersion
			Dim objInfo As New CCommonImplementVersion
			With objInfo
				.Core = Me.Core
				.DeviceCustomize = Me.DeviceCustomize
			End With
			Return objInfo
		End Function
#End Region

#Region " Equals "
		''' <summary>
		''' Both parts must match for equality, so two objects with the same Core but different
		''' DeviceCustomize strings compare unequal. objInfo must not be Nothing.
		''' </summary>
		Public Overloads Function Equals(ByVal objInfo As _
								CCommonImplementVersion) As Boolean

			With objInfo

				If Not Me.Core.Equals(.Core) Then
					Return False
				End If
				If Not Me.DeviceCustomize.Equals(.DeviceCustomize) Then
					Return False
				End If

			End With

			Return True

		End Function

#End Region

#End Region

	End Class

End Namespace
