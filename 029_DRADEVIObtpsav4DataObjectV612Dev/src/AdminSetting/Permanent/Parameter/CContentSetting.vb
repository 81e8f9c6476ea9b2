Option Strict On

Imports DRADEVIO.bt.psa.v4.DataObjectV612.Device.Common.CEnumDefine
Imports System.Xml.Serialization

Namespace AdminSetting.Permanent.Parameter

    ''' <summary>Content settings public class</summary>
    <XmlType(TypeName:="ContentInfo")> Public Class CContentSetting

#Region " Member "
        'Content NO
        Private myContentNo As String

        'Entry
        Private myEntry As String

        'Content
        Private myContent As String

        'Edit Flag
        Private myEditFlag As EEditFlag

#End Region

#Region " Constructors & Destructors "
        ''' <summary>Constructor</summary>
        Public Sub New()

            ' Entry starts as "False" (CStr(False)) so that IsEntry can parse it. An empty Entry
            ' would make CBool throw.
            myContentNo = ""
            myEntry = CStr(False)
            myContent = ""


            ' 登録状態の初期値を設定する
            myEditFlag = EEditFlag.NotRegistered

        End Sub

#End Region

#Region " Property "

        ''' <summary>List position Content property</summary>
        Public Property ContentNo() As String
            Get
                Return myContentNo
            End Get
            Set(ByVal Value As String)
                myContentNo = Value
            End Set
        End Property

        ''' <summary>Entry property</summary>
        Public Property Entry() As String
            Get
                Return myEntry
            End Get
            Set(ByVal Value As String)
                myEntry = Value
            End Set
        End Property

        ''' <summary>セミコロン（;）で区切られた編集文字の文字コード（16進数4byte)</summary>
        Public Property Content() As String
            Get
                Return myContent
            End Get
            Set(ByVal Value As String)
                myContent = Value
            End Set
        End Property

        ''' <summary>Edit Flag property</summary>
        Public Property EditFlag() As EEditFlag
            Get
                Return myEditFlag
            End Get
            Set(ByVal Value As EEditFlag)
                myEditFlag = Value
            End Set
        End Property


#End Region

#Region "Copy"
        ''' <summary>Copies the ContentInfo instance</summary>
        ''' <returns>A ContentInfo instance</returns>
        Public Function Copy() As CContentSetting

            ' EditFlag is copied too, so the copy keeps the edit state even though Equals ignores
            ' it.
            Dim objCopy As New CContentSetting

            With objCopy
                .ContentNo = ContentNo
                .Entry = Entry
                .Content = Content
                .EditFlag = EditFlag
            End With

            Return objCopy

        End Function
#End Region

