' Holds three counter values named for colour print pages, duplex prints and page reductions, all
' as strings that default to "0". Copy duplicates the three values into a new instance. Equals
' compares them in that order with exact string equality and returns False at the first
' difference.
Imports System.Xml.Serialization

Namespace AdminInfo.Counter

    ''' <summary>
    ''' Column CEcoIndex
    ''' </summary>
    <XmlTypeAttribute(NameSpace:="DataObjectV54.Device.AdminInfo.Counter")> _
    Public Class CEcoIndex
#Region "Field"
        ''' <summary>
        ''' The counts are kept as text and nothing parses them, so Equals treats "0" and "00" as
        ''' different values.
        ''' </summary>
        Private myColorPrintPage As String
        Private myDuplexPrint As String
        Private myPageReduce As String
#End Region

#Region "Properties"
        Public Property ColorPrintPage() As String
            Set(ByVal Value As String)
                myColorPrintPage = Value
            End Set
            Get
                Return myColorPrintPage
            End Get
        End Property

        Public Property DuplexPrint() As String
            Set(ByVal Value As String)
                myDuplexPrint = Value
            End Set
            Get
                Return myDuplexPrint
            End Get
        End Property

        Public Property PageReduce() As String
            Set(ByVal Value As String)
                myPageReduce = Value
            End Set
            Get
                Return myPageReduce
            End Get
        End Property

#End Region

#Region "Constructor"
        ''' <summary>
        ''' These defaults are "0", unlike the empty strings the other classes here start with, so a
        ''' fresh CEcoIndex does not equal one whose fields were set to "".
        ''' </summary>
        Public Sub New()
            myColorPrintPage = "0"
            myDuplexPrint = "0"
            myPageReduce = "0"
        End Sub
#End Region

#Region "Methods"

        ''' <summary>
        ''' Copy Method
        ''' </summary>
        Public Function Copy() As CEcoIndex
            ' The three strings are assigned across; because strings are immutable, the copy and
            ' the source can then be changed independently.
            Dim objInfo As New CEcoIndex
            With objInfo
                .ColorPrintPage = Me.ColorPrintPage
                .DuplexPrint = Me.DuplexPrint
                .PageReduce = Me.PageReduce
            End With
            Return objInfo
        End Function

        ''' <summary>
        ''' Equals Method
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CEcoIndex) As Boolean
            ' Comparison stops at the first differing value, so all three must match exactly for
            ' the result to be True.
            With objInfo
                If Not Me.ColorPrintPage.Equals(.ColorPrintPage) Then
                    Return False
                End If
                If Not Me.DuplexPrint.Equals(.DuplexPrint) Then
                    Return False
                End If
                If Not Me.PageReduce.Equals(.PageReduce) Then
                    Return False
                End If

            End With

            Return True
        End Function


#End Region
    End Class

End Namespace
