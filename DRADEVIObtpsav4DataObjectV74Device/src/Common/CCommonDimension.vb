' A pair of string coordinates, X and Y, for a dimension. Both start empty. Copy returns a new
' pair with the same values, and Equals is True only when X and Y each match ordinally.
Imports System.Xml.Serialization

Namespace Common
    ''' <summary>
    ''' 寸法情報格納クラス(座標)
    ''' </summary>
    Public Class CCommonDimension
#Region "寸法情報メンバー変数"
        '寸法X
        Private myX As String
        '寸法Y
        Private myY As String
#End Region

#Region "プロパティー"
        '寸法X
        Public Property X() As String
            Get
                Return myX
            End Get
            Set(ByVal Value As String)
                myX = Value
            End Set
        End Property
        '寸法Y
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
        ''' Non-null defaults let Equals call String.Equals on X and Y without checks.
        ''' </summary>
        Public Sub New()
            myX = ""
            myY = ""
        End Sub
#End Region


        ''' <summary>
        ''' メンバ変数を含めたインスタンスの複製を行う
        ''' </summary>
        Public Function Copy() As CCommonDimension
            Dim objClone As CCommonDimension

            objClone = New CCommonDimension
            objClone.X = X
            objClone.Y = Y

            Return objClone
        End Function

        Public Function Equals(ByVal objInfo As CCommonDimension) As Boolean
            Dim objFrom As CCommonDimension

            ' X is compared before Y. For example ("210","297") against ("210","297.0") fails on
            ' Y: the strings differ even though the numbers are equal.
            objFrom = CType(objInfo, CCommonDimension)
            '寸法X比較
            If (Me.X.Equals(objFrom.X) = False) Then Return False
            '寸法Y比較
            If (Me.Y.Equals(objFrom.Y) = False) Then Return False
            objFrom = Nothing
            Return True
        End Function
    End Class
End Namespace
