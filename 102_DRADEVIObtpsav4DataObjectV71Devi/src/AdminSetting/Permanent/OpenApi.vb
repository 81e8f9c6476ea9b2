' Holds a permanent app setting made of an app list and an app-group list, plus two further typed
' collections, all built on CollectionBase with the same set of members. COpenapiAppSetting owns
' one instance of each of its two lists. Its Copy and Equals delegate to the lists, which in turn
' delegate to each element's Copy and Equals, so a deep copy or comparison walks setting, then
' list, then element. Each list compares its count first and then its elements position by
' position. Each list copies itself by adding element copies to a fresh list in the same order.
' Option Strict On is why every indexer explicitly casts the stored Object back to the element
' type.
Option Strict On
Option Explicit On
Option Infer Off

Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent

    ''' <summary>
    ''' OpenApi![VF]設定(Permanent)
    ''' </summary>
    Public Class COpenapiAppSetting

#Region " Constructors "

        ''' <summary>
        ''' コンストラクタです.
        ''' </summary>
        ''' --------------------------------------------------------------
        Public Sub New()
            ' A new setting is never empty. The app list starts with one default COpenapiApp and
            ' the group list with none, so their counts are 1 and 0.
            myOpenapiAppList = New COpenapiAppList
            Dim objOpenapiApp As New Parameter.COpenapiApp
            myOpenapiAppList.Add(objOpenapiApp)
            myOpenapiAppGroupList = New COpenapiAppGroupList
        End Sub

#End Region

#Region " Public Method "

        ''' <summary>
        ''' この関数は オブジェクトの複製を取ります.
        ''' </summary>
        ''' <returns></returns>
        ''' --------------------------------------------------------------
        Public Function Copy() As COpenapiAppSetting
            ' Copy replaces both of the new object's lists below, so its default one-item app list
            ' is discarded. The copy holds exactly as many apps as this setting, or none if this
            ' setting's list was emptied.
            Dim objNewObject As New COpenapiAppSetting

            ' Both lists must be non-Nothing here because their Copy is called. If a setter has
            ' stored Nothing, Copy and Equals fail at this point.
            objNewObject.OpenapiAppList = myOpenapiAppList.Copy()
            objNewObject.OpenapiAppGroupList = myOpenapiAppGroupList.Copy()

            Return objNewObject
        End Function

        ''' <summary>
        ''' この関数は オブジェクトが一致するか調べます.
        ''' </summary>
        ''' <param name="objInfo">比較対象</param>
        ''' <returns>True：一致，False：不一致</returns>
        ''' --------------------------------------------------------------
        Public Function Equals(ByVal objInfo As COpenapiAppSetting) As Boolean
            ' The argument must not be Nothing, because its members are read through the With
            ' block. The list Equals calls return False when the argument's list is Nothing.
            With objInfo
                If Not (OpenapiAppList.Equals(.OpenapiAppList)) Then
                    Return False
                End If

                ' A matching app list still needs a matching group list. A mismatch in the app
                ' list has already returned False before the group list is looked at.
                If Not (OpenapiAppGroupList.Equals(.OpenapiAppGroupList)) Then
                    Return False
                End If
            End With

            Return True
        End Function

#End Region

#Region " Public Property "

        ''' <summary>
        ''' This field is set in the constructor and replaced wholesale by the setter and by Copy.
        ''' Callers holding the old list reference keep the old contents.
        ''' </summary>
        Private myOpenapiAppList As COpenapiAppList
        ''' <summary>
        ''' OpenApi![VF]アプリリスト
        ''' </summary>
        Public Property OpenapiAppList() As COpenapiAppList
            Get
                Return myOpenapiAppList
            End Get
            Set(ByVal value As COpenapiAppList)
                ' The setter stores the given list as is, without copying, so the caller and this
                ' setting share it.
                myOpenapiAppList = value
            End Set
        End Property

        ''' <summary>
        ''' The group list is empty after construction. Copy gives the copy its own group list
        ''' rather than sharing this one.
        ''' </summary>
        Private myOpenapiAppGroupList As COpenapiAppGroupList
        ''' <summary>
        ''' OpenApi![VF]アプリグループリスト(2.0 Private領域)
        ''' </summary>
        Public Property OpenapiAppGroupList() As COpenapiAppGroupList
            Get
                Return myOpenapiAppGroupList
            End Get
            Set(ByVal value As COpenapiAppGroupList)
                myOpenapiAppGroupList = value
            End Set
        End Property

