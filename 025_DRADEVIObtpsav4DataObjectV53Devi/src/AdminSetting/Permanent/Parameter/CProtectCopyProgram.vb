' Holds a protect-copy entry as a KeyNo string and a Lock string, plus a CollectionBase-backed
' list of entries. The list's Copy creates a fresh entry for every position by calling each
' entry's Copy, so editing the result never changes the source entries. The list's Equals returns
' False for Nothing or a different count. Otherwise it compares entries index by index with the
' entry-level Equals.
Option Strict On
Option Explicit On

Imports System.Collections
Imports System

Namespace AdminSetting.Permanent.Parameter
    Public Class CProtectCopyProgram
        Private myKeyNo As String = ""
        ' プロテクトキーNO              
        Private myLock As String = ""
        ' ロック              


        Public Property KeyNo() As String

            Get
                Return (myKeyNo)
            End Get
            Set(ByVal Value As String)
                myKeyNo = Value
            End Set
        End Property

        Public Property Lock() As String

            Get
                Return (myLock)
            End Get
            Set(ByVal Value As String)
                myLock = Value
            End Set
        End Property

        Public Function Copy() As CProtectCopyProgram
            Dim objNew As New CProtectCopyProgram
            With objNew
                ' Corresponding Detail Class definition( except U/L class ) copy  
                .KeyNo = Me.KeyNo
                .Lock = Me.Lock
            End With
            ' Return new object
            Return (objNew)
        End Function

        ''' <summary>
        ''' Stops at the first differing field, and the strings compare ordinally. A Nothing
        ''' argument throws NullReferenceException, and so does a KeyNo or Lock on this instance
        ''' that was set to Nothing.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CProtectCopyProgram) As Boolean

            With objInfo
                If (Me.KeyNo.Equals(.KeyNo) = False) Then Return (False)
                If (Me.Lock.Equals(.Lock) = False) Then Return (False)
            End With

            ' All same is True...
            Return (True)
        End Function
    End Class

    Public Class CProtectCopyProgramCollection
        Inherits System.Collections.CollectionBase

        ''' <summary>
        ''' Typed access through the base list. Valid indexes run from 0 to Count-1, and any other
        ''' index throws ArgumentOutOfRangeException.
        ''' </summary>
        Default Public Property Item(ByVal index As Integer) As CProtectCopyProgram

            Get
                Return (CType(List(index), CProtectCopyProgram))
            End Get
            Set(ByVal Value As CProtectCopyProgram)
                List(index) = Value
            End Set
        End Property

        ''' <summary>
        ''' Returns the index of the appended entry. CollectionBase rejects Nothing with
        ''' ArgumentNullException.
        ''' </summary>
        Public Function Add(ByVal value As CProtectCopyProgram) As Integer
            Return (List.Add(value))
        End Function

        Public Function IndexOf(ByVal value As CProtectCopyProgram) As Integer
            Return (List.IndexOf(value))
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CProtectCopyProgram)
            List.Insert(index, value)
        End Sub

        ''' <summary>
        ''' Removes the same instance only, because the base list matches with Object.Equals and the
        ''' typed Equals here is an overload, not an override. Removing an instance that is not
        ''' present throws ArgumentException.
        ''' </summary>
        Public Sub Remove(ByVal value As CProtectCopyProgram)
            List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CProtectCopyProgram) As Boolean
            Return (List.Contains(value))
        End Function

        '----------------------------------------------------------------------------------------


        Public Function Copy() As CProtectCopyProgramCollection

            Dim objNew As New CProtectCopyProgramCollection         ' Create instance
            Dim i As Integer
            ' Visits positions 0 to Count-1 in order, so the copy keeps the source order. For an
            ' empty list nothing is added.
            For i = 0 To Me.Count - 1
                objNew.Add(Me.Item(i).Copy())                               ' Item Recursive call
            Next

            ' Return new objects
            Return (objNew)
        End Function

        Public Overloads Function Equals(ByVal objInfo As CProtectCopyProgramCollection) As Boolean
            If objInfo Is Nothing Then Return (False)

            ' Example: a list of 1 entry against a list of 0 returns False here without any entry
            ' being read.
            If (objInfo.Count <> Me.Count) Then Return (False)

            Dim i As Integer
            For i = 0 To Me.Count - 1
                ' Calls the argument entry's Equals with this list's entry. An equal count but one
                ' differing entry at any index returns False.
                If (objInfo.Item(i).Equals(Me.Item(i)) = False) Then Return (False)
            Next

            ' All same is True...
            Return (True)
        End Function
        '------------------------------------------------------------------------------------------
    End Class
End Namespace
