' Holds a single fax phone number as a string, with copy, value comparison, reset to empty and a
' key string built from the number.
Imports System.xml.serialization

Namespace Address.Parameter

    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV74.Device.Address.Parameter")> _
    Public Class CFaxMode
        Private myPhoneNumber As String               ' PhoneNumber

        Public Sub New()
            MyBase.new()

            myPhoneNumber = ""
        End Sub

        Public Function Copy() As CFaxMode
            Dim cInfo As New CFaxMode

            With cInfo
                .PhoneNumber = PhoneNumber
            End With

            Return cInfo
        End Function

        Public Function Equals(ByVal objInfo As CFaxMode) As Boolean
            With objInfo
                ' String.Equals is ordinal and case-sensitive; if this instance's PhoneNumber was
                ' set to Nothing the call throws NullReferenceException.
                If (PhoneNumber.Equals(.PhoneNumber) = False) Then                ' PhoneNumber
                    Return False
                Else
                    Return True
                End If
            End With
        End Function

        Public Sub SetDefault()
            myPhoneNumber = ""
        End Sub

        Public Function GetKeyString() As String
            ' The key is the number followed by CRLF, so "123" yields "123" & vbCrLf, and an empty
            ' number yields just the CRLF.
            Return myPhoneNumber & vbCrLf
        End Function
#Region "プロパティ"
        Public Property PhoneNumber() As String
            Get
                Return myPhoneNumber
            End Get
            Set(ByVal value As String)
                myPhoneNumber = value
            End Set
        End Property

#End Region

    End Class

End Namespace