#End Region

    End Class

    ''' <summary>
    ''' 各アプリに共通する、「UIの設定」内の情報を保持するデータリスト
    ''' </summary>
    Public Class COpenapiAppList : Inherits CollectionBase

#Region " Public Method "

        ''' <summary>
        ''' インデクサー
        ''' </summary>
        Default Public Property Item(ByVal index As Integer) As COpenapiApp
            Get
                ' Under Option Strict the stored Object must be cast explicitly. An index outside
                ' 0 to Count-1 raises ArgumentOutOfRangeException.
                Return CType(MyBase.List(index), COpenapiApp)
            End Get
            Set(ByVal Value As COpenapiApp)
                MyBase.List(index) = Value
            End Set
        End Property

        ''' <summary>
        ''' この関数は、要素を末尾に追加し新しいリストの数を返します.
        ''' </summary>
        ''' <param name="value">要素</param>
        ''' <returns>新しいリストの数</returns>
        ''' <remarks>要素をListに追加</remarks>
        Public Function Add(ByVal value As COpenapiApp) As Integer
            ' Returns the zero-based position of the new item, which equals the count before the
            ' add. For example, adding to a list of 1 returns 1.
            Return MyBase.List.Add(value)
        End Function

        ''' <summary>
        ''' この関数は、リスト内の指定された要素を検索し一致した場所の添え字を返します.
        ''' </summary>
        ''' <param name="value">検索要素</param>
        ''' <returns>添え字(見つからない場合は -1)</returns>
        ''' <remarks>指定された要素のListの位置を返す</remarks>
        Public Function IndexOf(ByVal value As COpenapiApp) As Integer
            ' The search goes through Object.Equals on the elements, not through the typed Equals
            ' used by this list's Equals. Whether a copy of an element is found therefore depends
            ' on the element type.
            Return MyBase.List.IndexOf(value)
        End Function

        ''' <summary>
        ''' このファンクションは、指定された添え字に要素を挿入します.
        ''' </summary>
        ''' <param name="index">添え字の位置</param>
        ''' <param name="value">要素</param>
        Public Sub Insert(ByVal index As Integer, ByVal value As COpenapiApp)
            ' Index may run from 0 to Count inclusive. Inserting at Count appends, and items after
            ' the index shift up by one.
            MyBase.List.Insert(index, value)
        End Sub

        ''' <summary>
        ''' この関数は、リストから指定された要素を削除します.
        ''' </summary>
        ''' <param name="value">要素</param>
        ''' <remarks>指定された要素を削除</remarks>
        Public Sub Remove(ByVal value As COpenapiApp)
            ' Remove uses the same Object.Equals search as IndexOf. It removes only the first
            ' match and does nothing when there is no match.
            MyBase.List.Remove(value)
        End Sub

        ''' <summary>
        ''' この関数は、リストに要素が含まれているかを返します.
        ''' </summary>
        ''' <param name="value">検索要素</param>
        ''' <returns>True if value is found in the list; otherwise, False.</returns>
        ''' <remarks>リストに要素があるか</remarks>
        Public Function Contains(ByVal value As COpenapiApp) As Boolean
            Return MyBase.List.Contains(value)
        End Function

        ''' <summary>
        ''' オブジェクトの複製を取ります.
        ''' </summary>
        ''' <returns>複製されたオブジェクト</returns>
        Public Function Copy() As COpenapiAppList
            Dim objNew As New COpenapiAppList

            For i As Integer = 0 To Count - 1
                ' Element copies are added in index order, so the copy keeps the original
                ' ordering. A Nothing element would fail on its Copy call.
                objNew.Add(Me(i).Copy)
            Next

            Return objNew
        End Function

        ''' <summary>
        ''' この関数は オブジェクトが一致するか調べます.
        ''' </summary>
        ''' <param name="objInfo">比較対象</param>
        ''' <returns>True：一致，False：不一致</returns>
        ''' --------------------------------------------------------------
        Public Function Equals(ByVal objInfo As COpenapiAppList) As Boolean
            ' A Nothing argument returns False instead of throwing, unlike
            ' COpenapiAppSetting.Equals, which needs a non-Nothing argument.
            If objInfo Is Nothing Then
                Return False
            End If
            ' A count mismatch ends the comparison before any element Equals is called.
            If Not objInfo.Count = Me.Count Then
                Return False
            End If

            For i As Integer = 0 To Me.Count - 1
                ' The other list's element is the receiver of Equals, so its Equals must accept
                ' this list's element. Order matters: the same apps in swapped positions are
                ' unequal.
                If Not objInfo(i).Equals(Me(i)) Then
                    Return False
                End If
            Next

            Return True
        End Function

