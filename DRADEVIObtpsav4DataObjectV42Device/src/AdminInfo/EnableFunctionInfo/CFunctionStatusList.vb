' Keeps an ordered, typed list of CFunctionStatus on top of CollectionBase, which stores the items
' as Object in its protected List. Copy duplicates every element through CFunctionStatus.Copy.
' Equals first compares counts and then pairs the elements position by position.
Imports System
Imports System.Xml.Serialization

Namespace AdminInfo.EnableFunctionInfo
    '■Class内容：機能ステイタスリストクラス
    '-------------------------------------------------------------------------------
    <XmlType(TypeName:="FunctionStatusList")> _
        Public Class CFunctionStatusList
        Inherits System.Collections.CollectionBase

        Public Sub New()
            MyBase.New()
        End Sub

        ' インデクサの定義
        Default Public Property Item(ByVal index As Integer) As CFunctionStatus
            Get
                ' Throws ArgumentOutOfRangeException for an index outside 0 to Count-1, and
                ' InvalidCastException if the slot holds another type.
                Return CType(MyBase.List(index), CFunctionStatus)
            End Get
            Set(ByVal Value As CFunctionStatus)
                MyBase.List(index) = Value
            End Set
        End Property

        Public Function Add(ByVal Value As CFunctionStatus) As Integer
            ' Returns the index of the new item, which is the Count before the call.
            Return MyBase.List.Add(Value)
        End Function

        ''' <summary>
        ''' Matching here uses Object.Equals, which CFunctionStatus does not override, so only the
        ''' same instance is found, not one with equal code and status.
        ''' </summary>
        Public Function IndexOf(ByVal value As CFunctionStatus) As Integer
            Return MyBase.List.IndexOf(value)
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal Value As CFunctionStatus)
            MyBase.List.Insert(index, Value)
        End Sub

        Public Sub Remove(ByVal Value As CFunctionStatus)
            MyBase.List.Remove(Value)
        End Sub

        Public Function Contains(ByVal Value As CFunctionStatus) As Boolean
            Return MyBase.List.Contains(Value)
        End Function

        Public Function Copy() As CFunctionStatusList
            Dim obj As New CFunctionStatusList()

            Dim idx As Integer
            For idx = 0 To Count - 1
                ' Each element is copied, so changing a status in the copy leaves this list
                ' unchanged.
                obj.Add(Item(idx).Copy)
            Next idx

            Return obj
        End Function

        Public Overloads Function Equals(ByVal objInfo As CFunctionStatusList) As Boolean
            If (objInfo Is Nothing) Then
                Return False
            End If
            ' Equal counts are required first. After that the lists must match in order: [LK-101,
            ' LK-102] against [LK-102, LK-101] is unequal. Two empty lists are equal.
            If (Not objInfo.Count.Equals(Me.Count)) Then
                Return False
            End If

            Dim idx As Integer
            For idx = 0 To Count - 1
                If (Not objInfo.Item(idx).Equals(Me.Item(idx))) Then
                    Return False
                End If
            Next idx
            Return True
        End Function
    End Class
End Namespace
