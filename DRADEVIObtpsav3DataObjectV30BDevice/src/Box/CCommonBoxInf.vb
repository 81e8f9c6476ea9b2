' Holds a box name together with its CBoxAttribute and gives the pair value-style copying and
' comparison. The constructor fills both members, so a new instance can be copied or compared at
' once. Copy takes the name string and the attribute's own Copy, and Equals compares the name and
' then the attribute, stopping at the first difference.
Imports System.Collections
Imports DRADEVIO.bt.psa.v3.DataObjectV30B.Device.Common

Namespace Box
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV30B.Device.Box")> _
    Public Class CCommonBoxInf
        '--------------------------------------------------
        ' コンストラクタ
        '--------------------------------------------------

        Public Sub New()
            myBoxName = ""
            myBoxAttribute = New CBoxAttribute
        End Sub
        Public Function Copy() As CCommonBoxInf
            Dim cln As New CCommonBoxInf
            With cln
                .BoxName = Me.BoxName
                .BoxAttribute = Me.BoxAttribute.Copy
            End With
            Return cln
        End Function
        Public Function Equals(ByVal objInfo As CCommonBoxInf) As Boolean
            With objInfo
                ' String.Equals here is ordinal and case-sensitive, so "Box" and "box" differ. A
                ' Nothing objInfo or a Nothing BoxName throws rather than returning False.
                If Me.BoxName.Equals(objInfo.BoxName) = False Then Return False
                If Me.BoxAttribute.Equals(objInfo.BoxAttribute) = False Then Return False
            End With
            Return True
        End Function


        Private myBoxName As String
        Private myBoxAttribute As CBoxAttribute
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
    End Class
End Namespace
