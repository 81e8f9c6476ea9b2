' Typed list of CSuffixSetting built on CollectionBase and serialised as "SuffixInfoList". Typed
' accessors cast through the base list. Copy clones every entry through CSuffixSetting.Copy.
' Equals checks the counts first and then compares the entries pairwise by position. IsError and
' IsEdited stop at the first entry that reports the state.
Imports System
Imports System.Collections
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device.Common.CEnumDefine

Namespace AdminSetting.Permanent.Parameter

    <System.Xml.Serialization.XmlType(TypeName:="SuffixInfoList")> _
    Public Class CSuffixSettingCollection
        Inherits CollectionBase
        Public Sub New()
            MyBase.New()
        End Sub

        Default Public Property Item(ByVal index As Integer) As CSuffixSetting
            Get
                ' The cast holds for entries added through the typed members of this class.
                Return CType(MyBase.List(index), CSuffixSetting)
            End Get
            Set(ByVal value As CSuffixSetting)
                MyBase.List(index) = value
            End Set
        End Property

        Public Function Add(ByVal value As CSuffixSetting) As Integer
            Add = MyBase.List.Add(value)
        End Function

        ''' <summary>
        ''' The base list matches with Object.Equals(Object), so IndexOf, Remove and Contains find
        ''' only the identical instance, never an entry that merely has equal text.
        ''' </summary>
        Public Function IndexOf(ByVal value As CSuffixSetting) As Integer
            IndexOf = MyBase.List.IndexOf(value)
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CSuffixSetting)
            MyBase.List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As CSuffixSetting)
            MyBase.List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CSuffixSetting) As Boolean
            Contains = MyBase.List.Contains(value)
        End Function

        Public Function Copy() As CSuffixSettingCollection
            Dim ret As New CSuffixSettingCollection
            ' Each entry is cloned, so the returned collection shares no CSuffixSetting objects
            ' with this one.
            For i As Integer = 0 To Me.Count - 1 Step 1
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
                    ' Position matters: equal entries in another order make the collections
                    ' unequal, and a Nothing entry raises NullReferenceException.
                    If Not objInfo.Item(i).Equals(Me.Item(i)) Then
                        Equals = False
                        Exit Function
                    End If
                Next
                Equals = True
            End If
        End Function

        Public Function IsError() As Boolean
            ' An empty collection returns False, and IsEdited below follows the same early-exit
            ' pattern.
            For i As Integer = 0 To MyBase.Count - 1 Step 1
                If Me.Item(i).IsError() Then
                    Return True
                End If
            Next
            Return False
        End Function

        Public Function IsEdited() As Boolean
            For i As Integer = 0 To MyBase.Count - 1 Step 1
                If Me.Item(i).IsEdited() Then
                    Return True
                End If
            Next
            Return False
        End Function

    End Class

End Namespace
