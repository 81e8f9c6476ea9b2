''' <summary>
''' Holds one network adapter entry as two public fields, an integer index and a MAC address string,
''' both set by the constructor and still writable afterwards; it has no logic or validation of its
''' own, so whatever values are passed in, including Nothing, are stored unchanged.
''' </summary>
Public Class CNicInfo
	'#########################################################################################
	'##	 Constructor												                           ##
	'#########################################################################################
	Public Sub New(ByVal index As Integer, ByVal MacAddress As String)
		Me.Index = index
		Me.MacAddress = MacAddress
	End Sub

	'#########################################################################################
	'##	 Member													                           ##
	'#########################################################################################
	'/////////////////////////////////////////////////////////////////////////////////////////
	'// プロパティ																		    //
	'/////////////////////////////////////////////////////////////////////////////////////////
	Public Index As Integer				'// インデックス
	Public MacAddress As String			'// NIC情報
End Class
