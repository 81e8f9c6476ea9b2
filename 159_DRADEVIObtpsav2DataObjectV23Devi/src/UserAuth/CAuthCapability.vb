' Records one capability value, the maximum entry count, kept as text, with a copy and a
' comparison.
Namespace UserAuth
    <System.Xml.Serialization.XmlTypeAttribute( _
        Namespace:="DataObjectV23.Device.UserAuth")> _
    Public Class CAuthCapability

        ' Maximum number of entries
        Public Property MaxEntry() As String
            Get
                Return Me.myMaxEntry
            End Get
            Set(ByVal Value As String)
                Me.myMaxEntry = Value
            End Set
        End Property
        Private myMaxEntry As String

        Public Sub New()
            ' The default is the text "0", not a number, so reading it as a count takes a
            ' conversion.
            myMaxEntry = "0"
        End Sub

        Public Function Copy() As CAuthCapability
            Dim myCopy As New CAuthCapability
            With myCopy
                .MaxEntry = Me.MaxEntry
            End With
            Return myCopy
        End Function

        Public Function Equals(ByVal objInfo As CAuthCapability) As Boolean

            Dim Target As CAuthCapability = objInfo
            ' Comparison is ordinal on the text, so "10" and "010" count as different even though
            ' they parse to the same number.
            If Me.MaxEntry.Equals(Target.MaxEntry) = False Then
                Return False
            End If
            Target = Nothing
            Return True
        End Function

    End Class
End Namespace
