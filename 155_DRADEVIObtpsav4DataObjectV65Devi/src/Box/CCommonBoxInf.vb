' Pairs a box name with a CBoxAttribute. Copy passes the attribute through its own Copy, and
' Equals compares the name as exact text before handing the attribute to its Equals.
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.Common

Namespace Box
    <Xml.Serialization.XmlType(Namespace:="DataObjectV65.Device.Box")> Public Class CCommonBoxInf

#Region "フィールド"
        Private myBoxName As String
        Private myBoxAttribute As CBoxAttribute
#End Region

#Region " Properties "
        Public Property BoxName() As String
            Set(value As String)
                myBoxName = value
            End Set
            Get
                Return myBoxName
            End Get
        End Property

        Public Property BoxAttribute() As CBoxAttribute
            Set(value As CBoxAttribute)
                myBoxAttribute = value
            End Set
            Get
                Return myBoxAttribute
            End Get
        End Property
#End Region

#Region " Constructor "
        ''' <summary>
        ''' Both members start non-Nothing, so Copy and Equals can call into them on a fresh
        ''' instance. Setting BoxAttribute to Nothing makes Copy throw, and makes Equals throw once
        ''' the names match.
        ''' </summary>
        Public Sub New()
            myBoxName = ""
            myBoxAttribute = New CBoxAttribute
        End Sub
#End Region

#Region " CopyFrom "
        Public Function Copy() As CCommonBoxInf
            Dim objInfo As New CCommonBoxInf
            With objInfo
                .BoxName = BoxName
                .BoxAttribute = BoxAttribute.Copy()
            End With
            Return objInfo
        End Function
#End Region

#Region "Equals"
        ''' <summary>
        ''' objInfo must not be Nothing. The attribute is compared only when the names match;
        ''' CBoxInfo.Equals reaches this method through ComInf.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CCommonBoxInf) As Boolean

            With objInfo
                If Not BoxName.Equals(.BoxName) Then
                    Return False
                End If

                If Not BoxAttribute.Equals(.BoxAttribute) Then
                    Return False
                End If
            End With

            Return True
        End Function
#End Region

    End Class
End Namespace
