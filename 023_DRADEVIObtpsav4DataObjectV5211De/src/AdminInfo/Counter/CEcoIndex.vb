' Holds three reduction rates, for color pages, duplex printing and multi-page layout, each kept
' as a string that starts as "0". The three values are plain public properties that the XML
' serializer reads and writes. Copy and Equals pair with them, so a copy compares equal to its
' source until either side changes.
Imports System.Xml.Serialization

Namespace AdminInfo.Counter
    ''' <summary>
    ''' エコインデックス情報
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute(Namespace:="DataObjectV5211.Device.AdminInfo.Counter")> _
    Public Class CEcoIndex

#Region "定義部"

        ''' <summary>カラー印刷枚数の削減率</summary>
        Private myColorPrintPage As String = "0"
        ''' <summary>両面印刷頻度の削減率</summary>
        Private myDuplexPrint As String = "0"
        ''' <summary>複数原稿レイアウト枚数の削減率</summary>
        Private myPageReduce As String = "0"

#End Region

#Region "プロパティ"

        ''' <summary>カラー印刷枚数の削減率</summary>
        Public Property ColorPrintPage() As String
            Get
                Return myColorPrintPage
            End Get
            Set(ByVal _Value As String)
                myColorPrintPage = _Value
            End Set
        End Property

        ''' <summary>両面印刷頻度の削減率</summary>
        Public Property DuplexPrint() As String
            Get
                Return myDuplexPrint
            End Get
            Set(ByVal _Value As String)
                myDuplexPrint = _Value
            End Set
        End Property

        ''' <summary>複数原稿レイアウト枚数の削減率</summary>
        Public Property PageReduce() As String
            Get
                Return myPageReduce
            End Get
            Set(ByVal Value As String)
                myPageReduce = Value
            End Set
        End Property

#End Region

#Region "Copy/Equals"

        ''' <summary>
        ''' A public parameterless constructor lets XmlSerializer create the object before filling
        ''' its properties from XML.
        ''' </summary>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' オブジェクトのコピーを作成する
        ''' </summary>
        Public Function Copy() As CEcoIndex
            ' String values are immutable, so copying the three references gives a copy whose
            ' later changes never reach this instance.
            Dim objNewInfo As New CEcoIndex

            With objNewInfo
                .ColorPrintPage = Me.ColorPrintPage
                .DuplexPrint = Me.DuplexPrint
                .PageReduce = Me.PageReduce
            End With
            Copy = objNewInfo
            ' The return variable keeps the new object after the local is cleared.
            objNewInfo = Nothing
        End Function

        ''' <summary>
        ''' オブジェクトの内容を比較します。
        ''' </summary>
        ''' <param name="objInfo">比較するオブジェクト</param>
        ''' <returns>True：等価、False：不等価</returns>
        Public Function Equals(ByVal objInfo As CEcoIndex) As Boolean
            ' Rates are compared as text: "0" and "0.0" count as different, and a fresh instance
            ' with "0" everywhere differs from one whose rates were set to empty strings. objInfo
            ' must not be Nothing.
            With objInfo
                ' ColorPrintPage
                If Not Me.ColorPrintPage.Equals(.ColorPrintPage) Then
                    Return False
                End If
                ' DuplexPrint
                If Not Me.DuplexPrint.Equals(.DuplexPrint) Then
                    Return False
                End If
                ' PageReduce
                If Not Me.PageReduce.Equals(.PageReduce) Then
                    Return False
                End If
            End With
            ' Reached only when all three rates matched.
            Return True
        End Function

#End Region

    End Class
End Namespace
