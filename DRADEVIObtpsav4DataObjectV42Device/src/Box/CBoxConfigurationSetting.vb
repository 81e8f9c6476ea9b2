' Stores a current and a maximum box count as strings, both starting as empty strings. Copy
' transfers both strings to a new instance, and Equals compares them with ordinal String.Equals.
' The values are never parsed, so "5" and "05" are treated as different.
Namespace Box
    ''' <summary>BoxConfigurationSetting下定義</summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV42.Device.Box")> _
    Public Class CBoxConfigurationSetting

        Private myNumberOfBox As String
        Private myMaxNumberOfBox As String

        Public Property NumberOfBox() As String
            Get
                Return myNumberOfBox
            End Get
            Set(ByVal value As String)
                myNumberOfBox = value
            End Set
        End Property
        Public Property MaxNumberOfBox() As String
            Get
                Return myMaxNumberOfBox
            End Get
            Set(ByVal value As String)
                myMaxNumberOfBox = value
            End Set
        End Property


        Public Sub New()
            ' Starting from empty strings rather than Nothing lets Equals call NumberOfBox.Equals
            ' without a null check on a freshly created or copied instance.
            myNumberOfBox = ""
            myMaxNumberOfBox = ""

        End Sub

        ''' <summary>オブジェクト複製</summary>
        ''' <remarks></remarks>
        Public Function Copy() As CBoxConfigurationSetting

            Dim temp As CBoxConfigurationSetting = New CBoxConfigurationSetting

            With temp

                .NumberOfBox = NumberOfBox
                .MaxNumberOfBox = MaxNumberOfBox

            End With

            Return temp

        End Function

        ''' <summary>等価比較</summary>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CBoxConfigurationSetting) As Boolean

            ' objInfo must not be Nothing. A Nothing NumberOfBox on this side throws, while
            ' Nothing on the other side just compares as not equal.
            With objInfo

                If Not NumberOfBox.Equals(.NumberOfBox) Then
                    Return False
                ElseIf Not MaxNumberOfBox.Equals(.MaxNumberOfBox) Then
                    Return False
                End If

            End With

            Return True

        End Function

    End Class
End Namespace
