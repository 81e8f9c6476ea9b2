' Holds two counter rates as plain text and gives the value-style copy and comparison that the
' track counter builds on; XmlSerializer writes both public properties under the namespace named
' on the type.
Imports System.Xml.Serialization

Namespace UserAuth.Parameter

    ''' <summary>
    ''' Totals of an auth or track counter: the N-in-1 and duplex rates, kept as the text the
    ''' device reports.
    ''' </summary>
    <XmlType(Namespace:="DataObjectV74.Device.UserAuth.Parameter")> _
    Public Class CTotalCounterData

        Private myNin1TotalRate As String
        Private myDuplexTotalRate As String

        Public Property Nin1TotalRate() As String
            Get
                Return Me.myNin1TotalRate
            End Get
            Set(ByVal Value As String)
                Me.myNin1TotalRate = Value
            End Set
        End Property

        Public Property DuplexTotalRate() As String
            Get
                Return Me.myDuplexTotalRate
            End Get
            Set(ByVal Value As String)
                Me.myDuplexTotalRate = Value
            End Set
        End Property

        ''' <summary>
        ''' Both rates start as empty text rather than Nothing, so Equals, which calls String.Equals
        ''' on this instance's values, does not throw on a fresh object.
        ''' </summary>
        Public Sub New()
            Me.myNin1TotalRate = ""
            Me.myDuplexTotalRate = ""
        End Sub

        ''' <summary>
        ''' Strings are immutable, so copying the two references is enough for the copy to be
        ''' independent of this instance.
        ''' </summary>
        Public Function Copy() As CTotalCounterData
            Dim objNewInstance As New CTotalCounterData()
            With objNewInstance
                .Nin1TotalRate = Me.Nin1TotalRate
                .DuplexTotalRate = Me.DuplexTotalRate
            End With
            Return objNewInstance
        End Function

        ''' <summary>
        ''' objInfo must not be Nothing. Both rates compare as exact, case-sensitive text.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CTotalCounterData) As Boolean
            With objInfo
                ' Stops at the first rate that differs.
                If Me.Nin1TotalRate.Equals(.Nin1TotalRate) = False Then
                    Return False
                End If
                If Me.DuplexTotalRate.Equals(.DuplexTotalRate) = False Then
                    Return False
                End If
            End With
            Return True
        End Function

    End Class

End Namespace
