' Keeps a list of reference groups and an "On"/"Off" switch for it, both named for XML
' serialization. CUserReferGroupCollection wraps CollectionBase with typed members, and its Copy
' and Equals walk the elements by position, handing each to the element's own Copy or Equals.
' CUserReferGroupSetting pairs the collection with the switch string and copies and compares both.
' Its SetDefault sets the switch to "Off" before asking the collection to append MAX_COUNT default
' groups.
Imports System.Xml.Serialization

Namespace UserAuth.Parameter
    ''' <summary>CUserReferGroupCollection</summary>
    <XmlType(TypeName:="ReferGroupList")> _
    Public Class CUserReferGroupCollection
        Inherits CollectionBase

        ''' <summary>Nums</summary>
        Public Const MAX_COUNT As Integer = 20

        ''' <summary>Itemプロパティ</summary>
        Default Public Property Item(ByVal index As Integer) As CUserReferLicenceGroup
            Get
                Return CType(MyBase.List.Item(index), CUserReferLicenceGroup)
            End Get
            Set(ByVal value As CUserReferLicenceGroup)
                MyBase.List.Item(index) = value
            End Set
        End Property

        ''' <summary>追加処理</summary>
        ''' <param name="value">JobGroup</param>
        ''' <returns>追加結果</returns>
        Public Function Add(ByVal value As CUserReferLicenceGroup) As Integer
            ' Returns the new element's zero-based position; CollectionBase rejects Nothing with
            ' ArgumentNullException.
            Return MyBase.List.Add(value)
        End Function

        ''' <summary>IndexOf</summary>
        ''' <param name="value">JobGroup</param>
        ''' <returns>取得結果</returns>
        Public Function IndexOf(ByVal value As CUserReferLicenceGroup) As Integer
            ' The inner list matches with Equals(Object), not the typed Equals overload, so an
            ' element that equals a stored one only through that overload is not found.
            Return MyBase.List.IndexOf(value)
        End Function

        ''' <summary>挿入処理</summary>
        ''' <param name="index">index</param>
        ''' <param name="value">JobGroup</param>
        Public Sub Insert(ByVal index As Integer, ByVal value As CUserReferLicenceGroup)
            MyBase.List.Insert(index, value)
        End Sub

        ''' <summary>削除処理</summary>
        ''' <param name="value">JobGroup</param>
        Public Sub Remove(ByVal value As CUserReferLicenceGroup)
            ' CollectionBase throws ArgumentException when the value is not in the list; otherwise
            ' only the first match is removed.
            MyBase.List.Remove(value)
        End Sub

        ''' <summary>包含チェック</summary>
        ''' <param name="value">JobGroup</param>
        ''' <returns>チェック結果</returns>
        Public Function Contains(ByVal value As CUserReferLicenceGroup) As Boolean
            Return MyBase.List.Contains(value)
        End Function

        ''' <summary>コピー&クリア</summary>
        ''' <returns>View</returns>
        Public Function Copy() As CUserReferGroupCollection
            Dim newObject As New CUserReferGroupCollection()
            For i As Integer = 0 To Me.Count - 1
                ' Each element goes through its own Copy and keeps its position, so the new
                ' collection does not share its list with this one.
                newObject.Add(Me.Item(i).Copy)
            Next
            Return newObject
        End Function

        ''' <summary>比較処理</summary>
        ''' <param name="objInfo">比較クラス</param>
        ''' <returns>比較結果</returns>
        Public Overloads Function Equals(ByVal objInfo As CUserReferGroupCollection) As Boolean
            If objInfo Is Nothing Then Return False
            ' Lengths must match first, then elements are compared by position. Lists of 20 and 21
            ' entries differ at once, and the same groups in another order are unequal too.
            If objInfo.Count <> Me.Count Then Return False
            For i As Integer = 0 To Me.Count - 1
                If Not objInfo.Item(i).Equals(Me.Item(i)) Then Return False
            Next
            Return True
        End Function

        ''' <summary>Set Default Value</summary>
        Public Sub SetDefault()
            ' Adds without clearing: a new collection ends with 20 entries and a second call
            ' leaves 40.
            For i As Integer = 1 To MAX_COUNT
                Dim omyGroup As New CUserReferLicenceGroup()
                omyGroup.SetDefault()
                Me.Add(omyGroup)
            Next
        End Sub

        ''' <summary>GetItemByIndex</summary>
        ''' <param name="_Index">Index</param>
        ''' <returns>CUserReferLicenceGroup</returns>
        Public Function GetItemByIndex(ByVal _Index As String) As CUserReferLicenceGroup
            ' Searches by ReferGroupNo text, not by list position, starting from the front. It
            ' returns the first entry whose number equals _Index exactly, or Nothing when none
            ' does.
            For i As Integer = 0 To Me.Count - 1
                If Me.Item(i).ReferGroupNo = _Index Then
                    Return Me.Item(i)
                End If
            Next
            Return Nothing
        End Function

    End Class

    ''' <summary>CUserReferGroupSetting</summary>
    <XmlType(TypeName:="ReferGroupSetting")> _
    Public Class CUserReferGroupSetting
        ''' <summary>Nums</summary>
        Public Const MAX_COUNT As Integer = 20

        ''' <summary>myEnableReferGroup</summary>
        Private myEnableReferGroup As String = "Off"

        '''<summary>ReferGroupList</summary>
        Private myReferGroupList As New CUserReferGroupCollection()

        ''' <summary>EnableReferGroupプロパティ</summary>
        Public Property EnableReferGroup() As String
            Get
                Return Me.myEnableReferGroup
            End Get
            Set(ByVal value As String)
                Me.myEnableReferGroup = value
            End Set
        End Property

        ''' <summary>ReferGroupListプロパティ</summary>
        Public Property ReferGroupList() As CUserReferGroupCollection
            Get
                Return Me.myReferGroupList
            End Get
            Set(ByVal value As CUserReferGroupCollection)
                ' Copy, Equals and SetDefault all dereference this collection, so it must not be
                ' set to Nothing.
                Me.myReferGroupList = value
            End Set
        End Property

        ''' <summary>コピー&クリア</summary>
        ''' <returns>View</returns>
        Public Function Copy() As CUserReferGroupSetting
            Dim info As New CUserReferGroupSetting()
            With info
                .EnableReferGroup = Me.EnableReferGroup
                ' The list goes through CUserReferGroupCollection.Copy, so adding or removing
                ' entries on the copy leaves this object's list unchanged.
                .ReferGroupList = Me.ReferGroupList.Copy
            End With
            Return info
        End Function

        ''' <summary>比較処理</summary>
        ''' <param name="objInfo">比較クラス</param>
        ''' <returns>比較結果</returns>
        Public Overloads Function Equals(ByVal objInfo As CUserReferGroupSetting) As Boolean
            With objInfo
                ' objInfo must not be Nothing; the switch must match exactly, so "On" and "on"
                ' differ though both read as enabled.
                If Not Me.EnableReferGroup.Equals(.EnableReferGroup) Then Return False
                ' The list is compared even while the switch is "Off", so disabled settings with
                ' different groups are unequal.
                If Not Me.ReferGroupList.Equals(.ReferGroupList) Then Return False
            End With
            Return True
        End Function

        ''' <summary>Set Default Value</summary>
        Public Sub SetDefault()
            myEnableReferGroup = "Off"
            ' Because the collection's SetDefault appends, calling this on a setting that already
            ' holds groups grows the list rather than resetting it.
            myReferGroupList.SetDefault()
        End Sub

        ''' <summary>IsEnableReferGroup</summary>
        <XmlIgnore()> _
        Public Property IsEnableReferGroup() As Boolean
            Get
                ' Only the exact text "Off" reads as False; any other value, "off" included, reads
                ' as True.
                Return Not (myEnableReferGroup = "Off")
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    myEnableReferGroup = "On"
                Else
                    myEnableReferGroup = "Off"
                End If
            End Set
        End Property
    End Class
End Namespace
