' Holds a major and a minor version number as two Integers, with Copy and Equals over both.
Namespace Constraints
<System.Xml.Serialization.XmlType(Namespace:="DataObjectV34.Device.Constraints")> Public Class CXmlVersion

#Region "メンバー定数"
    ''' <summary>
    ''' These are the instance fields for Major and Minor, even though they sit in the constants
    ''' region, and both start at 0.
    ''' </summary>
    Private myMajor As Integer = 0
    Private myMinor As Integer = 0
#End Region

#Region "メンバー変数"
#End Region

#Region "プロパティ"
    ''' <summary>メジャー</summary>
    ''' <value>メジャー</value>
    ''' <returns>メジャー</returns>
    Public Property Major() As Integer
        Get
            Return myMajor
        End Get
        Set(ByVal value As Integer)
            myMajor = value
        End Set
    End Property
    ''' <summary>マイナー</summary>
    ''' <value>マイナー</value>
    ''' <returns>マイナー</returns>
    Public Property Minor() As Integer
        Get
            Return myMinor
        End Get
        Set(ByVal value As Integer)
            myMinor = value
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
    Public Function Copy() As CXmlVersion
        Dim dstCls As New CXmlVersion
        With dstCls
            ' Integers are value types, so assignment alone makes the copy independent.
            .Major = Me.Major
            .Minor = Me.Minor
        End With
        Return dstCls
    End Function
    ''' <summary>
    ''' クラスの内容を比較する
    ''' </summary>
    ''' <param name="objInfo">比較するデータ</param>
    ''' <returns>同一か</returns>
    Public Overloads Function Equals(ByVal objInfo As CXmlVersion) As Boolean
        ' Version 1.2 and 1.3 differ at Minor; there is no ordering, only equality. A Nothing
        ' argument throws NullReferenceException.
        With objInfo
            If Not (Me.Major.Equals(.Major)) Then Return False
            If Not (Me.Minor.Equals(.Minor)) Then Return False
        End With
        Return True
    End Function
#End Region

End Class
End Namespace
