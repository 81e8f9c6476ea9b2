' Holds one numbered subject entry (number, entry text and title) with an EEditFlag edit state,
' together with a list of such entries. The item's flag queries sort EditFlag into entry, edited
' and error groups, and IsExist combines the entry and error groups. Copy duplicates all four
' fields, but Equals compares only number, entry text and title. SetDefault, ClearData and the
' IsEntry Boolean view all write the same fields the XML serializer reads. The collection copies
' item by item, compares position by position, and reports IsError or IsEdited when any item does.
Option Strict On
Option Explicit On

Imports System.Collections
Imports System.Xml.Serialization

Imports DRADEVIO.bt.psa.v3.DataObjectV30B.Device.Common.CEnumDefine

Namespace AdminSetting.Permanent.Parameter
'--------------------------------------------------------------------------------------------------------------------
' Class Outline:10.49.	システム設定 (Parameter)
'--------------------------------------------------------------------------------------------------------------------
''' <summary>
''' 10.49.	システム設定
''' </summary>
<System.Xml.Serialization.XmlType(Namespace:="DataObjectV30B.Device.AdminSetting.Permanent.Parameter")> _
Public Class CSubjectSetting

#Region "変数 Property"
    Private mySubjectNo As String = ""
    ''' <summary>
    ''' CStr(False) yields "False", the same text that IsEntry's setter writes, so both paths store
    ''' one form.
    ''' </summary>
    Private myEntry As String = CStr(False)
    Private mySubjectTitle As String = ""
    ''' <summary>
    ''' New items start NotRegistered, so IsEntryByFlag, IsEdited, IsError and IsExist all return
    ''' False until the flag changes.
    ''' </summary>
    Private myEditFlag As EEditFlag = EEditFlag.NotRegistered
#End Region

#Region "Property"

    ''' <summary>SubjectNo Property</summary>
    ''' <value>SubjectNoにセットする値</value>
    ''' <returns>SubjectNoプロパティの値</returns>
    Public Property SubjectNo() As [String]
        Get
            Return mySubjectNo
        End Get
        Set(ByVal value As [String])
            mySubjectNo = value
        End Set
    End Property

    ''' <summary>Entry Property</summary>
    ''' <value>Entryにセットする値</value>
    ''' <returns>Entryプロパティの値</returns>
    Public Property Entry() As [String]
        Get
            Return myEntry
        End Get
        Set(ByVal value As [String])
            myEntry = value
        End Set
    End Property


    ''' <summary>SubjectTitle Property</summary>
    ''' <value>SubjectTitleにセットする値</value>
    ''' <returns>SubjectTitleプロパティの値</returns>
    Public Property SubjectTitle() As [String]
        Get
            Return mySubjectTitle
        End Get
        Set(ByVal value As [String])
            mySubjectTitle = value
        End Set
    End Property

    ''' <summary>EditFlag Property</summary>
    ''' <value>EditFlagにセットする値</value>
    ''' <returns>EditFlagプロパティの値</returns>
    Public Property EditFlag() As EEditFlag
        Get
            Return myEditFlag
        End Get
        Set(ByVal value As EEditFlag)
            myEditFlag = value
        End Set
    End Property
#End Region

#Region "Method"
    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()

    End Sub

    ''' <summary>
    ''' Copy
    ''' </summary>
    ''' <returns>複製情報</returns>
    ''' <remarks></remarks>
    Public Function Copy() As CSubjectSetting
        Dim copyInfo As New CSubjectSetting
        With copyInfo
            .SubjectNo = SubjectNo
            .Entry = Entry
            .SubjectTitle = SubjectTitle
            ' EditFlag is carried into the copy even though Equals does not compare it.
            .EditFlag = EditFlag
        End With
        Return copyInfo
    End Function

    ''' <summary>
    ''' Equals
    ''' </summary>
    ''' <returns>true:一致 false:不一致</returns>
    ''' <remarks></remarks>
    Public Overloads Function Equals(ByVal objInfo As CSubjectSetting) As Boolean
        ' Only SubjectNo, Entry and SubjectTitle are compared, ordinal and case-sensitive. Two
        ' items that differ only in EditFlag are equal. objInfo must not be Nothing.
        With objInfo
            If Not (SubjectNo.Equals(.SubjectNo)) Then
                Return False
            End If
            If Not (Entry.Equals(.Entry)) Then
                Return False
            End If
            If Not (SubjectTitle.Equals(.SubjectTitle)) Then
                Return False
            End If
            Return True
        End With
    End Function

    ''' <summary>
    ''' Set Initial Value
    ''' </summary>
    ''' <param name="_DoInit">true:Flag初期化あり</param>
    ''' <remarks></remarks>
    Public Overloads Sub SetDefault(ByVal _DoInit As Boolean)
        ' With _DoInit False, the entry keeps its number and edit state and only its content
        ' resets. With True, it returns to the constructed state.
        If _DoInit Then
            mySubjectNo = ""
            myEditFlag = EEditFlag.NotRegistered
        End If
        myEntry = CStr(False)
        mySubjectTitle = ""
    End Sub

    ''' <summary>
    ''' Is Default Data
    ''' </summary>
    ''' <param name="strDefaultNo">Default No.</param>
    ''' <returns>True:default False:not default</returns>
    ''' <remarks></remarks>
    Public Function IsDefault(ByVal strDefaultNo As String) As Boolean
        ' Both sides must be numeric and are then compared as integers, so "03" matches "3" and ""
        ' never matches. CInt rounds fractional text and throws OverflowException beyond the
        ' Integer range, for example "3000000000".
        If Not (IsNumeric(mySubjectNo)) Then
            Return False
        End If
        If Not (IsNumeric(strDefaultNo)) Then
            Return False
        End If
        If CInt(mySubjectNo) = CInt(strDefaultNo) Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' EditFlag Check -Entry
    ''' </summary>
    ''' <returns>True :Entry False:not Entry</returns>
    ''' <remarks></remarks>
    Public Function IsEntryByFlag() As Boolean
        ' Registered counts as an entry but not as edited; Deleted is the reverse. Deleted,
        ' NotRegistered and both error flags return False here.
        Select Case myEditFlag
            Case EEditFlag.Modified, _
                 EEditFlag.Appended, _
                 EEditFlag.Registered
                Return True
            Case EEditFlag.Deleted
                Return False
            Case Else
                Return False
        End Select
    End Function

    ''' <summary>
    ''' EditFlag Check -Edited
    ''' </summary>
    ''' <returns>True :Edited False:not Edited</returns>
    ''' <remarks></remarks>
    Public Function IsEdited() As Boolean
        ' Registered, NotRegistered and the two error flags return False, so an item that was only
        ' registered does not count as edited.
        Select Case myEditFlag
            Case EEditFlag.Modified, _
                  EEditFlag.Appended, _
                  EEditFlag.Deleted
                Return True
            Case Else
                Return False
        End Select
    End Function

    ''' <summary>
    ''' EditFlag Check -Error
    ''' </summary>
    ''' <returns>True :Error False:not Error</returns>
    ''' <remarks></remarks>
    Public Function IsError() As Boolean
        ' Only the two error flags count. An item flagged with an error is neither an entry nor
        ' edited by the other two queries.
        Select Case myEditFlag
            Case EEditFlag.OnError, _
                 EEditFlag.OnErrorDuplicate
                Return True
            Case Else
                Return False
        End Select
    End Function

    ''' <summary>
    ''' Is Exist
    ''' </summary>
    ''' <returns>true:exist false:not exist</returns>
    ''' <remarks>[Entry, Error] = Exist</remarks>
    Public Function IsExist() As Boolean
        ' Or evaluates both calls without short-circuiting. The result is True for Modified,
        ' Appended, Registered, OnError and OnErrorDuplicate, and False for Deleted and
        ' NotRegistered.
        Return (IsEntryByFlag() Or IsError())
    End Function

    ''' <summary>
    ''' Exist check
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlIgnore()> _
    Public Property IsEntry() As [Boolean]
        Get
            ' CBool accepts "True" or "False" in any case, or numeric text; other text throws
            ' InvalidCastException. Because of XmlIgnore, only the Entry string is serialized.
            Return CBool(myEntry)
        End Get
        Set(ByVal value As [Boolean])
            myEntry = CStr(value)
        End Set
    End Property

    ''' <summary>
    ''' Clear Data
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub ClearData()
        ' Only the title is cleared. SubjectNo, Entry and EditFlag keep their values, unlike
        ' SetDefault, which also resets Entry.
        SubjectTitle = ""
    End Sub

