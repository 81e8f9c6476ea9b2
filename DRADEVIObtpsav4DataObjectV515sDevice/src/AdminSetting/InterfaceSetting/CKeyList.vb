Option Strict On
Option Explicit On 

Imports System.Xml.Serialization

Namespace AdminSetting.InterfaceSetting
    ''' <summary>
    ''' XmlSerializer handles this as a list through the typed Add and the Integer indexer, so both
    ''' must stay public.
    ''' </summary>
    <XmlType(Namespace:="DataObjectV515s.Device.AdminSetting.InterfaceSetting")> _
    Public Class CKeyList : Inherits CollectionBase

        ''' <summary>
        ''' access with index
        ''' </summary>
        ''' <param name="index"></param>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Default Public Property Item(ByVal index As Integer) As CKey
            Get
                ' An index outside 0 to Count - 1 raises ArgumentOutOfRangeException from
                ' CollectionBase.
                Return CType(List(index), CKey)
            End Get
            Set(ByVal value As CKey)
                List(index) = value
            End Set
        End Property

        ''' <summary>
        ''' Add
        ''' </summary>
        ''' <param name="value"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Add(ByVal value As CKey) As Integer
            ' Returns the index of the new key. CollectionBase rejects Nothing with
            ' ArgumentNullException.
            Return (List.Add(value))
        End Function

        ''' <summary>
        ''' The index of the specified object
        ''' </summary>
        ''' <param name="value"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IndexOf(ByVal value As CKey) As Integer
            ' The lookup uses Object.Equals, which CKey does not override. Only the same instance
            ' is found, not a copy with equal fields, and -1 is returned when it is absent.
            Return (List.IndexOf(value))
        End Function

        ''' <summary>
        ''' Insert
        ''' </summary>
        ''' <param name="index"></param>
        ''' <param name="value"></param>
        ''' <remarks></remarks>
        Public Sub Insert(ByVal index As Integer, ByVal value As CKey)
            List.Insert(index, value)
        End Sub

        ''' <summary>
        ''' Remove
        ''' </summary>
        ''' <param name="value"></param>
        ''' <remarks></remarks>
        Public Sub Remove(ByVal value As CKey)
            ' The same reference rule applies here. A value that is not in the list raises
            ' ArgumentException.
            List.Remove(value)
        End Sub

        ''' <summary>
        ''' Make sure it contains the specified object
        ''' </summary>
        ''' <param name="value"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Contains(ByVal value As CKey) As Boolean
            Return (List.Contains(value))
        End Function

        ''' <summary>
        ''' Coping opration
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CKeyList

            Dim objCopyDest As New CKeyList

            ' Each key is copied, so the result shares no CKey instance with this list.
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
        Public Overloads Function Equals(ByVal objInfo As CKeyList) As Boolean

            If objInfo Is Nothing Then
                Return False
            End If

            ' Keys are compared by position, so a reordered list is unequal. Two empty lists are
            ' equal.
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
