' Holds three eco-related counters as strings that default to "0", with a field-by-field Copy and
' an ordinal field-by-field Equals. Nothing here parses the values, so they are stored, copied and
' compared purely as text.
Imports System.Xml.Serialization
Namespace Counter

    <XmlType(Namespace:="DataObjectv52111.Device.AdminInfo.Counter")> _
    Public Class CEcoIndex

        ''' <summary>
        ''' The defaults are "0" rather than empty, so a fresh instance reads as zero if parsed. An
        ''' instance with "" in a field does not equal a fresh one.
        ''' </summary>
        Private myColorPrintPage As String = "0"
        Public Property ColorPrintPage() As String
            Get
                Return myColorPrintPage
            End Get
            Set(ByVal value As String)
                myColorPrintPage = value
            End Set
        End Property
        Private myDuplexPrint As String = "0"
        Public Property DuplexPrint() As String
            Get
                Return myDuplexPrint
            End Get
            Set(ByVal value As String)
                myDuplexPrint = value
            End Set
        End Property
        Private myPageReduce As String = "0"
        Public Property PageReduce() As String
            Get
                Return myPageReduce
            End Get
            Set(ByVal value As String)
                myPageReduce = value
            End Set
        End Property

        Public Function Copy() As CEcoIndex
            Dim wObj As New CEcoIndex
            With wObj
                .ColorPrintPage = ColorPrintPage
                .DuplexPrint = DuplexPrint
                .PageReduce = PageReduce
            End With
            Return wObj
        End Function

        ''' <summary>
        ''' Compares as text: "0" and "00" are unequal even though both mean zero. objInfo must not
        ''' be Nothing.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CEcoIndex) As Boolean
            With objInfo
                If Not ColorPrintPage.Equals(.ColorPrintPage) Then
                    Return False
                End If
                If Not DuplexPrint.Equals(.DuplexPrint) Then
                    Return False
                End If
                If Not PageReduce.Equals(.PageReduce) Then
                    Return False
                End If
            End With

            Return True
        End Function

    End Class

End Namespace