#End Region

End Class

''' <summary>
''' Subject Collection
''' </summary>
''' <remarks></remarks>
<System.Xml.Serialization.XmlType(Namespace:="DataObjectV30B.Device.AdminSetting.Permanent.Parameter")> _
Public Class CSubjectSettingCollection
    Inherits System.Collections.CollectionBase

    ''' <summary>
    ''' An index outside 0 to Count-1 throws ArgumentOutOfRangeException from the underlying list.
    ''' </summary>
    Default Public Property Item(ByVal index As Integer) As CSubjectSetting
        Get
            Return CType(List.Item(index), CSubjectSetting)
        End Get
        Set(ByVal value As CSubjectSetting)
            Me.List(index) = value
        End Set
    End Property

    ''' <summary>
    ''' CollectionBase rejects Nothing with ArgumentNullException, so every stored item can be
    ''' copied, compared and queried by the loops below.
    ''' </summary>
    Public Function Add(ByVal value As CSubjectSetting) As Integer
        Return (List.Add(value))
    End Function

    ''' <summary>
    ''' List lookups use Object.Equals, which the typed Equals overload does not override. IndexOf,
    ''' Contains and Remove therefore find only the same instance, not an equal copy.
    ''' </summary>
    Public Function IndexOf(ByVal value As CSubjectSetting) As Integer
        Return (List.IndexOf(value))
    End Function

    Public Sub Insert(ByVal index As Integer, ByVal value As CSubjectSetting)
        Me.List.Insert(index, value)
    End Sub

    Public Sub Remove(ByVal value As CSubjectSetting)
        Me.List.Remove(value)
    End Sub

    Public Function Contains(ByVal value As CSubjectSetting) As Boolean
        Return (Me.List.Contains(value))
    End Function

    ''' <summary>
    ''' Each element is duplicated through CSubjectSetting.Copy, so the result holds its own items
    ''' in the same order, each with its EditFlag.
    ''' </summary>
    Public Function Copy() As CSubjectSettingCollection
        Dim copyInfoCol As New CSubjectSettingCollection

        Dim i As Integer
        For i = 0 To Me.Count - 1
            copyInfoCol.Add(Item(i).Copy)
        Next

        Return copyInfoCol
    End Function

    ''' <summary>
    ''' Nothing or a different count gives False. Items are then compared position by position, so
    ''' the same items in another order are unequal. Two empty collections are equal.
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CSubjectSettingCollection) As Boolean
        If objInfo Is Nothing Then
            Return False
        End If
        If objInfo.Count <> Me.Count Then
            Return False
        End If

        Dim i As Integer
        For i = 0 To Count - 1
            If Not (objInfo.Item(i).Equals(Item(i))) Then
                Return False
            End If
        Next
        Return True
    End Function


    ''' <summary>
    ''' Error Check
    ''' </summary>
    ''' <returns>true:Error有  false:Errorなし</returns>
    ''' <remarks></remarks>
    Public Function IsError() As Boolean
        ' Stops at the first item in an error state; an empty collection returns False.
        Dim i As Integer
        For i = 0 To Me.Count - 1
            If Me.Item(i).IsError Then
                Return True
            End If
        Next
        Return False
    End Function

    ''' <summary>
    ''' Edited Check
    ''' </summary>
    ''' <returns>true:Edited有  false:Editedなし</returns>
    ''' <remarks></remarks>
    Public Function IsEdited() As Boolean
        ' True as soon as one item is Modified, Appended or Deleted; an empty collection returns
        ' False.
        Dim i As Integer
        For i = 0 To Me.Count - 1
            If Me.Item(i).IsEdited Then
                Return True
            End If
        Next
        Return False
    End Function

End Class

End Namespace
