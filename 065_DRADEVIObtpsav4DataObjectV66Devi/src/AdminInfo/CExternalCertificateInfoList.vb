' Keeps an ordered, typed list of CExternalCertificateInfo objects on top of CollectionBase, so
' XmlSerializer can read and write it as a collection through the Integer indexer and Add. Every
' typed member passes straight to the inner List. Copy builds a new list from each element's own
' Copy, and Equals compares two lists position by position.
Imports DRADEVIO.bt.psa.v4.DataObjectV66.Device.AdminInfo.ExternalCertificateInfo
Namespace AdminInfo


    ''' <summary>
    ''' CExternalCertificateInfoList
    ''' </summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV66.Device.AdminInfo")> _
    Public Class CExternalCertificateInfoList

        Inherits System.Collections.CollectionBase


        'Constructor
        Public Sub New()
        End Sub

        ''' <summary>
        ''' Valid indices run from 0 to Count - 1; any other index makes the inner list throw
        ''' ArgumentOutOfRangeException.
        ''' </summary>
        Default Public Property Item(ByVal index As Integer) As CExternalCertificateInfo
            Get
                Return Me.List(index)
            End Get
            Set(ByVal value As CExternalCertificateInfo)
                Me.List(index) = value
            End Set
        End Property

        'Implementing Add/IndexOf/Insert
        Public Function Add(ByVal value As CExternalCertificateInfo) As Integer
            Return Me.List.Add(value)
        End Function


        ''' <summary>
        ''' Matching uses the element's Equals(Object), not the typed Equals overload, so it finds
        ''' only the same instance unless CExternalCertificateInfo overrides that method; the result
        ''' is -1 when there is no match.
        ''' </summary>
        Public Function IndexOf(ByVal value As CExternalCertificateInfo) As Integer

            Return Me.List.IndexOf(value)

        End Function


        Public Sub Insert(ByVal index As Integer, ByVal value As CExternalCertificateInfo)
            Me.List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As CExternalCertificateInfo)
            Me.List.Remove(value)
        End Sub

        Public Overloads Function Contains(ByVal value As CExternalCertificateInfo) As Boolean
            Return (Me.List.Contains(value))
        End Function

        ''' <summary>
        ''' Elements keep their order, and the result holds whatever each element's Copy returns; a
        ''' Nothing element throws here.
        ''' </summary>
        Public Function Copy() As CExternalCertificateInfoList
            Dim objData As New CExternalCertificateInfoList
            Dim objList As CExternalCertificateInfo
            Dim nCounter As Integer
            For nCounter = 0 To Me.Count - 1
                objData.Add(Me.Item(nCounter).Copy())
            Next
            Return objData
        End Function

        ''' <summary>
        ''' Order matters, so two lists with the same elements in different positions are unequal.
        ''' The count check comes first so that the loop never indexes past the end of objInfo.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CExternalCertificateInfoList) As Boolean

            If objInfo Is Nothing Then
                Return False
            End If

            If objInfo.Count <> Me.Count Then
                Return False
            End If

            Dim nCounter As Integer
            For nCounter = 0 To Me.Count - 1
                If objInfo(nCounter).Equals(Me.Item(nCounter)) = False Then
                    Return False
                End If
            Next

            Return True
        End Function

    End Class

End Namespace
