' Keeps error entries for the admin-setting screen, each tied to a setting type and item index and
' carrying a resource code and detail message, in a typed list built on CollectionBase. Copy makes
' a deep copy, so a snapshot can later be compared position by position with Equals. IsFoundError
' returns the first entry matching a setting type and, optionally, an index. GetEditFlag maps each
' entry to a tree node type through CControl.GetTreeType to tell whether any entry falls under a
' given node.
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.Common

Namespace GUI.MdiChild.AdminSetting.Common.ErrorList
Public Class CErrorItem
    Public Property AdminType() As CConst.TypeAdminSetting
    Public Property ItemIndex() As Integer
    Public Property ResourceCode() As String = ""
    Public Property DetailMessage() As String = ""

    ''' <summary>
    ''' Copies field by field; the fields are an enum, an integer and immutable strings, so the copy
    ''' shares no mutable state with the source.
    ''' </summary>
    Public Function Copy() As CErrorItem
        Dim objResult As CErrorItem
        objResult = New CErrorItem
        With objResult
            .AdminType = Me.AdminType
            .ItemIndex = Me.ItemIndex
            .ResourceCode = Me.ResourceCode
            .DetailMessage = Me.DetailMessage
        End With
        Return objResult
    End Function
End Class

Public Class CErrorItemCollection
    Inherits System.Collections.CollectionBase
    ''' <summary>
    ''' An index outside 0 to Count - 1 makes CollectionBase throw ArgumentOutOfRangeException.
    ''' </summary>
    Default Public Property Item(ByVal index As Integer) As CErrorItem
        Get
            Return (List(index))
        End Get
        Set(ByVal Value As CErrorItem)
            List(index) = Value
        End Set
    End Property

    Public Function Add(ByVal value As CErrorItem) As Integer
        Return (List.Add(value))
    End Function

    Public Function IndexOf(ByVal value As CErrorItem) As Integer
        Return (List.IndexOf(value))
    End Function

    Public Sub Insert(ByVal index As Integer, ByVal value As CErrorItem)
        List.Insert(index, value)
    End Sub

    ''' <summary>
    ''' Remove, IndexOf and Contains go through List, which uses reference equality here, so only
    ''' the same instance is found and an equal copy is not.
    ''' </summary>
    Public Sub Remove(ByVal value As CErrorItem)
        List.Remove(value)
    End Sub

    Public Function Contains(ByVal value As CErrorItem) As Boolean
        Return (List.Contains(value))
    End Function

    ''' <summary>
    ''' Because each item is copied, editing the result or its items leaves this collection
    ''' unchanged.
    ''' </summary>
    Public Function Copy() As CErrorItemCollection
        Dim iRow As Integer
        Dim objResult As CErrorItemCollection
        objResult = New CErrorItemCollection
        For iRow = 0 To Count - 1
            objResult.Add(Item(iRow).Copy)
        Next
        Return objResult
    End Function


    ''' <summary>
    ''' Order matters: both lists need the same count and a matching item at each position.
    ''' CErrorItem does not override Equals, so the items are compared by AdminType, ItemIndex,
    ''' ResourceCode and DetailMessage.
    ''' </summary>
    Public Function Equals(ByVal objInfo As CErrorItemCollection) As Boolean
        Dim intPointer As Integer
        ' A null argument counts as unequal rather than throwing.
        If objInfo Is Nothing Then
            Return False
        End If
        If objInfo.Count <> Count Then
            Return False
        End If
        For intPointer = 0 To Count - 1
            If objInfo.Item(intPointer).AdminType <> Item(intPointer).AdminType OrElse _
               objInfo.Item(intPointer).ItemIndex <> Item(intPointer).ItemIndex OrElse _
               String.Equals(objInfo.Item(intPointer).ResourceCode, Item(intPointer).ResourceCode) = False OrElse _
               String.Equals(objInfo.Item(intPointer).DetailMessage, Item(intPointer).DetailMessage) = False Then
                Return False
            End If
        Next
        Return True
    End Function

    ''' <summary>
    ''' An intArrayPoint of -1 matches any ItemIndex. For example, with one entry (ctlLocation, 2),
    ''' the value 2 or -1 returns True and 0 returns False. strResource is reset to "" first, but
    ''' strDetailMessage keeps its old value when nothing matches.
    ''' </summary>
    Public Function IsFoundError(ByVal enmAdminType As CConst.TypeAdminSetting, _
    ByRef strResource As String, ByRef strDetailMessage As String, ByVal intArrayPoint As Integer) As Boolean
        Dim intPointer As Integer
        strResource = ""
        For intPointer = 0 To Count - 1
            With Item(intPointer)
                If .AdminType = enmAdminType Then
                    If intArrayPoint = -1 Or intArrayPoint = .ItemIndex Then
                        strResource = .ResourceCode
                        strDetailMessage = .DetailMessage
                        Return True
                    End If
                End If
            End With
        Next
        Return False
    End Function

    Public Function GetEditFlag(ByVal enmTreeNodeType As CMitaLioTypes.FunctionTreeNodeType) As CEnumDefine.EEditFlag
        Dim intPointer As Integer
        ' The default REGIST_EDIT is returned when no entry maps to the node, including when the
        ' collection is empty. UPDATE is returned as soon as any entry maps to it.
        GetEditFlag = CEnumDefine.EEditFlag.REGIST_EDIT
        For intPointer = 0 To Count - 1
            With Item(intPointer)
                If CControl.GetTreeType(.AdminType, .ItemIndex) = enmTreeNodeType Then
                    Return CEnumDefine.EEditFlag.UPDATE
                End If
            End With
        Next
    End Function
End Class
End Namespace
