' Holds a resolution as X and Y strings. Both start empty. Copy duplicates them into a new
' instance, and Equals requires both to match ordinally, checking X first.
Imports System.Xml.Serialization

Namespace Common
    ''' <summary>
    ''' 解像度格納クラス(座標)
    ''' </summary>
    Public Class CCommonResolution
#Region "解像度メンバー変数"
        '解像度X
        Private myX As String
        '解像度Y
        Private myY As String
#End Region

#Region "プロパティー"
        '解像度X
        Public Property X() As String
            Get
                Return myX
            End Get
            Set(ByVal Value As String)
                myX = Value
            End Set
        End Property
        '解像度Y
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
        ''' Empty defaults keep X and Y non-null for the comparisons in Equals.
        ''' </summary>
        Public Sub New()
            myX = ""
            myY = ""
        End Sub
#End Region


        ''' <summary>
        ''' メンバ変数を含めたインスタンスの複製を行う
        ''' </summary>
        Public Function Copy() As CCommonResolution
            Dim objClone As CCommonResolution

            objClone = New CCommonResolution
            objClone.X = X
            objClone.Y = Y

            Return objClone
        End Function

        Public Function Equals(ByVal objInfo As CCommonResolution) As Boolean
            Dim objFrom As CCommonResolution

            ' Values are compared as text, so "600" and "0600" are different resolutions here.
            objFrom = CType(objInfo, CCommonResolution)
            '解像度X比較
            If (Me.X.Equals(objFrom.X) = False) Then Return False
            '解像度Y比較
            If (Me.Y.Equals(objFrom.Y) = False) Then Return False
            objFrom = Nothing
            Return True
        End Function
    End Class
End Namespace