#Region "Equals"
        ''' <summary>Determine whether this instance of ContentInfo is equal to another</summary>
        ''' <param name="objInfo">Instance to compare</param>
        ''' <returns>True if equal; False if not</returns>
        Public Function Equals(ByVal objInfo As CContentSetting) As Boolean
            With objInfo
                ' EditFlag is not compared. Two settings with the same number, entry and content
                ' are equal whatever their edit state.
                If Not ContentNo.Equals(.ContentNo) Then Return False
                ' Entry is compared through IsEntry, so "True" and "true" match. A Entry value
                ' that CBool cannot read, on either side, throws InvalidCastException.
                If Not IsEntry.Equals(.IsEntry) Then Return False
                If Not Content.Equals(.Content) Then Return False
            End With
            Return True
        End Function
#End Region

#Region " Method "
        ''' <summary>Clears instance to default value.</summary>
        ''' <param name="_DoInit">Runs the init process if true</param>
        Public Sub SetDefault(ByVal _DoInit As Boolean)
            ' When _DoInit is False, ContentNo and EditFlag are kept and only Entry and Content
            ' are reset.
            If _DoInit Then
                '初期化
                myContentNo = ""
                myEditFlag = EEditFlag.NotRegistered
            End If

            myEntry = CStr(False)
            myContent = ""
        End Sub

        ''' <summary>引数と内部のContent Noがデフォルトと同じであるか判断していする</summary>
        ''' <param name="strDefaultNo">デフォルトのNo</param>
        ''' <returns>同じ場合True : 異なる場合False</returns>
        Public Function IsDefault(ByVal strDefaultNo As String) As Boolean
            'None数値はあり得ない
            If Not IsNumeric(myContentNo) Then Return False
            ' Both values must be numeric before CInt runs. A non-numeric value returns False
            ' instead of throwing.
            If Not IsNumeric(strDefaultNo) Then Return False

            ' The comparison is numeric, so "01" equals "1". CInt rounds half to even, so "2.5"
            ' equals "2". A value outside Integer range, such as "3000000000", passes IsNumeric
            ' but throws OverflowException here.
            If CInt(myContentNo) = CInt(strDefaultNo) Then
                '同じ(=デフォルト)
                Return True
            End If

            Return False
        End Function

        ''' <summary>Entryかどうか判断していする</summary>
        ''' <returns> Entry：True　UnEntry： False</returns>
        Public Function IsEntryByFlag() As Boolean
            ' Only Modified, Registered and Appended can report an entry, and then only when Entry
            ' is true. Deleted, error and all other states report False.
            Select Case myEditFlag
                Case EEditFlag.Modified, EEditFlag.Registered, EEditFlag.Appended
                    Return IsEntry

                Case EEditFlag.Deleted
                    Return False

                Case Else
                    Return False

            End Select
        End Function

        ''' <summary>Editされているかを判断する</summary>
        ''' <returns> Edit：True　UnEdit： False</returns>
        Public Function IsEdited() As Boolean
            ' Registered on its own is not an edit. Only Modified, Appended and Deleted count as
            ' edits.
            Select Case myEditFlag
                Case EEditFlag.Modified, EEditFlag.Appended, EEditFlag.Deleted
                    Return True
                Case Else
                    Return False
            End Select

        End Function

        ''' <summary>Editにより発生しているエラーを判断する</summary>
        ''' <returns> Yes：True　NO： False</returns>
        Public Function IsError() As Boolean
            ' OnError and OnErrorDuplicate are the only states treated as errors.
            Select Case myEditFlag
                Case EEditFlag.OnError, EEditFlag.OnErrorDuplicate
                    Return True
                Case Else
                    Return False
            End Select

        End Function

        ''' <summary>内部データが存在するかを判断する</summary>
        ''' <returns> Exist：True　UnExist： False　</returns>
        Public Function IsExist() As Boolean
            'Edit削除されていないか、またはEditにより発生しているエラーで...
            Return (IsEntryByFlag() Or IsError())
        End Function

#End Region

