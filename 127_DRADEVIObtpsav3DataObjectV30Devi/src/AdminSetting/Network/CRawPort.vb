' Wraps a list of raw port settings and adds lookup of a single entry by its Index value. Copy
' replaces the list with the list's own Copy, and Equals defers to the list's Equals, so both
' depend on that list type.
Imports System.Xml.Serialization

Namespace AdminSetting.Network
    <XmlType(Namespace:="DataObjectV30.Device.AdminSetting.Network")> _
    Public Class CRawPort
        Private myPortSettingList As Parameter.CPortSettingList = New Parameter.CPortSettingList()

        ''' <summary>
        ''' As a Const, this value is compiled into every caller that uses it, so changing it
        ''' requires those callers to be rebuilt.
        ''' </summary>
        Public Const PortSettingList_MAX As Integer = 6

#Region "Property"
        Public Property PortSettingList() As Parameter.CPortSettingList
            Get
                Return Me.myPortSettingList
            End Get
            Set(ByVal Value As Parameter.CPortSettingList)
                Me.myPortSettingList = Value
            End Set
        End Property
#End Region

#Region "Operator"
        ''' <summary>
        ''' copy object.
        ''' </summary>
        ''' <returns>instance of CRawPort</returns>
        Public Function Copy() As CRawPort
            Dim objInfo As CRawPort = New CRawPort
            With objInfo
                .PortSettingList = Me.PortSettingList.Copy()
            End With

            Return objInfo
        End Function

        ''' <summary>
        ''' Checks the object's property is same as  current object or not
        ''' </summary>
        ''' <param name="objInfo">The object you want to compare</param>
        ''' <returns>True or False</returns>
        Public Overloads Function Equals(ByVal objInfo As CRawPort) As Boolean
            With objInfo
                ' objInfo must not be Nothing, because reading .PortSettingList from it throws.
                If Not Me.PortSettingList.Equals(.PortSettingList) Then
                    Return False
                End If
            End With

            Return True
        End Function
#End Region

#Region "Public Method"
        ''' <summary>
        ''' Scans from the first entry and returns the first one whose Index equals _Index, so a
        ''' later duplicate Index is never returned. When the list is empty or nothing matches, the
        ''' result is Nothing, which callers must check before using it.
        ''' </summary>
        Public Function GetItemByIndex(ByVal _Index As String) As Parameter.CPortSetting

            For loop1 As Integer = 0 To Me.myPortSettingList.Count - 1
                If Me.myPortSettingList(loop1).Index = _Index Then
                    Return Me.myPortSettingList(loop1)
                End If
            Next
            Return Nothing
        End Function
#End Region
    End Class
End Namespace
