' One constraint: a trigger description, a type string and a list of targets. Copy passes the
' trigger and the target list through their own Copy methods, and Equals checks trigger, type and
' then targets, stopping at the first difference.
Imports System.Xml.Serialization

Namespace Constraints
    <XmlType(Namespace:="DataObjectV55.Device.Constraints")> _
    Public Class CConstraintsInf
        Private myTriggerInf As CTriggerInf
        Private myType As String
        Private myTargetList As CTargetList

        ''' <summary>
        ''' Named values for Type; the property is a plain string and nothing here checks that it
        ''' holds one of them, so any text is stored and compared as given.
        ''' </summary>
        Public Const TYPE_NoAction As String = "NoAction"
        Public Const TYPE_ActOverwrite As String = "ActOverwrite"
        Public Const TYPE_ActMessage As String = "ActMessage"

        ''' <summary>
        ''' Type starts as "", which matches none of the named values; the trigger and target list
        ''' are created so Copy and Equals can call into them.
        ''' </summary>
        Sub New()
            myTriggerInf = New CTriggerInf
            myType = ""
            myTargetList = New CTargetList
        End Sub

        Public Property TriggerInf() As CTriggerInf
            Get
                Return myTriggerInf
            End Get
            Set(ByVal value As CTriggerInf)
                myTriggerInf = value
            End Set
        End Property

        Public Property Type() As String
            Get
                Return myType
            End Get
            Set(ByVal value As String)
                myType = value
            End Set
        End Property

        Public Property TargetList() As CTargetList
            Get
                Return myTargetList
            End Get
            Set(ByVal value As CTargetList)
                myTargetList = value
            End Set
        End Property

        Public Function Copy() As CConstraintsInf
            Dim newObjInfo As New CConstraintsInf
            With newObjInfo
                .TriggerInf = Me.TriggerInf.Copy()
                .Type = Me.Type
                .TargetList = Me.TargetList.Copy()
            End With
            Return newObjInfo
        End Function

        Public Overloads Function Equals(ByVal objInfo As CConstraintsInf) As Boolean
            ' objInfo must not be Nothing. Type is compared ordinally, so "actmessage" does not
            ' equal TYPE_ActMessage.
            Dim obj As CConstraintsInf = objInfo
            If Not Me.TriggerInf.Equals(obj.TriggerInf) Then
                Return False
            ElseIf Not Me.Type.Equals(obj.Type) Then
                Return False
            ElseIf Not Me.TargetList.Equals(obj.TargetList) Then
                Return False
            End If
            Return True
        End Function
    End Class
End Namespace
