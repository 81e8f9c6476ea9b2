Namespace Box
    ''' <summary>
    ''' リレーボックス設定一覧クラス
    ''' </summary>
    ''' <remarks></remarks>
    <Xml.Serialization.XmlType(Namespace:="DataObjectV64s.Device.Box")> _
    Public Class CRelayBoxList
        Inherits CollectionBase

#Region " Property Definitions "
        '-----------------------------------------------------------------------------
        '	<Summary>
        '		CRelayBoxList.
        '	</Summary>
        '	<Remarks>
        '		indexで指定したインスタンスを返す.
        '	</Remarks>
        '-----------------------------------------------------------------------------
        Default Public Property Item(ByVal index As Integer) As CBoxInfo
            Get
                ' index must lie between 0 and Count - 1, else ArgumentOutOfRangeException.
                Return CType(Me.List.Item(index), CBoxInfo)
            End Get
            Set(ByVal Value As CBoxInfo)
                Me.List.Item(index) = Value
            End Set
        End Property
#End Region

#Region " Class Method Definitions "
        '-----------------------------------------------------------------------------
        '	<Summary>
        '		Collectionクラスへのインスタンスの追加を行う.
        '	</Summary>
        '	<Param name="value">CBoxInfo</Param>
        '	<Remarks>
        '		valueで指定したインスタンスをコレクションに追加する.
        '	</Remarks>
        '-----------------------------------------------------------------------------
        Public Function Add(ByVal value As CBoxInfo) As Integer
            ' Nothing is refused by CollectionBase with ArgumentNullException. Duplicate BoxIDs
            ' are accepted. Returns the new item's index.
            Return Me.List.Add(value)
        End Function
        '-----------------------------------------------------------------------------
        '	<Summary>
        '		Collectionクラスのインスタンスの位置を検索する.
        '	</Summary>
        '	<Param name="value">CBoxInfo</Param>
        '	<Remarks>
        '		valueで指定したインスタンスが格納されているインデックスを返す.
        '	</Remarks>
        '	<Returns>
        '		within Integer valueが無い場合 -1
        '	</Returns>
        '-----------------------------------------------------------------------------
        Public Function IndexOf(ByVal value As CBoxInfo) As Integer
            ' CBoxInfo only overloads Equals and does not override Equals(Object). This search,
            ' Contains and Remove therefore match by reference identity only.
            Return Me.List.IndexOf(value)
        End Function
        '-----------------------------------------------------------------------------
        '	<Summary>
        '		Collectionクラスへのインスタンスの挿入を行う.
        '	</Summary>
        '	<Param name="index">Integer</Param>
        '	<Param name="value">CBoxInfo</Param>
        '	<Remarks>
        '		index位置にvalueのインスタンスを追加する.
        '	</Remarks>
        '-----------------------------------------------------------------------------
        Public Sub Insert(ByVal index As Integer, ByVal value As CBoxInfo)
            Me.List.Insert(index, value)
        End Sub
        '-----------------------------------------------------------------------------
        '	<Summary>
        '		Collectionクラスから指定されたインスタンスの削除を行う.
        '	</Summary>
        '	<Param name="value">CBoxInfo</Param>
        '	<Remarks>
        '		valueで指定したインスタンスを削除する.
        '	</Remarks>
        '-----------------------------------------------------------------------------
        Public Sub Remove(ByVal value As CBoxInfo)
            ' Raises ArgumentException when the instance is not in the list.
            Me.List.Remove(value)
        End Sub
        '-----------------------------------------------------------------------------
        '	<Summary>
        '		Collectionクラスに指定されたインスタンスが存在するか判定する.
        '	</Summary>
        '	<Param name="value">CBoxInfo</Param>
        '	<Remarks>
        '		valueが存在する場合Trueを返す.
        '	</Remarks>
        '	<Returns>
        '		within Boolean valueが存在する場合 True,存在しない場合 False.
        '	</Returns>
        '-----------------------------------------------------------------------------
        Public Function Contains(ByVal value As CBoxInfo) As Boolean
            Return Me.List.Contains(value)
        End Function
        '-----------------------------------------------------------------------------
        '	<Summary>
        '		本インスタンスのコピーを生成する.
        '	</Summary>
        '	<Remarks>
        '		本インスタンスのコピーを生成する.
        '	</Remarks>
        '	<Returns>
        '		生成されたコピーインスタンスを返す.
        '	</Returns>
        '-----------------------------------------------------------------------------
        Public Function Copy() As CRelayBoxList

            'generate copy instance
            Dim objInfo As New CRelayBoxList

            'copy properties
            For i As Integer = 0 To (Me.Count - 1)
                ' The copy holds new CBoxInfo objects made by CBoxInfo.Copy, in the same order as
                ' this list.
                objInfo.Add(Me.Item(i).Copy)
            Next

            'return generated instance
            Return objInfo
        End Function
        '-----------------------------------------------------------------------------
        '	<Summary>
        '		本インスタンスのメンバーが指定されたインスタンスのメンバーと一致するか判定する.
        '	</Summary>
        '	<Param name="objInfo">CRelayBoxList</Param>
        '	<Remarks>
        '		全てのメンバーの値に対して一致判定を行う.
        '	</Remarks>
        '	<Returns>
        '		within Boolean 一致した場合 true,一致しない場合 false.
        '	</Returns>
        '-----------------------------------------------------------------------------
        Public Overloads Function Equals(ByVal objInfo As CRelayBoxList) As Boolean

            'if Me is reference types and value of objInfo equals a null.
            If objInfo Is Nothing Then
                Return False
            End If

            'if the value objInfo not equals to one of my members
            With objInfo

                If .Count <> Me.Count Then
                    Return False
                End If

                ' Position by position: equal boxes in another order make the lists unequal. Each
                ' pair is compared with CBoxInfo.Equals.
                For i As Integer = 0 To (Me.Count - 1)
                    If .Item(i).Equals(Me.Item(i)) = False Then
                        Return False
                    End If
                Next

            End With
            Return True
        End Function

#End Region

    End Class

End Namespace
