Option Strict On

Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.Common



Namespace Global.DRADEVIO.bt.psa.v4.DataObjectV613
''' <summary>
''' CDeviceリストのコレクションクラス
''' </summary>
''' <remarks></remarks>
<XmlType(Namespace:="DataObject")> _
Public Class CDeviceList
    Inherits CollectionBase

    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' デフォルトプロパティ
    ''' </summary>
    ''' <param name="index">インデックス</param>
    ''' <value>値</value>
    ''' <returns>値</returns>
    ''' <remarks></remarks>
    Default Public Property Item(ByVal index As Integer) As CDevice
        Get
            Return CType(MyBase.List(index), CDevice)
        End Get
        Set(ByVal value As CDevice)
            MyBase.List(index) = value
        End Set
    End Property

    ''' <summary>
    ''' 追加
    ''' </summary>
    ''' <param name="value">値</param>
    ''' <returns>インデックス</returns>
    ''' <remarks></remarks>
    Public Function Add(ByVal value As CDevice) As Integer
        Return MyBase.List.Add(value)
    End Function

    ''' <summary>
    ''' インデックスを取得する
    ''' </summary>
    ''' <param name="value">値</param>
    ''' <returns>インデックス</returns>
    ''' <remarks></remarks>
    Public Function IndexOf(ByVal value As CDevice) As Integer
        Return MyBase.List.IndexOf(value)
    End Function

    ''' <summary>
    ''' 挿入する
    ''' </summary>
    ''' <param name="index">インデックス</param>
    ''' <param name="value">値</param>
    ''' <remarks></remarks>
    Public Sub Insert(ByVal index As Integer, ByVal value As CDevice)
        MyBase.List.Insert(index, value)
    End Sub

    ''' <summary>
    ''' 値を削除する
    ''' </summary>
    ''' <param name="value">値</param>
    ''' <remarks></remarks>
    Public Sub Remove(ByVal value As CDevice)
        MyBase.List.Remove(value)
    End Sub

    ''' <summary>
    ''' 値が存在するかどうか
    ''' </summary>
    ''' <param name="value">値</param>
    ''' <returns>True Or False</returns>
    ''' <remarks></remarks>
    Public Function Contains(ByVal value As CDevice) As Boolean
        Return MyBase.List.Contains(value)
    End Function

    ''' <summary>
    ''' リストのコピーを作成する
    ''' </summary>
    ''' <returns>新しいリスト</returns>
    ''' <remarks></remarks>
    Public Function Copy() As CDeviceList
        ' Each element goes through CDevice.Copy; a Nothing element would throw here.
        Dim result As New CDeviceList()

        Dim ii As Integer
        For ii = 0 To Me.Count - 1
            result.Add(Me.Item(ii).Copy)
        Next

        Return result

    End Function

    ''' <summary>
    ''' 等しいかどうかを返す
    ''' </summary>
    ''' <param name="objInfo">リスト</param>
    ''' <returns>True Or False</returns>
    ''' <remarks></remarks>
    Public Overloads Function Equals(ByVal objInfo As CDeviceList) As Boolean

        Dim ii As Integer

        ' A Nothing list or one with a different count is unequal without comparing any elements.
        If objInfo Is Nothing Then
            Return False
        ElseIf Not (objInfo.Count = Count) Then
            Return False
        Else
            ' The comparison is by position, so the same devices in a different order count as
            ' unequal.
            For ii = 0 To Count - 1
                If Not objInfo.Item(ii).Equals(Item(ii)) Then
                    Return False
                End If
            Next
        End If

        Return True

    End Function

End Class

End Namespace
