' A flat position adjustment holding four strings: a horizontal adjust flag and value, and a
' vertical adjust flag and value. Unlike CCommonPositionAdjust it has no nested objects, so all
' four values live directly on this class. All four start empty. Copy carries them over to a new
' instance. Equals compares the horizontal flag, horizontal value, vertical flag and vertical
' value in that order, returning False at the first mismatch.
Imports System.Xml.Serialization

Namespace Common
    ''' <summary>
    ''' 位置調整格納クラス
    ''' </summary>
    Public Class CCommonPositionAdjustMM
#Region "位置調整メンバー変数"
        '水平位置調整値調整区分
        Private myHorizontalAdjust As String
        '水平位置調整値
        Private myHorizontalValue As String
        '垂直位置調整値調整区分
        Private myVerticalAdjust As String
        '垂直位置調整値
        Private myVerticalValue As String
#End Region

#Region "プロパティー"
        '水平位置調整値調整区分
        Public Property HorizontalAdjust() As String
            Get
                Return myHorizontalAdjust
            End Get
            Set(ByVal Value As String)
                myHorizontalAdjust = Value
            End Set
        End Property
        '水平位置調整値
        Public Property HorizontalValue() As String
            Get
                Return myHorizontalValue
            End Get
            Set(ByVal Value As String)
                myHorizontalValue = Value
            End Set
        End Property
        '垂直位置調整値調整区分
        Public Property VerticalAdjust() As String
            Get
                Return myVerticalAdjust
            End Get
            Set(ByVal Value As String)
                myVerticalAdjust = Value
            End Set
        End Property
        '垂直位置調整値
        Public Property VerticalValue() As String
            Get
                Return myVerticalValue
            End Get
            Set(ByVal Value As String)
                myVerticalValue = Value
            End Set
        End Property
#End Region

#Region "コンストラクタ"
        ''' <summary>
        ''' Empty initial values keep every field non-null, which Equals relies on.
        ''' </summary>
        Public Sub New()
            myHorizontalAdjust = ""
            myHorizontalValue = ""
            myVerticalAdjust = ""
            myVerticalValue = ""
        End Sub
#End Region

        ''' <summary>
        ''' メンバ変数を含めたインスタンスの複製を行う
        ''' </summary>
        Public Function Copy() As CCommonPositionAdjustMM
            Dim objClone As CCommonPositionAdjustMM

            ' Copying the four strings is enough for an independent clone, because strings cannot
            ' be modified in place.
            objClone = New CCommonPositionAdjustMM
            objClone.HorizontalAdjust = HorizontalAdjust
            objClone.HorizontalValue = HorizontalValue
            objClone.VerticalAdjust = VerticalAdjust
            objClone.VerticalValue = VerticalValue

            Return objClone
        End Function

        Public Function Equals(ByVal objInfo As CCommonPositionAdjustMM) As Boolean
            Dim objFrom As CCommonPositionAdjustMM

            ' Example: with equal flags, a HorizontalValue of "1" against "+1" fails the second
            ' check, and the vertical fields are never compared.
            objFrom = CType(objInfo, CCommonPositionAdjustMM)
            '水平位置調整値調整区分比較
            If (Me.HorizontalAdjust.Equals(objFrom.HorizontalAdjust) = False) Then Return False
            '水平位置調整値比較
            If (Me.HorizontalValue.Equals(objFrom.HorizontalValue) = False) Then Return False
            '垂直位置調整値調整区分比較
            If (Me.VerticalAdjust.Equals(objFrom.VerticalAdjust) = False) Then Return False
            '垂直位置調整値比較
            If (Me.VerticalValue.Equals(objFrom.VerticalValue) = False) Then Return False
            objFrom = Nothing
            ' True only after all four strings matched.
            Return True
        End Function
    End Class
End Namespace