#End Region

    End Class

    ''' <summary>
    ''' アプリグループリスト
    ''' </summary>
    Public Class COpenapiAppGroupList : Inherits CollectionBase

#Region " Public Method "

        ''' <summary>
        ''' インデクサー
        ''' </summary>
        Default Public Property Item(ByVal index As Integer) As COpenapiAppGroup
            Get
                ' This is the same cast as in the app list indexer, applied to group entries.
                Return CType(MyBase.List(index), COpenapiAppGroup)
            End Get
            Set(ByVal Value As COpenapiAppGroup)
                MyBase.List(index) = Value
            End Set
        End Property

        ''' <summary>
        ''' この関数は、要素を末尾に追加し新しいリストの数を返します.
        ''' </summary>
        ''' <param name="value">要素</param>
        ''' <returns>新しいリストの数</returns>
        ''' <remarks>要素をListに追加</remarks>
        Public Function Add(ByVal value As COpenapiAppGroup) As Integer
            ' Returns the position of the new group, not a count.
            Return MyBase.List.Add(value)
        End Function

        ''' <summary>
        ''' この関数は、リスト内の指定された要素を検索し一致した場所の添え字を返します.
        ''' </summary>
        ''' <param name="value">検索要素</param>
        ''' <returns>添え字(見つからない場合は -1)</returns>
        ''' <remarks>指定された要素のListの位置を返す</remarks>
        Public Function IndexOf(ByVal value As COpenapiAppGroup) As Integer
            Return MyBase.List.IndexOf(value)
        End Function

        ''' <summary>
        ''' このファンクションは、指定された添え字に要素を挿入します.
        ''' </summary>
        ''' <param name="index">添え字の位置</param>
        ''' <param name="value">要素</param>
        Public Sub Insert(ByVal index As Integer, ByVal value As COpenapiAppGroup)
            ' Inserting at Count appends. Any index above Count raises
            ' ArgumentOutOfRangeException.
            MyBase.List.Insert(index, value)
        End Sub

        ''' <summary>
        ''' この関数は、リストから指定された要素を削除します.
        ''' </summary>
        ''' <param name="value">要素</param>
        ''' <remarks>指定された要素を削除</remarks>
        Public Sub Remove(ByVal value As COpenapiAppGroup)
            MyBase.List.Remove(value)
        End Sub

        ''' <summary>
        ''' この関数は、リストに要素が含まれているかを返します.
        ''' </summary>
        ''' <param name="value">検索要素</param>
        ''' <returns>True if value is found in the list; otherwise, False.</returns>
        ''' <remarks>リストに要素があるか</remarks>
        Public Function Contains(ByVal value As COpenapiAppGroup) As Boolean
            Return MyBase.List.Contains(value)
        End Function

        ''' <summary>
        ''' オブジェクトの複製を取ります.
        ''' </summary>
        ''' <returns>複製されたオブジェクト</returns>
        Public Function Copy() As COpenapiAppGroupList
            Dim objNew As New COpenapiAppGroupList

            For i As Integer = 0 To Count - 1
                ' Builds a separate group list from copies of each group, so editing groups in the
                ' copy leaves this list unchanged.
                objNew.Add(Me(i).Copy)
            Next

            Return objNew
        End Function

        ''' <summary>
        ''' この関数は オブジェクトが一致するか調べます.
        ''' </summary>
        ''' <param name="objInfo">比較対象</param>
        ''' <returns>True：一致，False：不一致</returns>
        ''' --------------------------------------------------------------
        Public Function Equals(ByVal objInfo As COpenapiAppGroupList) As Boolean
            If objInfo Is Nothing Then
                Return False
            End If
            ' Group lists of unequal length are unequal, and two empty lists compare equal.
            If Not objInfo.Count = Me.Count Then
                Return False
            End If

            For i As Integer = 0 To Me.Count - 1
                ' Groups are compared pairwise by index through the other list's element Equals.
                If Not objInfo(i).Equals(Me(i)) Then
                    Return False
                End If
            Next

            Return True
        End Function

