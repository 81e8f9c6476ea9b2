Option Strict On
Option Explicit On
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device.Common

Namespace Version

    '---------------------------------------------------------------------------------------------
    '<summary>バージョン情報保持クラス(Version)</summary>
    '---------------------------------------------------------------------------------------------
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV515s.Device.Version")> _
    Public Class CMibVersionInf
        Private myVersion As CCommonVersion
        Private myImplementVersion As CCommonImplementVersion
        Private mySupportVersion As CCommonSupportVersionList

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

        Public Sub New()
            myVersion = New CCommonVersion
            myImplementVersion = New CCommonImplementVersion
            mySupportVersion = New CCommonSupportVersionList
        End Sub

        ''' <summary>
        ''' The constructor's fresh members are overwritten here, so the result holds only what the
        ''' members' Copy methods return.
        ''' </summary>
        Public Function Copy() As CMibVersionInf
            Dim dstInfo As New CMibVersionInf

            With dstInfo
                .Version = Me.Version.Copy
                .ImplementVersion = Me.ImplementVersion.Copy
                .SupportVersion = Me.SupportVersion.Copy
            End With

            Copy = dstInfo
        End Function

        ''' <summary>
        ''' objInfo must not be Nothing; the comparison order is Version, ImplementVersion, then
        ''' SupportVersion.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CMibVersionInf) As Boolean
            With objInfo
                If Me.Version.Equals(.Version) = False Then
                    Return False
                End If
                If Me.ImplementVersion.Equals(.ImplementVersion) = False Then
                    Return False
                End If
                If Me.SupportVersion.Equals(.SupportVersion) = False Then
                    Return False
                End If
            End With

            Return True
        End Function

    End Class

End Namespace
