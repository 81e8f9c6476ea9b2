' Holds three eco-index counter values as strings, each starting at "0". Copy duplicates them, and
' Equals compares them in order.
Imports System.Xml.Serialization

Namespace AdminInfo.Counter
    ''' Counter情報:Ecoインデックス
    <System.xml.serialization.xmltype(namespace:="DataObjectV67.Device.AdminInfo.Counter")> _
    Public Class CEcoIndex

#Region "変数定義"

#Region "ColorPrintPage"
        ''' <summary>
        ''' Stored as text; nothing in this class parses or checks it as a number.
        ''' </summary>
        Private myColorPrintPage As String
        Public Property ColorPrintPage() As String
            Get
                Return myColorPrintPage
            End Get
            Set(ByVal Value As String)
                myColorPrintPage = Value
            End Set
        End Property
#End Region

#Region "DuplexPrint"
        Private myDuplexPrint As String
        Public Property DuplexPrint() As String
            Get
                Return myDuplexPrint
            End Get
            Set(ByVal Value As String)
                myDuplexPrint = Value
            End Set
        End Property
#End Region

#Region "PageReduce"
        Private myPageReduce As String
        Public Property PageReduce() As String
            Get
                Return myPageReduce
            End Get
            Set(ByVal Value As String)
                myPageReduce = Value
            End Set
        End Property
#End Region

#End Region

#Region "コンストラクタ"
        ''' <summary>
        ''' Defaults are "0" rather than empty, so a new instance is unequal to one whose values
        ''' were set to empty strings.
        ''' </summary>
        Public Sub New()
            Me.myColorPrintPage = "0"
            Me.myDuplexPrint = "0"
            Me.myPageReduce = "0"
        End Sub
#End Region

#Region "Copy"
        ''' <summary>
        ''' Strings are immutable, so assigning the three values gives the new instance independent
        ''' values.
        ''' </summary>
        Public Function Copy() As CEcoIndex
            Dim objResult As New CEcoIndex()

            With objResult
                .ColorPrintPage = Me.ColorPrintPage
                .DuplexPrint = Me.DuplexPrint
                .PageReduce = Me.PageReduce
            End With

            Return (objResult)
        End Function
#End Region

#Region "Equals"
        ''' <summary>
        ''' Compares text only, so "0" and "00" differ even though they read as the same number.
        ''' objInfo must not be Nothing, and a property set to Nothing on this side throws
        ''' NullReferenceException.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CEcoIndex) As Boolean
            With objInfo
                If (Me.ColorPrintPage.Equals(.ColorPrintPage) = False) Then Return (False)
                If (Me.DuplexPrint.Equals(.DuplexPrint) = False) Then Return (False)
                If (Me.PageReduce.Equals(.PageReduce) = False) Then Return (False)
            End With
            Return (True)
        End Function
#End Region

    End Class
End Namespace
