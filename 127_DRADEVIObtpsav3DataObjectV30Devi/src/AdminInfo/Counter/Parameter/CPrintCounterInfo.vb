Namespace AdminInfo.Counter.Parameter
    ''' <summary>
    ''' プリント 設定項目情報
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV30.Device.AdminInfo.Counter.Parameter")> _
    Public Class CPrintCounterInfo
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
                ' Backing fields start as "", so Copy and Equals see Nothing only when a caller
                ' assigns it.
                Return myType
            End Get
            Set(ByVal Value As String)
                ' CPrintCounterInfoList.GetByType looks elements up by this exact text, compared
                ' against ETotalPrintCounterType names.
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
        Public Function Copy() As CPrintCounterInfo
            'コピーの作成
            Dim objCopyTarget As CPrintCounterInfo = New CPrintCounterInfo()

            With objCopyTarget
                'メンバコピー
                .Type = Type
                ' Strings are immutable; assigning them yields a copy that no later change to this
                ' object can reach.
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
        Public Function Equals(ByVal objInfo As CPrintCounterInfo) As Boolean
            ' No guard for Nothing: reading .Type then throws NullReferenceException.
            With objInfo
                If Not Type.Equals(.Type) Then Return False
                ' Counts are compared as strings; "12" and "012" differ, and the comparison is
                ' case-sensitive.
                If Not Count.Equals(.Count) Then Return False
            End With
            Return True
        End Function


    End Class

End Namespace
