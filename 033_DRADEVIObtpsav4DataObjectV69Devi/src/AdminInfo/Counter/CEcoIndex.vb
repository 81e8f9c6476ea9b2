' Holds three eco-index figures (colour print pages, duplex printing and page reduction) as
' strings for XML serialization. Copy and Equals treat them as plain text.
Imports System.Xml.Serialization

Namespace AdminInfo.Counter
    ''' <summary>
    ''' <para>Description       : Copy EcoIndex information</para>
    ''' <para>Created on        : 08/17/2010</para>
    ''' <para>Modification Hist: N/A</para>
    ''' </summary>
    <XmlType(Namespace:="DataObjectV69.Device.AdminInfo.Counter")> _
    Public Class CEcoIndex


        ''' <summary>
        ''' Unlike the empty defaults in the sibling classes, all three fields start as "0", so a
        ''' fresh instance reads as zero. It does not equal one whose fields were set to "".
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


        Public Sub New()

        End Sub

        ''' <summary>
        ''' Copy EcoIndex info to new instance
        ''' </summary>
        ''' <returns>CEcoIndex</returns>
        ''' <remarks>N/A</remarks>
        Public Function Copy() As CEcoIndex
            ' Copying the string references is enough, because strings are immutable.
            Dim retObj As New CEcoIndex()
            With retObj
                .ColorPrintPage = Me.ColorPrintPage
                .DuplexPrint = Me.DuplexPrint
                .PageReduce = Me.PageReduce

            End With
            Return retObj
        End Function

        ''' <summary>
        ''' Equals CEcoIndex
        ''' </summary>
        ''' <param name="objInfo">Object info</param>
        ''' <returns>True if equals</returns>
        ''' <remarks>N/A</remarks>
        Public Function Equals(ByVal objInfo As CEcoIndex) As Boolean
            ' The text comparison is case-sensitive, so "0" and "00" differ. objInfo must not be
            ' Nothing.
            With objInfo
                If Not Me.ColorPrintPage.Equals(.ColorPrintPage) Then Return False
                If Not Me.DuplexPrint.Equals(.DuplexPrint) Then Return False
                If Not Me.PageReduce.Equals(.PageReduce) Then Return False
            End With
            Return True
        End Function
    End Class
End Namespace
