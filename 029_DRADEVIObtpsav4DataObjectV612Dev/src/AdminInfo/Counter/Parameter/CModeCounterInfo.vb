' Holds one counter entry for scanning or fax use, pairing a color mode label with a count, both
' stored as strings that start empty. Copy creates a new instance carrying the same two strings,
' and Equals compares Type first and then Count as exact, case-sensitive text. Since the count is
' never parsed here, "7" and "07" are different values to Equals, and any text at all is accepted.
Namespace AdminInfo.Counter.Parameter
    ''' <summary>
    ''' カラーモード別のスキャン枚数、Faxの印刷、Faxの受信
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute(Namespace:="DataObjectV612.Device.AdminInfo.Counter.Parameter")> _
    Public Class CModeCounterInfo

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
        ''' 枚数です。
        ''' </summary>
        ''' <remarks></remarks>
        Private myCount As String = ""
        ''' <summary>
        ''' 枚数です。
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
        Public Function Copy() As CModeCounterInfo
            Dim myObj As New CModeCounterInfo
            With myObj
                ' Assigning the strings is enough for an independent copy, because a string's
                ' contents cannot be changed through either object.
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
        Public Function Equals(ByVal objInfo As CModeCounterInfo) As Boolean
            With objInfo
                ' objInfo has to be non-Nothing for the With block; Count is only checked once
                ' Type has matched, and both must match for the True at the end.
                If Me.Type.Equals(.Type) = False Then Return False
                If Me.Count.Equals(.Count) = False Then Return False
            End With
            Equals = True
        End Function

#End Region

    End Class

End Namespace
