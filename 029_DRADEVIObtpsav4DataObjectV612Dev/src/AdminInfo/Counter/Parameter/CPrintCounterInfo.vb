' Stores one print counter entry as a color type label and a sheet count, both strings that start
' empty so the serializer can populate them. Copy makes a new instance with the same two strings,
' and Equals checks Type and then Count as exact, case-sensitive text. Counts are never parsed
' here, so "5" and "05" are unequal and non-numeric text is accepted as it is.
Namespace AdminInfo.Counter.Parameter
    ''' <summary>
    ''' 印刷の素のカウンタです。
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlTypeAttribute(Namespace:="DataObjectV612.Device.AdminInfo.Counter.Parameter")> _
    Public Class CPrintCounterInfo

#Region "プロパティ"

        ''' <summary>
        ''' カラー種別
        ''' </summary>
        ''' <remarks></remarks>
        Private myType As String = ""
        ''' <summary>
        ''' カラー種別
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
        Public Function Copy() As CPrintCounterInfo
            Dim myObj As New CPrintCounterInfo
            With myObj
                ' Copying the string references is enough, since strings are immutable and the
                ' copy and the source cannot affect each other.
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
        Public Function Equals(ByVal objInfo As CPrintCounterInfo) As Boolean
            With objInfo
                ' objInfo must be non-Nothing for the With block; Count is compared only after
                ' Type matches, and both must match to reach True.
                If Me.Type.Equals(.Type) = False Then Return False
                If Me.Count.Equals(.Count) = False Then Return False
            End With
            Equals = True
        End Function

#End Region

    End Class

End Namespace
