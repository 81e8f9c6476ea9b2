' Records validation errors for admin setting fields and answers lookups over them. Each
' CErrorItem ties a setting type and an item index to a resource code and a detail message, and
' CErrorItemCollection is a typed list of these built on CollectionBase. IsFoundError returns the
' messages of the first error that matches a setting type and, unless -1 is passed, an index.
' GetEditFlag maps each error through CControl.GetTreeType and turns any hit into an ErrorData
' flag for a tree node. Copy on both classes builds new item objects, so changing an item in a
' copy does not change the source.
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common

Namespace GUI.MdiChild.AdminSetting.Common.ErrorList

    Public Class CErrorItem
        Private myAdminType As CConst.TypeAdminSetting
        ''' <summary>
        ''' Position of the entry in error among items of the same setting type; IsFoundError
        ''' compares it with intArrayPoint and GetEditFlag passes it to CControl.GetTreeType.
        ''' </summary>
        Private myItemIndex As Integer
        ''' <summary>
        ''' Both text fields start as empty strings, so a new item returns "" rather than Nothing
        ''' until a value is set.
        ''' </summary>
        Private myResourceCode As String = ""
        Private myDetailMessage As String = ""

        ''' <summary>
        ''' AdminType
        ''' </summary><value>read-write</value>
        Public Property AdminType() As CConst.TypeAdminSetting
            Get
                Return myAdminType
            End Get
            Set(ByVal Value As CConst.TypeAdminSetting)
                myAdminType = Value
            End Set
        End Property

        ''' <summary>
        ''' ItemIndex
        ''' </summary><value>read-write</value>
        Public Property ItemIndex() As Integer
            Get
                Return myItemIndex
            End Get
            Set(ByVal Value As Integer)
                myItemIndex = Value
            End Set
        End Property

        ''' <summary>
        ''' ResourceCode
        ''' </summary><value>read-write</value>
        Public Property ResourceCode() As String
            Get
                Return myResourceCode
            End Get
            Set(ByVal Value As String)
                myResourceCode = Value
            End Set
        End Property

        ''' <summary>
        ''' DetailMessage
        ''' </summary><value>read-write</value>
        Public Property DetailMessage() As String
            Get
                Return myDetailMessage
            End Get
            Set(ByVal Value As String)
                myDetailMessage = Value
            End Set
        End Property

        ''' <summary>
        ''' Copy the object 
        ''' </summary>
        Public Function Copy() As CErrorItem
            ' Builds a new item and copies all four values across, so later property changes on
            ' either item do not reach the other.
            Dim objCopy As New CErrorItem()
            With objCopy
                .AdminType = AdminType
                .ItemIndex = ItemIndex
                .ResourceCode = ResourceCode
                .DetailMessage = DetailMessage
            End With
            Return objCopy
        End Function

    End Class

    ''' <summary>
    ''' Typed wrapper over CollectionBase where every member goes through the inner List, so indexes
    ''' run from 0 to Count - 1 and items keep insertion order.
    ''' </summary>
    Public Class CErrorItemCollection
        Inherits System.Collections.CollectionBase

        ''' <summary>
        ''' Item
        ''' </summary><value>read-write</value>
        Default Public Property Item(ByVal index As Integer) As CErrorItem
            Get
                ' CType throws InvalidCastException if the slot holds something other than a
                ' CErrorItem; an index outside 0 to Count - 1 throws from the inner list.
                Return CType(List(index), CErrorItem)
            End Get
            Set(ByVal Value As CErrorItem)
                List(index) = Value
            End Set
        End Property

        ''' <summary>
        ''' Add
        ''' </summary>
        Public Function Add(ByVal value As CErrorItem) As Integer
            Return List.Add(value)
        End Function

        ''' <summary>
        ''' IndexOf
        ''' </summary>
        Public Function IndexOf(ByVal value As CErrorItem) As Integer
            Return List.IndexOf(value)
        End Function

        ''' <summary>
        ''' Insert
        ''' </summary>
        Public Sub Insert(ByVal index As Integer, ByVal value As CErrorItem)
            List.Insert(index, value)
        End Sub

        ''' <summary>
        ''' Remove
        ''' </summary>
        Public Sub Remove(ByVal value As CErrorItem)
            List.Remove(value)
        End Sub

        ''' <summary>
        ''' Contains
        ''' </summary>
        Public Function Contains(ByVal value As CErrorItem) As Boolean
            Return List.Contains(value)
        End Function

        ''' <summary>
        ''' Copy the collection
        ''' </summary>
        Public Function Copy() As CErrorItemCollection
            Dim objCopy As New CErrorItemCollection()
            ' Copies item by item in order, so the new collection has the same count and order but
            ' holds new CErrorItem objects.
            For intIndex As Integer = 0 To Count - 1
                objCopy.Add(Me(intIndex).Copy())
            Next
            Return objCopy
        End Function

        ''' <summary>
        ''' Compare with another collection
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CErrorItemCollection) As Boolean
            If objInfo Is Nothing Then
                Return False
            End If
            ' Nothing and a different count are both rejected before any item is compared.
            If objInfo.Count <> Count Then
                Return False
            End If
            For intIndex As Integer = 0 To Count - 1
                ' Items are compared pairwise at the same index with CErrorItem.Equals, which
                ' CErrorItem does not override, so two positions match only when they hold the
                ' same object.
                If Not objInfo(intIndex).Equals(Me(intIndex)) Then
                    Return False
                End If
            Next
            Return True
        End Function

        ''' <summary>
        ''' Find the error of the item
        ''' </summary>
        Public Function IsFoundError(ByVal enmAdminType As CConst.TypeAdminSetting, ByRef strResource As String, ByRef strDetailMessage As String, ByVal intArrayPoint As Integer) As Boolean
            Dim blnFound As Boolean = False
            ' Only strResource is reset on entry; when nothing matches it comes back as "" and
            ' strDetailMessage keeps whatever the caller passed in.
            strResource = ""
            For intIndex As Integer = 0 To Count - 1
                Dim objItem As CErrorItem = Me(intIndex)
                ' An intArrayPoint of -1 matches any item index. For example, with items
                ' (ctlAppKey2, 0) and (ctlAppKey1, 3), a search for ctlAppKey1 with -1 or with 3
                ' finds the second item, while a search with 0 finds nothing.
                If objItem.AdminType = enmAdminType AndAlso (intArrayPoint = -1 Or intArrayPoint = objItem.ItemIndex) Then
                    strResource = objItem.ResourceCode
                    strDetailMessage = objItem.DetailMessage
                    blnFound = True
                    ' Stops at the first match, so when several errors share a type and index only
                    ' the earliest added one is reported.
                    Exit For
                End If
                objItem = Nothing
            Next
            Return blnFound
        End Function

        ''' <summary>
        ''' Get EditFlag of the tree node
        ''' </summary>
        Public Function GetEditFlag(ByVal enmTreeNodeType As CIT5Ph33PluginTypes.FunctionTreeNodeType) As CEnumDefine.EEditFlag
            ' Starts at Normal and becomes ErrorData as soon as any error maps to the requested
            ' node type; an empty collection always gives Normal.
            Dim enmEditFlag As CEnumDefine.EEditFlag = CEnumDefine.EEditFlag.Normal
            For intIndex As Integer = 0 To Count - 1
                Dim objItem As CErrorItem = Me(intIndex)
                ' Each error's setting type and item index are passed to CControl.GetTreeType, and
                ' the result is compared with the requested node type.
                If CControl.GetTreeType(objItem.AdminType, objItem.ItemIndex) = enmTreeNodeType Then
                    enmEditFlag = CEnumDefine.EEditFlag.ErrorData
                    Exit For
                End If
                objItem = Nothing
            Next
            Return enmEditFlag
        End Function

    End Class
End Namespace
