' One entry of a CValueList, holding its value in a nested CTargetValue. Copy copies that nested
' object, and Equals defers to CTargetValue.Equals.
Namespace Constraints
<System.Xml.Serialization.XmlType(Namespace:="DataObjectV34.Device.Constraints")> Public Class CValueInf
#Region "メンバー定数"
#End Region

#Region "メンバー変数"
    ''' <summary>
    ''' Created up front so Copy and Equals can reach TargetValue.Value on a new instance.
    ''' </summary>
    Private myTargetValue As CTargetValue = New CTargetValue()
#End Region

#Region "プロパティ"
    ''' <summary>値</summary>
    ''' <value>値</value>
    ''' <returns>値</returns>
    Public Property TargetValue() As CTargetValue
        Get
            Return myTargetValue
        End Get
        Set(ByVal value As CTargetValue)
            myTargetValue = value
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
    Public Function Copy() As CValueInf
        Dim dstCls As New CValueInf
        With dstCls
            ' Copying the nested object keeps the new entry independent of Me.
            .TargetValue = Me.TargetValue.Copy()
        End With
        Return dstCls
    End Function
    ''' <summary>
    ''' クラスの内容を比較する
    ''' </summary>
    ''' <param name="objInfo">比較するデータ</param>
    ''' <returns>同一か</returns>
    Public Overloads Function Equals(ByVal objInfo As CValueInf) As Boolean
        ' Throws NullReferenceException when the argument is Nothing.
        With objInfo
            If Not (Me.TargetValue.Equals(.TargetValue)) Then Return False
        End With
        Return True
    End Function
#End Region

End Class
End Namespace
