' Wraps the list of IPsec error entries in a single XML element. The constructor supplies an empty
' list, Copy clones it entry by entry, and Equals defers to the list's ordered comparison.
Namespace AdminSetting.Network.Parameter
    <Xml.Serialization.XmlType(TypeName:="IpsecError")> _
    Public Class CIpsecError
        Private myIpsecErrorList As CIpsecErrorList

        Public Property IpsecErrorList() As CIpsecErrorList
            Get
                Return myIpsecErrorList
            End Get
            Set(ByVal Value As CIpsecErrorList)
                myIpsecErrorList = Value
            End Set
        End Property

        Public Sub New()
			myIpsecErrorList = New CIpsecErrorList()
        End Sub

        Public Function Copy() As CIpsecError
            Dim objResult As CIpsecError
            objResult = New CIpsecError()
            With objResult
				.IpsecErrorList = Me.IpsecErrorList.Copy
            End With
            Return objResult
        End Function

        Public Function Equals(ByVal objInfo As CIpsecError) As Boolean
            With objInfo
                ' The list's Equals returns False when objInfo holds a Nothing list, but objInfo
                ' itself must not be Nothing.
                If Me.IpsecErrorList.Equals(.IpsecErrorList) = False Then Return False
            End With
            Return True
        End Function
    End Class
End Namespace
