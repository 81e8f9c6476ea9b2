' Bundles three version descriptions of one device component: a version, an implemented version
' and a list of supported versions, under the DataObjectV613.Device.Version XML namespace. Each is
' created with the instance and can be swapped through its setter. Copy and Equals visit the three
' in the same order and hand each step to that member's own Copy or Equals.
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.Common
Imports System.Xml.Serialization

Namespace Version
    <XmlType(Namespace:="DataObjectV613.Device.Version")>
    Public Class CMibVersionInf
        Private myVersion As New CCommonVersion()
        Private myImplementVersion As New CCommonImplementVersion()
        Private mySupportVersion As New CCommonSupportVersionList()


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

        ''' <summary>
        ''' [メソッド]オブジェクトの値をコピーします<br/>
        ''' </summary>
        Public Function Copy() As CMibVersionInf
            ' The new instance's default members are replaced by the results of each member's
            ' Copy, so the copy holds none of this instance's current member references.
            Dim instance As New CMibVersionInf()
            instance.Version = Me.Version.Copy()
            instance.ImplementVersion = ImplementVersion.Copy()
            instance.SupportVersion = SupportVersion.Copy()
            Return instance
        End Function

        ''' <summary>
        ''' [メソッド]他オブジェクトとの同一性を比較します<br/>
        ''' </summary>
        ''' <param name="objInfo">比較対象のインスタンス</param>
        Public Overloads Function Equals(ByVal objInfo As CMibVersionInf) As Boolean
            ' Checks stop at the first mismatch, in the order Version, ImplementVersion,
            ' SupportVersion; objInfo must not be Nothing, since its members are read without a
            ' check.
            If Me.Version.Equals(objInfo.Version) = False Then Return False
            If ImplementVersion.Equals(objInfo.ImplementVersion) = False Then Return False
            If SupportVersion.Equals(objInfo.SupportVersion) = False Then Return False

            Return True
        End Function

    End Class

End Namespace
