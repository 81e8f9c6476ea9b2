Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v2.DataObject.Common.Validation
Imports DRADEVIO.bt.psa.v2.DataObject.Device.Common
Imports DRADEVIO.bt.psa.v2.DataObject.Device.Common.CEnumDefine

Namespace AdminSetting.Permanent.Parameter
    ''' <summary>
    ''' Subject Setting
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(Namespace:="DataObject.Device.AdminSetting.Permanent.Parameter")> Public Class CSubjectSetting
        ''' <summary>
        ''' Subject NO
        ''' </summary>
        ''' <remarks></remarks>
        Private mySubjectNo As String = ""
        ''' <summary>
        ''' Entry
        ''' </summary>
        ''' <remarks></remarks>
        Private myEntry As String = CStr(False)
        ''' <summary>
        ''' Subject Title
        ''' </summary>
        ''' <remarks></remarks>
        Private mySubjectTitle As String = ""

        ''' <summary>
        ''' Edit Flag
        ''' </summary>
        ''' <remarks></remarks>
        Private myEditFlag As EEditFlag = EEditFlag.NotRegistered


        ''' <summary>
        ''' Subject NO
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Property SubjectNo() As String
            Get
                Return Me.mySubjectNo
            End Get
            Set(ByVal Value As String)
                Me.mySubjectNo = Value
            End Set
        End Property
        ''' <summary>
        ''' Entry
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Property Entry() As String
            Get
                Return Me.myEntry
            End Get
            Set(ByVal Value As String)
                Me.myEntry = Value
            End Set
        End Property
        ''' <summary>
        ''' Subject Title
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Property SubjectTitle() As String
            Get
                Return Me.mySubjectTitle
            End Get
            Set(ByVal Value As String)
                Me.mySubjectTitle = Value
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
        ''' <returns>CSubjectSetting</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CSubjectSetting
            Dim objInfo As New CSubjectSetting()
            With objInfo
                .SubjectNo = Me.SubjectNo
                .Entry = Me.Entry
                .SubjectTitle = Me.SubjectTitle
                ' EditFlag is copied so the copy keeps its edit state, but Equals below ignores
                ' it.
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
        Public Overloads Function Equals(ByVal objInfo As CSubjectSetting) As Boolean
            ' Only SubjectNo, Entry and SubjectTitle are compared. EditFlag is left out, so an
            ' entry marked Modified equals an unchanged one with the same text. objInfo must not
            ' be Nothing.
            With objInfo
                If Not Me.SubjectNo.Equals(.SubjectNo) Then
                    Return False
                End If
                If Not Me.Entry.Equals(.Entry) Then
                    Return False
                End If
                If Not Me.SubjectTitle.Equals(.SubjectTitle) Then
                    Return False
                End If
            End With
            Return True
        End Function

        ''' <summary>
        ''' Resets the setting to its default values.
        ''' </summary>
        ''' <param name="_DoInit"></param>
        ''' <remarks></remarks>
        Public Sub SetDefault(ByVal _DoInit As Boolean)
            ' With _DoInit True the entry also loses its number and its edit state, going back to
            ' NotRegistered. With False the number and EditFlag stay, so the slot keeps its
            ' identity and edit tracking while its content is cleared.
            If _DoInit Then
                mySubjectNo = ""
                myEditFlag = EEditFlag.NotRegistered
            End If
            ' Entry goes back to the text "False", matching the field default, so IsEntry can
            ' still read it.
            myEntry = CStr(False)
            mySubjectTitle = ""
        End Sub

        ''' <summary>
        ''' Check subject no is equals to the default No.
        ''' </summary>
        ''' <param name="strDefaultNo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function IsDefault(ByVal strDefaultNo As String) As Boolean
            ' Both values must be numeric before CInt is applied. An empty SubjectNo therefore
            ' never matches the default.
            If Not IsNumeric(mySubjectNo) Then
                Return False
            End If
            If Not IsNumeric(strDefaultNo) Then
                Return False
            End If

            ' Comparing as integers lets "003" match "3". CInt rounds fractional text, so "2.6"
            ' matches "3". A number beyond the Integer range throws OverflowException.
            If CInt(mySubjectNo) = CInt(strDefaultNo) Then
                Return True
            End If

            Return False
        End Function
        ''' <summary>
        ''' Checks whether the ID of the user setting exists.
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function IsEntryByFlag() As Boolean

            ' Registered, Appended and Modified mean an entry exists. Deleted, NotRegistered and
            ' any other flag fall through, and the function returns the default False.
            Select Case Me.EditFlag
                Case EEditFlag.Modified, EEditFlag.Appended, EEditFlag.Registered
                    Return True
                Case EEditFlag.Deleted, EEditFlag.NotRegistered
                Case Else
            End Select
        End Function
        Public Overloads Function IsEdited() As Boolean
            ' Registered does not count as edited, but Deleted does, so a removal is counted as a
            ' change. Other flags fall through to the default False.
            Select Case (Me.EditFlag)
                Case EEditFlag.Modified, EEditFlag.Appended, EEditFlag.Deleted
                    Return True
                Case Else
            End Select
        End Function
        ''' <summary>
        ''' Checks whether the setting item condition is invalid.(DeviceI/F check)
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsError() As Boolean
            ' Only the two error flags count. Every other flag falls through and returns the
            ' default False.
            Select Case Me.Editflag
                Case EEditFlag.OnError, EEditFlag.OnErrorDuplicate
                    Return True
                Case Else
            End Select
        End Function
        Public Function IsExist() As Boolean
            ' An entry in an error state counts as existing, even though IsEntryByFlag is False
            ' for it. Or evaluates both calls, and both only read EditFlag.
            Return (IsEntryByFlag() Or IsError())
        End Function
        ''' <summary>
        ''' Only the string Entry is serialized; this Boolean view is excluded from XML. Entry must
        ''' hold text CType can read as a Boolean, or the getter throws InvalidCastException.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsEntry() As Boolean
            Get
                Return CType(Me.myEntry, Boolean)
            End Get
            Set(ByVal Value As Boolean)
                Me.myEntry = CType(Value, String)
            End Set
        End Property

        Public Sub ClearData()
            ' Only the title is cleared. Unlike SetDefault, this leaves SubjectNo, Entry and
            ' EditFlag as they are.
            SubjectTitle = ""
        End Sub
    End Class
    ''' <summary>
    ''' Subject setting list
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(Namespace:="DataObject.Device.AdminSetting.Permanent.Parameter")> Public Class CSubjectSettingCollection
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
        Default Public Property Item(ByVal index As Integer) As CSubjectSetting
            Get
                Return CType(List(index), CSubjectSetting)
            End Get
            Set(ByVal Value As CSubjectSetting)
                List(index) = Value
            End Set
        End Property
        ''' <summary>
        ''' Add a object
        ''' </summary>
        ''' <param name="value"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Add(ByVal value As CSubjectSetting) As Integer
            ' CollectionBase validation rejects Nothing with ArgumentNullException. The return
            ' value is the position of the new item.
            Return (List.Add(value))
        End Function
        ''' <summary>
        ''' Returns the index of a object in the collection. If the object is not found, returns -1.
        ''' </summary>
        ''' <param name="value"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IndexOf(ByVal value As CSubjectSetting) As Integer
            ' Equals is overloaded, not overridden, so IndexOf, Contains and Remove match by
            ' instance rather than by field values.
            Return (List.IndexOf(value))
        End Function
        ''' <summary>
        ''' Insert a object before the index
        ''' </summary>
        ''' <param name="index"></param>
        ''' <param name="value"></param>
        ''' <remarks></remarks>
        Public Sub Insert(ByVal index As Integer, ByVal value As CSubjectSetting)
            List.Insert(index, value)
        End Sub
        ''' <summary>
        ''' Removing a object from the collection. It will cause an exception if the object is not in the collection.
        ''' </summary>
        ''' <param name="value"></param>
        ''' <remarks></remarks>
        Public Sub Remove(ByVal value As CSubjectSetting)
            List.Remove(value)
        End Sub
        ''' <summary>
        ''' Determine whether a object is in the collection
        ''' </summary>
        ''' <param name="value"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Contains(ByVal value As CSubjectSetting) As Boolean
            Return (List.Contains(value))
        End Function
        ''' <summary>
        ''' Copy Method
        ''' </summary>
        ''' <returns>CSubjectSettingCollection</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CSubjectSettingCollection
            Dim objInfo As New CSubjectSettingCollection()
            Dim i As Integer
            For i = 0 To Me.Count - 1
                ' Each entry is copied through its own Copy, including its EditFlag, so the copy
                ' shares no entry objects with this collection.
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
        Public Overloads Function Equals(ByVal objInfo As CSubjectSettingCollection) As Boolean
            If objInfo Is Nothing Then
                Return False
            End If
            ' Entries are compared by position, and EditFlag is not part of the element check.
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
            ' The loop stops at the first entry with an error flag. An empty collection returns
            ' False.
            For intCount = 0 To (Me.Count - 1) Step 1
                If CType(Me.Item(intCount), CSubjectSetting).IsError() Then
                    Return True
                End If
            Next intCount
            Return False
        End Function
        Public Function IsEdited() As Boolean
            Dim intCount As Integer
            ' This is True if any entry is Modified, Appended or Deleted. A collection of only
            ' Registered entries gives False, as does an empty one.
            For intCount = 0 To (Me.Count - 1) Step 1
                If CType(Me.Item(intCount), CSubjectSetting).IsEdited() Then
                    Return True
                End If
            Next intCount
            Return False
        End Function
    End Class
End Namespace
