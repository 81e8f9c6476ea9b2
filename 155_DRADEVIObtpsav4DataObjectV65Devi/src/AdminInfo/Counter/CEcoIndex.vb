' Holds three counts as strings: colour print pages, duplex prints and page reductions. Copy
' builds a new instance with the same three strings, and Equals compares them in that order as
' exact text.
Option Explicit On
Option Strict On

Imports System

Namespace AdminInfo.Counter
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV65.Device.AdminInfo.Counter")> _
    Public Class CEcoIndex

        ''' <summary>
        ''' The counts default to "0" rather than empty, so a fresh instance equals one whose three
        ''' counts were all set to "0", but not one whose fields were set to "".
        ''' </summary>
        Private myColorPrintPage As String = "0"

        Private myDuplexPrint As String = "0"

        Private myPageReduce As String = "0"

        Public Property ColorPrintPage() As String
            Get
                Return myColorPrintPage
            End Get
            Set(ByVal Value As String)
                myColorPrintPage = Value
            End Set
        End Property

        Public Property DuplexPrint() As String
            Get
                Return myDuplexPrint
            End Get
            Set(ByVal Value As String)
                myDuplexPrint = Value
            End Set
        End Property

        Public Property PageReduce() As String
            Get
                Return myPageReduce
            End Get
            Set(ByVal Value As String)
                myPageReduce = Value
            End Set
        End Property


        Public Function Copy() As CEcoIndex
            Dim objInfo As New CEcoIndex()

            With objInfo

                .ColorPrintPage = Me.ColorPrintPage
                .DuplexPrint = Me.DuplexPrint
                .PageReduce = Me.PageReduce
            End With

            Return objInfo
        End Function

        ''' <summary>
        ''' Because the comparison is by text, "0" and "00" are unequal even though both read as
        ''' zero. The argument must not be Nothing.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CEcoIndex) As Boolean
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
