Imports System.Xml.Serialization

Namespace AdminInfo.Counter

    ''' <summary>
    ''' Typed list of print counters, serialized under this XML namespace.
    ''' </summary>
    <XmlType(Namespace:="DataObjectV62.Device.AdminInfo.Counter")> _
    Public Class CPrintCounterInfoList
        Inherits System.Collections.CollectionBase

#Region "Constructor"

        ''' <summary>
        ''' Constructor
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            MyBase.New()
        End Sub

#End Region

#Region "Public Methods"

        ''' <summary>
        ''' Gets the element value specified by index.
        ''' </summary>
        ''' <value></value>
        Default Public Property Item(ByVal index As Integer) As Parameter.CPrintCounterInfo
            Get
                ' The cast always succeeds, because only CPrintCounterInfo can be added through
                ' this class.
                Return CType(Me.List.Item(index), Parameter.CPrintCounterInfo)
            End Get
            Set(ByVal Value As Parameter.CPrintCounterInfo)
                Me.List.Item(index) = Value
            End Set
        End Property

        ''' <summary>
        ''' Add the element to List.
        ''' </summary>
        ''' <param name="value">Add the element</param>
        ''' <returns>index of the List defended the added value</returns>
        Public Function Add(ByVal value As Parameter.CPrintCounterInfo) As Integer
            ' CollectionBase rejects Nothing with ArgumentNullException, so every element is
            ' non-Nothing when Copy and GetByType read it.
            Return Me.List.Add(value)
        End Function

        ''' <summary>
        ''' Returns the index in List of the specified object.
        ''' </summary>
        ''' <param name="value">Return the index of the specified object.</param>
        ''' <returns>If the specified object was returned if there is not, -1 is returned.</returns>
        Public Function IndexOf(ByVal value As Parameter.CPrintCounterInfo) As Integer
            Return Me.List.IndexOf(value)
        End Function

        ''' <summary>
        ''' Inserts the element at the specified index of the List.
        ''' </summary>
        ''' <param name="index">The zero-based index of the List at which value should be inserted.</param>
        ''' <param name="value">The object to add to the List.</param>
        Public Sub Insert(ByVal index As Integer, ByVal value As Parameter.CPrintCounterInfo)
            Me.List.Insert(index, value)
        End Sub

        ''' <summary>
        ''' Remove the specified object.
        ''' </summary>
        ''' <param name="value">Remove the specified object.</param>
        Public Sub Remove(ByVal value As Parameter.CPrintCounterInfo)
            ' Throws ArgumentException when the value is not in the list.
            Me.List.Remove(value)
        End Sub

        ''' <summary>
        ''' Determine whether an element is included in List.
        ''' </summary>
        ''' <param name="value">The object to be determined </param>
        ''' <returns>If this List contains a value return true, otherwise false.</returns>
        Public Function Contains(ByVal value As Parameter.CPrintCounterInfo) As Boolean
            Return Me.List.Contains(value)
        End Function

        ''' <summary>
        ''' Create an instace and returns.
        ''' </summary>
        ''' <returns>Returns the generated instance.</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CPrintCounterInfoList
            Dim wObjInfo As New CPrintCounterInfoList

            ' Fills the new list from each element's own Copy, keeping the order.
            For i As Integer = 0 To (Me.Count - 1) Step 1
                wObjInfo.Add(Item(i).Copy)
            Next i

            Return wObjInfo
        End Function


        ''' <summary>
        ''' To compare the instances.
        ''' </summary>
        ''' <param name="objInfo">The instance to compare.</param>
        ''' <returns>True - The instances are same.<br/>
        ''' False - The instances are not same. or Equals(objInfo) is null.</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CPrintCounterInfoList) As Boolean
            If objInfo Is Nothing Then
                Return False
            End If

            ' Checking the count first keeps the loop within the bounds of both lists.
            If objInfo.Count <> Me.Count Then
                Return False
            End If

            ' Elements are compared by position, so order matters. Two empty lists are equal.
            For i As Integer = 0 To (Me.Count - 1) Step 1
                If objInfo.Item(i).Equals(Me.Item(i)) = False Then
                    Return False
                End If
            Next i

            Return True
        End Function

        ''' <summary>
        ''' 対象タイプを取得する
        ''' </summary>
        ''' <param name="_Type">型名</param>
        ''' <returns>情報</returns>
        ''' <remarks></remarks>
        Public Function GetByType(ByVal _Type As ETotalPrintCounterType) As Long
            ' Matches on the enum member name, so renaming a member changes which Type it finds,
            ' while reordering members does not. For example, BwLongSize finds an element whose
            ' Type is "BwLongSize".
            Dim _TypeString = _Type.ToString
            ' If several elements share a Type, the first one wins.
            For i As Integer = 0 To (Me.Count - 1) Step 1
                If (Me.Item(i).Type.Equals(_TypeString)) Then
                    Return Convert.ToInt64(Me.Item(i).Count)
                End If
            Next
            ' -1 means no element carries that Type.
            Return -1
        End Function
#End Region
        ''' <summary>
        ''' 集計区分種別
        ''' </summary>
        ''' <remarks></remarks>
        Public Enum ETotalPrintCounterType
            ''' <summary>A3-sideと2sideをカウントした合計</summary>
            BwTotal
            ''' <summary>フルカラー合計</summary>
            FullColorTotal
            ''' <summary>バイカラー合計</summary>
            BiColorTotal
            ''' <summary>大判白黒</summary>
            BwLarge
            ''' <summary>大判フルカラー</summary>
            FullColorLarge
            ''' <summary>大判バイカラー</summary>
            BiColorLarge
            ''' <summary>長辺紙白黒</summary>
            BwLongSize
            ''' <summary>長辺紙フルカラー</summary>
            FullColorLongSize
            ''' <summary>長辺紙バイカラー</summary>
            BiColorLongSize
        End Enum
    End Class

End Namespace
