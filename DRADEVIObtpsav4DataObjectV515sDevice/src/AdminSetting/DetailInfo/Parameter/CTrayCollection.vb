Option Strict On
Option Explicit On 

Imports System.Xml.Serialization

Namespace AdminSetting.DetailInfo.Parameter
    ''' <summary>
    ''' XmlSerializer reads and writes this as a list through the typed Add and the Integer indexer.
    ''' Both must stay public for deserialization to work.
    ''' </summary>
    <XmlType("TrayList")>
    Public Class CTrayCollection : Inherits CollectionBase

        ''' <summary>
        ''' access with index
        ''' </summary>
        ''' <param name="index"></param>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Default Public Property Item(ByVal index As Integer) As CTray
            Get
                ' An index outside 0 to Count - 1 raises ArgumentOutOfRangeException from
                ' CollectionBase.
                Return CType(List(index), CTray)
            End Get
            Set(ByVal value As CTray)
                List(index) = value
            End Set
        End Property

        ''' <summary>
        ''' Add
        ''' </summary>
        ''' <param name="value"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Add(ByVal value As CTray) As Integer
            ' Returns the index of the new item. CollectionBase rejects Nothing with
            ' ArgumentNullException.
            Return (List.Add(value))
        End Function

        ''' <summary>
        ''' The index of the specified object
        ''' </summary>
        ''' <param name="value"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IndexOf(ByVal value As CTray) As Integer
            ' The lookup uses Object.Equals, which CTray does not override. Only the same instance
            ' is found, not a copy with equal fields, and -1 is returned when the instance is
            ' absent.
            Return (List.IndexOf(value))
        End Function

        ''' <summary>
        ''' Insert
        ''' </summary>
        ''' <param name="index"></param>
        ''' <param name="value"></param>
        ''' <remarks></remarks>
        Public Sub Insert(ByVal index As Integer, ByVal value As CTray)
            List.Insert(index, value)
        End Sub

        ''' <summary>
        ''' Remove
        ''' </summary>
        ''' <param name="value"></param>
        ''' <remarks></remarks>
        Public Sub Remove(ByVal value As CTray)
            ' The same reference rule applies here. CollectionBase raises ArgumentException when
            ' the value is not in the list.
            List.Remove(value)
        End Sub

        ''' <summary>
        ''' Make sure it contains the specified object
        ''' </summary>
        ''' <param name="value"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Contains(ByVal value As CTray) As Boolean
            Return (List.Contains(value))
        End Function

        ''' <summary>
        ''' Coping opration
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CTrayCollection

            Dim objCopyDest As New CTrayCollection

            ' Each tray is copied, so the new collection shares no CTray instance with this one.
            For i As Integer = 0 To Me.Count - 1
                objCopyDest.Add(Me.Item(i).Copy)
            Next

            Return objCopyDest

        End Function

        ''' <summary>
        ''' compare data opration
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CTrayCollection) As Boolean

            If objInfo Is Nothing Then
                Return False
            End If

            ' Order matters: the same trays in a different order compare unequal. Two empty
            ' collections are equal.
            If Not objInfo.Count = Me.Count Then
                Return False
            End If


            For i As Integer = 0 To Me.Count - 1

                If Not objInfo.Item(i).Equals(Me.Item(i)) Then
                    Return False
                End If

            Next

            Return True

        End Function

    End Class

End Namespace
