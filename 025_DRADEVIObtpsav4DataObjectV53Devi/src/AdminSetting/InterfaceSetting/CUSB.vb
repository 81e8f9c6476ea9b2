' Holds the USB interface settings as three strings, Enable, Version and TimeOut, serialized to
' XML under the InterfaceSetting namespace. Copy duplicates them into a new instance, and Equals
' compares them in the same order.
Imports System.Xml.Serialization

Namespace AdminSetting.InterfaceSetting

#Region " CUSB (USB)"

<XmlTypeAttribute(Namespace:="DataObjectV53.Device.AdminSetting.InterfaceSetting")> Public Class CUSB

	Private myEnable As String	'(p)USB利用可否(Enable/Disable)
	Private myVersion As String	'(p)USBバージョン(1.1/2.0)
    Private myTimeOut As String '(p)上記の設定は，装置の再起動後に有効になります。

	''' <summary>
	''' Fields start as empty strings, so Equals can call String.Equals on a new instance without
	''' hitting a null reference.
	''' </summary>
	Public Sub New()
        myEnable = ""
        Me.myVersion = ""
        myTimeOut = ""
	End Sub

	Public Property Enable() As String '(p)USB利用可否(Enable/Disable)
		Get
			Return Me.myEnable
		End Get
		Set(ByVal Value As String)
			Me.myEnable = Value
		End Set
	End Property

	Public Property Version() As String '(p)USBバージョン(1.1/2.0)
		Get
			Return Me.myVersion
		End Get
		Set(ByVal Value As String)
			Me.myVersion = Value
		End Set
	End Property

    Public Property TimeOut() As String '(p)上記の設定は，装置の再起動後に有効になります。
        Get
            Return myTimeOut
        End Get
        Set(ByVal value As String)
            myTimeOut = value
        End Set
    End Property

	Public Function Copy() As CUSB
		Dim cloneInfo As New CUSB
		With cloneInfo
			.Enable = Me.Enable
			.Version = Me.Version
            .TimeOut = Me.TimeOut
		End With
		Return cloneInfo
    End Function

    ''' <summary>
    ''' Ordinal, case-sensitive comparison that stops at the first mismatch. objInfo must not be
    ''' Nothing, and a Nothing field on objInfo simply compares unequal.
    ''' </summary>
    Public Function Equals(ByVal objInfo As CUSB) As Boolean
        With objInfo
            If Not (Me.Enable.Equals(.Enable)) Then Return False
            If Not (Me.Version.Equals(.Version)) Then Return False
            If Not (Me.TimeOut.Equals(.TimeOut)) Then Return False
        End With
        Return True
    End Function

End Class

#End Region

End Namespace
