' Holds three string settings, Support, MaxValue and UserEdit, each starting as an empty string,
' with a field-by-field copy and comparison.
Imports System.Xml.Serialization

Namespace Address
    <XmlType([Namespace]:="DataObjectV401.Device.Address")> _
    Public Class CAddressConfiguration

#Region " property definitions "
        Private mySupport As String = ""
        Public Property Support() As String
            Get
                Return mySupport
            End Get
            Set(ByVal Value As String)
                mySupport = Value
            End Set
        End Property


        Private myMaxValue As String = ""
        Public Property MaxValue() As String
            Get
                Return myMaxValue
            End Get
            Set(ByVal Value As String)
                myMaxValue = Value
            End Set
        End Property

        Private myUserEdit As String = ""
        Public Property UserEdit() As String
            Get
                Return myUserEdit
            End Get
            Set(ByVal Value As String)
                myUserEdit = Value
            End Set
        End Property

#End Region

        Public Sub New()

        End Sub

        ''' <summary>
        ''' コピー
        ''' </summary>
        Public Function Copy() As CAddressConfiguration
            ' All three values are strings, so assigning them gives the new object the same text
            ' without further copying.
            Dim NewInfo As New CAddressConfiguration
            With NewInfo
                .Support = Support
                .MaxValue = MaxValue
                .UserEdit = UserEdit
            End With

            Return NewInfo
        End Function

        ''' <summary>
        ''' Equals
        ''' </summary>
        Public Function Equals(ByVal objInfo As CAddressConfiguration) As Boolean
            ' A Nothing argument, or a property set to Nothing on this side, throws; the
            ' comparison is case-sensitive and stops at the first differing value.
            With objInfo
                If Support.Equals(.Support) = False Then Return False
                If MaxValue.Equals(.MaxValue) = False Then Return False
                If UserEdit.Equals(.UserEdit) = False Then Return False
            End With
            Return True
        End Function

    End Class
End Namespace
