' Holds CGroupAbbr entries in a CollectionBase list with typed accessors, an element-wise Copy,
' position-by-position equality and scans over each entry's edit state. The typed Contains,
' IndexOf and Remove go through the underlying list. That list matches by object reference,
' because CGroupAbbr only overloads Equals for its own type. ContainsKey instead matches by group
' number.
Namespace Address

    ''' <summary>
    ''' グループ短縮コレクションクラス
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV50.Device.Address")> _
    Public Class CGroupAbbrCollection
        Inherits CollectionBase

        ''' <summary>
        ''' 個数制限
        ''' </summary>
        Public Const COUNT_MAX As Integer = 2000

        ''' <summary>
        ''' デフォルトコンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()

            MyBase.New()

        End Sub

        ''' <summary>
        ''' インデクサ
        ''' </summary>
        ''' <param name="index"></param>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Default Public Property Item(ByVal index As Integer) As CGroupAbbr

            Get

                ' Indexes outside 0 to Count-1 raise the ArgumentOutOfRangeException of
                ' CollectionBase.
                Return CType(List.Item(index), CGroupAbbr)

            End Get

            Set(ByVal Value As CGroupAbbr)

                List.Item(index) = Value

            End Set

        End Property

        ''' <summary>
        ''' データ要素を追加する。
        ''' </summary>
        ''' <param name="value"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Add(ByVal value As CGroupAbbr) As Integer

            Return (List.Add(value))

        End Function

        ''' <summary>
        ''' データ要素位置を返す。
        ''' </summary>
        ''' <param name="value"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IndexOf(ByVal value As CGroupAbbr) As Integer

            Return (List.IndexOf(value))

        End Function

        ''' <summary>
        ''' データ要素を挿入する。
        ''' </summary>
        ''' <param name="index"></param>
        ''' <param name="value"></param>
        ''' <remarks></remarks>
        Public Sub Insert(ByVal index As Integer, ByVal value As CGroupAbbr)

            List.Insert(index, value)

        End Sub

        ''' <summary>
        ''' データ要素を削除する
        ''' </summary>
        ''' <param name="value"></param>
        ''' <remarks></remarks>
        Public Sub Remove(ByVal value As CGroupAbbr)
            ' Removes the first occurrence of this exact object. CollectionBase throws
            ' ArgumentException when that object is not in the list, even if a copy with equal
            ' values is.
            List.Remove(value)
        End Sub

        ''' <summary>
        ''' データ要素が存在するかを調べる。
        ''' </summary>
        ''' <param name="value"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Contains(ByVal value As CGroupAbbr) As Boolean
            ' True only for this very object, so a result of Copy is not found. ContainsKey
            ' matches by number instead.
            Return (List.Contains(value))
        End Function


#Region " ICopyPastable "

        ''' <summary>
        ''' データ要素をコピーする。
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CGroupAbbrCollection

            Dim objResult As New CGroupAbbrCollection()

            For loopIndex As Integer = 0 To Me.Count - 1

                ' Each element is duplicated through CGroupAbbr.Copy, keeping index order. A
                ' Nothing element would throw.
                objResult.Add(Me(loopIndex).Copy())

            Next

            Return objResult

        End Function

#End Region

        Public Overloads Function Equals(ByVal objInfo As CGroupAbbrCollection) As Boolean

            If objInfo Is Nothing Then Return False

            ' Unequal counts return False at once. Elements are then compared by position with
            ' CGroupAbbr.Equals, which ignores EditFlag, so collections that differ only in edit
            ' states are equal.
            If objInfo.Count <> Me.Count Then Return False

            For loopIndex As Integer = 0 To Me.Count - 1

                If objInfo(loopIndex).Equals(Me(loopIndex)) = False Then

                    Return False

                End If

            Next

            Return True

        End Function


#Region " Abbr "

        Public Function GetEntryCount() As Integer

            Dim intCount As Integer = 0

            For objLoopIndex As Integer = 0 To Count - 1

                ' Counts only Registered entries. Appended and Modified entries, which IsEntry
                ' treats as present, are left out.
                If Me(objLoopIndex).EditFlag = Common.CEnumDefine.EEditFlag.Registered Then

                    intCount = intCount + 1

                End If

            Next

            Return intCount

        End Function


        Public Function IsError() As Boolean

            For objLoopIndex As Integer = 0 To Count - 1

                ' The first errored entry ends the scan. An empty collection returns False.
                If Me(objLoopIndex).IsError() = True Then

                    Return True

                End If

            Next

            Return False

        End Function


        Public Function IsEdited() As Boolean

            For objLoopIndex As Integer = 0 To Count - 1

                ' Through CGroupAbbr.IsEdited, Deleted entries also count as edited here.
                If Me(objLoopIndex).IsEdited() = True Then

                    Return True

                End If

            Next

            Return False

        End Function

        Public Function ContainsKey(ByVal target As CGroupAbbr) As Boolean

            ' Nothing, a Nothing number or an empty number returns False before any scan, so
            ' unnumbered groups never match each other.
            If target Is Nothing Then

                Return False

            End If

            If (target.GroupAbbrNo Is Nothing) OrElse (target.GroupAbbrNo.Equals("")) Then

                Return False

            End If

            For loopIndex As Integer = 0 To Count - 1

                ' Group numbers are compared ordinally, so "7" and "007" are different keys.
                If (target.GroupAbbrNo.Equals(Me(loopIndex).GroupAbbrNo) = True) Then

                    Return True

                End If

            Next

            Return False

        End Function

#End Region

    End Class

End Namespace
