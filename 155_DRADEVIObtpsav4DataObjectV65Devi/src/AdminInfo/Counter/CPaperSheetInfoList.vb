' Keeps paper sheet counter entries in a CollectionBase-backed list and looks up one counter by
' paper size or total. GetByType maps an EPaperSheetType member to its name and compares it with
' each entry's Type, accepting a second Type text for PaperSizeLong. Copy and Equals go through
' the entries in index order, using each entry's own Copy and Equals.
Option Explicit On
Option Strict On

Imports System
Imports System.Collections.Generic

Namespace AdminInfo.Counter
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV65.Device.AdminInfo.Counter")> _
    Public Class CPaperSheetInfoList
        Inherits System.Collections.CollectionBase

        ''' <summary>
        ''' For every member except PaperSizeLong, the entry's Type must spell the member name
        ''' exactly, including case.
        ''' </summary>
        Public Enum EPaperSheetType
            PrintPageTotal
            A3
            A4
            B4
            B5
            Statement
            Letter
            Legal
            Ledger
            PaperSizeLong
            Other
        End Enum
        Default Public Property Item(ByVal index As Integer) As Parameter.CPaperSheetCounterInfo
            Get
                Return DirectCast(List(index), Parameter.CPaperSheetCounterInfo)
            End Get
            Set(ByVal value As Parameter.CPaperSheetCounterInfo)
                List(index) = value
            End Set
        End Property

        Public Function Add(ByVal value As Parameter.CPaperSheetCounterInfo) As Integer
            Return List.Add(value)
        End Function

        Public Function IndexOf(ByVal value As Parameter.CPaperSheetCounterInfo) As Integer
            Return List.IndexOf(value)
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As Parameter.CPaperSheetCounterInfo)
            List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As Parameter.CPaperSheetCounterInfo)
            List.Remove(value)
        End Sub


        Public Function Contains(ByVal value As Parameter.CPaperSheetCounterInfo) As Boolean
            Return List.Contains(value)
        End Function

        Public Function Copy() As CPaperSheetInfoList
            Dim objInfo As New CPaperSheetInfoList()
            Dim intLoopCount As Integer

            For intLoopCount = 0 To Me.Count - 1
                objInfo.Add(Me.Item(intLoopCount).Copy())
            Next

            Return objInfo
        End Function

        Public Overloads Function Equals(ByVal objInfo As CPaperSheetInfoList) As Boolean
            Dim intLoopCount As Integer

            If objInfo Is Nothing Then
                Return False
            End If
            ' A difference in length returns False before any element is compared.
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
        ''' Returns the Count of the first matching entry, or -1 if none matches, which includes an
        ''' empty list. For PaperSizeLong, an entry matches when its Type is "PaperSizeLong" or
        ''' "Long", whichever comes first in the list.
        ''' </summary>
        Public Function GetByType(ByVal _Type As EPaperSheetType) As Long
            Dim strType As String = _Type.ToString()
            Dim iLoopCount As Integer
            For iLoopCount = 0 To Me.Count - 1
                If Me.Item(iLoopCount).Type.Equals(strType) Then
                    Return Convert.ToInt64(Me.Item(iLoopCount).Count)
                ElseIf strType = "PaperSizeLong" And Me.Item(iLoopCount).Type.Equals("Long") Then
                    Return Convert.ToInt64(Me.Item(iLoopCount).Count)
                End If
            Next
            Return -1
        End Function
    End Class
End Namespace
