' Holds two zone strings, a desired value and a current value, for XML serialization, with Copy
' and a typed Equals for snapshotting and change detection.
Imports System.Xml.Serialization
Namespace AdminSetting.Network.Parameter

''' <summary>
''' Zone情報管理クラス
''' </summary>
<XmlType(Namespace:="DataObjectV32.Device.AdminSetting.Network.Parameter")> _
Public Class CZone

#Region "Fields"
    ''' <summary>Zoneの設定内容</summary>
    Private myDesired As String
    ''' <summary>ZoneのBusyな設定内容</summary>
    Private myCurrent As String
#End Region

#Region "Properties"
    ''' <summary>Zoneの設定内容</summary>
    Public Property Desired() As String
        Get
            Return Me.myDesired
        End Get
        Set(value As String)
            Me.myDesired = value
        End Set
    End Property

    ''' <summary>ZoneのBusyな設定内容</summary>
    Public Property Current() As String
        Get
            Return Me.myCurrent
        End Get
        Set(value As String)
            Me.myCurrent = value
        End Set
    End Property
#End Region

#Region "Constractor"
    ''' <summary>
    ''' Constractor
    ''' </summary>
    ''' <remarks>プロパティに初期値を設定する</remarks>
    Public Sub New()

        'フィールドの初期化
        Me.myDesired = ""
        ' Both fields start as empty strings so Copy and Equals never meet Nothing on a freshly
        ' built object; assigning Nothing through a property would make Equals throw.
        Me.myCurrent = ""

    End Sub
#End Region

#Region "Method"
    ''' <summary>
    ''' CZone オブジェクトのコピーを作成します
    ''' </summary>
    ''' <returns>コピーされた CZone オブジェクト</returns>
    Public Function Copy() As CZone
        'データのコピー
        Dim objCopy As New CZone
        With objCopy
            ' Plain string assignment gives a full copy because strings are immutable.
            .Desired = Me.Desired
            .Current = Me.Current
        End With
        Return objCopy
    End Function

    ''' <summary>
    ''' 指定された CZone オブジェクトに含まれる値を持つかどうかを判断します
    ''' </summary>
    ''' <param name="objInfo">比較する CZone オブジェクト</param>
    ''' <returns>含まれる値を設定しており、等しい値の場合に true。それ以外の場合は false</returns>
    ''' <remarks>自己の参照は比較の対象としない</remarks>
    Public Overloads Function Equals(ByVal objInfo As CZone) As Boolean
        With objInfo
            ' Both fields must match exactly under ordinal, case-sensitive comparison; for
            ' example, Desired "A" against "a" returns False. objInfo must not be Nothing.
            If Not Me.Desired.Equals(.Desired) Then Return False
            If Not Me.Current.Equals(.Current) Then Return False
        End With
        Return True
    End Function
#End Region

End Class
End Namespace
