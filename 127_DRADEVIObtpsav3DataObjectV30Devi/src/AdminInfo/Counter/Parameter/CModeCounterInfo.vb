' A single mode-counter entry held as two strings, a Type naming the counter and a Count holding
' its value. Copy returns a new instance carrying the same two strings, and Equals compares Type
' first and then Count. CModeCounterInfoList keeps these entries and calls Copy and Equals on each
' one.
Namespace AdminInfo.Counter.Parameter
    ''' <summary>
    ''' カウンタ設定項目情報
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV30.Device.AdminInfo.Counter.Parameter")> _
    Public Class CModeCounterInfo
        ''' <summary>
        ''' 項目
        ''' </summary>
        ''' <remarks></remarks>
        Private myType As String = ""

        ''' <summary>
        ''' 値
        ''' </summary>
        ''' <remarks></remarks>
        Private myCount As String = ""

        ''' <summary>
        ''' 項目(get,set)
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Type() As String
            Get
                Return myType
            End Get
            Set(ByVal Value As String)
                myType = Value
            End Set
        End Property

        ''' <summary>
        ''' 値(get,set)
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Count() As String
            Get
                ' Kept as text; nothing here checks that it holds a number.
                Return myCount
            End Get
            Set(ByVal Value As String)
                myCount = Value
            End Set
        End Property

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            'メンバ生成
        End Sub

        ''' <summary>
        ''' コピー
        ''' </summary>
        ''' <returns>コピー結果</returns>
        ''' <remarks>objectクラスのコピー</remarks>
        Public Function Copy() As CModeCounterInfo
            'コピーの作成
            Dim objCopyTarget As CModeCounterInfo = New CModeCounterInfo()

            ' Direct assignment gives an independent copy, because strings are immutable.
            With objCopyTarget
                'メンバコピー
                .Type = Type
                .Count = Count
            End With

            Return objCopyTarget

        End Function

        ''' <summary>
        ''' 比較
        ''' </summary>
        ''' <param name="objInfo">比較対象</param>
        ''' <returns>比較結果</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CModeCounterInfo) As Boolean
            ' Ordinal, case-sensitive comparison, so a Count of "07" is not equal to "7". objInfo
            ' is not checked for Nothing, and this object's fields are used as the targets of
            ' Equals, so a field set to Nothing throws.
            With objInfo
                If Not Type.Equals(.Type) Then Return False
                If Not Count.Equals(.Count) Then Return False
            End With
            Return True
        End Function


    End Class

End Namespace
