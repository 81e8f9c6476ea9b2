' A single total-counter entry holding two strings, Type and Count. Copy creates a new instance
' with both strings, and Equals compares Type and then Count, stopping at the first difference.
' CTotalCounterInfoList.GetByType finds an entry by comparing Type with an enum name and reads
' Count as a 64-bit number.
Namespace AdminInfo.Counter.Parameter
    ''' <summary>
    ''' カウンタ設定項目情報
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV30.Device.AdminInfo.Counter.Parameter")> _
    Public Class CTotalCounterInfo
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
                ' Stored as text; a non-numeric value only fails later, when
                ' CTotalCounterInfoList.GetByType converts it with Convert.ToInt64.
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
        Public Function Copy() As CTotalCounterInfo
            'コピーの作成
            Dim objCopyTarget As CTotalCounterInfo = New CTotalCounterInfo()

            ' Strings are immutable, so assigning them gives a copy that later sets on the
            ' original do not affect.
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
        Public Function Equals(ByVal objInfo As CTotalCounterInfo) As Boolean
            ' The comparison is ordinal and case-sensitive, so "Total" and "total" differ. objInfo
            ' is not checked for Nothing, and a field set to Nothing on this object throws at its
            ' Equals call.
            With objInfo
                If Not Type.Equals(.Type) Then Return False
                If Not Count.Equals(.Count) Then Return False
            End With
            Return True
        End Function

    End Class

End Namespace
