' Wraps a single CSizeCounterSettingCollection for XML serialization. Copy and Equals simply pass
' through to that collection's own Copy and Equals, so their depth and order rules are the
' collection's.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Permanent.Parameter
Namespace AdminSetting.Permanent
<XmlType(Namespace:="DataObjectV32.Device.AdminSetting.Permanent")> _
Public Class CCounter
#Region "Fields"
    ''' <summary>
    ''' 用紙サイズより集計をする設定
    ''' </summary>
    Private mySizeCounterSettingList As CSizeCounterSettingCollection

#End Region

#Region "Constructors"
    ''' <summary>
    ''' インスタンス
    ''' </summary>
    Public Sub New()

        'フィールドの初期化 
        Me.mySizeCounterSettingList = New CSizeCounterSettingCollection

    End Sub
#End Region
#Region "Properties"

    ''' <summary>
    ''' 用紙サイズより集計をする設定
    ''' </summary>
    Public Property SizeCounterSettingList() As CSizeCounterSettingCollection
        Get
            Return Me.mySizeCounterSettingList
        End Get
        Set(ByVal value As CSizeCounterSettingCollection)
            Me.mySizeCounterSettingList = value
        End Set
    End Property

#End Region

#Region "Method"

    ''' <summary>
    ''' CCounter オブジェクトのコピーを作成します
    ''' </summary>
    ''' <returns>コピーされた CCounter オブジェクト</returns>
    Public Function Copy() As CCounter

        ' The new instance's own empty collection is replaced by the copy on the next line.
        Dim objCopy As New CCounter

        With objCopy
            ' SizeCounterSettingList must be non-Nothing here; the constructor creates an empty
            ' one, but the setter stores whatever it is given.
            .SizeCounterSettingList = Me.SizeCounterSettingList.Copy()
        End With
        Return objCopy

    End Function
    ''' <summary>
    ''' 指定された CCounter オブジェクトに含まれる値を持つかどうかを判断します
    ''' </summary>
    ''' <param name="objInfo">比較する CCounter オブジェクト</param>
    ''' <returns>含まれる値を設定しており、等しい値の場合に true。それ以外の場合は false</returns>
    ''' <remarks>自己の参照は比較の対象としない</remarks>
    Public Overloads Function Equals(ByVal objInfo As CCounter) As Boolean

        With objInfo

            ' This is the only member checked, so two CCounter objects are equal exactly when
            ' their collections are; objInfo must not be Nothing.
            If Not Me.SizeCounterSettingList.Equals(.SizeCounterSettingList) Then Return False

        End With

        Return True

    End Function

#End Region

End Class
End Namespace
