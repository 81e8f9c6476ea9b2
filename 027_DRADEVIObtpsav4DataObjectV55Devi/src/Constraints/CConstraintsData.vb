' Holds a trigger key, an XML version object and a list of constraint entries, serialized under
' the namespace given by the XmlType attribute. Copy builds a new object through each child's
' Copy, and Equals compares the key and then defers to the children's Equals.
Imports System.Xml.Serialization

Namespace Constraints
    ''' <summary>
    ''' XML written for this type carries this namespace; changing it changes what XmlSerializer
    ''' writes and accepts.
    ''' </summary>
    <XmlType(Namespace:="DataObjectV55.Device.Constraints")> _
    Public Class CConstraintsData
        Private myTriggerKey As String
        Private myXmlVersion As CXmlVersion
        Private myConstraintsList As CConstraintsList

        Sub New()
            ' TriggerKey starts as the literal text "CCommonVersion", and both children are
            ' created so Copy and Equals do not meet Nothing unless a caller assigns it.
            myTriggerKey = "CCommonVersion"
            myXmlVersion = New CXmlVersion
            myConstraintsList = New CConstraintsList
        End Sub

        Public Property TriggerKey() As String
            Get
                Return myTriggerKey
            End Get
            Set(ByVal value As String)
                myTriggerKey = value
            End Set
        End Property

        Public Property XmlVersion() As CXmlVersion
            Get
                Return myXmlVersion
            End Get
            Set(ByVal value As CXmlVersion)
                myXmlVersion = value
            End Set
        End Property

        Public Property ConstraintsList() As CConstraintsList
            Get
                Return myConstraintsList
            End Get
            Set(ByVal value As CConstraintsList)
                myConstraintsList = value
            End Set
        End Property

        Public Function Copy() As CConstraintsData
            Dim newObjInfo As New CConstraintsData
            With newObjInfo
                .TriggerKey = Me.TriggerKey
                .XmlVersion = Me.XmlVersion.Copy()
                .ConstraintsList = Me.ConstraintsList.Copy()
            End With
            Return newObjInfo
        End Function

        Public Overloads Function Equals(ByVal objInfo As CConstraintsData) As Boolean
            ' objInfo must not be Nothing; the key is compared first, then XmlVersion, then the
            ' list, whose Equals compares entries in order.
            Dim obj As CConstraintsData = objInfo
            If Not Me.TriggerKey.Equals(obj.TriggerKey) Then
                Return False
            ElseIf Not Me.XmlVersion.Equals(obj.XmlVersion) Then
                Return False
            ElseIf Not Me.ConstraintsList.Equals(obj.ConstraintsList) Then
                Return False
            End If
            Return True
        End Function
        
    End Class
End Namespace
