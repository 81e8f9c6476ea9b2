' Holds validation errors for the admin-setting screens. Each CErrorItem pairs a setting type and
' an item index with a resource code and a detail message, and CErrorItemCollection is a typed
' list of them built on CollectionBase's inner List. Callers fill the list and then query it in
' two ways: by setting type and index with IsFoundError, or by tree node with GetEditFlag, which
' maps each item through CControl.GetTreeType. Copy on both classes gives a list whose items can
' be changed without touching the source. Equals compares two lists position by position.
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.Common

Namespace GUI.MdiChild.AdminSetting.Common.ErrorList
    ''' <summary>
    ''' One error entry. A new instance starts with empty strings, ItemIndex 0 and the default value
    ''' of the TypeAdminSetting enum.
    ''' </summary>
    Public Class CErrorItem
        Private myAdminType As Utility.CConst.TypeAdminSetting
        Private myItemIndex As Integer
        Private myResourceCode As String = ""
        Private myDetailMessage As String = ""

        Public Property AdminType() As Utility.CConst.TypeAdminSetting
            Get
                Return myAdminType
            End Get
            Set(ByVal Value As Utility.CConst.TypeAdminSetting)
                myAdminType = Value
            End Set
        End Property

        ''' <summary>
        ''' Position within a repeated setting. IsFoundError matches it against intArrayPoint unless
        ''' that argument is -1.
        ''' </summary>
        Public Property ItemIndex() As Integer
            Get
                Return myItemIndex
            End Get
            Set(ByVal Value As Integer)
                myItemIndex = Value
            End Set
        End Property

        Public Property ResourceCode() As String
            Get
                Return myResourceCode
            End Get
            Set(ByVal Value As String)
                myResourceCode = Value
            End Set
        End Property

        Public Property DetailMessage() As String
            Get
                Return myDetailMessage
            End Get
            Set(ByVal Value As String)
                myDetailMessage = Value
            End Set
        End Property

        ''' <summary>
        ''' Copies field by field. All four fields are enum, Integer or String values, so changing
        ''' the copy's properties leaves this item as it was.
        ''' </summary>
        Public Function Copy() As CErrorItem
            Dim objResult = New CErrorItem()

            objResult.AdminType = Me.AdminType
            objResult.ItemIndex = Me.ItemIndex
            objResult.ResourceCode = Me.ResourceCode
            objResult.DetailMessage = Me.DetailMessage

            Copy = objResult
        End Function
    End Class

    ''' <summary>
    ''' Every member forwards to the protected List of CollectionBase. Index checks and duplicate
    ''' handling therefore follow the base class, and the same item may be added twice.
    ''' </summary>
    Public Class CErrorItemCollection
        Inherits CollectionBase

        Default Public Property Item(ByVal index As Integer) As CErrorItem
            Get
                ' The cast throws if an element of another type reached the inner list. An index
                ' outside 0 to Count - 1 throws from the base class.
                Return CType(List(index), CErrorItem)
            End Get
            Set(ByVal Value As CErrorItem)
                List(index) = Value
            End Set
        End Property

        ''' <summary>
        ''' Returns the zero-based position at which the item was stored.
        ''' </summary>
        Public Function Add(ByVal value As CErrorItem) As Integer
            Return List.Add(value)
        End Function

        Public Function IndexOf(ByVal value As CErrorItem) As Integer
            Return List.IndexOf(value)
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CErrorItem)
            List.Insert(index, value)
        End Sub

        ''' <summary>
        ''' Remove, IndexOf and Contains locate items by reference, so a separately built item with
        ''' identical fields is not found.
        ''' </summary>
        Public Sub Remove(ByVal value As CErrorItem)
            List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CErrorItem) As Boolean
            Return List.Contains(value)
        End Function

        ''' <summary>
        ''' Deep copy: each item is cloned with CErrorItem.Copy, so the result shares no item
        ''' objects with this list.
        ''' </summary>
        Public Function Copy() As CErrorItemCollection
            Dim objResult = New CErrorItemCollection()
            Dim objItem As CErrorItem

            For i As Integer = 0 To Count - 1
                objItem = Item(i)
                objResult.Add(objItem.Copy())
            Next

            Return objResult
        End Function

        ''' <summary>
        ''' CErrorItem does not override Equals, so the items are compared by AdminType, ItemIndex,
        ''' ResourceCode and DetailMessage.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CErrorItemCollection) As Boolean
            Equals = False

            If objInfo Is Nothing Then
                Equals = False
                Exit Function
            End If

            ' Lists of different length are unequal before any item is compared.
            If objInfo.Count <> Count Then
                Equals = False
                Exit Function
            End If

            ' Order matters, so two lists holding the same two items in swapped positions compare
            ' False. The shared String.Equals treats two Nothing values as equal and compares
            ' ordinally, so "Abc" and "abc" differ.
            For i As Integer = 0 To Count - 1
                If objInfo(i).AdminType <> Item(i).AdminType OrElse _
                   objInfo(i).ItemIndex <> Item(i).ItemIndex OrElse _
                   String.Equals(objInfo(i).ResourceCode, Item(i).ResourceCode) = False OrElse _
                   String.Equals(objInfo(i).DetailMessage, Item(i).DetailMessage) = False Then
                    Equals = False
                    Exit Function
                End If
            Next

            Equals = True
        End Function

        ''' <summary>
        ''' Returns the first item of enmAdminType whose ItemIndex equals intArrayPoint, or the
        ''' first item of that type at any index when intArrayPoint is -1. It returns True and hands
        ''' back the item's resource code and message through the ByRef arguments. Example: with
        ''' items (type A, index 0) and (type A, index 2), intArrayPoint 2 yields the second item
        ''' and -1 yields the first.
        ''' </summary>
        Public Function IsFoundError(ByVal enmAdminType As Utility.CConst.TypeAdminSetting, ByRef strResource As String, ByRef strDetailMessage As String, ByVal intArrayPoint As Integer) As Boolean
            Dim objResult As Boolean
            Dim objItem As CErrorItem

            objResult = False
            ' Only strResource is reset here, so when nothing matches, strDetailMessage keeps
            ' whatever value the caller passed in.
            strResource = ""

            For i As Integer = 0 To Count - 1
                objItem = Item(i)

                If objItem.AdminType = enmAdminType Then
                    If intArrayPoint = -1 Or intArrayPoint = objItem.ItemIndex Then
                        strResource = objItem.ResourceCode
                        strDetailMessage = objItem.DetailMessage
                        objResult = True
                        Exit For
                    End If
                End If

                objItem = Nothing
            Next

            Return objResult
        End Function

        ''' <summary>
        ''' Returns EDITED as soon as any item's setting type and index map, through
        ''' CControl.GetTreeType, to the requested tree node. Otherwise it returns NOT_EDITED, which
        ''' is also the result for an empty list.
        ''' </summary>
        Public Function GetEditFlag(ByVal enmTreeNodeType As CIT5Ph42PluginTypes.FunctionTreeNodeType) As CEnumDefine.EEditFlag
            Dim enmResult As CEnumDefine.EEditFlag = CEnumDefine.EEditFlag.NOT_EDITED
            Dim objItem As CErrorItem

            Dim enmTreeType As CIT5Ph42PluginTypes.FunctionTreeNodeType
            For i As Integer = 0 To Count - 1
                objItem = Item(i)
                enmTreeType = CControl.GetTreeType(objItem.AdminType, objItem.ItemIndex)
                If enmTreeType = enmTreeNodeType Then
                    enmResult = CEnumDefine.EEditFlag.EDITED
                    Exit For
                End If

                objItem = Nothing
            Next

            Return enmResult
        End Function
    End Class
End Namespace