#End Region

    End Class

    ''' <summary>
    ''' 32アプリグループリスト
    ''' </summary>
    Public Class CGroupAffiliationAppList : Inherits CollectionBase

#Region " Public Method "

        ''' <summary>
        ''' インデクサー
        ''' </summary>
        Default Public Property Item(ByVal index As Integer) As CGroupAffiliationApp
            Get
                ' Casts the stored Object to CGroupAffiliationApp. This list is not one of the
                ' members held by COpenapiAppSetting.
                Return CType(MyBase.List(index), CGroupAffiliationApp)
            End Get
            Set(ByVal Value As CGroupAffiliationApp)
                MyBase.List(index) = Value
            End Set
        End Property

        ''' <summary>
        ''' この関数は、要素を末尾に追加し新しいリストの数を返します.
        ''' </summary>
        ''' <param name="value">要素</param>
        ''' <returns>新しいリストの数</returns>
        ''' <remarks>要素をListに追加</remarks>
        Public Function Add(ByVal value As CGroupAffiliationApp) As Integer
            ' Returns the zero-based position of the added entry.
            Return MyBase.List.Add(value)
        End Function

        ''' <summary>
        ''' この関数は、リスト内の指定された要素を検索し一致した場所の添え字を返します.
        ''' </summary>
        ''' <param name="value">検索要素</param>
        ''' <returns>添え字(見つからない場合は -1)</returns>
        ''' <remarks>指定された要素のListの位置を返す</remarks>
        Public Function IndexOf(ByVal value As CGroupAffiliationApp) As Integer
            Return MyBase.List.IndexOf(value)
        End Function

        ''' <summary>
        ''' このファンクションは、指定された添え字に要素を挿入します.
        ''' </summary>
        ''' <param name="index">添え字の位置</param>
        ''' <param name="value">要素</param>
        Public Sub Insert(ByVal index As Integer, ByVal value As CGroupAffiliationApp)
            MyBase.List.Insert(index, value)
        End Sub

        ''' <summary>
        ''' この関数は、リストから指定された要素を削除します.
        ''' </summary>
        ''' <param name="value">要素</param>
        ''' <remarks>指定された要素を削除</remarks>
        Public Sub Remove(ByVal value As CGroupAffiliationApp)
            MyBase.List.Remove(value)
        End Sub

        ''' <summary>
        ''' この関数は、リストに要素が含まれているかを返します.
        ''' </summary>
        ''' <param name="value">検索要素</param>
        ''' <returns>True if value is found in the list; otherwise, False.</returns>
        ''' <remarks>リストに要素があるか</remarks>
        Public Function Contains(ByVal value As CGroupAffiliationApp) As Boolean
            Return MyBase.List.Contains(value)
        End Function

        ''' <summary>
        ''' オブジェクトの複製を取ります.
        ''' </summary>
        ''' <returns>複製されたオブジェクト</returns>
        Public Function Copy() As CGroupAffiliationAppList
            Dim objNew As New CGroupAffiliationAppList

            For i As Integer = 0 To Count - 1
                ' Copies each entry in order into a new list, so the result shares no elements
                ' with this one.
                objNew.Add(Me(i).Copy)
            Next

            Return objNew
        End Function

        ''' <summary>
        ''' この関数は オブジェクトが一致するか調べます.
        ''' </summary>
        ''' <param name="objInfo">比較対象</param>
        ''' <returns>True：一致，False：不一致</returns>
        ''' --------------------------------------------------------------
        Public Function Equals(ByVal objInfo As CGroupAffiliationAppList) As Boolean
            If objInfo Is Nothing Then
                Return False
            End If
            If Not objInfo.Count = Me.Count Then
                Return False
            End If

            For i As Integer = 0 To Me.Count - 1
                ' Entries are compared position by position, so an entry moved to another index
                ' makes the lists unequal.
                If Not objInfo(i).Equals(Me(i)) Then
                    Return False
                End If
            Next

            Return True
        End Function

