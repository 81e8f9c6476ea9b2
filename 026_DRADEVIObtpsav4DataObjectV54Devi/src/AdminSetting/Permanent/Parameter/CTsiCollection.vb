Imports System.Collections.Generic

Namespace AdminSetting.Permanent.Parameter


    Public Class CTsiCollection
        Inherits System.Collections.CollectionBase

        ''' <summary>
        ''' CTsiSetting Collection
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
        End Sub


        ''' <summary>
        ''' Subscript designation
        ''' </summary>
        ''' <param name="index">Index</param>
        ''' <value>CTsiSetting value</value>
        ''' <returns>CTsiSetting</returns>
        ''' <remarks></remarks>
        Public Default Property Item(ByVal index As Integer) As CTsiSetting
            Get
                Return CType(List.Item(index), CTsiSetting)
            End Get
            Set(ByVal value As CTsiSetting)
                List.Item(index) = value
            End Set
        End Property


        ''' <summary>
        ''' Nothing is rejected with ArgumentNullException. The return value is the index of the new
        ''' entry.
        ''' </summary>
        Public Function Add(ByVal value As CTsiSetting) As Integer
            Return (List.Add(value))
        End Function

        ''' <summary>
        ''' Uses reference identity: a field-for-field equal copy is not found, and Contains and
        ''' Remove behave the same way.
        ''' </summary>
        Public Function IndexOf(ByVal value As CTsiSetting) As Integer
            Return (List.IndexOf(value))

        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CTsiSetting)
            List.Insert(index, value)
        End Sub

        ''' <summary>
        ''' Throws ArgumentException if the entry is not stored here.
        ''' </summary>
        Public Sub Remove(ByVal value As CTsiSetting)
            List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CTsiSetting) As Boolean
            Return (List.Contains(value))
        End Function


        ''' <summary>
        ''' Each entry goes through CTsiSetting.Copy, so editing the copy leaves this list
        ''' unchanged.
        ''' </summary>
        Public Function Copy() As CTsiCollection
            Dim objNewInstance As New CTsiCollection
            For intCnt As Integer = 0 To Me.Count - 1 Step 1
                objNewInstance.Add(Me.Item(intCnt).Copy())
            Next
            Return objNewInstance
        End Function

        ''' <summary>
        ''' Compares entries pairwise by position with the field-wise CTsiSetting.Equals. Reordered
        ''' lists are unequal, and empty lists are equal.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CTsiCollection) As Boolean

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
