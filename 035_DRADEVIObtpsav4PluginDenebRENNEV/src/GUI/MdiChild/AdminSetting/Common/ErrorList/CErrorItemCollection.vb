' Keeps an ordered list of error items on top of CollectionBase and answers the questions the
' admin settings screens ask of it. Items are added, inserted and removed through the typed
' wrappers. CollectionBase's default validation rejects Nothing, so the loops below read every
' element without a null check. Copy makes an item-by-item deep copy, Equals compares two lists
' position by position, IsFoundError reports the message of the first item matching a setting kind
' and index, and GetEditFlag reports whether any item belongs to a given tree node.
Option Strict On
Option Explicit On

Namespace GUI.MdiChild.AdminSetting.Common.ErrorList
    ''' <summary>
    ''' CErrorItemコレクションクラス
    ''' </summary>
    Public Class CErrorItemCollection
        Inherits System.Collections.CollectionBase

#Region "Properties"

        ''' <summary>
        ''' コレクション要素を取得または設定します。
        ''' </summary>
        ''' <value>コレクション要素</value>
        ''' <returns>コレクション要素</returns>
        Default Public Property Item(ByVal index As Integer) As CErrorItem
            Get
                ' An index outside 0 to Count - 1 raises ArgumentOutOfRangeException from the
                ' underlying list.
                Return CType(Me.List(index), CErrorItem)
            End Get
            Set(ByVal Value As CErrorItem)
                Me.List(index) = Value
            End Set
        End Property

#End Region

