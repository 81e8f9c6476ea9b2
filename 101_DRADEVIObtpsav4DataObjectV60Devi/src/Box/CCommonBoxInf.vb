' Pairs a box name with a CBoxAttribute and gives CBoxInfo's ComInf a deep Copy and a
' member-by-member Equals.
Imports System.Xml.Serialization

Namespace Box
<XmlType(Namespace := "DataObjectV60.Device.Box")> _
Public Class CCommonBoxInf
    Private myBoxName As String = ""
    Private myBoxAttribute As New CBoxAttribute()

    Public Property BoxName() As String
        Get
            Return myBoxName
        End Get
        Set(ByVal Value As String)
            myBoxName = Value
        End Set
    End Property

    Public Property BoxAttribute() As CBoxAttribute
        Get
            Return myBoxAttribute
        End Get
        Set(ByVal Value As CBoxAttribute)
            myBoxAttribute = Value
        End Set
    End Property

    Public Sub New()
    End Sub

    ''' <summary>
    ''' BoxAttribute is cloned through its own Copy, so the two objects do not share it. The name
    ''' string is shared, which is harmless because strings cannot change in place.
    ''' </summary>
    Public Function Copy() As CCommonBoxInf
        Dim tmpCopy As CCommonBoxInf = New CCommonBoxInf()

        With tmpCopy
            .BoxName = Me.BoxName
            .BoxAttribute = Me.BoxAttribute.Copy()
        End With

        Return tmpCopy
    End Function

    ''' <summary>
    ''' A Nothing objInfo throws NullReferenceException instead of returning False.
    ''' </summary>
    Public Function Equals(ByVal objInfo As CCommonBoxInf) As Boolean
        With objInfo

            If Not Me.BoxName.Equals(.BoxName) Then
                Return False
            End If

            If Not Me.BoxAttribute.Equals(.BoxAttribute) Then
                Return False
            End If

        End With

        Return True
    End Function

End Class
End Namespace
