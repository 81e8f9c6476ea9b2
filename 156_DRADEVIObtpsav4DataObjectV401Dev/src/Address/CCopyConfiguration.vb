' Holds two string settings, Support and MaxValue, both starting empty, with a field-by-field copy
' and comparison.
Imports System.Xml.Serialization

Namespace Address
    <XmlType([Namespace]:="DataObjectV401.Device.Address")> _
    Public Class CCopyConfiguration
        'class CCopyConfiguration

#Region "property definitions"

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
#End Region

        ''' <summary>
        ''' constructor
        ''' </summary>
        Public Sub New()

        End Sub

        ''' <summary>
        ''' コピー
        ''' </summary>
        Public Function Copy() As CCopyConfiguration
            ' Strings are assigned directly, so the copy has the same values and no shared mutable
            ' state.
            Dim NewInfo As New CCopyConfiguration
            With NewInfo
                .Support = Support
                .MaxValue = MaxValue
            End With

            Return NewInfo
        End Function

        ''' <summary>
        ''' 比較
        ''' </summary>
        Public Function Equals(ByVal objInfo As CCopyConfiguration) As Boolean
            ' Returns False at the first case-sensitive mismatch, and a Nothing argument or a
            ' Nothing property on this side throws.
            With objInfo
                If Support.Equals(.Support) = False Then Return False
                If MaxValue.Equals(.MaxValue) = False Then Return False
            End With
            Return True
        End Function


    End Class
End Namespace
