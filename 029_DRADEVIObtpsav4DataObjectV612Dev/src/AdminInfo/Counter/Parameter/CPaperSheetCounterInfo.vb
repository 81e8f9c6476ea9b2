' Records one paper sheet counter as a category label and a count, both strings that start empty
' so XmlSerializer can fill the object. Copy returns a new instance holding the same two strings,
' and Equals compares Type and then Count by ordinal, case-sensitive text comparison. The count is
' kept as text throughout, so "12" and "012" are unequal here even though they name the same
' number, and nothing checks that the text is numeric.
Namespace AdminInfo.Counter.Parameter
    ''' <summary>
    ''' 用紙枚数の印刷管理カウンタ
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlTypeAttribute(Namespace:="DataObjectV612.Device.AdminInfo.Counter.Parameter")> _
    Public Class CPaperSheetCounterInfo

#Region "プロパティ"

        ''' <summary>
        ''' Plainのカテゴリ項目値を示す文字列
        ''' </summary>
        ''' <remarks></remarks>
        Private myType As String = ""
        ''' <summary>
        ''' Plainのカテゴリ項目値を示す文字列
        ''' </summary>
        ''' <remarks></remarks>
        Public Property Type() As String
            Get
                Return myType
            End Get
            Set(ByVal value As String)
                myType = value
            End Set
        End Property

        ''' <summary>
        ''' 枚数
        ''' </summary>
        ''' <remarks></remarks>
        Private myCount As String = ""
        ''' <summary>
        ''' 枚数
        ''' </summary>
        ''' <remarks></remarks>
        Public Property Count() As String
            Get
                Return myCount
            End Get
            Set(ByVal value As String)
                myCount = value
            End Set
        End Property

#End Region

#Region "コンストラクタ"

        ''' <summary>
        ''' デフォルトコンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()

        End Sub

#End Region

#Region "メソッド"

        ''' <summary>
        ''' オブジェクトをコピーする
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CPaperSheetCounterInfo
            Dim myObj As New CPaperSheetCounterInfo
            With myObj
                ' Direct assignment gives an independent copy, because strings are immutable and
                ' neither object can change the other's text.
                .Type = Me.Type
                .Count = Me.Count
            End With
            Copy = myObj
            myObj = Nothing
        End Function

        ''' <summary>
        ''' オブジェクトを比較する
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CPaperSheetCounterInfo) As Boolean
            With objInfo
                ' objInfo must not be Nothing, since the With block reads it; a differing Type
                ' returns False before Count is looked at.
                If Me.Type.Equals(.Type) = False Then Return False
                If Me.Count.Equals(.Count) = False Then Return False
            End With
            Equals = True
        End Function

#End Region

    End Class

End Namespace
