' Records three text values for the Adf part, with a field-by-field copy and comparison. The class
' is tagged for XML serialization under the PartStatus namespace.
Namespace AdminInfo.PartStatus

    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV512s.Device.AdminInfo.PartStatus")> _
    Public Class CAdfStatus
        Private myType As String = ""
        Private myPaperExist As String = ""
        Private myOpen As String = ""

        Public Property Type() As String
            Get
                Return myType
            End Get
            Set(ByVal Value As String)
                myType = Value
            End Set
        End Property

        Public Property PaperExist() As String
            Get
                Return myPaperExist
            End Get
            Set(ByVal Value As String)
                myPaperExist = Value
            End Set
        End Property

        Public Property Open() As String
            Get
                Return myOpen
            End Get
            Set(ByVal Value As String)
                myOpen = Value
            End Set
        End Property

        Public Sub New()

        End Sub

        Public Function Copy() As CAdfStatus
            Dim objNewInfo As New CAdfStatus
            With objNewInfo
                ' Unqualified names such as Type read this object's properties, not the new
                ' object's, because With members need a leading dot. The copy therefore takes this
                ' object's values.
                .Type = Type
                .PaperExist = PaperExist
                .Open = Open
            End With
            Return objNewInfo
        End Function

        Public Overloads Function Equals(ByVal objInfo As CAdfStatus) As Boolean

            ' Fields compare in declaration order with ordinal, case-sensitive String.Equals,
            ' stopping at the first difference. A Nothing argument, or a field set to Nothing on
            ' this side, throws a NullReferenceException.
            With objInfo

                'Type
                If Me.Type.Equals(.Type) = False Then
                    Return False
                End If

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
