' Holds three counter values as strings, for color print pages, duplex prints and page reductions,
' with Copy and Equals over them.
Imports System.Xml.Serialization

Namespace AdminInfo.Counter
    <XmlType(Namespace:="DataObjectV70.Device.AdminInfo.Counter")> _
    Public Class CEcoIndex
        ''' <summary>
        ''' These start at "0", not at an empty string like the other data objects here, so a fresh
        ''' instance reads as a zero count. An instance whose fields are set to "" does not equal a
        ''' fresh one.
        ''' </summary>
        Private myColorPrintPage As String = "0"
        Private myDuplexPrint As String = "0"
        Private myPageReduce As String = "0"

        Public Property ColorPrintPage() As String
            Get
                Return myColorPrintPage
            End Get
            Set(ByVal value As String)
                myColorPrintPage = value
            End Set
        End Property

        Public Property DuplexPrint() As String
            Get
                Return myDuplexPrint
            End Get
            Set(ByVal value As String)
                myDuplexPrint = value
            End Set
        End Property

        Public Property PageReduce() As String
            Get
                Return myPageReduce
            End Get
            Set(ByVal value As String)
                myPageReduce = value
            End Set
        End Property

        Public Function Copy() As CEcoIndex
            Dim objResult As CEcoIndex = New CEcoIndex()

            ' String references are copied directly, which is enough because strings cannot be
            ' changed in place.
            objResult.ColorPrintPage = Me.ColorPrintPage
            objResult.DuplexPrint = Me.DuplexPrint
            objResult.PageReduce = Me.PageReduce

            Return objResult

        End Function

        Public Overloads Function Equals(ByVal objInfo As CEcoIndex) As Boolean
            ' objInfo must not be Nothing. Values are compared as exact text, so "0" and "00" are
            ' unequal.
            With objInfo
                If Me.ColorPrintPage.Equals(.ColorPrintPage) = False Then
                    Return False
                End If

                If Me.DuplexPrint.Equals(.DuplexPrint) = False Then
                    Return False
                End If

                If Me.PageReduce.Equals(.PageReduce) = False Then
                    Return False
                End If
            End With

            Return True
        End Function

    End Class
End Namespace
