' Typed list of CSubjectSetting built on CollectionBase and serialised as "SubjectInfoList". Its
' members cast to and from the untyped base list. Copy duplicates each subject through
' CSubjectSetting.Copy. Equals compares the counts and then the items position by position.
' IsError and IsEdited report True as soon as any single subject does.
Imports System
Imports System.Collections
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device.Common.CEnumDefine

Namespace AdminSetting.Permanent.Parameter

    <System.Xml.Serialization.XmlType(TypeName:="SubjectInfoList")> _
    Public Class CSubjectSettingCollection
        Inherits CollectionBase
        Public Sub New()
            MyBase.New()
        End Sub

        Default Public Property Item(ByVal index As Integer) As CSubjectSetting
            Get
                ' The cast succeeds for items added through this class's typed members.
                Return CType(MyBase.List(index), CSubjectSetting)
            End Get
            Set(ByVal value As CSubjectSetting)
                MyBase.List(index) = value
            End Set
        End Property
        Public Function Add(ByVal value As CSubjectSetting) As Integer
            Add = MyBase.List.Add(value)
        End Function
        ''' <summary>
        ''' IndexOf, Remove and Contains match through Object.Equals(Object), which CSubjectSetting
        ''' does not override. They therefore find the same instance, not an equal copy.
        ''' </summary>
        Public Function IndexOf(ByVal value As CSubjectSetting) As Integer
            IndexOf = MyBase.List.IndexOf(value)
        End Function
        Public Sub Insert(ByVal index As Integer, ByVal value As CSubjectSetting)
            MyBase.List.Insert(index, value)
        End Sub
        Public Sub Remove(ByVal value As CSubjectSetting)
            MyBase.List.Remove(value)
        End Sub
        Public Function Contains(ByVal value As CSubjectSetting) As Boolean
            Contains = MyBase.List.Contains(value)
        End Function

        Public Function Copy() As CSubjectSettingCollection
            Dim Ret As New CSubjectSettingCollection
            ' Each subject is copied, so editing subjects in the copy leaves this collection
            ' untouched.
            For i As Integer = 0 To Count - 1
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
                    ' Items are matched by position, so the same subjects in a different order are
                    ' unequal. Each pair uses CSubjectSetting.Equals, which ignores the edit flag.
                    If Not objInfo.Item(i).Equals(Me.Item(i)) Then
                        Equals = False
                        Exit Function
                    End If
                Next
                Equals = True
            End If
        End Function

        ''' <summary>
        ''' Returns at the first subject in error; an empty collection gives False here and in
        ''' IsEdited.
        ''' </summary>
        Public Function IsError() As Boolean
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
