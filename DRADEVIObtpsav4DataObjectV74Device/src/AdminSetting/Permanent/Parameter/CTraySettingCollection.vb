Namespace AdminSetting.Permanent.Parameter
    ''' <summary>
    ''' Equals matches elements by position. IndexOf, Contains and Remove use Object.Equals, which
    ''' CTraySetting does not override, so they match by reference.
    ''' </summary>
    Public Class CTraySettingCollection
        Inherits System.Collections.CollectionBase

#Region "Property"
        ''' <summary>
        ''' An index outside 0 to Count - 1 throws ArgumentOutOfRangeException.
        ''' </summary>
        Default Public Property Item(ByVal index As Integer) As CTraySetting
            Get
                Return CType(List(index), CTraySetting)
            End Get
            Set(ByVal Value As CTraySetting)
                List(index) = Value
            End Set
        End Property
#End Region

#Region "Method"
        Public Function Add(ByVal value As CTraySetting) As Integer
            Return (List.Add(value))
        End Function

        Public Function IndexOf(ByVal value As CTraySetting) As Integer
            Return (List.IndexOf(value))
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CTraySetting)
            List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As CTraySetting)
            List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CTraySetting) As Boolean
            Return (List.Contains(value))
        End Function

        ''' <summary>
        ''' オブジェクトのコピーを生成する
        ''' </summary>
        ''' <returns></returns>
        Public Function Copy() As CTraySettingCollection

            Dim objNew As New CTraySettingCollection

            For i As Integer = 0 To Me.Count - 1
                ' Each tray is copied through its own Copy. A Nothing element throws here.
                objNew.Add(Me.Item(i).Copy())
            Next

            Return objNew

        End Function

        ''' <summary>
        ''' 情報の同一性を確認する
        ''' </summary>
        ''' <param name="objInfo">比較対象のインスタンス</param>
        ''' <returns></returns>
        Public Function Equals(ByVal objInfo As CTraySettingCollection) As Boolean

            If objInfo Is Nothing Then
                Return False
            End If
            If objInfo.Count <> Me.Count Then
                Return False
            End If

            For i As Integer = 0 To Me.Count - 1
                ' The Equals of objInfo's element is the one called, so a Nothing element in
                ' objInfo throws. The same trays in a different order compare unequal.
                If objInfo.Item(i).Equals(Item(i)) = False Then
                    Return False
                End If
            Next
            Return True
        End Function

#End Region

    End Class
End Namespace
