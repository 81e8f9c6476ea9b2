' Holds a box's name together with a CBoxAttribute, and copies and compares both. The attribute is
' created with the object and handled through its own Copy and Equals.
Option Strict On
Option Explicit On
Option Infer Off

Namespace Box
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV611.Device.Box")> _
    Public Class CCommonBoxInf

        Public Property BoxName() As String
            Get
                Return myBoxName
            End Get
            Set(ByVal Value As String)
                myBoxName = Value
            End Set
        End Property
        Private myBoxName As String = ""

        Public Property BoxAttribute() As CBoxAttribute
            Get
                Return myBoxAttribute
            End Get
            Set(ByVal Value As CBoxAttribute)
                myBoxAttribute = Value
            End Set
        End Property
        Private myBoxAttribute As New CBoxAttribute

        Public Sub New()
        End Sub

        Public Function Copy() As CCommonBoxInf

            Dim objCommonBoxInf As New CCommonBoxInf

            With objCommonBoxInf
                .BoxName = Me.BoxName
                ' The attribute is copied through its own Copy, so the copy does not share it with
                ' the source. It must not be Nothing.
                .BoxAttribute = Me.BoxAttribute.Copy
            End With

            Return objCommonBoxInf

        End Function

        ''' <summary>
        ''' objInfo, BoxName and BoxAttribute must not be Nothing. The name comparison is ordinal
        ''' and case-sensitive.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CCommonBoxInf) As Boolean

            With objInfo
                If Not Me.BoxName.Equals(.BoxName) Then Return False
                If Not Me.BoxAttribute.Equals(.BoxAttribute) Then Return False
            End With

            Return True

        End Function

    End Class
End Namespace
