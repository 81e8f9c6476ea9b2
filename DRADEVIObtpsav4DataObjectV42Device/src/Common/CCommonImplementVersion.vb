' Holds two version strings, Core and DeviceCustomize, and both start empty. Copy produces an
' independent instance with the same two strings. Equals treats two instances as equal only when
' both strings match exactly under ordinal, case-sensitive comparison, and it checks Core first.
Imports System

Namespace Common
    Public Class CCommonImplementVersion

#Region "Attribute"

        ''' <summary>
        ''' コア
        ''' </summary>
        Private myCore As String = ""

        ''' <summary>
        ''' デバイスカスタマイズ
        ''' </summary>
        Private myDeviceCustomize As String = ""

#End Region

#Region "Properties"

        ''' <summary>
        ''' コア
        ''' </summary>
        Public Property Core() As String
            Get
                Return myCore
            End Get
            Set(ByVal Value As String)
                myCore = Value
            End Set
        End Property

        ''' <summary>
        ''' デバイスカスタマイズ
        ''' </summary>
        Public Property DeviceCustomize() As String
            Get
                Return myDeviceCustomize
            End Get
            Set(ByVal Value As String)
                myDeviceCustomize = Value
            End Set
        End Property

#End Region

#Region "Constractor"

        ''' <summary>
        ''' Constructor
        ''' </summary>
        Public Sub New()

        End Sub

#End Region

#Region "Copy"
        ''' <summary>
        ''' Copy Function
        ''' </summary>
        Public Function Copy() As CCommonImplementVersion
            ' The class has only these two string fields, so this copy is complete, and later
            ' edits to either instance do not affect the other.
            Dim objCCImpVer As New CCommonImplementVersion
            With objCCImpVer
                .Core = Me.Core
                .DeviceCustomize = Me.DeviceCustomize
            End With
            Copy = objCCImpVer
        End Function
#End Region

#Region "Equals"
        ''' <summary>
        ''' Equals Function
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        Public Function Equals(ByVal objInfo As CCommonImplementVersion) As Boolean
            ' objInfo and both of Me's strings must be non-Nothing, because each check calls
            ' String.Equals on them. For example, Core "1.0" against "1.00" returns False because
            ' the texts differ.
            With objInfo
                If Me.Core.Equals(.Core) = False Then
                    Equals = False
                    Exit Function
                End If
                If Me.DeviceCustomize.Equals(.DeviceCustomize) = False Then
                    Equals = False
                    Exit Function
                End If
            End With
            Equals = True
        End Function
#End Region

    End Class
End Namespace
