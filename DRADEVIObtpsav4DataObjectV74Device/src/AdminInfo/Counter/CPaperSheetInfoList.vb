' Typed CollectionBase list of paper-sheet counters with a Copy that copies each item, a
' positional Equals and two lookups by name. Each lookup turns an enum member into its name and
' returns the Count of the first item whose Type string matches, or -1. The two enums share names
' such as A4 and B5 under different numbers, but only names are compared, so either enum finds the
' same entry.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminInfo.Counter.Parameter

Namespace AdminInfo.Counter

    <XmlType(Namespace:="DataObjectV74.Device.AdminInfo.Counter")> _
    Public Class CPaperSheetInfoList
        Inherits System.Collections.CollectionBase

        Public Sub New()
        End Sub

        ''' <summary>
        ''' An index outside 0 to Count - 1 throws ArgumentOutOfRangeException from CollectionBase.
        ''' </summary>
        Default Public Property Item(ByVal Index As Integer) As CPaperSheetCounterInfo
            Get
                Return CType(Me.List(Index), CPaperSheetCounterInfo)
            End Get
            Set(ByVal Value As CPaperSheetCounterInfo)
                Me.List(Index) = Value
            End Set
        End Property

        Public Function Add(ByVal Value As CPaperSheetCounterInfo) As Integer
            Return Me.List.Add(Value)
        End Function

        Public Function IndexOf(ByVal Value As CPaperSheetCounterInfo) As Integer
            Return Me.List.IndexOf(Value)
        End Function

        Public Sub Insert(ByVal Index As Integer, ByVal Value As CPaperSheetCounterInfo)
            Me.List.Insert(Index, Value)
        End Sub

        Public Sub Remove(ByVal Value As CPaperSheetCounterInfo)
            Me.List.Remove(Value)
        End Sub

        Public Function Contains(ByVal Value As CPaperSheetCounterInfo) As Boolean
            Return Me.List.Contains(Value)
        End Function

        '追加 2009/12/14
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

        '追加 2009/12/14
        Public Enum EPaperSheetTypeA4
            PrintPageTotal = 0
            A4 = 1
            B5 = 2
            Statement = 3
            Letter = 4
            Legal = 5
            Other = 6
        End Enum

        Public Function Copy() As CPaperSheetInfoList
            Dim _obj As New CPaperSheetInfoList
            For i As Integer = 0 To Me.Count - 1
                _obj.Add(Me(i).Copy)
            Next

            Return _obj
        End Function

        ''' <summary>
        ''' Nothing or a different Count gives False at once. Otherwise items are compared pairwise
        ''' by position.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CPaperSheetInfoList) As Boolean

            If objInfo Is Nothing Then Return False

            With objInfo

                If .Count <> Me.Count Then Return False

                For i As Integer = 0 To Me.Count - 1
                    If .Item(i).Equals(Me.Item(i)) = False Then Return False
                Next
            End With

            Return True

        End Function

        '** 2007.04.06 Add Start
        Public Function GetByType(ByVal _Type As EPaperSheetType) As Long
            ' The enum value is reduced to its name: A3 gives "A3", never the number 1.
            Dim strType As String = _Type.ToString
            For i As Integer = 0 To Me.Count - 1

                If Me.Item(i).Type.Equals(strType) = True Then
                    Return Convert.ToInt64(Me.Item(i).Count)
                End If
                ' PaperSizeLong also accepts an item typed "Long". With items Long/12 and A3/5,
                ' GetByType(PaperSizeLong) returns 12. The exact check runs first on each item, so
                ' whichever spelling appears earlier in the list wins. And does not short-circuit,
                ' so both tests run for every item.
                If strType = "PaperSizeLong" And Me.Item(i).Type.Equals("Long") Then
                    Return Convert.ToInt64(Me.Item(i).Count)
                End If
            Next

            Return -1
        End Function

        '追加 2009/12/14
        Public Function GetByTypeA4(ByVal _Type As EPaperSheetTypeA4) As Long
            ' Same search as GetByType but without the "Long" alias, which this enum has no member
            ' for anyway.
            Dim strType As String = _Type.ToString
            For i As Integer = 0 To Me.Count - 1

                If Me.Item(i).Type.Equals(strType) = True Then
                    Return Convert.ToInt64(Me.Item(i).Count)
                End If
            Next

            Return -1
        End Function
        '** 2007.04.06 Add End

    End Class
End Namespace
