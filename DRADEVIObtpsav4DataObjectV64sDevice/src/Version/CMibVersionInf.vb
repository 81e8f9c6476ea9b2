' Groups three version descriptors into one XML-serializable object. Each field is created when
' the object is built, so a fresh object has members before any setter runs. Copy builds a new
' object from each member's own Copy. Equals compares Version, then ImplementVersion, then
' SupportVersion, and returns False at the first member whose Equals fails.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV64s.Device.Common

Namespace Version

    ''' <summary>
    ''' ＭＩＢバージョン情報
    ''' </summary>
    <XmlType(Namespace:="DataObjectV64s.Device.Version")> _
    Public Class CMibVersionInf
        ''' <summary>
        ''' バージョン
        ''' </summary>
        Private myVersion As New CCommonVersion

        ''' <summary>
        ''' Created eagerly, like myVersion, so Copy and Equals can call into it on a new instance.
        ''' </summary>
        Private myImplementVersion As New CCommonImplementVersion

        Private mySupportVersion As New CCommonSupportVersionList

        Public Property Version() As CCommonVersion
            Get
                Return myVersion
            End Get
            Set(ByVal Value As CCommonVersion)
                myVersion = Value
            End Set
        End Property

        Public Property ImplementVersion() As CCommonImplementVersion
            Get
                Return myImplementVersion
            End Get
            Set(ByVal Value As CCommonImplementVersion)
                myImplementVersion = Value
            End Set
        End Property

        Public Property SupportVersion() As CCommonSupportVersionList
            Get
                Return mySupportVersion
            End Get
            Set(ByVal Value As CCommonSupportVersionList)
                mySupportVersion = Value
            End Set
        End Property

        Public Function Copy() As CMibVersionInf
            ' The new instance's default members are replaced by the results of each member's
            ' Copy.
            Dim objNewInstance As CMibVersionInf = New CMibVersionInf
            With objNewInstance
                .Version = Me.Version.Copy          ' バージョン
                .ImplementVersion = Me.ImplementVersion.Copy
                .SupportVersion = Me.SupportVersion.Copy
            End With
            Return objNewInstance
        End Function

        Public Overloads Function Equals(ByVal objInfo As CMibVersionInf) As Boolean
            With objInfo
                ' Stops at the first differing member, so later members are not compared; objInfo
                ' must not be Nothing.
                If Not Version.Equals(.Version) Then Return False 'バージョン
                If Not ImplementVersion.Equals(.ImplementVersion) Then Return False
                If Not SupportVersion.Equals(.SupportVersion) Then Return False
            End With
            Return True
        End Function

    End Class


End Namespace
