' Holds three eco-related counts (color print pages, duplex prints and page reductions) as strings
' for XML serialization. Copy assigns each string to a new instance. Equals compares the three in
' declaration order and stops at the first difference.
Imports System.Xml.Serialization

Namespace AdminInfo.Counter

    ''' <summary>
    ''' ECO指標クラス
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(Namespace:="DataObjectV62.Device.AdminInfo.Counter")> _
    Public Class CEcoIndex

#Region "Member Variables and Attributes"
        ''' <summary>
        ''' Defaults are "0" rather than empty, so a new instance already reads as zero counts and
        ''' equals another new instance, but not one whose field was set to "".
        ''' </summary>
        Private myColorPrintPage As String = "0"
        Public Property ColorPrintPage() As String
            Get
                Return Me.myColorPrintPage
            End Get
            Set(ByVal value As String)
                Me.myColorPrintPage = value
            End Set
        End Property

        Private myDuplexPrint As String = "0"
        Public Property DuplexPrint() As String
            Get
                Return Me.myDuplexPrint
            End Get
            Set(ByVal value As String)
                Me.myDuplexPrint = value
            End Set
        End Property

        Private myPageReduce As String = "0"
        Public Property PageReduce() As String
            Get
                Return Me.myPageReduce
            End Get
            Set(ByVal value As String)
                Me.myPageReduce = value
            End Set
        End Property
#End Region

#Region "Constructor"
        ''' <summary>
        ''' Constructor
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            MyBase.New()
        End Sub
#End Region

#Region "Public Method"
        ''' <summary>
        ''' Create an instace and returns.
        ''' </summary>
        ''' <returns>Returns the generated instance.</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CEcoIndex
            ' Copying a new instance gives "0" in all three fields, matching the defaults.
            Dim retInfo As New CEcoIndex
            With retInfo
                .ColorPrintPage = Me.ColorPrintPage
                .DuplexPrint = Me.DuplexPrint
                .PageReduce = Me.PageReduce
            End With
            Return retInfo
        End Function

        ''' <summary>
        ''' To compare the instances.
        ''' </summary>
        ''' <param name="objInfo">The instance to compare.</param>
        ''' <returns>True - The instances are same.<br/>
        ''' False - The instances are not same.</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CEcoIndex) As Boolean
            ' Comparison is textual, not numeric: ColorPrintPage "0" against "00" returns False
            ' even though both stand for zero.
            With objInfo
                If Not Me.ColorPrintPage.Equals(.ColorPrintPage) Then Return False
                If Not Me.DuplexPrint.Equals(.DuplexPrint) Then Return False
                If Not Me.PageReduce.Equals(.PageReduce) Then Return False
            End With
            Return True
        End Function
#End Region

    End Class

End Namespace
