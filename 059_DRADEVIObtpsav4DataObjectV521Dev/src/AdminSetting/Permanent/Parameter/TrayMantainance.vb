' Defines suffix settings and subject settings, each as an item class plus a CollectionBase list
' of that item, with XML type names set by XmlType. Each item holds text fields and an EEditFlag
' that records its edit state. IsEdited and IsError turn flag values into True or False, and each
' collection reports True when any of its items does. Copy duplicates every field, including the
' flag, but Equals compares only the data fields, so two items that differ only in EditFlag are
' equal. Subject settings add entry handling over the Entry text, a reset to defaults and a check
' against a default number.
Imports System
Imports System.Collections
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.Common.CEnumDefine

Namespace AdminSetting.Permanent.Parameter

    ''' <summary>
    ''' TypeName makes the XML type name SuffixInfoList instead of the class name.
    ''' </summary>
    <System.Xml.Serialization.XmlType(TypeName:="SuffixInfoList")> _
    Public Class CSuffixSettingCollection
        Inherits CollectionBase
        Public Sub New()
            MyBase.New()
        End Sub

        Default Public Property Item(ByVal index As Integer) As CSuffixSetting
            Get
                Return CType(MyBase.List(index), CSuffixSetting)
            End Get
            Set(ByVal value As CSuffixSetting)
                MyBase.List(index) = value
            End Set
        End Property

        Public Function Add(ByVal value As CSuffixSetting) As Integer
            ' CollectionBase rejects Nothing with ArgumentNullException. The return value is the
            ' new position.
            Add = MyBase.List.Add(value)
        End Function

        Public Function IndexOf(ByVal value As CSuffixSetting) As Integer
            ' CSuffixSetting does not override Equals(Object), so IndexOf, Contains and Remove
            ' match by reference, not by Index and Suffix.
            IndexOf = MyBase.List.IndexOf(value)
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CSuffixSetting)
            MyBase.List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As CSuffixSetting)
            ' CollectionBase raises ArgumentException when the value is not in the list.
            MyBase.List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CSuffixSetting) As Boolean
            Contains = MyBase.List.Contains(value)
        End Function

        Public Function Copy() As CSuffixSettingCollection
            Dim ret As New CSuffixSettingCollection
            For i As Integer = 0 To Me.Count - 1 Step 1
                ' Each item goes through CSuffixSetting.Copy, so the new list holds new objects
                ' with the same Index, Suffix and EditFlag.
                ret.Add(Me.Item(i).Copy)
            Next
            Return ret
        End Function

        Public Overloads Function Equals(ByVal objInfo As CSuffixSettingCollection) As Boolean
            If objInfo Is Nothing Then
                Equals = False
            ElseIf objInfo.Count <> Me.Count Then
                Equals = False
            Else
                For i As Integer = 0 To Me.Count - 1
                    ' Order matters and EditFlag is ignored, so two lists that differ only in
                    ' their flags compare equal.
                    If Not objInfo.Item(i).Equals(Me.Item(i)) Then
                        Equals = False
                        ' Exit Function returns the False just assigned to the function's implicit
                        ' return variable.
                        Exit Function
                    End If
                Next
                Equals = True
            End If
        End Function

        ''' <summary>
        ''' Returns True as soon as one item is in OnError or OnErrorDuplicate. An empty list gives
        ''' False.
        ''' </summary>
        Public Function IsError() As Boolean
            For i As Integer = 0 To MyBase.Count - 1 Step 1
                If Me.Item(i).IsError() Then
                    Return True
                End If
            Next
            Return False
        End Function

        ''' <summary>
        ''' Returns True if any item is Modified, Appended or Deleted. Registered and NotRegistered
        ''' items do not count, and an empty list gives False.
        ''' </summary>
        Public Function IsEdited() As Boolean
            For i As Integer = 0 To MyBase.Count - 1 Step 1
                If Me.Item(i).IsEdited() Then
                    Return True
                End If
            Next
            Return False
        End Function

    End Class

    <System.Xml.Serialization.XmlType(TypeName:="SuffixInfo")> _
    Public Class CSuffixSetting

        Private myIndex As String = ""
        Private mySuffix As String = ""
        ''' <summary>
        ''' A new item starts as NotRegistered, so it counts as neither edited nor in error.
        ''' </summary>
        Private myEditFlag As EEditFlag = EEditFlag.NotRegistered

        Public Property Index() As String
            Get
                Return myIndex
            End Get
            Set(ByVal Value As String)
                myIndex = Value
            End Set
        End Property

        Public Property Suffix() As String
            Get
                Return mySuffix
            End Get
            Set(ByVal Value As String)
                mySuffix = Value
            End Set
        End Property

        Public Property EditFlag() As EEditFlag
            Get
                Return myEditFlag
            End Get
            Set(ByVal Value As EEditFlag)
                myEditFlag = Value
            End Set
        End Property

        Public Function Copy() As CSuffixSetting
            Dim Ret As New CSuffixSetting
            With Ret
                .Index = Index
                .Suffix = Suffix
                .EditFlag = EditFlag
            End With
            Return Ret
        End Function
        Public Overloads Function Equals(ByVal objInfo As CSuffixSetting) As Boolean
            With objInfo
                ' Index and Suffix compare as exact, case-sensitive text. objInfo must not be
                ' Nothing, because its properties are read directly.
                If Not Index.Equals(.Index) Then
                    Return False
                End If
                If Not Suffix.Equals(.Suffix) Then
                    Return False
                End If
            End With
            Return True
        End Function

        Public Function IsEdited() As Boolean
            Select Case myEditFlag
                ' Only states with a pending change count as edited. Registered, NotRegistered and
                ' the error states give False.
                Case EEditFlag.Modified, EEditFlag.Appended, EEditFlag.Deleted
                    Return True
                Case Else
                    Return False
            End Select
        End Function
        ''' <summary>
        ''' An item in error is not counted as edited, and an edited item is not counted as in
        ''' error, so callers check both.
        ''' </summary>
        Public Function IsError() As Boolean
            Select Case Me.myEditFlag
                Case EEditFlag.OnError, EEditFlag.OnErrorDuplicate
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        Public Sub ClearData()
            ' Only Suffix is cleared. Index and EditFlag stay, so the item keeps its slot and its
            ' edit state.
            Suffix = ""
        End Sub

    End Class

    ''' <summary>
    ''' TypeName makes the XML type name SubjectInfoList instead of the class name.
    ''' </summary>
    <System.Xml.Serialization.XmlType(TypeName:="SubjectInfoList")> _
    Public Class CSubjectSettingCollection
        Inherits CollectionBase
        Public Sub New()
            MyBase.New()
        End Sub

        Default Public Property Item(ByVal index As Integer) As CSubjectSetting
            Get
                Return CType(MyBase.List(index), CSubjectSetting)
            End Get
            Set(ByVal value As CSubjectSetting)
                MyBase.List(index) = value
            End Set
        End Property
        Public Function Add(ByVal value As CSubjectSetting) As Integer
            ' CollectionBase rejects Nothing with ArgumentNullException. The return value is the
            ' new position.
            Add = MyBase.List.Add(value)
        End Function
        Public Function IndexOf(ByVal value As CSubjectSetting) As Integer
            ' CSubjectSetting does not override Equals(Object), so IndexOf, Contains and Remove
            ' match by reference.
            IndexOf = MyBase.List.IndexOf(value)
        End Function
        Public Sub Insert(ByVal index As Integer, ByVal value As CSubjectSetting)
            MyBase.List.Insert(index, value)
        End Sub
        Public Sub Remove(ByVal value As CSubjectSetting)
            ' CollectionBase raises ArgumentException when the value is not in the list.
            MyBase.List.Remove(value)
        End Sub
        Public Function Contains(ByVal value As CSubjectSetting) As Boolean
            Contains = MyBase.List.Contains(value)
        End Function

        Public Function Copy() As CSubjectSettingCollection
            Dim Ret As New CSubjectSettingCollection
            For i As Integer = 0 To Count - 1
                ' Each item goes through CSubjectSetting.Copy, so the new list holds new objects
                ' that keep their EditFlag.
                Ret.Add(Item(i).Copy)
            Next
            Return Ret
        End Function

        Public Overloads Function Equals(ByVal objInfo As CSubjectSettingCollection) As Boolean
            If objInfo Is Nothing Then
                Equals = False
            ElseIf objInfo.Count <> Me.Count Then
                Equals = False
            Else
                For i As Integer = 0 To Me.Count - 1
                    ' The comparison goes by position. EditFlag is ignored, and Entry is compared
                    ' as a Boolean through IsEntry.
                    If Not objInfo.Item(i).Equals(Me.Item(i)) Then
                        Equals = False
                        Exit Function
                    End If
                Next
                Equals = True
            End If
        End Function

        Public Function IsError() As Boolean
            ' Returns True as soon as any item is in an error state. An empty list gives False.
            For i As Integer = 0 To MyBase.Count - 1 Step 1
                If Me.Item(i).IsError() Then
                    Return True
                End If
            Next
            Return False
        End Function
        Public Function IsEdited() As Boolean
            ' Returns True as soon as any item is Modified, Appended or Deleted. An empty list
            ' gives False.
            For i As Integer = 0 To MyBase.Count - 1 Step 1
                If Me.Item(i).IsEdited() Then
                    Return True
                End If
            Next
            Return False
        End Function

    End Class

    <System.Xml.Serialization.XmlType(TypeName:="SubjectInfo")> _
    Public Class CSubjectSetting

        Private mySubjectNo As String = ""
        ''' <summary>
        ''' Entry starts as CStr(False), the text "False", so IsEntry can read it before anything is
        ''' set.
        ''' </summary>
        Private myEntry As String = CStr(False)
        Private mySubjectTitle As String = ""
        Private myEditFlag As EEditFlag = EEditFlag.NotRegistered

        Public Property SubjectNo() As String
            Get
                Return mySubjectNo
            End Get
            Set(ByVal Value As String)
                mySubjectNo = Value
            End Set
        End Property

        Public Property Entry() As String
            Get
                Return myEntry
            End Get
            Set(ByVal Value As String)
                myEntry = Value
            End Set
        End Property

        Public Property SubjectTitle() As String
            Get
                Return mySubjectTitle
            End Get
            Set(ByVal Value As String)
                mySubjectTitle = Value
            End Set
        End Property

        Public Property EditFlag() As EEditFlag
            Get
                Return myEditFlag
            End Get
            Set(ByVal Value As EEditFlag)
                myEditFlag = Value
            End Set
        End Property

        Public Function Copy() As CSubjectSetting
            Dim Ret As New CSubjectSetting
            With Ret
                .SubjectNo = SubjectNo
                .Entry = Entry
                .SubjectTitle = SubjectTitle
                .EditFlag = EditFlag
            End With
            Return Ret
        End Function

        Public Overloads Function Equals(ByVal objInfo As CSubjectSetting) As Boolean
            With objInfo
                ' objInfo must not be Nothing, because its properties are read directly. SubjectNo
                ' compares as exact text.
                If Not SubjectNo.Equals(.SubjectNo) Then
                Return False
                End If
                ' Comparing IsEntry rather than Entry makes "TRUE" and "True" equal. Text that
                ' CBool cannot read raises InvalidCastException.
                If Not IsEntry.Equals(.IsEntry) Then
                Return False
                End If
                If Not SubjectTitle.Equals(.SubjectTitle) Then
                Return False
                End If
            End With
            Return True
        End Function

        Public Sub SetDefault(ByVal _DoInit As Boolean)
            ' With _DoInit False, the number and edit flag are kept and only the content is reset.
            ' With True, the item also goes back to NotRegistered with no number.
            If _DoInit Then
                mySubjectNo = ""
                myEditFlag = EEditFlag.NotRegistered
            End If
            myEntry = CStr(False)
            mySubjectTitle = ""
        End Sub

        Public Function IsDefault(ByVal strDefaultNo As String) As Boolean
            ' Both values must be numeric text, or the result is False. Comparing them as Integer
            ' makes "007" match "7".
            If Not IsNumeric(mySubjectNo) Then Return False
            If Not IsNumeric(strDefaultNo) Then Return False
            If CInt(mySubjectNo) = CInt(strDefaultNo) Then
                Return True
            Else
                Return False
            End If
        End Function

        Public Function IsEntryByFlag() As Boolean
            Select Case myEditFlag
                ' An entry counts only in these three states and only while IsEntry is True.
                ' Deleted, NotRegistered and the error states give False even when Entry is
                ' "True".
                Case EEditFlag.Modified, EEditFlag.Appended, EEditFlag.Registered
                    If IsEntry Then
                        Return True
                    Else
                        Return False
                    End If
                Case Else
                    Return False
            End Select
        End Function

        Public Function IsEdited() As Boolean
            Select Case myEditFlag
                Case EEditFlag.Modified, EEditFlag.Appended, EEditFlag.Deleted
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        Public Function IsError() As Boolean
            Select Case myEditFlag
                Case EEditFlag.OnError, EEditFlag.OnErrorDuplicate
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        Public Function IsExist() As Boolean
            ' Or evaluates both calls, and neither call changes state. An item exists when it is
            ' an active entry or is in an error state.
            Return IsEntryByFlag() Or IsError()
        End Function
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsEntry() As Boolean
            Get
                ' XmlIgnore keeps IsEntry out of the XML, so only the Entry text is stored.
                Return CBool(myEntry)
            End Get
            Set(ByVal Value As Boolean)
                ' Assigning a Boolean to the String field converts it implicitly, so Entry becomes
                ' "True" or "False".
                myEntry = Value
            End Set
        End Property

        Public Sub ClearData()
            ' Only the title is cleared. SubjectNo, Entry and EditFlag stay as they are, unlike
            ' SetDefault, which also resets Entry.
            SubjectTitle = ""
        End Sub

    End Class
End Namespace
