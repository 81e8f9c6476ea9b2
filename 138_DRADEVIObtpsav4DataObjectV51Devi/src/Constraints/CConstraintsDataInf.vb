' Groups a trigger key, an XML version object and a constraints list, all created by the
' constructor so none starts as Nothing. Copy copies the key and takes each object's own Copy, and
' Equals compares the three parts in that order.
Imports System.Xml.Serialization

Namespace Constraints


  <XmlTypeAttribute(Namespace:="DataObjectV51.Device.Constraints")> _
  Public Class CConstraintsDataInf

#Region "Attributes"

    Private myTriggerKey As String
    Private myXmlVersion As CXmlVersion
    Private myConstraintsList As CConstraintsList

#End Region

#Region "Properties"

    Public Property TriggerKey() As String
      Get
        Return Me.myTriggerKey
      End Get
      Set(ByVal value As String)
        Me.myTriggerKey = value
      End Set
    End Property

    Public Property XmlVersion() As CXmlVersion
      Get
        Return Me.myXmlVersion
      End Get
      Set(ByVal value As CXmlVersion)
        Me.myXmlVersion = value
      End Set
    End Property

    Public Property ConstraintsList() As CConstraintsList
      Get
        Return Me.myConstraintsList
      End Get
      Set(ByVal value As CConstraintsList)
        Me.myConstraintsList = value
      End Set
    End Property

#End Region

#Region "Constructor"

    Public Sub New()
      ' The default key is the literal text "CCommonVersion"; Copy overwrites it with the source's
      ' key.
      Me.myTriggerKey = "CCommonVersion"
      Me.myXmlVersion = New CXmlVersion()
      Me.myConstraintsList = New CConstraintsList()
    End Sub


#End Region

#Region "Methods"

    Public Function Copy() As CConstraintsDataInf
      Dim objCopy As CConstraintsDataInf = New CConstraintsDataInf()
      With objCopy
        .TriggerKey = Me.TriggerKey
        .XmlVersion = Me.XmlVersion.Copy()
        .ConstraintsList = Me.ConstraintsList.Copy()
      End With
      Return objCopy
    End Function

    Public Overloads Function Equals(ByVal objInfo As CConstraintsDataInf) As Boolean
      ' Assigning the function name sets the value returned when control falls out of the With
      ' block, so the method yields True unless one of the checks below returns False first.
      Equals = True
      With objInfo
        ' TriggerKey is compared ordinally and case-sensitively, and a Nothing key on this
        ' instance would throw here.
        If (False = TriggerKey.Equals(.TriggerKey)) Then Return False
        If (False = XmlVersion.Equals(.XmlVersion)) Then Return False
        If (False = ConstraintsList.Equals(.ConstraintsList)) Then Return False
      End With
    End Function

#End Region

  End Class
End Namespace
