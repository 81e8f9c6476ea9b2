' Root of a constraints tree: a trigger key string, an Integer XML version and the list of
' constraint entries, tagged with an XML namespace for XmlSerializer. Copy rebuilds the tree
' through CXmlVersion.Copy and CConstraintsList.Copy. The list's Copy in turn copies each
' CConstraintsInf, so no nested object is shared with the source. Equals walks the same three
' parts in order and stops at the first difference.
Option Explicit On

Namespace Constraints
<System.Xml.Serialization.XmlTypeAttribute(Namespace:="DataObjectV67.Device.Constraints")> _
Public Class CConstraintsData
#Region "  ATTRIBUTES  "
    ''' <summary>
    ''' Starts as the literal text "CCommonVersion", not empty; it is copied and compared like any
    ''' other string.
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
    Public Function Copy() As CConstraintsData
        Dim info As New CConstraintsData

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
    Public Function Equals(ByVal objInfo As CConstraintsData) As Boolean
        With objInfo
            If Not TriggerKey.Equals(.TriggerKey) Then Return False
            If Not XmlVersion.Equals(.XmlVersion) Then Return False
            ' Delegates to CConstraintsList.Equals, which needs the same count and pairwise-equal
            ' entries in the same order.
            If Not ConstraintsList.Equals(.ConstraintsList) Then Return False
        End With

        Return True
    End Function

#End Region
End Class
End Namespace
