' Holds one copy counter entry as a pair of strings, a type and a count, in a form XmlSerializer
' can read and write. Copy makes a new entry carrying the same strings. Equals compares both
' strings ordinally and case-sensitively without reading Count as a number, so "010" and "10"
' differ.
Namespace AdminInfo.Counter.Parameter
    ''' <summary>
    ''' コピーカウンタ情報
    ''' </summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV422.Device.AdminInfo.Counter.Parameter")> _
    Public Class CCopyCounterInfo

#Region " フィールド "

        Private myType As String
        Private myCount As String
#End Region

#Region " プロパティ "
        ''' <summary>
        ''' String型 種類
        ''' </summary>
        Public Property Type() As String
            Get
                Return Me.myType
            End Get
            Set(ByVal Value As String)
                Me.myType = Value
            End Set
        End Property

        ''' <summary>
        ''' String型 枚数
        ''' </summary>
        Public Property Count() As String
            Get
                Return Me.myCount
            End Get
            Set(ByVal Value As String)
                Me.myCount = Value
            End Set
        End Property
#End Region

#Region " コンストラクタ "

        ''' <summary>
        ''' Both fields start non-Nothing so that Copy and Equals work on a new entry. Setting
        ''' either field to Nothing makes Equals throw NullReferenceException.
        ''' </summary>
        Public Sub New()
            Me.myType = ""
            Me.myCount = ""
        End Sub

#End Region

#Region " Copy() "
        ''' <summary>
        ''' コピー
        ''' </summary>
        ''' <returns>自クラスのインスタンス</returns>
        Public Function Copy() As CCopyCounterInfo

            'インスタンス生成
            Dim objInfo As New CCopyCounterInfo

            With objInfo
                .Type = Me.Type
                .Count = Me.Count
            End With

            Return objInfo
        End Function
#End Region

#Region " Equals() "
        ''' <summary>
        ''' 比較
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CCopyCounterInfo) As Boolean
            ' objInfo must not be Nothing. Type is compared first, and a mismatch returns False
            ' before Count is read.
            With objInfo
                If Me.Type.Equals(.Type) = False Then Return False
                If Me.Count.Equals(.Count) = False Then Return False
            End With
            Return True
        End Function
#End Region

    End Class
End Namespace
