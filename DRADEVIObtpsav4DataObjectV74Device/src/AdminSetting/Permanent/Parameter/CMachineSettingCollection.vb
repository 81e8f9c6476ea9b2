' A typed list of CMachineSetting built on CollectionBase. The members cast to and from the
' untyped inner List, and Copy and Equals add content-based duplication and comparison on top of
' it.
Imports System.Xml.Serialization

Namespace AdminSetting.Permanent.Parameter

    ''' <summary>
    ''' 「CMachineSetting」のコレクションクラス
    ''' </summary>
    <XmlType(Namespace:="DataObjectV74.Device.AdminSetting.Permanent.Parameter")> _
    Public Class CMachineSettingCollection
        Inherits System.Collections.CollectionBase

        '''<summary>インデックス指定アクセスの定義</summary>
        Default Public Property Item(ByVal index As Integer) As CMachineSetting
            Get
                Return CType(Me.List(index), CMachineSetting)
            End Get
            Set(ByVal value As CMachineSetting)
                Me.List(index) = value
            End Set
        End Property

        ''' <summary>
        ''' コレクションへ項目追加
        ''' </summary>
        Public Function Add(ByVal value As CMachineSetting) As Integer
            Return List.Add(value)
        End Function
        ''' <summary>
        ''' コレクションへ【IntoObj】が含まれているかのチェック
        ''' </summary>
        Public Function IndexOf(ByVal value As CMachineSetting) As Integer
            ' IndexOf, Remove and Contains go through the inner list, which matches items with
            ' Object.Equals. CMachineSetting only overloads Equals for its own type, so these
            ' methods find the same instance, not one with equal content.
            Return List.IndexOf(value)
        End Function
        ''' <summary>
        ''' コレクションへ項目挿入
        ''' </summary>
        Public Sub Insert(ByVal index As Integer, ByVal value As CMachineSetting)
            List.Insert(index, value)
        End Sub
        ''' <summary>
        ''' コレクションからの項目削除
        ''' </summary>
        Public Sub Remove(ByVal value As CMachineSetting)
            List.Remove(value)
        End Sub

        ''' <summary>
        ''' コレクションへ【value】が含まれているかのチェック
        ''' </summary>
        Public Function Contains(ByVal value As CMachineSetting) As Boolean
            Return List.Contains(value)
        End Function

        ''' <summary>
        ''' 複製メソッド
        ''' </summary>
        Public Function Copy() As CMachineSettingCollection
            Dim sendObj As New CMachineSettingCollection

            ' Each element is copied through CMachineSetting.Copy in the same order, so the new
            ' collection shares no element objects with this one.
            For iCnt As Integer = 0 To (Me.Count - 1)
                sendObj.Add(Me.Item(iCnt).Copy)
            Next

            Return sendObj
        End Function

        ''' <summary>
        ''' コレクションの内容比較メソッド
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CMachineSettingCollection) As Boolean

            Dim iCntIndex As Integer

            If objInfo Is Nothing Then Return False

            ' Different counts decide the result at once. For example, two settings against three
            ' returns False without comparing any element.
            If Not objInfo.Count = Me.Count Then
                Return False
            End If

            For iCntIndex = 0 To (Me.Count - 1)
                ' Elements are compared by position, so the same settings in a different order
                ' count as unequal.
                If Not objInfo.Item(iCntIndex).Equals(Me.Item(iCntIndex)) Then
                    Return False
                End If
            Next
            Return True
        End Function

    End Class

End Namespace
