' Holds the Adf status as four strings, serialized under the PartStatus namespace. The documented
' values of three of them are the texts "true" and "false". The constructor and the field
' initializers both set every value to empty text, so a new object compares equal to any other new
' one. Copy duplicates the four strings, and Equals compares them in order, returning False at the
' first difference.
Imports System.Xml.Serialization

Namespace AdminInfo.PartStatus
    '<Mod50>
    <XmlType(Namespace:="DataObjectV322.Device.AdminInfo.PartStatus")> _
    Public Class CAdfStatus
#Region "Constructor"
        ''' <summary>プロパティ値の初期化を行う</summary>
        ''' <remarks>
        ''' これらのプロパティは使用しないためクリアする
        ''' </remarks>
        Public Sub New()
            ' Resetting to empty text here repeats the field initializers. Either way the
            ' properties never start as Nothing, which Equals depends on because it calls Equals
            ' on this object's values.
            Me.myType = ""
            Me.myPaperExist = ""
            Me.myOpen = ""
            Me.myTemporaryRescue = ""
        End Sub
#End Region

#Region "Property"
        ''' <summary>件名</summary>
        Private myType As String = ""
        ''' <summary>件名</summary>
        ''' <remarks>
        ''' 使われていない
        ''' </remarks>
        Public Property Type() As String
            Get
                Return (Me.myType)
            End Get
            Set(ByVal value As String)
                Me.myType = value
            End Set
        End Property

        ''' <summary>原稿の有無</summary>
        Private myPaperExist As String = ""
        ''' <summary>原稿の有無</summary>
        ''' <remarks>
        ''' 値のセット
        ''' true - 用紙あり
        ''' false - 用紙なし
        ''' </remarks>
        Public Property PaperExist() As String
            Get
                Return (Me.myPaperExist)
            End Get
            Set(ByVal value As String)
                ' Values are text, not Boolean, so "True" and "true" are different values to
                ' Equals.
                Me.myPaperExist = value
            End Set
        End Property

        ''' <summary>ADFカバーの開閉の有無</summary>
        Private myOpen As String = ""
        ''' <summary>ADFカバーの開閉の有無</summary>
        ''' <remarks>
        ''' 値のセット
        ''' true - 開
        ''' false - 閉
        ''' </remarks>
        Public Property Open() As String
            Get
                Return (Me.myOpen)
            End Get
            Set(ByVal value As String)
                Me.myOpen = value
            End Set
        End Property

        ''' <summary>ギブアップ状態の有無</summary>
        Private myTemporaryRescue As String = ""
        ''' <summary>ギブアップ状態の有無</summary>
        ''' <remarks>
        ''' 値のセット
        ''' true - ギブアップ状態
        ''' false - 正常状態
        ''' </remarks>
        Public Property TemporaryRescue() As String
            Get
                Return (Me.myTemporaryRescue)
            End Get
            Set(ByVal value As String)
                Me.myTemporaryRescue = value
            End Set
        End Property
#End Region

#Region "Method"
        ''' <summary>コピー生成処理</summary>
        ''' <returns>複製したCAdfStatusオブジェクト</returns>
        Public Function Copy() As CAdfStatus
            ' Every field is a string, so assigning them one by one yields a complete copy.
            Dim obj As CAdfStatus
            Dim temp As New CAdfStatus

            With temp
                .Type = Me.Type
                .PaperExist = Me.PaperExist
                .Open = Me.Open
                .TemporaryRescue = Me.TemporaryRescue
            End With

            obj = temp
            temp = Nothing

            Return (obj)
        End Function

        ''' <summary>Equals</summary>
        ''' <param name="objInfo">比較するCAdfStatusオブジェクト</param>
        ''' <returns>比較結果</returns>
        Public Shadows Function Equals(ByVal objInfo As CAdfStatus) As Boolean
            ' objInfo must not be Nothing. A Nothing property on this object throws, while a
            ' Nothing property on objInfo only makes that check fail.
            With objInfo
                If Me.Type.Equals(.Type) = False Then
                    Return (False)
                End If
                If Me.PaperExist.Equals(.PaperExist) = False Then
                    Return (False)
                End If
                If Me.Open.Equals(.Open) = False Then
                    Return (False)
                End If
                If Me.TemporaryRescue.Equals(.TemporaryRescue) = False Then
                    Return (False)
                End If
            End With

            Return (True)
        End Function
#End Region
    End Class
    '</Mod50>

End Namespace
