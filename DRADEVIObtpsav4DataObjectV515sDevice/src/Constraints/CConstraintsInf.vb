' Describes one setting constraint: a trigger condition, an action type string and the list of
' targets it acts on. The constructor fills every member with an empty value, so Copy and Equals
' can dereference them without checks. Copy rebuilds the trigger and the target list through their
' own Copy. Equals compares trigger, type and targets in that order and returns at the first
' mismatch.
Option Strict On
Option Explicit On
Imports System.Xml.Serialization

Namespace Constraints
    <XmlType(Namespace:="DataObjectV515s.Device.Constraints")> _
    Public Class CConstraintsInf
        Private myTriggerInf As CTriggerInf
        Private myType As String
        Private myTargetList As CTargetList

        Public Property TriggerInf() As CTriggerInf
            Get
                Return myTriggerInf
            End Get
            Set(ByVal Value As CTriggerInf)
                myTriggerInf = Value
            End Set
        End Property

        Public Property Type() As String
            Get
                Return myType
            End Get
            Set(ByVal Value As String)
                myType = Value
            End Set
        End Property

        Public Property TargetList() As CTargetList
            Get
                Return myTargetList
            End Get
            Set(ByVal Value As CTargetList)
                myTargetList = Value
            End Set
        End Property

        ''' <summary>
        ''' XmlSerializer needs this public parameterless constructor. It also makes Type "" rather
        ''' than Nothing, which the String.Equals call in Equals depends on.
        ''' </summary>
        Public Sub New()
            myTriggerInf = New CTriggerInf()
            myType = ""
            myTargetList = New CTargetList()
        End Sub

        Public Function Copy() As CConstraintsInf
            Dim retObj As New CConstraintsInf
            With retObj
                .TriggerInf = Me.TriggerInf.Copy()
                .Type = Me.Type
                .TargetList = Me.TargetList.Copy()
            End With
            Return retObj
        End Function

        ''' <summary>
        ''' objInfo must not be Nothing, since the With block dereferences it at once. Type is
        ''' compared ordinally and case-sensitively.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CConstraintsInf) As Boolean
            With objInfo
                If Me.TriggerInf.Equals(.TriggerInf) = False Then
                    Return False
                End If
                If Me.Type.Equals(.Type) = False Then
                    Return False
                End If
                If Me.TargetList.Equals(.TargetList) = False Then
                    Return False
                End If
            End With
            Return True
        End Function

        '''<exclude/>
        Public Const TYPE_ActMessage As String = "ActMessage"
        '''<exclude/>
        Public Const TYPE_ActOverwrite As String = "ActOverwrite"
        '''<exclude/>
        Public Const TYPE_NoAction As String = "NoAction"
    End Class
End Namespace
