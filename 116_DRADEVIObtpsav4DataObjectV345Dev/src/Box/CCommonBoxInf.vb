' Holds a box's name and attribute object with deep copy and ordered equality, and serves as the
' ComInf part of each box record.
Namespace Box

    ''' <summary>CommonBoxInf下定義</summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV345.Device.Box")> _
    Public Class CCommonBoxInf

        Private myBoxName As String
        Private myBoxAttribute As CBoxAttribute

        Public Property BoxName() As String
            Get
                Return myBoxName
            End Get
            Set(ByVal value As String)
                myBoxName = value
            End Set
        End Property
        Public Property BoxAttribute() As CBoxAttribute
            Get
                Return myBoxAttribute
            End Get
            Set(ByVal value As CBoxAttribute)
                myBoxAttribute = value
            End Set
        End Property

        ''' <summary>
        ''' Creating the attribute here keeps Copy and Equals from meeting Nothing on a fresh or
        ''' deserialized object.
        ''' </summary>
        Public Sub New()
            myBoxName = ""
            myBoxAttribute = New CBoxAttribute

        End Sub

        ''' <summary>オブジェクト複製</summary>
        ''' <remarks></remarks>
        Public Function Copy() As CCommonBoxInf

            Dim temp As CCommonBoxInf = New CCommonBoxInf

            With temp

                .BoxName = BoxName
                ' BoxAttribute is replaced by its own Copy rather than shared, while the immutable
                ' name string can safely be reused.
                .BoxAttribute = BoxAttribute.Copy

            End With

            Return temp

        End Function

        ''' <summary>等価比較</summary>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CCommonBoxInf) As Boolean

            ' BoxName is compared first with ordinal, case-sensitive String.Equals, so the
            ' attribute comparison runs only when the names match exactly. A Nothing argument
            ' raises NullReferenceException.
            With objInfo

                If Not BoxName.Equals(.BoxName) Then
                    Return False
                ElseIf Not BoxAttribute.Equals(.BoxAttribute) Then
                    Return False
                End If

            End With

            Return True

        End Function

    End Class

End Namespace
