' Holds one total counter entry as a Type name and a count, both strings that start empty so
' XmlSerializer can fill them. CTotalCounterInfoList searches entries by Type and converts Count
' with Convert.ToInt64, so Count must hold integer text such as "1500" for that lookup to succeed.
' Copy makes a new instance with the same strings, and Equals compares Type then Count as exact,
' case-sensitive text.
Namespace AdminInfo.Counter.Parameter
    ''' <summary>
    ''' カウンタ管理用構造体です。
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlTypeAttribute(Namespace:="DataObjectV612.Device.AdminInfo.Counter.Parameter")> _
    Public Class CTotalCounterInfo

#Region "プロパティ"

        ''' <summary>
        ''' 属性です。
        ''' </summary>
        ''' <remarks></remarks>
        Private myType As String = ""
        ''' <summary>
        ''' 属性です。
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
        ''' 枚数です。
        ''' </summary>
        ''' <remarks></remarks>
        Private myCount As String = ""
        ''' <summary>
        ''' 枚数です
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
        Public Function Copy() As CTotalCounterInfo
            Dim myObj As New CTotalCounterInfo
            With myObj
                ' Assigning the strings yields an independent copy, because strings are immutable
                ' and neither instance can change the other's values.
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
        Public Function Equals(ByVal objInfo As CTotalCounterInfo) As Boolean
            With objInfo
                ' objInfo has to be non-Nothing for the With block; a differing Type returns False
                ' before Count is checked.
                If Me.Type.Equals(.Type) = False Then Return False
                If Me.Count.Equals(.Count) = False Then Return False
            End With
            Equals = True
        End Function

#End Region

    End Class

End Namespace
