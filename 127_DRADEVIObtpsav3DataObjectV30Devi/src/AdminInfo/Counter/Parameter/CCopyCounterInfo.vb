' A single copy-counter entry held as two strings, a Type naming the counter and a Count holding
' its value. Copy makes a new instance with the same two strings, and Equals compares Type and
' then Count. CCopyCounterInfoList stores these entries and calls both methods on each element.
Namespace AdminInfo.Counter.Parameter
    ''' <summary>
    ''' コピーカウンタ設定項目情報
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV30.Device.AdminInfo.Counter.Parameter")> _
    Public Class CCopyCounterInfo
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
                ' The value stays as text, with no check that it is numeric.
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
        Public Function Copy() As CCopyCounterInfo
            'コピーの作成
            Dim objCopyTarget As CCopyCounterInfo = New CCopyCounterInfo()

            ' Assigning the strings directly is enough, since strings are immutable.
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
        Public Function Equals(ByVal objInfo As CCopyCounterInfo) As Boolean
            ' Both tests are ordinal and case-sensitive, and a Type mismatch returns before Count
            ' is read. A Nothing objInfo, or a field on this object set to Nothing, raises
            ' NullReferenceException.
            With objInfo
                If Not Type.Equals(.Type) Then Return False
                If Not Count.Equals(.Count) Then Return False
            End With
            Return True
        End Function


    End Class

End Namespace
