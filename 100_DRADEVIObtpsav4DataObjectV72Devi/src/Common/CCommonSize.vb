' Holds a size as X and Y strings. Both start empty. Copy returns a new object with the same
' values, and Equals is True only when X and Y each match exactly.
Imports System.Xml.Serialization

Namespace Common
    ''' <summary>
    ''' サイズ格納クラス(座標)
    ''' </summary>
    Public Class CCommonSize
#Region "サイズメンバー変数"
        'サイズX
        Private myX As String
        'サイズY
        Private myY As String
#End Region

#Region "プロパティー"
        'サイズX
        Public Property X() As String
            Get
                Return myX
            End Get
            Set(ByVal Value As String)
                myX = Value
            End Set
        End Property
        'サイズY
        Public Property Y() As String
            Get
                Return myY
            End Get
            Set(ByVal Value As String)
                myY = Value
            End Set
        End Property
#End Region

#Region "コンストラクタ"

        ''' <summary>
        ''' Empty defaults keep both fields non-null for Equals.
        ''' </summary>
        Public Sub New()
            myX = ""
            myY = ""
        End Sub
#End Region


        ''' <summary>
        ''' メンバ変数を含めたインスタンスの複製を行う
        ''' </summary>
        Public Function Copy() As CCommonSize
            Dim objClone As CCommonSize

            objClone = New CCommonSize
            objClone.X = X
            objClone.Y = Y

            Return objClone
        End Function

        Public Function Equals(ByVal objInfo As CCommonSize) As Boolean
            Dim objFrom As CCommonSize

            ' X is compared first. A swapped pair such as ("100","200") against ("200","100")
            ' fails at X.
            objFrom = CType(objInfo, CCommonSize)
            'サイズX比較
            If (Me.X.Equals(objFrom.X) = False) Then Return False
            'サイズY比較
            If (Me.Y.Equals(objFrom.Y) = False) Then Return False
            objFrom = Nothing
            Return True
        End Function
    End Class
End Namespace
