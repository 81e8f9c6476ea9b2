' Stores copy counter entries in a CollectionBase-backed list and adds a lookup that finds a
' counter by its kind. Callers pick a kind from ETotalCopyCounterType. GetByType turns that kind
' into its member name and matches the text against each entry's Type, so the enum names must
' equal the Type strings held in the entries. Copy and Equals work item by item, in index order,
' through the entries' own methods.
Option Explicit On
Option Strict On

Imports System
Imports System.Collections.Generic

Namespace AdminInfo.Counter
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV65.Device.AdminInfo.Counter")> _
    Public Class CCopyCounterInfoList
        Inherits System.Collections.CollectionBase
        ''' <summary>
        ''' GetByType compares the member names, not the numeric values, so renaming a member
        ''' changes which entries it finds.
        ''' </summary>
        Public Enum ETotalCopyCounterType
            BwTotal
            FullColorTotal
            MonoColorTotal
            BiColorTotal
            BwLarge
            FullColorLarge
            MonoColorLarge
            BiColorLarge
        End Enum
        Default Public Property Item(ByVal index As Integer) As Parameter.CCopyCounterInfo
            Get
                Return DirectCast(List(index), Parameter.CCopyCounterInfo)
            End Get
            Set(ByVal value As Parameter.CCopyCounterInfo)
                List(index) = value
            End Set
        End Property

        Public Function Add(ByVal value As Parameter.CCopyCounterInfo) As Integer
            Return List.Add(value)
        End Function

        Public Function IndexOf(ByVal value As Parameter.CCopyCounterInfo) As Integer
            Return List.IndexOf(value)
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As Parameter.CCopyCounterInfo)
            List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As Parameter.CCopyCounterInfo)
            ' List() with parentheses is the same base property as List. Removing a value that is
            ' not in the list raises ArgumentException.
            List().Remove(value)
        End Sub

        Public Function Contains(ByVal value As Parameter.CCopyCounterInfo) As Boolean
            Return List.Contains(value)
        End Function

        Public Function Copy() As CCopyCounterInfoList
            Dim objInfo As New CCopyCounterInfoList()
            Dim intLoopCount As Integer

            For intLoopCount = 0 To Me.Count - 1
                objInfo.Add(Me.Item(intLoopCount).Copy())
            Next

            Return objInfo
        End Function

        Public Overloads Function Equals(ByVal objInfo As CCopyCounterInfoList) As Boolean
            Dim intLoopCount As Integer

            If objInfo Is Nothing Then
                Return False
            End If
            If objInfo.Count <> Me.Count Then
                Return False
            End If

            For intLoopCount = 0 To Me.Count - 1
                If objInfo.Item(intLoopCount).Equals(Me.Item(intLoopCount)) = False Then
                    Return False
                End If
            Next

            Return True
        End Function
        ''' <summary>
        ''' Returns the Count of the first entry whose Type equals the kind's name; for example,
        ''' FullColorTotal finds the entry whose Type is "FullColorTotal". A later duplicate is
        ''' never reached. Returns -1 when no entry matches or the list is empty, which callers must
        ''' tell apart from a real count.
        ''' </summary>
        Public Function GetByType(ByVal _Type As ETotalCopyCounterType) As Long
            Dim strType As String = _Type.ToString()
            Dim iLoopCount As Integer
            For iLoopCount = 0 To Me.Count - 1
                If Me.Item(iLoopCount).Type.Equals(strType) Then
                    Return Convert.ToInt64(Me.Item(iLoopCount).Count)
                End If
            Next
            Return -1
        End Function
    End Class
End Namespace
