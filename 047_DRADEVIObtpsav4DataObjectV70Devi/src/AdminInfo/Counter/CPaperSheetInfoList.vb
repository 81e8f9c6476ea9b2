' Keeps an ordered list of Parameter.CPaperSheetCounterInfo items with a deep Copy, an
' order-sensitive Equals and two lookups by paper type. Each lookup converts an enum member to its
' name and returns the count of the first item whose Type matches, or -1 when none does. GetByType
' uses the full EPaperSheetType set and also accepts an item Type of "Long" for PaperSizeLong.
' GetByTypeA4 uses the smaller EPaperSheetTypeA4 set and has no such alias.
Imports System.Xml.Serialization

Namespace AdminInfo.Counter
    <XmlType(Namespace:="DataObjectV70.Device.AdminInfo.Counter")> _
    Public Class CPaperSheetInfoList
        Inherits CollectionBase

#Region " Collection "
        Default Public Property Item(ByVal Index As Integer) As Parameter.CPaperSheetCounterInfo
            Get
                Return CType(MyBase.List(Index), Parameter.CPaperSheetCounterInfo)
            End Get
            Set(ByVal Value As Parameter.CPaperSheetCounterInfo)
                MyBase.List(Index) = Value
            End Set
        End Property

        Public Function Add(ByVal Value As Parameter.CPaperSheetCounterInfo) As Integer
            Return MyBase.List.Add(Value)
        End Function

        Public Function IndexOf(ByVal Value As Parameter.CPaperSheetCounterInfo) As Integer
            Return MyBase.List.IndexOf(Value)
        End Function

        Public Sub Insert(ByVal Index As Integer, ByVal Value As Parameter.CPaperSheetCounterInfo)
            MyBase.List.Insert(Index, Value)
        End Sub
        Public Sub Remove(ByVal Value As Parameter.CPaperSheetCounterInfo)
            MyBase.List.Remove(Value)
        End Sub
        Public Function Contains(ByVal Value As Parameter.CPaperSheetCounterInfo) As Boolean
            Return MyBase.List.Contains(Value)
        End Function

        Public Function Copy() As CPaperSheetInfoList
            Dim objResult As New CPaperSheetInfoList()
            For i As Integer = 0 To Me.Count - 1
                objResult.Add(Me(i).Copy)
            Next

            Return objResult
        End Function
        Public Overloads Function Equals(ByVal objInfo As CPaperSheetInfoList) As Boolean
            ' A Nothing argument or a different count gives False. Items are then compared at the
            ' same index, so the same items in another order are unequal.
            If objInfo Is Nothing Then Return False
            If objInfo.Count <> Me.Count Then Return False
            For i As Integer = 0 To Me.Count - 1
                If objInfo(i).Equals(Me(i)) = False Then
                    Return False
                End If
            Next

            Return True
        End Function

        ''' <summary>
        ''' The member names double as the Type text searched for; PaperSizeLong is the one
        ''' exception, which GetByType also matches against "Long".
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

        ''' <summary>
        ''' This enum shares member names with EPaperSheetType, so GetByTypeA4(A4) and GetByType(A4)
        ''' search for the same text "A4".
        ''' </summary>
        Public Enum EPaperSheetTypeA4
            PrintPageTotal
            A4
            B5
            Statement
            Letter
            Legal
            Other
        End Enum

        Public Function GetByType(ByVal _Type As EPaperSheetType) As Long
            Dim sTempType As String = _Type.ToString

            For i As Integer = 0 To Me.Count - 1
                If Me(i).Type.Equals(sTempType) Then
                    Return Convert.ToInt64(Me(i).Count)
                End If
                ' Example: items with Type "A4", then Type "Long" with count 3.
                ' GetByType(PaperSizeLong) skips "A4"; the second item fails the exact test above
                ' but matches here, returning 3. Whichever of "PaperSizeLong" or "Long" comes
                ' first in the list wins.
                If sTempType = "PaperSizeLong" And Me(i).Type.Equals("Long") Then
                    Return Convert.ToInt64(Me(i).Count)
                End If
            Next
            Return -1

        End Function
        Public Function GetByTypeA4(ByVal _Type As EPaperSheetTypeA4) As Long
            Dim sTempType As String = _Type.ToString

            For i As Integer = 0 To Me.Count - 1
                If Me(i).Type.Equals(sTempType) Then
                    Return Convert.ToInt64(Me(i).Count)
                End If
            Next
            ' -1 signals no match. This lookup has no "Long" alias, and its enum has no
            ' PaperSizeLong member.
            Return -1

        End Function

#End Region


    End Class
End Namespace
