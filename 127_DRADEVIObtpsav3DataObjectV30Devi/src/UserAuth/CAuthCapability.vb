' Holds the capability value MaxEntry as a string defaulting to "0". Copy and Equals work on that
' single field.
Imports System
Imports System.Xml.Serialization

Namespace UserAuth

    ''' <summary>機能情報</summary>
    <XmlType(Namespace:="DataObjectV30.Device.UserAuth")> _
    Public Class CAuthCapability

        Private myMaxEntry As String = "0"
        ''' <summary>最大エントリー数</summary>
        Public Property MaxEntry() As String
            Get

                Return myMaxEntry
            End Get
            Set(ByVal Value As String)
                myMaxEntry = Value
            End Set
        End Property

        ' メンバ変数を複製すること

        Public Function Copy() As CAuthCapability

            Dim copyResult As New CAuthCapability()
            With copyResult
                .MaxEntry = MaxEntry
            End With

            Return copyResult

        End Function

        ''' <summary>
        ''' objInfo must not be Nothing. MaxEntry is compared as text, ordinal and case-sensitive,
        ''' so "10" and "010" are unequal even though they read as the same number.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CAuthCapability) As Boolean
            With objInfo
                If MaxEntry.Equals(.MaxEntry) = False Then
                    Return False
                End If
            End With
            Return True
        End Function

    End Class
End Namespace
