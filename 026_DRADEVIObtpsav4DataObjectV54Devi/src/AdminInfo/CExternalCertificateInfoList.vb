' Holds an ordered, typed list of CExternalCertificateInfo objects built on CollectionBase, so
' that XML serialization sees a list of that one element type. Add, Insert, Remove, IndexOf and
' Contains each pass straight to the protected List view that CollectionBase provides, and its
' validation rejects Nothing. Copy builds a new list from each element's own Copy result. Equals
' compares two lists position by position, so the same elements in another order do not count as
' equal.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV54.Device.AdminInfo.ExternalCertificateInfo

Namespace AdminInfo

    ''' <summary>
    ''' Column ExternalCertificateInfoList
    ''' </summary>
    <XmlTypeAttribute(NameSpace:="DataObjectV54.Device.AdminInfo")> _
    Public Class CExternalCertificateInfoList

        Inherits CollectionBase
#Region "Constructor"
        Public Sub New()
        End Sub
#End Region
#Region "Properties"
        Default Public Property Item(ByVal index As Integer) As CExternalCertificateInfo
            Get
                ' The typed members of this class store only CExternalCertificateInfo, so this
                ' DirectCast holds for items added through them; an index outside 0 to Count-1
                ' raises ArgumentOutOfRangeException.
                Return DirectCast(List.Item(index), CExternalCertificateInfo)
            End Get
            Set(ByVal Value As CExternalCertificateInfo)
                List.Item(index) = Value
            End Set
        End Property
#End Region
#Region "Methods"

        ''' <summary>
        ''' Add Method
        ''' </summary>
        Public Function Add(ByVal value As CExternalCertificateInfo) As Integer
            ' Returns the zero-based index where the item was placed, which equals the Count
            ' before the call, so adding to an empty list returns 0.
            Return List.Add(value)
        End Function

        ''' <summary>
        ''' IndexOf Method
        ''' </summary>
        Public Function IndexOf(ByVal value As CExternalCertificateInfo) As Integer
            ' The lookup goes through the inner ArrayList, which calls Object.Equals on each
            ' element and returns -1 when nothing matches.
            Return List.IndexOf(value)
        End Function

        ''' <summary>
        ''' Insert Method
        ''' </summary>
        Public Sub Insert(ByVal index As Integer, ByVal value As CExternalCertificateInfo)
            ' An index equal to Count appends the item; any index below 0 or above Count throws.
            List.Insert(index, value)

        End Sub

        ''' <summary>
        ''' Remove Method
        ''' </summary>
        Public Sub Remove(ByVal value As CExternalCertificateInfo)
            ' CollectionBase throws ArgumentException when the item is not in the list, so callers
            ' that may pass an absent item should check Contains first.
            List.Remove(value)

        End Sub

        ''' <summary>
        ''' Contains Method
        ''' </summary>
        Public Function Contains(ByVal value As CExternalCertificateInfo) As Boolean
            Return List.Contains(value)
        End Function

        ''' <summary>
        ''' Copy Method
        ''' </summary>
        Public Function Copy() As CExternalCertificateInfoList

            Dim objInfo As New CExternalCertificateInfoList
            For i As Integer = 0 To Me.Count - 1 Step 1
                ' Elements are added in the same order, each through its own Copy, so how deep the
                ' copy goes depends on that method.
                objInfo.Add(Me.Item(i).Copy())

            Next
            Return objInfo

        End Function

        ''' <summary>
        ''' Equals Method
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CExternalCertificateInfoList) As Boolean

            If objInfo Is Nothing Then
                Return False
            End If

            ' A count mismatch returns False at once, and two empty lists skip the loop and return
            ' True.
            If objInfo.Count <> Me.Count Then
                Return False
            End If
            For i As Integer = 0 To Me.Count - 1 Step 1

                ' Element i of one list is compared only with element i of the other, so lists [A,
                ' B] and [B, A] are unequal.
                If Not objInfo.Item(i).Equals(Me.Item(i)) Then
                    Return False
                End If

            Next

            Return True

        End Function

#End Region

    End Class


End Namespace
