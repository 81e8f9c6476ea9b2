' Holds the Duplex option's Installed and Type strings, both starting empty. CLoadingOption uses
' its Copy and Equals when it copies or compares its own Duplex member.
Imports System.Xml.Serialization

Namespace AdminSetting.DetailInfo.Parameter
    <XmlType(Namespace:="DataObjectV23.Device.AdminSetting.DetailInfo.Parameter")> _
    Public Class CDuplex

        Private myInstalled As String = ""
        Private myType As String = ""

        Public Property Installed() As String
            Get
                Return myInstalled
            End Get
            Set(ByVal Value As String)
                myInstalled = Value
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

        ''' <summary>
        ''' Assigning the two immutable strings gives the new CDuplex values that later changes to
        ''' this instance cannot affect.
        ''' </summary>
        Public Function Copy() As CDuplex
            Dim objInfo As New CDuplex
            With objInfo
                .Installed = Installed
                .Type = Type
            End With
            Return objInfo
        End Function

        ''' <summary>
        ''' Members are compared in order with ordinal, case-sensitive String.Equals, so an
        ''' Installed of "True" against "true" returns False. Passing Nothing fails when the With
        ''' block reads its members.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CDuplex) As Boolean
            With objInfo
                If Not Installed.Equals(.Installed) Then Return False
                If Not Type.Equals(.Type) Then Return False
            End With
            Return True
        End Function
    End Class
End Namespace
