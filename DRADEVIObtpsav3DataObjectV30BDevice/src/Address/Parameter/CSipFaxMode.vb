' Holds the phone number string of a SIP fax setting, with copy, equality and reset helpers.
Namespace Address.Parameter
<System.Xml.Serialization.XmlType(Namespace:="DataObjectV30B.Device.Address.Parameter")> _
Public Class CSipFaxMode
    Private myPhoneNumber As String

    Public Property PhoneNumber() As String
        Get
            Return myPhoneNumber
        End Get
        Set(ByVal value As String)
            myPhoneNumber = value
        End Set
    End Property

    ''' <summary>
    ''' Uses an empty string rather than Nothing so that Equals can call PhoneNumber.Equals.
    ''' SetDefault restores the same value.
    ''' </summary>
    Public Sub New()
        myPhoneNumber = ""
    End Sub

    Public Function Copy() As DRADEVIO.bt.psa.v3.DataObjectV30B.Device.Address.Parameter.CSipFaxMode
        Dim objNewInfo As New DRADEVIO.bt.psa.v3.DataObjectV30B.Device.Address.Parameter.CSipFaxMode

        With objNewInfo
            .PhoneNumber = Me.PhoneNumber
        End With
        Return objNewInfo
    End Function

    Public Overloads Function Equals(ByVal objInfo As DRADEVIO.bt.psa.v3.DataObjectV30B.Device.Address.Parameter.CSipFaxMode) As Boolean
        With objInfo
            ' Comparison is ordinal, so differently written numbers such as "0123" and "0 123"
            ' count as different.
            If Not Me.PhoneNumber.Equals(.PhoneNumber) Then
                Return False
            End If
        End With
        Return True
    End Function

    Public Sub SetDefault()
        myPhoneNumber = ""
    End Sub

End Class
End Namespace
