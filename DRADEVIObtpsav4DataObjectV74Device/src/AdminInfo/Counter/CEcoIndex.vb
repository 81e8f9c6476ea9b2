' Carries three eco-index figures (colour print pages, duplex printing and page reduction) as
' strings, with Copy and Equals working field by field.
Imports System.Xml.Serialization

Namespace AdminInfo.Counter
    <XmlType(Namespace:="DataObjectV74.Device.AdminInfo.Counter")> _
    Public Class CEcoIndex
        ' Member Variables
        Private myColorPrintPage As String
        Private myDuplexPrint As String
        Private myPageReduce As String

        ' Properties
        ' Property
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

        ''' <summary>
        ''' Defaults are the string "0", not empty, so two fresh instances compare equal and an
        ''' unset figure reads as zero text.
        ''' </summary>
        Public Sub New()
            myColorPrintPage = "0"
            myDuplexPrint = "0"
            myPageReduce = "0"
        End Sub

        ''' <summary>
        ''' The three strings are assigned into a fresh instance. Later assignments to this
        ''' instance's properties do not reach the copy.
        ''' </summary>
        Public Function Copy() As CEcoIndex
            Dim _obj As CEcoIndex = New CEcoIndex
            With Me
                _obj.ColorPrintPage = .ColorPrintPage
                _obj.DuplexPrint = .DuplexPrint
                _obj.PageReduce = .PageReduce
            End With

            Return _obj
        End Function

        ''' <summary>
        ''' String.Equals is ordinal, so "0" and "00" differ. objInfo must not be Nothing, and the
        ''' checks stop at the first differing field.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CEcoIndex) As Boolean
            With objInfo
                If Me.ColorPrintPage.Equals(.ColorPrintPage) = False Then Return False
                If Me.DuplexPrint.Equals(.DuplexPrint) = False Then Return False
                If Me.PageReduce.Equals(.PageReduce) = False Then Return False
            End With
            Return True
        End Function
    End Class
End Namespace
