Namespace AdminSetting.Permanent.Parameter

    ''' <summary>
    ''' CTraySetting Collection clas
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CTraySettingCollection
        Inherits System.Collections.CollectionBase

        ''' <summary>
        ''' indexer
        ''' </summary>
        ''' <param name="index"></param>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Default Property Item(ByVal index As Integer) As CTraySetting
            Get
                Return CType(List.Item(index), CTraySetting)
            End Get
            Set(ByVal value As CTraySetting)
                List.Item(index) = value
            End Set
        End Property

        ''' <summary>
        ''' CollectionBase rejects Nothing with ArgumentNullException. Returns the index of the new
        ''' item.
        ''' </summary>
        Public Function Add(ByVal value As CTraySetting) As Integer
            Return (List.Add(value))
        End Function

        ''' <summary>
        ''' Matches by reference, not by the field-wise Equals overload, so a Copy of a stored
        ''' setting gives -1. Contains and Remove follow the same rule.
        ''' </summary>
        Public Function IndexOf(ByVal value As CTraySetting) As Integer
            Return (List.IndexOf(value))

        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CTraySetting)
            List.Insert(index, value)
        End Sub

        ''' <summary>
        ''' CollectionBase throws ArgumentException when the item is not in the list.
        ''' </summary>
        Public Sub Remove(ByVal value As CTraySetting)
            List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CTraySetting) As Boolean
            Return (List.Contains(value))
        End Function

        ''' <summary>
        ''' Each element is copied through CTraySetting.Copy, so no setting is shared with the
        ''' source.
        ''' </summary>
        Public Function Copy() As CTraySettingCollection
            Dim objNewInstance As New CTraySettingCollection()
            For intCnt As Integer = 0 To Me.Count - 1 Step 1
                objNewInstance.Add(Me.Item(intCnt).Copy())
            Next
            Return objNewInstance
        End Function

        ''' <summary>
        ''' Order matters: the same settings in a different order are unequal. Two empty collections
        ''' are equal.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CTraySettingCollection) As Boolean

            Dim intCnt As Integer

            If objInfo Is Nothing Then

                Return False

            ElseIf objInfo.Count <> Me.Count Then

                Return False


            Else

                For intCnt = 0 To Me.Count - 1

                    If Not objInfo.Item(intCnt).Equals(Me.Item(intCnt)) Then

                        Return False

                    End If

                Next

                Return True

            End If

        End Function
    End Class

End Namespace
