' Holds one sheet counter as Type and Count strings, both initialized to empty text.
' CPaperSheetCounterInfoList stores these records and relies on Copy and equals here to clone and
' compare them field by field.
Imports System
Imports System.Xml
Imports System.Xml.Serialization

Namespace AdminInfo.Counter.Parameter
<Xml.Serialization.XmlType(Namespace:="DataObjectV65.Device.AdminInfo.Counter.Parameter")> _
Public Class CPaperSheetCounterInfo

#Region " Member "
    Private myType As String
    Private myCount As String
#End Region

#Region " Property "
    Public Property Type() As String
        Get
            Return myType
        End Get
        Set(ByVal Value As String)
            myType = Value
        End Set
    End Property

    Public Property Count() As String
        Get
            Return myCount
        End Get
        Set(ByVal Value As String)
            myCount = Value
        End Set
    End Property

#End Region

#Region " Constructor "
    ''' <summary>
    ''' Starting from empty strings means a new or partly deserialized record can still be compared
    ''' by equals.
    ''' </summary>
    Public Sub New()
        myType = ""
        myCount = ""
    End Sub
#End Region

#Region " Copy Method "
    Public Function Copy() As CPaperSheetCounterInfo
        Dim objCopy As New CPaperSheetCounterInfo
        With objCopy
            .Type = Type
            .Count = Count
        End With
        Return objCopy
    End Function
#End Region

#Region " Equals method "
    ''' <summary>
    ''' Compares ordinally and returns False at the first differing field; objInfo and both of Me's
    ''' properties must not be Nothing.
    ''' </summary>
    Public Overloads Function equals(ByVal objInfo As CPaperSheetCounterInfo) As Boolean
        With objInfo
            If Not Me.Type.Equals(.Type) Then Return False
            If Not Me.Count.Equals(.Count) Then Return False
        End With
        Return True
    End Function
#End Region

End Class
End Namespace
