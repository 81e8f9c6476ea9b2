' Describes a tray entry as an Index string and a TrayID string, plus a typed list of such entries
' built on CollectionBase. The list's Copy clones each entry through the entry's Copy. The list's
' Equals compares counts first and then compares entries pair by pair at the same position, so
' order matters: [A,B] and [B,A] are unequal.
Option Strict On
Option Explicit On

Imports System.Collections
Namespace AdminSetting.Permanent.Parameter
    Public Class CPriorityTray
        Private myIndex As String = ""
        Private myTrayID As String = ""

        Public Property Index() As String
            Get
                Return (myIndex)
            End Get
            Set(ByVal Value As String)
                myIndex = Value
            End Set
        End Property
        Public Property TrayID() As String
            Get
                Return (myTrayID)
            End Get
            Set(ByVal Value As String)
                myTrayID = Value
            End Set
        End Property

        '-----------------------------------------------------------------------

        '-----------------------------------------------------------------------
        Public Function Copy() As CPriorityTray
            Dim objNew As New CPriorityTray      ' Create Instance


            With objNew
                ' Corresponding Detail Class definition( except U/L class ) copy  
                .Index = Me.Index
                .TrayID = Me.TrayID
            End With

            Return(objNew)                        ' Return new object
        End Function

        ''' <summary>
        ''' Compares Index, then TrayID, with ordinal string equality. A Nothing argument throws
        ''' NullReferenceException instead of returning False.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CPriorityTray) As Boolean
            With objInfo
                If( Me.Index.Equals(.Index) = False ) Then Return(False)
                If( Me.TrayID.Equals(.TrayID) = False ) Then Return(False)
            End With

            ' All same is True...
            Return(True)
        End Function
    End Class

    Public Class CPriorityTrayCollection
        Inherits System.Collections.CollectionBase

        ''' <summary>
        ''' Casts the stored object back to CPriorityTray. An index outside 0 to Count-1 throws
        ''' ArgumentOutOfRangeException from the underlying list.
        ''' </summary>
        Default Public Property Item(ByVal index As Integer) As CPriorityTray
            Get
                Return(CType(List(index),CPriorityTray))
            End Get
            Set(ByVal Value As CPriorityTray)
                List(index) = Value
            End Set
        End Property

        ''' <summary>
        ''' Returns the position at which the entry was appended. CollectionBase validation rejects
        ''' Nothing with ArgumentNullException, so the list never holds a Nothing entry added this
        ''' way.
        ''' </summary>
        Public Function Add(ByVal value As CPriorityTray) As Integer
            Return(List.Add(value))
        End Function

        ''' <summary>
        ''' IndexOf, Contains and Remove go through Object.Equals, which the typed Equals overload
        ''' does not override. They therefore match the same instance only, not a different entry
        ''' with equal field values.
        ''' </summary>
        Public Function IndexOf(ByVal value As CPriorityTray) As Integer
            Return(List.IndexOf(value))
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CPriorityTray)
            List.Insert(index,value)
        End Sub

        ''' <summary>
        ''' Removing an instance that is not in the list throws ArgumentException from
        ''' CollectionBase.
        ''' </summary>
        Public Sub Remove(ByVal value As CPriorityTray)
            List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CPriorityTray) As Boolean
            Return(List.Contains(value))
        End Function

        '-----------------------------------------------------------------------
        Public Function Copy() As CPriorityTrayCollection
            Dim objNew As New CPriorityTrayCollection       ' Create Instance
            Dim i As Integer

            ' With Count 0 the loop runs zero times and an empty collection is returned.
            For i = 0 To Me.Count-1
                objNew.Add(Me.Item(i).Copy())                ' Item Recursive call
            Next

            Return(objNew)                                   ' Return new objects
        End Function

        Public Overloads Function Equals(ByVal objInfo As CPriorityTrayCollection) As Boolean
            If objInfo Is Nothing Then Return (False)

            ' Different counts decide inequality at once. Example: 2 entries against 3 returns
            ' False before any entry is compared.
            If (objInfo.Count <> Me.Count) Then Return(False)
            Dim i As Integer

            For i = 0 To Me.Count-1
                ' The argument's entry is the receiver here, so its Equals is run against this
                ' list's entry at the same index.
                If (objInfo.Item(i).Equals(Me.Item(i)) = False ) Then Return(False)
            Next

            Return(True)
        End Function
        '---------------------------------------------------------------------------------
    End Class
End Namespace
