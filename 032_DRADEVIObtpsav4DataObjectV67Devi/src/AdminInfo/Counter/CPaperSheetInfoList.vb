' Typed CollectionBase list of CPaperSheetCounterInfo entries, with an ordered Copy and Equals and
' two lookups that read a count by paper-size name. GetByType and GetByTypeA4 turn their enum
' argument into its member name. They return the Count of the first entry whose Type text matches,
' or -1 when none does. GetByType also lets an entry typed "Long" answer a PaperSizeLong request.
Imports System.Xml.Serialization

Namespace AdminInfo.Counter

    <System.xml.serialization.xmltype(namespace:="DataObjectV67.Device.AdminInfo.Counter")> _
    Public Class CPaperSheetInfoList
        Inherits System.Collections.CollectionBase

#Region "集計項目"
        ''' <summary>
        ''' Lookup is by member name, so the numeric values here need not agree with
        ''' EPaperSheetTypeA4's.
        ''' </summary>
        Public Enum EPaperSheetType
            PrintPageTotal = 0
            A3 = 1
            A4 = 2
            B4 = 3
            B5 = 4
            Statement = 5
            Letter = 6
            Legal = 7
            Ledger = 8
            PaperSizeLong = 9
            Other = 10
        End Enum

        ''' <summary>
        ''' Has a smaller set of names than EPaperSheetType, with different numbers. A4 is 1 here
        ''' and 2 there, but both lookups search for the text "A4", so they reach the same entry.
        ''' </summary>
        Public Enum EPaperSheetTypeA4
            PrintPageTotal = 0
            A4 = 1
            B5 = 2
            Statement = 3
            Letter = 4
            Legal = 5
            Other = 6
        End Enum
#End Region

#Region "コンストラクタ"
        Public Sub New()
        End Sub
#End Region

#Region "インデクサ"
        ''' <summary>
        ''' Reads cast the stored object back to CPaperSheetCounterInfo; an index outside 0 to
        ''' Count-1 throws ArgumentOutOfRangeException.
        ''' </summary>
        Public Default Property Item(ByVal index As Integer) As DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminInfo.Counter.Parameter.CPaperSheetCounterInfo
            Get
                Return CType(Me.List(index), DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminInfo.Counter.Parameter.CPaperSheetCounterInfo)
            End Get
            Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminInfo.Counter.Parameter.CPaperSheetCounterInfo)
                Me.List(index) = Value
            End Set
        End Property
#End Region

#Region "Add"
        ''' <summary>
        ''' Returns the new entry's index; CollectionBase's validation rejects Nothing.
        ''' </summary>
        Public Function Add(ByVal value As DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminInfo.Counter.Parameter.CPaperSheetCounterInfo) As Integer
            Return (Me.List.Add(value))
        End Function
#End Region

#Region "IndexOf"
        Public Function IndexOf(ByVal value As DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminInfo.Counter.Parameter.CPaperSheetCounterInfo) As Integer
            Return (Me.List.IndexOf(value))
        End Function
#End Region

#Region "Insert"
        Public Sub Insert(ByVal index As Integer, ByVal value As DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminInfo.Counter.Parameter.CPaperSheetCounterInfo)
            Me.List.Insert(index, value)
        End Sub
#End Region

#Region "Remove"
        ''' <summary>
        ''' CollectionBase throws ArgumentException when value is not present.
        ''' </summary>
        Public Sub Remove(ByVal value As DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminInfo.Counter.Parameter.CPaperSheetCounterInfo)
            Me.List.Remove(value)
        End Sub
#End Region

#Region "Contains"
        Public Function Contains(ByVal value As DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminInfo.Counter.Parameter.CPaperSheetCounterInfo) As Boolean
            Return (Me.List.Contains(value))
        End Function
#End Region

#Region "Copy"
        Public Function Copy() As CPaperSheetInfoList
            Dim objResult As New CPaperSheetInfoList

            For i As Integer = 0 To Me.Count - 1
                objResult.Add(item(i).Copy())
            Next

            Return (objResult)
        End Function
#End Region

#Region "Equals"
        ''' <summary>
        ''' Compares entries pairwise in index order after a null check and a Count check, so
        ''' reordered lists are unequal.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CPaperSheetInfoList) As Boolean
            If (objInfo Is Nothing) Then Return (False)
            If (objInfo.Count <> Me.Count) Then Return (False)

            With objInfo
                For i As Integer = 0 To Me.Count - 1
                    If (Not .item(i).Equals(Me.item(i))) Then Return (False)
                Next
            End With

            Return (True)
        End Function
#End Region

#Region "GetByType"
        Public Function GetByType(ByVal _Type As EPaperSheetType) As Long
            Dim _string As String = _Type.ToString

            For i As Integer = 0 To Me.Count - 1
                ' Each entry is tested against the exact name first and then, in the ElseIf below,
                ' against the "Long" alias. For PaperSizeLong, whichever "PaperSizeLong" or "Long"
                ' entry comes first in the list is returned.
                If (Me.item(i).Type.Equals(_string)) Then
                    Return (Convert.ToInt64(Me.item(i).Count))
                ElseIf (_string = "PaperSizeLong" And Me.item(i).Type.Equals("Long")) Then
                    ' The And operator evaluates both sides for every entry, but only a
                    ' PaperSizeLong request meeting an entry typed "Long" reaches this return.
                    Return (Convert.ToInt64(Me.item(i).Count))
                End If
            Next

            ' -1 means no entry matched; callers must check for it before using the value as a
            ' count.
            Return (-1)
        End Function

        ''' <summary>
        ''' Runs the same scan as GetByType but for EPaperSheetTypeA4 and without the "Long" alias.
        ''' For example, Statement searches for "Statement" and returns that entry's Count through
        ''' Convert.ToInt64, or -1 if there is none.
        ''' </summary>
        Public Function GetByTypeA4(ByVal _Type As EPaperSheetTypeA4) As Long
            Dim _string As String = _Type.ToString

            For i As Integer = 0 To Me.Count - 1
                If (Me.item(i).Type.Equals(_string)) Then
                    Return (Convert.ToInt64(Me.item(i).Count))
                End If
            Next
            Return (-1)
        End Function

#End Region

    End Class

End Namespace
