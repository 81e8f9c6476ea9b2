' Holds six numbering settings: enable flag, first-page-only flag, start document number, type,
' density and colour. Each is a plain string that starts empty and passes straight through its
' property without checks. Copy creates a fresh instance and assigns all six values to it. Equals
' walks the same six in a fixed order, returning False at the first pair that differs and True
' only when all six match. Because flags and numbers stay as text here, two values match only when
' their characters match exactly.
Option Strict On
Option Explicit On

Namespace Address.Parameter
    ''' <summary>
    ''' ナンバリング設定
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV30B.Device.Address.Parameter")> _
    Public Class CNumbering

        ''' <summary>機能Enable</summary>
        Private myEnable As String = ""

        ''' <summary>初頁に印字</summary>
        Private myOnly1stPage As String = ""

        ''' <summary>開始文書番号</summary>
        Private myStartDocument As String = ""

        ''' <summary>タイプ</summary>
        Private myType As String = ""

        ''' <summary>濃度</summary>
        Private myDensity As String = ""

        ''' <summary>カラー</summary>
        Private myColor As String = ""

        ''' <summary>機能Enable</summary>
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal strValue As String)
                myEnable = strValue
            End Set
        End Property

        ''' <summary>初頁に印字</summary>
        Public Property Only1stPage() As String
            Get
                Return myOnly1stPage
            End Get
            Set(ByVal strValue As String)
                myOnly1stPage = strValue
            End Set
        End Property

        ''' <summary>開始文書番号</summary>
        Public Property StartDocument() As String
            Get
                Return myStartDocument
            End Get
            Set(ByVal strValue As String)
                myStartDocument = strValue
            End Set
        End Property

        ''' <summary>タイプ</summary>
        Public Property Type() As String
            Get
                Return myType
            End Get
            Set(ByVal strValue As String)
                myType = strValue
            End Set
        End Property

        ''' <summary>濃度</summary>
        Public Property Density() As String
            Get
                Return myDensity
            End Get
            Set(ByVal strValue As String)
                myDensity = strValue
            End Set
        End Property

        ''' <summary>カラー</summary>
        Public Property Color() As String
            Get
                Return myColor
            End Get
            Set(ByVal strValue As String)
                myColor = strValue
            End Set
        End Property

        ''' <summary>
        ''' クラスの初期化を行う
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' 自クラスの内容をコピー
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CNumbering
            Dim numbering As New CNumbering()
            With numbering
                ' Strings are immutable, so assigning them directly leaves nothing mutable shared
                ' between the copy and this instance.
                .Enable = Enable
                .Only1stPage = Only1stPage
                .StartDocument = StartDocument
                .Type = Me.Type
                .Density = Density
                .Color = Color
            End With
            Return numbering
        End Function


        ''' <summary>
        ''' 自クラスの内容を比較
        ''' </summary>
        ''' <param name="objInfo">[IN]比較対象のオブジェクト</param>
        ''' <returns>比較結果(True:等しい、False:等しくない)</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CNumbering) As Boolean
            ' A Nothing objInfo throws NullReferenceException at the first member access inside
            ' the With block.
            With objInfo
                ' Each check is an ordinal, case-sensitive string comparison. For example, Enable
                ' "True" against "true" returns False here without looking at the other five. The
                ' value on this side must not be Nothing, because the setters accept Nothing and
                ' calling Equals on it throws NullReferenceException. If only the other side is
                ' Nothing, String.Equals returns False. Two empty initial values compare equal.
                If Not Me.Enable.Equals(.Enable) Then Return False
                If Not Me.Only1stPage.Equals(.Only1stPage) Then Return False
                If Not Me.StartDocument.Equals(.StartDocument) Then Return False
                If Not Me.Type.Equals(.Type) Then Return False
                If Not Me.Density.Equals(.Density) Then Return False
                If Not Me.Color.Equals(.Color) Then Return False
            End With
            Return True
        End Function

    End Class
End Namespace
