' Keeps two version strings, Core and DeviceCustomize, stored without parsing. Both are "" after
' construction. Copy clones the pair into a new instance, and the typed Equals compares them as
' exact text.
Namespace Common
Public Class CCommonImplementVersion

#Region "Define"
    Private myCore As String 'Core
    Private myDeviceCustomize As String 'Device Customize
#End Region

#Region "Property"

    'Core
    Public Property Core() As String
        Get
            Return Me.myCore
        End Get
        Set(ByVal value As String)
            Me.myCore = value
        End Set
    End Property

    'Device Customize
    Public Property DeviceCustomize() As String
        Get
            Return Me.myDeviceCustomize
        End Get
        Set(ByVal value As String)
            Me.myDeviceCustomize = value
        End Set
    End Property

#End Region

#Region "Construtor"
    ''' <summary>
    ''' Both version strings start empty, so a fresh instance compares equal to another fresh
    ''' instance.
    ''' </summary>
    Public Sub New()
        Me.myCore = ""
        Me.myDeviceCustomize = ""
    End Sub

#End Region

#Region "Method"

    ''' <summary>
    ''' Returns a new instance with the same two strings. Versions stay as text, so no format is
    ''' checked.
    ''' </summary>
    Public Function Copy() As CCommonImplementVersion
        Dim objInfo As New CCommonImplementVersion()
        With objInfo
            'Core
            .Core = Me.Core
            'Device Customize
            .DeviceCustomize = Me.DeviceCustomize
        End With
        Return objInfo
    End Function

    ''' <summary>
    ''' Ordinal text match: "1.0" and "1.00" are treated as different versions. Returns False at the
    ''' first mismatch.
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CCommonImplementVersion) As Boolean
        With objInfo
            'Core
            If Not Me.Core.Equals(.Core) Then
                Return False
            End If
            'Device Customize
            If Not Me.DeviceCustomize.Equals(.DeviceCustomize) Then
                Return False
            End If

            Return True
        End With
    End Function
#End Region

End Class
End Namespace