#Region "Public Methods"

        ''' <summary>
        ''' オブジェクトを追加します。
        ''' </summary>
        ''' <param name="value">追加するオブジェクト</param>
        ''' <returns>Itemの追加位置</returns>
        Public Function Add(ByVal value As CErrorItem) As Integer
            Return Me.List.Add(value)
        End Function

        ''' <summary>
        ''' 指定したオブジェクトのインデックスを取得します。
        ''' </summary>
        ''' <param name="value">インデックス取得対象のオブジェクト</param>
        ''' <returns>オブジェクトのインデックス</returns>
        Public Function IndexOf(ByVal value As CErrorItem) As Integer
            ' IndexOf, Contains and Remove rely on Object.Equals, which for CErrorItem is
            ' reference identity, so an item made by Copy is not found in the original list even
            ' when every value matches.
            Return Me.List.IndexOf(value)
        End Function

        ''' <summary>
        ''' 指定したインデックスにオブジェクトを挿入します。
        ''' </summary>
        ''' <param name="index">オブジェクトを挿入するインデックス</param>
        ''' <param name="value">挿入するオブジェクト</param>
        Public Sub Insert(ByVal index As Integer, ByVal value As CErrorItem)
            Me.List.Insert(index, value)
        End Sub

        ''' <summary>
        ''' 指定したオブジェクトを削除します。
        ''' </summary>
        Public Sub Remove(ByVal value As CErrorItem)
            ' CollectionBase raises ArgumentException when the item is not in the list, instead of
            ' ignoring the call.
            Me.List.Remove(value)
        End Sub

        ''' <summary>
        ''' 指定したオブジェクトが存在するかチェックします。
        ''' </summary>
        ''' <param name="value">チェックするオブジェクト</param>
        ''' <returns>指定されたオブジェクトが存在する場合はTrue/存在しない場合はFalse</returns>
        Public Function Contains(ByVal value As CErrorItem) As Boolean
            Return Me.List.Contains(value)
        End Function

        ''' <summary>
        ''' コピーされたオブジェクトを取得します。
        ''' </summary>
        ''' <returns>コピーされたオブジェクト</returns>
        Public Function Copy() As CErrorItemCollection

            Dim objInfo As New CErrorItemCollection

            ' Each element is copied through CErrorItem.Copy, so the result shares no item
            ' instances with this list. An empty list yields an empty collection.
            For i As Integer = 0 To Me.Count - 1
                objInfo.Add(Me.Item(i).Copy)
            Next

            Return objInfo

        End Function

        ''' <summary>
        ''' コレクションの内容が等しいことを判断します。
        ''' </summary>
        ''' <param name="objInfo">判断先のObject</param>
        ''' <returns>True : 等しい / False : 等しくない</returns>
        Public Overloads Function Equals(ByVal objInfo As CErrorItemCollection) As Boolean

            If (objInfo Is Nothing) Then
                Return False
            End If

            ' A count mismatch ends the comparison early. Equal counts then require a match at
            ' every position, so the same items in a different order compare as unequal.
            If (objInfo.Count <> Me.Count) Then
                Return False
            End If

            ' 要素を参照します
            For i As Integer = 0 To Me.Count - 1
                ' CErrorItem does not override Equals, so the items are compared by AdminType,
                ' ItemIndex, ResourceCode and DetailMessage.
                Dim objSrcItem As CErrorItem = Me.Item(i)
                Dim objDstItem As CErrorItem = objInfo.Item(i)
                ' This uses the shared two-argument String.Equals, so two Nothing strings count as
                ' equal and the comparison is ordinal and case-sensitive.
                If (objDstItem.AdminType <> objSrcItem.AdminType) OrElse _
                   (objDstItem.ItemIndex <> objSrcItem.ItemIndex) OrElse _
                   (String.Equals(objDstItem.ResourceCode, objSrcItem.ResourceCode) = False) OrElse _
                   (String.Equals(objDstItem.DetailMessage(), objSrcItem.DetailMessage()) = False) Then
                    Return False
                End If
            Next

            Return True

        End Function

        ''' <summary>
        ''' AdminTypeとItemIndexが一致する要素のErrorResourceを探します。
        ''' </summary>
        ''' <param name="enmAdminType">AdminType</param>
        ''' <param name="strResource">Resource strResource</param>
        ''' <param name="strDetailMessage">Error詳細情報</param>
        ''' <param name="intArrayPoint">項目インデックス intArrayPoint </param>
        ''' <returns>エラーが検出された場合、AdminTypeと一致するErrorResourceが返されます。</returns>
        ''' <remarks>intArrayPoint が -1 の場合、ItemIndexが指定されていないとみなされます。</remarks>
        Public Function IsFoundError(ByVal enmAdminType As CConst.TypeAdminSetting, _
                                     ByRef strResource As String, _
                                     ByRef strDetailMessage As String, _
                                     ByVal intArrayPoint As Integer) As Boolean
            Dim blnRet As Boolean = False
            ' Only strResource is reset. When no item matches, strDetailMessage keeps whatever
            ' value the caller passed in, and the function returns False.
            strResource = ""

            For i As Integer = 0 To Me.Count - 1

                Dim objCErrorItem As CErrorItem = Me.Item(i)

                ' AdminTypeとItemIndexで検索(ItemIndex = -1のときは無視)
                If objCErrorItem.AdminType = enmAdminType AndAlso _
                    ((intArrayPoint = -1) Or intArrayPoint = objCErrorItem.ItemIndex) Then
                    strResource = objCErrorItem.ResourceCode
                    strDetailMessage = objCErrorItem.DetailMessage()
                    blnRet = True
                    Exit For
                End If

                objCErrorItem = Nothing
            Next

            Return blnRet
        End Function

        ''' <summary>
        ''' ErrorListの保持する情報からEditFlag情報を返します。
        ''' </summary>
        ''' <returns>EditFlag</returns>
        Public Function GetEditFlag(ByVal enmTreeNodeType As CDenebRENNEVOPh10PluginTypes.FunctionTreeNodeType) As _
                        DataObjectV71.Device.Common.CEnumDefine.EEditFlag
            Dim enmEditFlag As DataObjectV71.Device.Common.CEnumDefine.EEditFlag = DataObjectV71.Device.Common.CEnumDefine.EEditFlag.INVALID_FLAG

            For i As Integer = 0 To Me.Count - 1
                Dim objCErrorItem As CErrorItem = Me.Item(i)
                ' ErrorListの保持している各要素のAdminTypeをそのEditFlagと照らし合わせ、
                ' 包含されるEditFlagが含まれていたら、エラー発生であることを意味する値を
                ' 返し、返すべき値の探索を終了する
                If (CControl.GetTreeType(objCErrorItem.AdminType, objCErrorItem.ItemIndex) = enmTreeNodeType) Then
                    enmEditFlag = DataObjectV71.Device.Common.CEnumDefine.EEditFlag.ERROR_FLAG
                    Exit For
                End If

                objCErrorItem = Nothing
            Next

            Return enmEditFlag
        End Function
#End Region

    End Class
End Namespace
