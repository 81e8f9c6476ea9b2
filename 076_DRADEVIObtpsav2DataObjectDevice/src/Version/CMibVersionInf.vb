' Groups three version descriptions of a Mib software component: a CCommonVersion, a
' CCommonImplementVersion and a CCommonSupportVersionList, each created with the object. Copy
' builds a new instance from each child's Copy. Equals compares the three children in that order
' and returns False at the first mismatch.
Imports DRADEVIO.bt.psa.v2.DataObject.Device.Common

Namespace Version
''' <summary>
''' Mibsoftware of an admintool
''' </summary>
''' <remarks></remarks>
<System.Serializable(), System.Xml.Serialization.XmlType(Namespace:="DataObject.Device.Version")> _
Public Class CMibVersionInf

    ''' <summary>
    ''' Version
    ''' </summary>
    Private myVersion As CCommonVersion = New CCommonVersion
    Public Property Version() As CCommonVersion
        Get
            Return myVersion
        End Get
        Set(ByVal value As CCommonVersion)
            myVersion = value
        End Set
    End Property

    ''' <summary>
    ''' Implement Version
    ''' </summary>
    Private myImplementVersion As CCommonImplementVersion = New CCommonImplementVersion
    Public Property ImplementVersion() As CCommonImplementVersion
        Get
            Return myImplementVersion
        End Get
        Set(ByVal value As CCommonImplementVersion)
            myImplementVersion = value
        End Set
    End Property

    ''' <summary>
    ''' Supported versions, compared in the last step of Equals through
    ''' CCommonSupportVersionList.Equals.
    ''' </summary>
    Private mySupportVersion As CCommonSupportVersionList = New CCommonSupportVersionList
    Public Property SupportVersion() As CCommonSupportVersionList
        Get
            Return mySupportVersion
        End Get
        Set(ByVal value As CCommonSupportVersionList)
            mySupportVersion = value
        End Set
    End Property
    ''' <summary>
    ''' コピー
    ''' </summary>
    Public Function Copy() As CMibVersionInf
        'Instance
        Dim newObj As New CMibVersionInf

        Dim work As CMibVersionInf = newObj
        With work
            ' Every child is rebuilt through its own Copy, so each property must hold an instance
            ' when Copy is called.
            .Version = Version.Copy()
            .ImplementVersion = ImplementVersion.Copy()
            .SupportVersion = SupportVersion.Copy()
        End With
        work = Nothing

        'Copy Data
        Return newObj
    End Function

    ''' <summary>
    ''' 比較
    ''' </summary>
    Public Function Equals(ByVal objInfo As CMibVersionInf) As Boolean

        ' objInfo must be an instance; each step defers to the child type's own Equals.
        Dim master As CMibVersionInf = objInfo
        If Not Version.Equals(master.Version) Then
            Return False
        ElseIf Not ImplementVersion.Equals(master.ImplementVersion) Then
            Return False
        ElseIf Not SupportVersion.Equals(master.SupportVersion) Then
            Return False
        Else
            master = Nothing
            Return True
        End If
    End Function

#Region "Extension of Property"
#End Region

End Class
End Namespace
