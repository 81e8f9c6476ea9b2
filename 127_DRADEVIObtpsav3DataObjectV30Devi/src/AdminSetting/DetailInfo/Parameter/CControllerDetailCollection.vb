' Typed list of CControllerInfo entries built on CollectionBase. Copy clones every entry through
' CControllerInfo.Copy, and Equals compares two lists entry by entry in index order, so both rely
' on CControllerInfo's own methods.
Imports System.Xml.Serialization
Namespace AdminSetting.DetailInfo.Parameter

    ''' <summary>
    ''' コントローラーリストのデータコレクションクラスです。
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute(Namespace:="DataObjectV30.Device.AdminSetting.DetailInfo.Parameter")> _
    Public Class CControllerDetailCollection
        Inherits System.Collections.CollectionBase
        Default Public Property Item(ByVal index As Integer) As CControllerInfo
            Get
                ' An index outside 0 to Count - 1 makes the underlying list throw
                ' ArgumentOutOfRangeException.
                Return CType(MyBase.List(index), CControllerInfo)
            End Get
            Set(ByVal Value As CControllerInfo)
                MyBase.List(index) = Value
            End Set
        End Property

        Public Function Add(ByVal value As CControllerInfo) As Integer
            Return MyBase.List.Add(value)
        End Function

        Public Function IndexOf(ByVal value As CControllerInfo) As Integer
            ' IndexOf, Contains and Remove match through Object.Equals, which CControllerInfo does
            ' not override, so a field-equal copy is not found.
            Return MyBase.List.IndexOf(value)
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CControllerInfo)
            ' Accepts an index from 0 up to Count and shifts later entries up by one; other values
            ' make the list throw.
            MyBase.List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As CControllerInfo)
            MyBase.List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CControllerInfo) As Boolean
            Return MyBase.List.Contains(value)
        End Function

        ''' <summary>
        ''' データー複製処理
        ''' </summary>
        ''' <returns>複製本体</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CControllerDetailCollection
            Dim objCopy As New CControllerDetailCollection

            ' An empty list yields an empty copy; a Nothing entry would make the Copy call throw
            ' NullReferenceException.
            For i As Integer = 0 To Me.Count() - 1
                objCopy.Add(Me(i).Copy())
            Next

            Return objCopy
        End Function

        ''' <summary>
        ''' 比較処理
        ''' </summary>
        ''' <returns>一致時：True/不一致時：False</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CControllerDetailCollection) As Boolean
            ' Passing Nothing returns False rather than throwing.
            If objInfo Is Nothing Then
                Return False
            End If
            If objInfo.Count <> Me.Count Then
                Return False
            End If
            For i As Integer = 0 To Me.Count - 1
                With objInfo
                    ' Position matters: the same controllers in another order compare unequal.
                    If Not .Item(i).Equals(Me.Item(i)) Then
                        Return False
                    End If
                End With
            Next
            Return True
        End Function
    End Class
End Namespace
