Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v2.DataObject.Device.Common
Imports DRADEVIO.bt.psa.v2.DataObject.Device.Common.CEnumDefine

Namespace AdminSetting.Permanent.Parameter
    ''' <summary>
    ''' Suffix Setting
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(Namespace:="DataObject.Device.AdminSetting.Permanent.Parameter")> Public Class CSuffixSetting
        ''' <summary>
        ''' Index
        ''' </summary>
        ''' <remarks></remarks>
        Private myIndex As String = ""
        ''' <summary>
        ''' Suffix
        ''' </summary>
        ''' <remarks></remarks>
        Private mySuffix As String = ""


        ''' <summary>
        ''' Edit FLag
        ''' </summary>
        ''' <remarks></remarks>
        Private myEditFlag As EEditFlag = EEditFlag.NotRegistered

        ''' <summary>
        ''' Index
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Property Index() As String
            Get
                Return Me.myIndex
            End Get
            Set(ByVal Value As String)
                Me.myIndex = Value
            End Set
        End Property
        ''' <summary>
        ''' Suffix
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Property Suffix() As String
            Get
                Return Me.mySuffix
            End Get
            Set(ByVal Value As String)
                Me.mySuffix = Value
            End Set
        End Property

        ''' <summary>
        ''' Edit Flag
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Property EditFlag() As EEditFlag
            Get
                Return Me.myEditFlag
            End Get
            Set(ByVal Value As EEditFlag)
                Me.myEditFlag = Value
            End Set
        End Property
        ''' <summary>
        ''' Copy Method
        ''' </summary>
        ''' <returns>CSuffixSetting</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CSuffixSetting
            Dim objInfo As New CSuffixSetting()
            With objInfo
                .Index = Me.Index
                .Suffix = Me.Suffix
                ' EditFlag travels with the copy but is not part of Equals.
                .EditFlag = Me.EditFlag
            End With
            Return objInfo
        End Function

        ''' <summary>
        ''' Equals Method
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CSuffixSetting) As Boolean
            ' Only Index and Suffix are compared, ordinally, so two entries differing only in
            ' EditFlag are equal. objInfo must not be Nothing.
            With objInfo
                If Not Me.Index.Equals(.Index) Then
                    Return False
                End If
                If Not Me.Suffix.Equals(.Suffix) Then
                    Return False
                End If
            End With
            Return True
        End Function

        Public Function IsEdited() As Boolean
            ' Deleted counts as an edit; Registered and NotRegistered do not. Every flag outside
            ' the three listed returns False.
            Select Case (Me.EditFlag)
                Case EEditFlag.Modified, EEditFlag.Appended, EEditFlag.Deleted
                    Return True
                Case Else
                    Return False
            End Select
        End Function
        ''' <summary>
        ''' Checks whether the setting item condition is invalid.(DeviceI/F check)
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsError() As Boolean
            ' Only OnError and OnErrorDuplicate count. Any other flag falls through and returns
            ' the default False.
            Select Case Me.Editflag
                Case EEditFlag.OnError, EEditFlag.OnErrorDuplicate
                    Return True
                Case Else
            End Select
        End Function

        Public Sub ClearData()
            ' Index and EditFlag are kept, so the slot keeps its position and edit state while its
            ' text is emptied.
            Suffix = ""
        End Sub
    End Class
    ''' <summary>
    ''' Suffix setting list
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(Namespace:="DataObject.Device.AdminSetting.Permanent.Parameter")> Public Class CSuffixSettingCollection
        Inherits CollectionBase

        ''' <summary>
        ''' Default constructor
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            MyBase.New()
        End Sub
        ''' <summary>
        ''' 
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Default Public Property Item(ByVal index As Integer) As CSuffixSetting
            Get
                Return CType(List(index), CSuffixSetting)
            End Get
            Set(ByVal Value As CSuffixSetting)
                List(index) = Value
            End Set
        End Property
        ''' <summary>
        ''' Add a object
        ''' </summary>
        ''' <param name="value"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Add(ByVal value As CSuffixSetting) As Integer
            ' Nothing is rejected with ArgumentNullException by CollectionBase validation. The
            ' return value is the position of the new item.
            Return (List.Add(value))
        End Function
        ''' <summary>
        ''' Returns the index of a object in the collection. If the object is not found, returns -1.
        ''' </summary>
        ''' <param name="value"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IndexOf(ByVal value As CSuffixSetting) As Integer
            ' Equals is overloaded, not overridden, so IndexOf, Contains and Remove match by
            ' instance, not by Index and Suffix.
            Return (List.IndexOf(value))
        End Function
        ''' <summary>
        ''' Insert a object before the index
        ''' </summary>
        ''' <param name="index"></param>
        ''' <param name="value"></param>
        ''' <remarks></remarks>
        Public Sub Insert(ByVal index As Integer, ByVal value As CSuffixSetting)
            List.Insert(index, value)
        End Sub
        ''' <summary>
        ''' Removing a object from the collection. It will cause an exception if the object is not in the collection.
        ''' </summary>
        ''' <param name="value"></param>
        ''' <remarks></remarks>
        Public Sub Remove(ByVal value As CSuffixSetting)
            List.Remove(value)
        End Sub
        ''' <summary>
        ''' Determine whether a object is in the collection
        ''' </summary>
        ''' <param name="value"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Contains(ByVal value As CSuffixSetting) As Boolean
            Return (List.Contains(value))
        End Function
        ''' <summary>
        ''' Copy Method
        ''' </summary>
        ''' <returns>CSuffixSettingCollection</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CSuffixSettingCollection
            Dim objInfo As New CSuffixSettingCollection()
            Dim i As Integer
            For i = 0 To Me.Count - 1
                ' Each entry is copied through its own Copy, EditFlag included, so the copy shares
                ' no entry objects with this collection.
                objInfo.Add(Me(i).Copy())
            Next
            Return objInfo
        End Function

        ''' <summary>
        ''' Equals Method
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CSuffixSettingCollection) As Boolean
            If objInfo Is Nothing Then
                Return False
            End If
            ' Entries are compared by position, so the same suffixes in a different order are
            ' unequal.
            If objInfo.Count <> Me.Count Then
                Return False
            End If
            Dim i As Integer
            For i = 0 To Me.Count - 1
                If Not objInfo(i).Equals(Me(i)) Then
                    Return False
                End If
            Next

            Return True
        End Function
        Public Function IsError() As Boolean
            Dim intCount As Integer
            ' The loop stops at the first entry in an error state. An empty collection returns
            ' False.
            For intCount = 0 To (Me.Count - 1) Step 1
                If CType(Me.Item(intCount), CSuffixSetting).IsError() Then
                    Return True
                End If
            Next intCount
            Return False
        End Function

        Public Function IsEdited() As Boolean
            Dim intCount As Integer
            ' This is True if any entry is Modified, Appended or Deleted. An empty collection
            ' returns False.
            For intCount = 0 To (Me.Count - 1) Step 1
                If CType(Me.Item(intCount), CSuffixSetting).IsEdited() Then
                    Return True
                End If
            Next intCount
            Return False
        End Function
    End Class
End Namespace
