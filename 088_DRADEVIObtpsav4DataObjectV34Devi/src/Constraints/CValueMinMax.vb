' Holds a numeric range as two Long bounds, with Copy and Equals working on both.
Namespace Constraints
<System.Xml.Serialization.XmlType(Namespace:="DataObjectV34.Device.Constraints")> Public Class CValueMinMax
#Region "メンバー定数"
#End Region

#Region "メンバー変数"
    ''' <summary>
    ''' Both bounds start at 0, and nothing checks that Min is not above Max, so a range such as Min
    ''' 5 and Max 2 is stored as given.
    ''' </summary>
    Private myMin As Long = 0
    Private myMax As Long = 0
#End Region

#Region "プロパティ"
    ''' <summary>最小値</summary>
    ''' <value>数字</value>
    ''' <returns>数字</returns>
    Public Property Min() As Long
        Get
            Return myMin
        End Get
        Set(ByVal value As Long)
            myMin = value
        End Set
    End Property
    ''' <summary>最大値</summary>
    ''' <value>数字</value>
    ''' <returns>数字</returns>
    Public Property Max() As Long
        Get
            Return myMax
        End Get
        Set(ByVal value As Long)
            myMax = value
        End Set
    End Property
#End Region

#Region "コンストラクタ・デストラクタ定義"
#End Region

#Region "コピー・比較"
    ''' <summary>
    ''' クラスの内容をコピーする
    ''' </summary>
    ''' <returns>コピーした該当クラスのコピー</returns>
    Public Function Copy() As CValueMinMax
        Dim dstCls As New CValueMinMax
        With dstCls
            ' Longs are value types, so assignment alone gives an independent copy.
            .Min = Me.Min
            .Max = Me.Max
        End With
        Return dstCls
    End Function
    ''' <summary>
    ''' クラスの内容を比較する
    ''' </summary>
    ''' <param name="objInfo">比較するデータ</param>
    ''' <returns>同一か</returns>
    Public Overloads Function Equals(ByVal objInfo As CValueMinMax) As Boolean
        ' Both bounds must match exactly, so 0..10 and 0..9 differ at Max. A Nothing argument
        ' throws NullReferenceException.
        With objInfo
            If Not (Me.Min.Equals(.Min)) Then Return False
            If Not (Me.Max.Equals(.Max)) Then Return False
        End With
        Return True
    End Function
#End Region

End Class
End Namespace