#Region "Property"
        ''' <summary>Gets or sets the Entry value as a Boolean</summary>
        <XmlIgnore()>
        Public Property IsEntry() As Boolean
            Get
                ' CBool throws InvalidCastException on an empty Entry; the constructor and
                ' SetDefault store "False" to avoid that. XmlIgnore keeps this view out of XML, so
                ' only Entry is serialized.
                Return CBool(myEntry)
            End Get
            Set(ByVal Value As Boolean)
                ' CStr writes "True" or "False", the form CBool reads back.
                myEntry = CStr(Value)
            End Set
        End Property
#End Region

        Public Sub ClearData()
            ' Only Content is cleared. Unlike SetDefault, this keeps ContentNo, Entry and
            ' EditFlag.
            Content = ""
        End Sub
    End Class

    ''' <summary>Collection of Content settings.
    ''' </summary>
    <XmlType(TypeName:="ContentInfoList")> Public Class CContentSettingCollection
        Inherits CollectionBase


        ''' <summary>Instance of a ContentSettingCollection</summary>
        Public Sub New()

        End Sub

        ''' <summary>Gets or sets an item in the collection</summary>
        Default Public Property Item(ByVal index As Integer) As CContentSetting
            Get
                ' An index out of range throws ArgumentOutOfRangeException from the underlying
                ' list.
                Return CType(List(index), CContentSetting)
            End Get
            Set(ByVal Value As CContentSetting)
                List(index) = Value
            End Set
        End Property

        ''' <summary>Adds the specified content setting into ContentSettingCollection.</summary>
        ''' <param name="value">Content setting to add</param>
        ''' <returns>Position where the item has been added</returns>
        Public Overloads Function Add(ByVal value As CContentSetting) As Integer
            Return (List.Add(value))
        End Function

        ''' <summary>Gets the index of a specified content setting.</summary>
        ''' <param name="value">Content setting to find</param>
        ''' <returns>Position if exists, else negative</returns>
        Public Overloads Function IndexOf(ByVal value As CContentSetting) As Integer
            ' IndexOf, Contains and Remove rely on Object.Equals, which the typed Equals does not
            ' override. They match by reference, not by field values.
            Return (List.IndexOf(value))
        End Function

        ''' <summary>Insert the specified content setting into ContentSettingCollection.</summary>
        ''' <param name="index">Position to insert at</param>
        ''' <param name="value">Content setting to insert</param>
        Public Overloads Sub Insert(ByVal index As Integer, ByVal value As CContentSetting)
            List.Insert(index, value)
        End Sub

        ''' <summary>Removes the first occurrence of a specified content setting from the collection.</summary>
        ''' <param name="value">Content setting to remove</param>
        Public Overloads Sub Remove(ByVal value As CContentSetting)
            List.Remove(value)
        End Sub

        ''' <summary>Determines if the collection contains the specified content setting.</summary>
        ''' <param name="value">Content setting to find</param>
        ''' <returns>True if contained</returns>
        Public Overloads Function Contains(ByVal value As CContentSetting) As Boolean
            Return (List.Contains(value))
        End Function

        ''' <summary>Copy ContentSettingCollection object to a new instance.</summary>
        ''' <returns>A instance of a ContentSettingCollection</returns>
        Public Function Copy() As CContentSettingCollection
            Dim objCopy As New CContentSettingCollection

            For i As Integer = 0 To (Me.List.Count - 1)
                ' Each element is copied, so edits to the copy do not reach the original's items.
                ' A Nothing element throws NullReferenceException here.
                objCopy.Add(CType(Me.List(i), CContentSetting).Copy())
            Next

            Return objCopy
        End Function

        ''' <summary>Determine whether this instance of ContentSettingCollection is equal to another</summary>
        ''' <param name="objInfo">Collection to compare</param>
        ''' <returns>True if equal; False if not</returns>
        Public Overloads Function Equals(ByVal objInfo As CContentSettingCollection) As Boolean
            'In case of invalid data.
            If objInfo Is Nothing Then Return False

            ' The comparison is positional: the same settings in a different order are not equal.
            ' An item with a Nothing element throws.
            If objInfo.Count <> Me.List.Count Then
                Return False
            End If

            For index As Integer = 0 To (Me.List.Count - 1)
                'Not same.
                If Not objInfo.Item(index).Equals(Item(index)) Then
                    Return False
                End If
            Next

            'Is same.
            Return True
        End Function

        ''' <summary>ContentErrorが存在するかを判断する</summary>
        ''' <returns> Yes：True　NO： False</returns>
        Public Function IsError() As Boolean
            Dim objInfo As CContentSetting

            ' The loop stops at the first element in error. An empty collection returns False.
            For index As Integer = 0 To (List.Count - 1)
                objInfo = Me.Item(index)
                If objInfo.IsError() Then
                    Return True
                End If
            Next
            Return False
        End Function

        ''' <summary>編集されているかを判断する</summary>
        ''' <returns> Yes：True　NO： False</returns>
        Public Function IsEdited() As Boolean
            Dim objInfo As CContentSetting

            ' The loop stops at the first edited element. An empty collection returns False.
            For index As Integer = 0 To (List.Count - 1)
                objInfo = Me.Item(index)
                If objInfo.IsEdited Then
                    Return True
                End If
            Next
            Return False
        End Function

    End Class

End Namespace
