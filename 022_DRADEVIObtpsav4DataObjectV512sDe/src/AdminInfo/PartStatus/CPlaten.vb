' Holds the platen's PaperExist and Open strings for XML serialization, with Copy and Equals built
' on those two properties. The fields start as empty strings, so Equals can call methods on them
' right after construction.
Namespace AdminInfo.PartStatus

    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV512s.Device.AdminInfo.PartStatus")> _
    Public Class CPlaten
        Private myPaperExist As String = ""
        Private myOpen As String = ""
        Private myTemporaryRescue As String = ""

        Public Property PaperExist() As String
            Get
                Return myPaperExist
            End Get
            Set(ByVal value As String)
                myPaperExist = value
            End Set
        End Property

        Public Property Open() As String
            Get
                Return myOpen
            End Get
            Set(ByVal value As String)
                myOpen = value
            End Set
        End Property

        Public Sub New()

        End Sub

        ''' <summary>
        ''' Produces an independent instance carrying the same PaperExist and Open values.
        ''' </summary>
        Public Function Copy() As CPlaten
            Dim objNewInfo As New CPlaten

            With objNewInfo
                .PaperExist = Me.PaperExist
                .Open = Me.Open
            End With

            Return objNewInfo
        End Function


        ''' <summary>
        ''' Compares PaperExist first and Open second with ordinal equality, returning False at the
        ''' first difference; objInfo must not be Nothing, as the With block reads its members
        ''' directly.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CPlaten) As Boolean

            With objInfo

                'PaperExist
                If Me.PaperExist.Equals(.PaperExist) = False Then
                    Return False
                End If

                'Open
                If Me.Open.Equals(.Open) = False Then
                    Return False
                End If

            End With

            Return True

        End Function


    End Class

End Namespace
