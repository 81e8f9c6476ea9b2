Imports System.Xml.Serialization

Namespace Box
    ''' <summary>
    ''' Name and attribute shared by all box kinds.
    ''' </summary>
    <XmlType(Namespace:="DataObjectV23.Device.Box")> _
        Public Class CCommonBoxInf

        ' Variables
        Private myBoxName As String = ""
        ''' <summary>
        ''' Created here so BoxAttribute is set on a new instance and Copy and Equals can call into
        ''' it.
        ''' </summary>
        Private myBoxAttribute As New CBoxAttribute()

        ''' <summary>
        ''' BoxName  Property
        ''' </summary>
        Public Property BoxName() As String
            Get
                Return Me.myBoxName
            End Get
            Set(ByVal Value As String)
                Me.myBoxName = Value
            End Set
        End Property
        ''' <summary>
        ''' BoxAttribute  Property
        ''' </summary>
        Public Property BoxAttribute() As CBoxAttribute
            Get
                Return Me.myBoxAttribute
            End Get
            Set(ByVal Value As CBoxAttribute)
                Me.myBoxAttribute = Value
            End Set
        End Property

        ''' <summary>
        ''' XmlSerializer needs this public parameterless constructor.
        ''' </summary>
        Public Sub New()

        End Sub

        ''' <summary>
        ''' Copy of this instance.
        ''' </summary>
        Public Function Copy() As CCommonBoxInf
            Dim objDest As New CCommonBoxInf()

            With objDest
                .BoxName = Me.BoxName
                ' The attribute is copied, not shared.
                .BoxAttribute = Me.BoxAttribute.Copy

            End With

            Return objDest
        End Function

        ''' <summary>
        ''' Compares two CCommonBoxInf objects. 
        ''' The result specifies whether the values of both objects are equal.
        ''' </summary>
        ''' <param name="objInfo">Object to compare</param>
        ''' <returns>true if the given CCommonBoxInf is equal to this instance</returns>
        Public Overloads Function Equals(ByVal objInfo As CCommonBoxInf) As Boolean

            With objInfo
                If Me.BoxName.Equals(.BoxName) = False Then Return False
                ' The box name comparison is ordinal and case-sensitive.
                If Me.BoxAttribute.Equals(.BoxAttribute) = False Then Return False

            End With

            Return True

        End Function
    End Class
End Namespace
