' Joins a box name with an attribute object that holds category, box type and access attribute.
' The pair gets deep copy and value comparison, and the attribute part is handled by the
' attribute's own Copy and Equals.
Imports System.Xml.Serialization

Namespace Box
<XmlType(Namespace:="DataObjectV70.Device.Box")>
Public Class CCommonBoxInf

    ' [BoxName]
    Private myBoxName As String
    ' [CommonBoxInf] 
    Private myBoxAttribute As CBoxAttribute

    ''' <summary>
    ''' BoxInformation
    ''' </summary>
    ''' <remarks></remarks>
    Public Property BoxName() As String
        Get
            Return Me.myBoxName
        End Get
        Set(ByVal Value As String)
            Me.myBoxName = Value
        End Set
    End Property

    Public Property BoxAttribute() As CBoxAttribute
        Get
            Return Me.myBoxAttribute
        End Get
        Set(ByVal Value As CBoxAttribute)
            Me.myBoxAttribute = Value
        End Set
    End Property

    ''' <summary>
    ''' constructor
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()
        ' The attribute starts as a default instance, so Copy and Equals can call members on it
        ' without a null check.
        myBoxName = ""
        myBoxAttribute = New CBoxAttribute
    End Sub

    ''' <summary>
    ''' Copy
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Copy() As CCommonBoxInf
        Dim target As New CCommonBoxInf

        target.BoxName = BoxName
        ' The attribute is copied rather than shared, so changing the copy's attribute leaves this
        ' instance untouched.
        target.BoxAttribute = BoxAttribute.Copy

        Copy = target
    End Function

    ''' <summary>
    ''' Equals
    ''' </summary>
    ''' <param name="objInfo"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overloads Function Equals(ByVal objInfo As CCommonBoxInf) As Boolean
        ' The name is checked first and the attribute only when the names match. objInfo must not
        ' be Nothing, and both fields must be non-null on each side.
        With objInfo
            If Not BoxName.Equals(.BoxName) Then
                Equals = False
            ElseIf Not BoxAttribute.Equals(.BoxAttribute) Then
                Equals = False
            Else
                Equals = True
            End If
        End With
    End Function
End Class
End Namespace
