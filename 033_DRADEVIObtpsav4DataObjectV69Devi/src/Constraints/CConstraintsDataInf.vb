' Root of the constraint data: a trigger key string, an XML version object and a CConstraintsList
' of CConstraintsInf entries. Copy and Equals recurse down the whole tree, from this list through
' each entry's trigger and target list to the value lists at the bottom. Adding a field anywhere
' in that tree means updating both methods at its level.
Option Explicit On

Namespace Constraints
<System.Xml.Serialization.XmlTypeAttribute(Namespace:="DataObjectV69.Device.Constraints")> _
Public Class CConstraintsDataInf
#Region "  ATTRIBUTES  "
    ''' <summary>
    ''' A new instance starts with this key, and XmlSerializer overwrites it only when the element
    ''' is present in the data.
    ''' </summary>
    Private myTriggerKey As String = "CCommonVersion"
    Private myXmlVersion As New CXmlVersion
    Private myConstraintsList As New CConstraintsList
#End Region

#Region "  PROPERTIES "
    Public Property TriggerKey() As String
        Get
            Return myTriggerKey
        End Get
        Set(ByVal Value As String)
            myTriggerKey = Value
        End Set
    End Property
    Public Property XmlVersion() As CXmlVersion
        Get
            Return myXmlVersion
        End Get
        Set(ByVal Value As CXmlVersion)
            myXmlVersion = Value
        End Set
    End Property
    Public Property ConstraintsList() As CConstraintsList
        Get
            Return myConstraintsList
        End Get
        Set(ByVal Value As CConstraintsList)
            myConstraintsList = Value
        End Set
    End Property
#End Region

#Region "  METHODS  "
    ' ---------------------------------------------------------------------
    ' Make copy of instance
    ' ---------------------------------------------------------------------
    Public Function Copy() As CConstraintsDataInf
        Dim info As New CConstraintsDataInf

        With info
            .TriggerKey = TriggerKey
            .XmlVersion = XmlVersion.Copy()
            .ConstraintsList = ConstraintsList.Copy()
        End With

        Return info
    End Function

    ' -----------------------------------------------------------------------
    ' Compare with target instance
    ' -----------------------------------------------------------------------
    Public Function Equals(ByVal objInfo As CConstraintsDataInf) As Boolean
        With objInfo
            ' String.Equals here is ordinal and case-sensitive, and a TriggerKey set to Nothing
            ' throws rather than returning False.
            If Not TriggerKey.Equals(.TriggerKey) Then Return False
            If Not XmlVersion.Equals(.XmlVersion) Then Return False
            If Not ConstraintsList.Equals(.ConstraintsList) Then Return False
        End With

        Return True
    End Function

#End Region
End Class
End Namespace
