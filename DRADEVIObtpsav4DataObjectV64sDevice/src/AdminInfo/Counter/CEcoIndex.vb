' Holds three eco-index counter values as strings, each starting at "0", and serializes to XML
' under the Counter namespace set by its XmlType attribute. Copy and Equals work on the same three
' properties. Copy builds a new instance one property at a time, and Equals checks them in order,
' stopping at the first mismatch. A property added later must go into both methods, or copies will
' drop it and comparisons will ignore it.
Option Strict On
Imports System.Xml.Serialization

Namespace AdminInfo.Counter

    ''' <summary>
    ''' EcoIndex情報定義
    ''' </summary>
    ''' <remarks></remarks>
    ''' <history>
    ''' 2017/08/19 DataObjectV64s new 
    ''' </history>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV64s.Device.AdminInfo.Counter")> _
    Public Class CEcoIndex

        ''' <summary>
        ''' Because every default is "0", two freshly built instances compare equal.
        ''' </summary>
        Private myColorPrintPage As String = "0"
        Public Property ColorPrintPage As String
            Get
                Return Me.myColorPrintPage
            End Get
            Set(ByVal value As String)
                Me.myColorPrintPage = value
            End Set
        End Property

        Private myDuplexPrint As String = "0"
        Public Property DuplexPrint As String
            Get
                Return Me.myDuplexPrint
            End Get
            Set(ByVal value As String)
                Me.myDuplexPrint = value
            End Set
        End Property

        Private myPageReduce As String = "0"
        Public Property PageReduce As String
            Get
                Return Me.myPageReduce
            End Get
            Set(ByVal value As String)
                Me.myPageReduce = value
            End Set
        End Property

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        ''' <history>
        ''' 2017/08/19 new
        ''' </history>
        Public Sub New()

        End Sub

        ''' <summary>
        ''' コピー
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        ''' <history>
        ''' 2017/08/19 new
        ''' </history>
        Public Function Copy() As CEcoIndex
            ' Strings are immutable, so the copy shares only immutable values and can be changed
            ' without affecting this instance.
            Dim wNewInstance As New CEcoIndex()
            With wNewInstance
                .ColorPrintPage = Me.ColorPrintPage
                .DuplexPrint = Me.DuplexPrint
                .PageReduce = Me.PageReduce
            End With
            Return wNewInstance
        End Function

        ''' <summary>
        ''' 同一判定
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        ''' <history>
        ''' 2017/08/19 new
        ''' </history>
        Public Overloads Function Equals(ByVal objInfo As CEcoIndex) As Boolean
            ' Each check uses String.Equals, which is ordinal and case-sensitive, so "0" and "00"
            ' count as different values.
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
