' Keeps an ordered, typed list of CPaperSheetCounterInfo entries with two lookups, one for each
' paper-size enum. Both lookups turn the enum member into its name and return the Count of the
' first entry whose Type matches. GetByType also accepts an entry Type of "Long" for
' PaperSizeLong, and GetByTypeA4 has no such alias. If no entry matches, either lookup returns -1.
' Copy and Equals compare entries by index.
Imports System.Xml.Serialization

Imports DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminInfo.Counter.Parameter
Namespace AdminInfo.Counter
    ''' <summary>
    ''' <para>Description       : Paper sheet information</para>
    ''' <para>Created on        : 04/29/2010</para>
    ''' <para>Modification Hist: N/A</para>
    ''' </summary>
    <XmlType(Namespace:="DataObjectV69.Device.AdminInfo.Counter")> _
    Public Class CPaperSheetInfoList
        Inherits System.Collections.CollectionBase
        ''' <summary>
        ''' The member names act as lookup keys. PaperSizeLong is special, because GetByType also
        ''' matches it to an entry typed "Long".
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
        ''' This is a subset of EPaperSheetType with different numeric values. For example, A4 is 1
        ''' here but 2 there, so converting 1 to EPaperSheetType gives A3. Only the names line up.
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


        Public Sub New()

        End Sub

        Default Public Property Item(ByVal index As Integer) As CPaperSheetCounterInfo
            Get
                Return CType(List(index), CPaperSheetCounterInfo)
            End Get
            Set(ByVal value As CPaperSheetCounterInfo)
                List(index) = value
            End Set
        End Property

        Public Function Add(ByVal value As CPaperSheetCounterInfo) As Integer
            Return (List.Add(value))
        End Function

        Public Function IndexOf(ByVal value As CPaperSheetCounterInfo) As Integer
            Return (List.IndexOf(value))
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CPaperSheetCounterInfo)
            List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As CPaperSheetCounterInfo)
            List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CPaperSheetCounterInfo) As Boolean
            Return (List.Contains(value))
        End Function

        ''' <summary>
        ''' Copy this instance
        ''' </summary>
        ''' <returns>CPaperSheetInfoList</returns>
        Public Function Copy() As CPaperSheetInfoList
            ' Each entry's own Copy is added in the original order.
            Dim retObj As New CPaperSheetInfoList()
            Dim cnt As Integer = 0
            While (cnt <= Me.Count - 1)
                retObj.Add(Me.Item(cnt).Copy)
                cnt = cnt + 1
            End While
            Return retObj
        End Function

        ''' <summary>
        ''' Equals CPaperSheetInfoList
        ''' </summary>
        ''' <param name="objInfo">Object info</param>
        ''' <returns>True if equals</returns>
        ''' <remarks>N/A</remarks>
        Public Function Equals(ByVal objInfo As CPaperSheetInfoList) As Boolean
            ' Nothing or a different Count returns False before any entry is compared.
            If objInfo Is Nothing Then Return False
            If objInfo.Count <> Me.Count Then Return False
            Dim cnt As Integer = 0
            While (cnt <= Me.Count - 1)
                ' The comparison is positional, so reordered lists are not equal.
                If Not objInfo(cnt).Equals(Me.Item(cnt)) Then Return False
                cnt = cnt + 1
            End While
            Return True
        End Function

        ''' <summary>
        ''' Gets the by type.
        ''' </summary>
        ''' <param name="_Type">The type.</param>
        ''' <returns>System.Int64.</returns>
        Public Function GetByType(ByVal _Type As EPaperSheetType) As Int64
            ' The enum name is the key, for example EPaperSheetType.Legal becomes "Legal".
            Dim strType As String = _Type.ToString
            Dim cnt As Integer = 0
            While (cnt <= Me.Count - 1)
                If Me.Item(cnt).Type.Equals(strType) Then
                    Return Me.Item(cnt).Count
                Else
                    ' The alias check runs only when the exact match fails. For PaperSizeLong, an
                    ' entry typed "Long" and one typed "PaperSizeLong" both match, and whichever
                    ' comes first wins. Because And does not short-circuit, Type.Equals("Long")
                    ' runs for every non-matching entry.
                    If strType = "PaperSizeLong" And Me.Item(cnt).Type.Equals("Long") Then
                        Return Me.Item(cnt).Count
                    End If

                End If
                cnt = cnt + 1
            End While
            ' -1 means no entry matched under either rule.
            Return -1
        End Function

        ''' <summary>
        ''' Gets the by type A4.
        ''' </summary>
        ''' <param name="_Type">The type.</param>
        ''' <returns>System.Int64.</returns>
        Public Function GetByTypeA4(ByVal _Type As EPaperSheetTypeA4) As Int64
            ' Uses only exact name matching, so an entry typed "Long" is never found through this
            ' method.
            Dim strType As String = _Type.ToString
            Dim cnt As Integer = 0
            While (cnt <= Me.Count - 1)
                If Me.Item(cnt).Type.Equals(strType) Then
                    Return Me.Item(cnt).Count
                End If
                cnt = cnt + 1
            End While
            Return -1
        End Function
    End Class
End Namespace
