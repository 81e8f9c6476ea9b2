' Describes one constraint as a trigger, a type string and a list of targets. The class declares
' three TYPE_ constants for the type, but the setter accepts any string, and the constructor
' starts it empty, which equals none of them. Copy takes the trigger's and the target list's own
' Copy, and Equals compares trigger, type and targets in that order.
Imports System.Xml.Serialization

Namespace Constraints


  <XmlTypeAttribute(Namespace:="DataObjectV51.Device.Constraints")> _
  Public Class CConstraintsInf

#Region "Attributes"

    'Const----------------------------------------------
    Public Const TYPE_ActMessage As String = "ActMessage"
    Public Const TYPE_ActOverwrite As String = "ActOverwrite"
    Public Const TYPE_NoAction As String = "NoAction"
    '---------------------------------------------------

    Private myTriggerInf As CTriggerInf
    Private myType As String
    Private myTargetList As CTargetList


#End Region

#Region "Properties"

    Public Property TriggerInf() As CTriggerInf
      Get
        Return Me.myTriggerInf
      End Get
      Set(ByVal value As CTriggerInf)
        Me.myTriggerInf = value
      End Set
    End Property

    Public Property Type() As String
      Get
        Return Me.myType
      End Get
      Set(ByVal value As String)
        Me.myType = value
      End Set
    End Property

    Public Property TargetList() As CTargetList
      Get
        Return Me.myTargetList
      End Get
      Set(ByVal value As CTargetList)
        Me.myTargetList = value
      End Set
    End Property

#End Region

#Region "Constructor"

    Public Sub New()
      Me.myTriggerInf = New CTriggerInf()
      ' An empty type is compared like any other value, so an unset type matches only another
      ' unset type.
      Me.myType = ""
      Me.myTargetList = New CTargetList()
    End Sub


#End Region

#Region "Methods"

    Public Function Copy() As CConstraintsInf
      Dim objCopy As CConstraintsInf = New CConstraintsInf()
      With objCopy
        .TriggerInf = Me.TriggerInf.Copy()
        .Type = Me.Type
        .TargetList = Me.TargetList.Copy()
      End With
      Return objCopy
    End Function

    Public Overloads Function Equals(ByVal objInfo As CConstraintsInf) As Boolean
      ' True is the preset result; each check below can only change it by returning False early.
      Equals = True
      With objInfo
        If (False = TriggerInf.Equals(.TriggerInf)) Then Return False
        ' Type uses ordinal, case-sensitive String.Equals, so "actmessage" does not match
        ' TYPE_ActMessage.
        If (False = Type.Equals(.Type)) Then Return False
        If (False = TargetList.Equals(.TargetList)) Then Return False
      End With
    End Function

#End Region

  End Class
End Namespace
