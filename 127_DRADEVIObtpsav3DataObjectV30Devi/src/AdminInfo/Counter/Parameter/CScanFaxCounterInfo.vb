' A single scan or fax counter entry held as two strings, Type and Count. Copy returns a fresh
' instance carrying the same two strings, and Equals checks Type first and then Count.
' CScanFaxCounterInfoList matches Type against enum names in GetByType and turns Count into a Long
' there.
Namespace AdminInfo.Counter.Parameter
    ''' <summary>
    ''' スキャン/ファクス カウンタ設定項目情報
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV30.Device.AdminInfo.Counter.Parameter")> _
    Public Class CScanFaxCounterInfo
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
                ' Text only here; CScanFaxCounterInfoList.GetByType passes it to Convert.ToInt64,
                ' which throws for an empty or non-numeric value.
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
        Public Function Copy() As CScanFaxCounterInfo
            'コピーの作成
            Dim objCopyTarget As CScanFaxCounterInfo = New CScanFaxCounterInfo()

            ' The copy can reuse the same string references, because strings cannot be changed in
            ' place.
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
        Public Function Equals(ByVal objInfo As CScanFaxCounterInfo) As Boolean
            ' Both comparisons are ordinal and case-sensitive, and a Type mismatch returns before
            ' Count is checked. A Nothing objInfo, or a field on this object set to Nothing,
            ' raises NullReferenceException.
            With objInfo
                If Not Type.Equals(.Type) Then Return False
                If Not Count.Equals(.Count) Then Return False
            End With
            Return True
        End Function


    End Class

End Namespace
