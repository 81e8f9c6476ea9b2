' Holds the phone number used for SIP fax mode as an XML-serialized string. Copy and Equals
' duplicate and compare it, SetDefault clears it, and GetKeyString turns it into a line-terminated
' text key.
Namespace Address.Parameter

    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV515s.Device.Address.Parameter")> Public Class CSipFaxMode

#Region "private member"
        Private myPhoneNumber As String = ""

#End Region 'private member
#Region "functions of property"
        ''' <summary>
        ''' PhoneNumberプロパティを取得、設定する
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property PhoneNumber() As String
            Get
                Return myPhoneNumber
            End Get
            Set(ByVal value As String)
                myPhoneNumber = value
            End Set
        End Property

#End Region 'functions of property

#Region "conts"
#End Region 'conts

#Region "functions of method"
        ''' <summary>
        ''' new
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()

        End Sub

        ''' <summary>
        ''' Copy
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CSipFaxMode
            Dim mySipFaxMode As New CSipFaxMode()
            With mySipFaxMode
                .PhoneNumber = PhoneNumber
            End With
            Return mySipFaxMode
        End Function

        ''' <summary>
        ''' Equals
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CSipFaxMode) As Boolean
            With objInfo
                ' Exact ordinal match, so formatting counts: "12-34" and "1234" are different
                ' numbers here. objInfo must not be Nothing.
                If PhoneNumber.Equals(.PhoneNumber) = False Then
                    Return False
                End If

            End With
            Return True
        End Function
        Public Sub SetDefault()
            ' Restores the empty string the field starts with, matching the state of a newly
            ' constructed object.
            myPhoneNumber = ""
        End Sub

        Public Function GetKeyString() As String
            ' Appends CR LF to the number, so "1234" gives "1234" followed by a line break, and an
            ' empty number gives only the line break.
            Return myPhoneNumber & vbCrLf
        End Function

#End Region 'functions of method
#Region "private function"
#End Region 'private function

    End Class 'SipFaxMode

End Namespace
