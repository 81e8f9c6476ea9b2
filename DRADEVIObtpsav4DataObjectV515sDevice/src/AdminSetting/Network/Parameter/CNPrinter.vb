Imports System.Xml.Serialization
Namespace AdminSetting.Network.Parameter
    ''' <summary>
    '''Network/Print
    '''Parameterの定義(nPrinter)
    ''' </summary>
    <XmlTypeAttribute(TypeName:="NPrinter")> _
    Public Class CNPrinter
#Region "Field"
        '''<summary>インデックス番号</summary>
        Private myIndex As String
        '''<summary>プリンターのホストとなる他の装置のIPアドレスorホスト名</summary>
        Private myName As String
        '''<summary>同時接続数</summary>
        Private myNumber As String

#End Region

#Region "Property"
        '-----------------------------------------------------------------------
        '機能:インデックス番号
        '備考:String型
        '-----------------------------------------------------------------------
        Public Property Index() As String
            Get
                Return Me.myIndex
            End Get
            Set(ByVal Value As String)
                Me.myIndex = Value
            End Set
        End Property
        '-----------------------------------------------------------------------
        '機能:プリンター名
        '備考:String型
        '-----------------------------------------------------------------------
        Public Property Name() As String
            Get
                Return Me.myName
            End Get
            Set(ByVal Value As String)
                Me.myName = Value
            End Set
        End Property
        '-----------------------------------------------------------------------
        '機能:同時接続数
        '備考:String型
        '-----------------------------------------------------------------------
        Public Property Number() As String
            Get
                Return Me.myNumber
            End Get
            Set(ByVal Value As String)
                Me.myNumber = Value
            End Set
        End Property

#End Region

#Region "Constructor"
        '-----------------------------------------------------------------------
        '機能:コンストラクタ
        '備考:なし
        '-----------------------------------------------------------------------
        Public Sub New()
            ' The defaults keep every field non-Nothing, which Equals relies on. Number starts as
            ' "0", so NumberValue reads 0 on a new instance.
            Me.Index = ""
            Me.Name = ""
            Me.Number = "0"
        End Sub
#End Region

#Region "Method"
        '-----------------------------------------------------------------------
        '機能:コピー
        '引数:なし
        '戻値:CNPrinter型のオブジェクト
        '-----------------------------------------------------------------------
        Public Function Copy() As CNPrinter
            ' All three fields are immutable strings, so the copy shares nothing that can change
            ' under this instance.
            Dim _cNPrinter As New CNPrinter
            With _cNPrinter
                .Index = Me.Index
                .Name = Me.Name
                .Number = Me.Number
            End With
            Return _cNPrinter
        End Function
        '-----------------------------------------------------------------------
        '機能:クラスの内容が一致しているかを調べる
        '引数:[IN]objInfo:調べる対象のオブジェクト
        '戻値:一致している場合、true
        '-----------------------------------------------------------------------
        Public Overloads Function Equals(ByVal objInfo As CNPrinter) As Boolean
            ' objInfo and this instance's three fields must be non-Nothing, or a
            ' NullReferenceException is thrown. String.Equals is ordinal and case-sensitive, so
            ' "1" and "01" count as different.
            With objInfo
                If Not Me.Index.Equals(.Index) Then Return False
                If Not Me.Name.Equals(.Name) Then Return False
                If Not Me.Number.Equals(.Number) Then Return False
            End With
            Return True
        End Function
        '-----------------------------------------------------------------------
        '機能:数値としてのプロパティ
        '備考:
        '-----------------------------------------------------------------------
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property NumberValue() As Integer
            Get
                ' Text that is not numeric, such as "", reads as 0 instead of throwing. CInt
                ' rounds, so "2.6" gives 3, and it throws OverflowException for numeric text
                ' outside the Integer range.
                If IsNumeric(Me.myNumber) Then
                    Return CInt(Me.myNumber)
                Else
                    Return 0
                End If
            End Get
            Set(ByVal Value As Integer)
                ' The Integer is stored as its decimal text, so 5 becomes "5" and Number and
                ' NumberValue stay in step.
                Me.myNumber = Value
            End Set
        End Property
#End Region

    End Class
End Namespace
