' Represents the count for one paper size and paper type, holding an Index, a size code, a paper
' type and a count, all stored as strings. Twenty public constants give the names CustomPaper1
' through CustomPaper20 as strings. CBySizeCounterInfoList holds these entries, copies them
' through Copy, compares them through Equals and finds a count by matching SizeCode against a size
' name.
Namespace AdminInfo.Counter.Parameter
    ''' <summary>
    ''' サイズ別印刷部数情報
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute(Namespace:="DataObjectV5211.Device.AdminInfo.Counter.Parameter")> _
Public Class CBySizeCounterInfo

#Region "定数"

        ''' <summary>カスタム用紙1</summary>
        Public Const CUSTOMPAPER1 As String = "CustomPaper1"
        ''' <summary>カスタム用紙2</summary>
        Public Const CUSTOMPAPER2 As String = "CustomPaper2"
        ''' <summary>カスタム用紙3</summary>
        Public Const CUSTOMPAPER3 As String = "CustomPaper3"
        ''' <summary>カスタム用紙4</summary>
        Public Const CUSTOMPAPER4 As String = "CustomPaper4"
        ''' <summary>カスタム用紙5</summary>
        Public Const CUSTOMPAPER5 As String = "CustomPaper5"
        ''' <summary>カスタム用紙6</summary>
        Public Const CUSTOMPAPER6 As String = "CustomPaper6"
        ''' <summary>カスタム用紙7</summary>
        Public Const CUSTOMPAPER7 As String = "CustomPaper7"
        ''' <summary>カスタム用紙8</summary>
        Public Const CUSTOMPAPER8 As String = "CustomPaper8"
        ''' <summary>カスタム用紙9</summary>
        Public Const CUSTOMPAPER9 As String = "CustomPaper9"
        ''' <summary>カスタム用紙10</summary>
        Public Const CUSTOMPAPER10 As String = "CustomPaper10"
        ''' <summary>カスタム用紙11</summary>
        Public Const CUSTOMPAPER11 As String = "CustomPaper11"
        ''' <summary>カスタム用紙12</summary>
        Public Const CUSTOMPAPER12 As String = "CustomPaper12"
        ''' <summary>カスタム用紙13</summary>
        Public Const CUSTOMPAPER13 As String = "CustomPaper13"
        ''' <summary>カスタム用紙14</summary>
        Public Const CUSTOMPAPER14 As String = "CustomPaper14"
        ''' <summary>カスタム用紙15</summary>
        Public Const CUSTOMPAPER15 As String = "CustomPaper15"
        ''' <summary>カスタム用紙16</summary>
        Public Const CUSTOMPAPER16 As String = "CustomPaper16"
        ''' <summary>カスタム用紙17</summary>
        Public Const CUSTOMPAPER17 As String = "CustomPaper17"
        ''' <summary>カスタム用紙18</summary>
        Public Const CUSTOMPAPER18 As String = "CustomPaper18"
        ''' <summary>カスタム用紙19</summary>
        Public Const CUSTOMPAPER19 As String = "CustomPaper19"
        ''' <summary>カスタム用紙20</summary>
        Public Const CUSTOMPAPER20 As String = "CustomPaper20"

#End Region

#Region "定義部"

        ''' <summary>
        ''' All four fields start as empty strings, so Copy and Equals work on a new instance
        ''' without any property being set.
        ''' </summary>
        Private myIndex As String = ""
        ''' <summary>
        ''' The list's GetByType matches this against EComSizeCode member names such as "A4" or
        ''' "In11x17", not against Index or PaperType.
        ''' </summary>
        Private mySizeCode As String = ""
        ''' <summary>
        ''' PaperType takes part in Equals but not in the list's size lookup, so entries for one
        ''' size with different paper types are told apart only here.
        ''' </summary>
        Private myPaperType As String = ""
        ''' <summary>
        ''' The count is text; the list's GetByType parses it with Convert.ToInt64, so it needs
        ''' digits such as "42" when looked up, and an empty string makes that parse throw
        ''' FormatException.
        ''' </summary>
        Private myCount As String = ""

#End Region

#Region "プロパティ"

        Public Property Index() As String
            Get
                Return myIndex
            End Get
            Set(ByVal Value As String)
                myIndex = Value
            End Set
        End Property

        Public Property SizeCode() As String
            Get
                Return mySizeCode
            End Get
            Set(ByVal Value As String)
                mySizeCode = Value
            End Set
        End Property

        Public Property PaperType() As String
            Get
                Return myPaperType
            End Get
            Set(ByVal Value As String)
                myPaperType = Value
            End Set
        End Property

        Public Property Count() As String
            Get
                Return myCount
            End Get
            Set(ByVal Value As String)
                myCount = Value
            End Set
        End Property

#End Region


#Region "Copy/Equals/New"

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' オブジェクトのコピーを作成する
        ''' </summary>
        Public Function Copy() As CBySizeCounterInfo
            ' Four string assignments give an independent copy, because strings are immutable.
            Dim objNewInfo As New CBySizeCounterInfo

            With objNewInfo
                .Index = Me.Index
                .SizeCode = Me.SizeCode
                .PaperType = Me.PaperType
                .Count = Me.Count
            End With
            Copy = objNewInfo
            ' The return variable keeps the new object after the local is cleared.
            objNewInfo = Nothing
        End Function

        ''' <summary>
        ''' オブジェクトの内容を比較します。
        ''' </summary>
        ''' <param name="objInfo">比較するオブジェクト</param>
        ''' <returns>True：等価、False：不等価</returns>
        Public Function Equals(ByVal objInfo As CBySizeCounterInfo) As Boolean
            ' Every field takes part, including Index and PaperType, so two entries with the same
            ' size and count but a different paper type are unequal. Comparison is ordinal and
            ' stops at the first mismatch; objInfo must not be Nothing.
            With objInfo
                ' Index
                If Not Me.Index.Equals(.Index) Then
                    Return False
                End If
                ' SizeCode
                If Not Me.SizeCode.Equals(.SizeCode) Then
                    Return False
                End If
                ' PaperType
                If Not Me.PaperType.Equals(.PaperType) Then
                    Return False
                End If
                ' Count
                If Not Me.Count.Equals(.Count) Then
                    Return False
                End If
            End With
            ' Reached only when Index, SizeCode, PaperType and Count all matched.
            Return True
        End Function

#End Region


    End Class
End Namespace