#End Region

    End Class

    ''' <summary>
    ''' 32パネルトップメニューリスト
    ''' </summary>
    Public Class CPanelTopMenuList : Inherits CollectionBase

#Region " Public Method "

        ''' <summary>
        ''' インデクサー
        ''' </summary>
        Default Public Property Item(ByVal index As Integer) As CPanelTopMenu
            Get
                ' Casts the stored Object to CPanelTopMenu. Like the previous list, this one is
                ' not held by COpenapiAppSetting.
                Return CType(MyBase.List(index), CPanelTopMenu)
            End Get
            Set(ByVal Value As CPanelTopMenu)
                MyBase.List(index) = Value
            End Set
        End Property

        ''' <summary>
        ''' この関数は、要素を末尾に追加し新しいリストの数を返します.
        ''' </summary>
        ''' <param name="value">要素</param>
        ''' <returns>新しいリストの数</returns>
        ''' <remarks>要素をListに追加</remarks>
        Public Function Add(ByVal value As CPanelTopMenu) As Integer
            ' Returns the new entry's zero-based position.
            Return MyBase.List.Add(value)
        End Function

        ''' <summary>
        ''' この関数は、リスト内の指定された要素を検索し一致した場所の添え字を返します.
        ''' </summary>
        ''' <param name="value">検索要素</param>
        ''' <returns>添え字(見つからない場合は -1)</returns>
        ''' <remarks>指定された要素のListの位置を返す</remarks>
        Public Function IndexOf(ByVal value As CPanelTopMenu) As Integer
            Return MyBase.List.IndexOf(value)
        End Function

        ''' <summary>
        ''' このファンクションは、指定された添え字に要素を挿入します.
        ''' </summary>
        ''' <param name="index">添え字の位置</param>
        ''' <param name="value">要素</param>
        Public Sub Insert(ByVal index As Integer, ByVal value As CPanelTopMenu)
            MyBase.List.Insert(index, value)
        End Sub

        ''' <summary>
        ''' この関数は、リストから指定された要素を削除します.
        ''' </summary>
        ''' <param name="value">要素</param>
        ''' <remarks>指定された要素を削除</remarks>
        Public Sub Remove(ByVal value As CPanelTopMenu)
            MyBase.List.Remove(value)
        End Sub

        ''' <summary>
        ''' この関数は、リストに要素が含まれているかを返します.
        ''' </summary>
        ''' <param name="value">検索要素</param>
        ''' <returns>True if value is found in the list; otherwise, False.</returns>
        ''' <remarks>リストに要素があるか</remarks>
        Public Function Contains(ByVal value As CPanelTopMenu) As Boolean
            Return MyBase.List.Contains(value)
        End Function

        ''' <summary>
        ''' オブジェクトの複製を取ります.
        ''' </summary>
        ''' <returns>複製されたオブジェクト</returns>
        Public Function Copy() As CPanelTopMenuList
            Dim objNew As New CPanelTopMenuList

            For i As Integer = 0 To Count - 1
                ' Each menu entry is copied through its own Copy, keeping the order of the source
                ' list.
                objNew.Add(Me(i).Copy)
            Next

            Return objNew
        End Function

        ''' <summary>
        ''' この関数は オブジェクトが一致するか調べます.
        ''' </summary>
        ''' <param name="objInfo">比較対象</param>
        ''' <returns>True：一致，False：不一致</returns>
        ''' --------------------------------------------------------------
        Public Function Equals(ByVal objInfo As CPanelTopMenuList) As Boolean
            If objInfo Is Nothing Then
                Return False
            End If
            ' Menus of different lengths differ before any entry is checked.
            If Not objInfo.Count = Me.Count Then
                Return False
            End If

            For i As Integer = 0 To Me.Count - 1
                ' Compares entries pairwise by index, with the argument's entry as the receiver of
                ' Equals.
                If Not objInfo(i).Equals(Me(i)) Then
                    Return False
                End If
            Next

            Return True
        End Function

#End Region

    End Class

End Namespace
