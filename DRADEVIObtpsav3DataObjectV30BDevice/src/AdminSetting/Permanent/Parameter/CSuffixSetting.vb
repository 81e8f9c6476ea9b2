' Holds one suffix entry (index and suffix text) with an EEditFlag edit state, together with a
' list of such entries, all serialized to XML under the Parameter namespace. Copy duplicates all
' three fields, but Equals compares only index and suffix. IsEdited and IsError sort the flag into
' two groups, and ClearData resets only the suffix text. The collection copies item by item,
' compares position by position, and reports IsError or IsEdited when any item does.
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
Public Class CSuffixSetting

#Region "変数 Property"
    Private myIndex As String = ""
    Private mySuffix As String = ""
    ''' <summary>
    ''' New items start NotRegistered, so IsEdited and IsError both return False until the flag
    ''' changes.
    ''' </summary>
    Private myEditFlag As EEditFlag = EEditFlag.NotRegistered
#End Region

#Region "Property"

    ''' <summary>Index Property</summary>
    ''' <value>Indexにセットする値</value>
    ''' <returns>Indexプロパティの値</returns>
    Public Property Index() As [String]
        Get
            Return myIndex
        End Get
        Set(ByVal value As [String])
            myIndex = value
        End Set
    End Property

    ''' <summary>Suffix Property</summary>
    ''' <value>Suffixにセットする値</value>
    ''' <returns>Suffixプロパティの値</returns>
    Public Property Suffix() As [String]
        Get
            Return mySuffix
        End Get
        Set(ByVal value As [String])
            mySuffix = value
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
    Public Function Copy() As CSuffixSetting
        Dim copyInfo As New CSuffixSetting
        With copyInfo
            .Index = Index
            .Suffix = Suffix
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
    Public Overloads Function Equals(ByVal objInfo As CSuffixSetting) As Boolean
        ' Index is checked before Suffix, ordinal and case-sensitive. Items that differ only in
        ' EditFlag are equal. objInfo must not be Nothing.
        With objInfo
            If Not (Index.Equals(.Index)) Then
                Return False
            End If
            If Not (Suffix.Equals(.Suffix)) Then
                Return False
            End If
            Return True
        End With
    End Function

    ''' <summary>
    ''' EditFlag Check -Edited
    ''' </summary>
    ''' <returns>True :Edited False:not Edited</returns>
    ''' <remarks></remarks>
    Public Function IsEdited() As Boolean
        ' Registered, NotRegistered and the two error flags return False; only Modified, Appended
        ' and Deleted count as edited.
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
        ' Only OnError and OnErrorDuplicate count, independently of the edited group.
        Select Case myEditFlag
            Case EEditFlag.OnError, _
                 EEditFlag.OnErrorDuplicate
                Return True
            Case Else
                Return False
        End Select
    End Function

    ''' <summary>
    ''' Clear Data
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub ClearData()
        ' Index and EditFlag are kept, so the entry stays in place with empty text.
        Suffix = ""
    End Sub

#End Region

End Class

''' <summary>
''' SuffixSetting Collection
''' </summary>
''' <remarks></remarks>
<System.Xml.Serialization.XmlType(Namespace:="DataObjectV30B.Device.AdminSetting.Permanent.Parameter")> _
Public Class CSuffixSettingCollection
    Inherits System.Collections.CollectionBase

    ''' <summary>
    ''' An index outside 0 to Count-1 throws ArgumentOutOfRangeException from the underlying list.
    ''' </summary>
    Default Public Property Item(ByVal index As Integer) As CSuffixSetting
        Get
            Return CType(List.Item(index), CSuffixSetting)
        End Get
        Set(ByVal value As CSuffixSetting)
            Me.List(index) = value
        End Set
    End Property

    ''' <summary>
    ''' CollectionBase rejects Nothing with ArgumentNullException, so every stored item can be
    ''' copied, compared and queried by the loops below.
    ''' </summary>
    Public Function Add(ByVal value As CSuffixSetting) As Integer
        Return (List.Add(value))
    End Function

    ''' <summary>
    ''' List lookups use Object.Equals, which the typed Equals overload does not override. IndexOf,
    ''' Contains and Remove therefore match only the same instance.
    ''' </summary>
    Public Function IndexOf(ByVal value As CSuffixSetting) As Integer
        Return (List.IndexOf(value))
    End Function

    Public Sub Insert(ByVal index As Integer, ByVal value As CSuffixSetting)
        Me.List.Insert(index, value)
    End Sub

    Public Sub Remove(ByVal value As CSuffixSetting)
        Me.List.Remove(value)
    End Sub

    Public Function Contains(ByVal value As CSuffixSetting) As Boolean
        Return (Me.List.Contains(value))
    End Function

    ''' <summary>
    ''' Each element goes through CSuffixSetting.Copy, so the result holds separate items in the
    ''' same order.
    ''' </summary>
    Public Function Copy() As CSuffixSettingCollection
        Dim copyInfoCol As New CSuffixSettingCollection

        Dim i As Integer
        For i = 0 To Me.Count - 1
            copyInfoCol.Add(Item(i).Copy)
        Next

        Return copyInfoCol
    End Function

    ''' <summary>
    ''' Nothing or a different count gives False, and then items are compared by position. For
    ''' example, [A, B] against [B, A] is unequal, while two empty collections are equal.
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CSuffixSettingCollection) As Boolean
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
        ' Returns at the first item flagged OnError or OnErrorDuplicate; an empty collection
        ' returns False.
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
        ' True as soon as any item is Modified, Appended or Deleted; an empty collection returns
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
