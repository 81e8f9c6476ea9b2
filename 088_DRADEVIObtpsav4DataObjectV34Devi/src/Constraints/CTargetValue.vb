' Wraps a single string value so that CValueInf can hold it as an object, with Copy and Equals
' working on that one string.
Namespace Constraints
<System.Xml.Serialization.XmlType(Namespace:="DataObjectV34.Device.Constraints")> Public Class CTargetValue
#Region "メンバー定数"
#End Region

#Region "メンバー変数"
    ''' <summary>
    ''' Starts empty so that Equals can call Value.Equals on a new instance without a Nothing check.
    ''' </summary>
    Private myValue As String = ""
#End Region

#Region "プロパティ"
    ''' <summary>値</summary>
    ''' <value>値</value>
    ''' <returns>値</returns>
    Public Property Value() As String
        Get
            Return myValue
        End Get
        Set(ByVal value As String)
            myValue = value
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
    Public Function Copy() As CTargetValue
        Dim dstCls As New CTargetValue
        With dstCls
            .Value = Me.Value
        End With
        Return dstCls
    End Function
    ''' <summary>
    ''' クラスの内容を比較する
    ''' </summary>
    ''' <param name="objInfo">比較するデータ</param>
    ''' <returns>同一か</returns>
    Public Overloads Function Equals(ByVal objInfo As CTargetValue) As Boolean
        ' A Nothing argument throws NullReferenceException here rather than returning False. The
        ' comparison is ordinal and case-sensitive.
        With objInfo
            If Not (Me.Value.Equals(.Value)) Then Return False
        End With
        Return True
    End Function
#End Region

End Class
End Namespace
