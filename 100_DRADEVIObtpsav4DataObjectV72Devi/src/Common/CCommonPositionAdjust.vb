' Combines a horizontal adjustment (CCommonHorizontal) and a vertical one (CCommonVertical) into
' one position adjustment. The constructor creates both parts. Copy clones each part through its
' own Copy, and Equals compares horizontal first, then vertical, through the parts' Equals.
Imports System.Xml.Serialization

Namespace Common
    ''' <summary>
    ''' 位置調整格納クラス
    ''' </summary>
    Public Class CCommonPositionAdjust
#Region "位置調整メンバー変数"
        '水平位置調整値
        Private myHorizontal As CCommonHorizontal
        '垂直位置調整値
        Private myVertical As CCommonVertical
#End Region

#Region "プロパティー"
        '水平位置調整値
        Public Property Horizontal() As CCommonHorizontal
            Get
                Return myHorizontal
            End Get
            Set(ByVal Value As CCommonHorizontal)
                myHorizontal = Value
            End Set
        End Property
        '垂直位置調整値
        Public Property Vertical() As CCommonVertical
            Get
                Return myVertical
            End Get
            Set(ByVal Value As CCommonVertical)
                myVertical = Value
            End Set
        End Property
#End Region

#Region "コンストラクタ"
        ''' <summary>
        ''' Both parts exist from construction, so Copy and Equals can call into them without
        ''' checks.
        ''' </summary>
        Public Sub New()
            myHorizontal = New CCommonHorizontal()
            myVertical = New CCommonVertical()
        End Sub
#End Region

        ''' <summary>
        ''' メンバ変数を含めたインスタンスの複製を行う
        ''' </summary>
        Public Function Copy() As CCommonPositionAdjust
            Dim objClone As CCommonPositionAdjust

            objClone = New CCommonPositionAdjust
            ' The horizontal part is cloned rather than shared, so changing the clone's enable,
            ' direction or value leaves this object unchanged.
            objClone.Horizontal = Horizontal.Copy
            objClone.Vertical = Vertical.Copy

            Return objClone
        End Function

        Public Function Equals(ByVal objInfo As CCommonPositionAdjust) As Boolean
            Dim objFrom As CCommonPositionAdjust

            ' The vertical part is compared only if the horizontal parts are equal.
            objFrom = CType(objInfo, CCommonPositionAdjust)
            '水平位置調整値比較
            If (Me.Horizontal.Equals(objFrom.Horizontal) = False) Then Return False
            '垂直位置調整値比較
            If (Me.Vertical.Equals(objFrom.Vertical) = False) Then Return False
            objFrom = Nothing
            Return True
        End Function
    End Class
End Namespace
