' One constraint rule: a CTriggerInf, a Type string and a CTargetList of the targets it applies
' to. Type is meant to hold one of the three TYPE_ constants, but the setter accepts any string
' and nothing here checks it.
Option Explicit On

Namespace Constraints
<System.Xml.Serialization.XmlTypeAttribute(Namespace:="DataObjectV69.Device.Constraints")> _
Public Class CConstraintsInf
#Region "  DECLARATION  "
    Public Const TYPE_ActMessage As String = "ActMessage"
    Public Const TYPE_ActOverwrite As String = "ActOverwrite"
    Public Const TYPE_NoAction As String = "NoAction"
#End Region

#Region "  ATTRIBUTES  "
    Private myTriggerInf As New CTriggerInf
    Private myType As String = ""
    Private myTargetList As New CTargetList
#End Region

#Region "  PROPERTIES "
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
#End Region

#Region "  METHODS  "
    ' ---------------------------------------------------------------------
    ' Make copy of instance
    ' ---------------------------------------------------------------------
    Public Function Copy() As CConstraintsInf
        Dim info As New CConstraintsInf

        With info
            ' Trigger and target list are rebuilt through their Copy methods, while Type, an
            ' immutable string, is shared; the copy can be edited without touching this rule.
            .TriggerInf = TriggerInf.Copy()
            .Type = Type
            .TargetList = TargetList.Copy()
        End With

        Return info
    End Function

    ' -----------------------------------------------------------------------
    ' Compare with target instance
    ' -----------------------------------------------------------------------
    Public Function Equals(ByVal objInfo As CConstraintsInf) As Boolean
        With objInfo
            ' Checks stop at the first difference: the trigger first, then Type by ordinal string
            ' comparison, then the target lists element by element in order.
            If Not TriggerInf.Equals(.TriggerInf) Then Return False
            If Not Type.Equals(.Type) Then Return False
            If Not TargetList.Equals(.TargetList) Then Return False
        End With

        Return True
    End Function

#End Region
End Class
End Namespace
