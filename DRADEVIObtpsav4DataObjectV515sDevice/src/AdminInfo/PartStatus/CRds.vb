' Holds two strings, Modem and Controller, for XML serialization under the PartStatus namespace,
' and offers a value copy and a field-by-field comparison. Both fields start as empty strings, so
' a fresh instance never holds Nothing.
Namespace AdminInfo.PartStatus

    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV515s.Device.AdminInfo.PartStatus")> _
    Public Class CRds
        Private myModem As String = ""
        Private myController As String = ""

        Public Property Modem() As String
            Get
                Return myModem
            End Get
            Set(ByVal Value As String)
                myModem = Value
            End Set
        End Property

        Public Property Controller() As String
            Get
                Return myController
            End Get
            Set(ByVal Value As String)
                myController = Value
            End Set
        End Property

        Public Sub New()

        End Sub

        Public Function Copy() As CRds
            Dim objNewInfo As New CRds
            With objNewInfo
                .Modem = Modem
                .Controller = Controller
            End With
            Return objNewInfo
        End Function

        ''' <summary>
        ''' Compares each field with String.Equals, so the match is exact and case-sensitive, and it
        ''' stops at the first difference. objInfo and both of this instance's fields must be
        ''' non-Nothing. Because this is an Overloads, Object.Equals(Object) is left unchanged.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CRds) As Boolean

            With objInfo

                'Modem
                If Me.Modem.Equals(.Modem) = False Then
                    Return False
                End If

                'Controller
                If Me.Controller.Equals(.Controller) = False Then
                    Return False
                End If

            End With

            Return True
        End Function

    End Class

End Namespace
