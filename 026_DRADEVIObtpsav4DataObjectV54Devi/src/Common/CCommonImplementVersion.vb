' Holds two version strings, Core and DeviceCustomize, each defaulting to an empty string, with
' Copy producing a detached duplicate and Equals reporting whether both strings match exactly.
Namespace Common
    Public Class CCommonImplementVersion
#Region "メンバー変数・プロパティ"
        Private myCore As String = ""
        Public Property Core() As String
            Get
                Return Me.myCore
            End Get
            Set(ByVal value As String)
                Me.myCore = value
            End Set
        End Property
        Private myDeviceCustomize As String = ""
        Public Property DeviceCustomize() As String
            Get
                Return Me.myDeviceCustomize
            End Get
            Set(ByVal value As String)
                Me.myDeviceCustomize = value
            End Set
        End Property
#End Region

        Public Sub New()
        End Sub

        ''' <summary>
        ''' The parameterless constructor leaves both fields empty; the With block then overwrites
        ''' them, so the copy holds exactly this instance's values.
        ''' </summary>
        Public Function Copy() As CCommonImplementVersion
            Dim objCopy As New CCommonImplementVersion()
            With objCopy
                .Core = Me.Core
                .DeviceCustomize = Me.DeviceCustomize
            End With
            Return objCopy
        End Function

        ''' <summary>
        ''' Core is tested before DeviceCustomize and the first mismatch returns False; comparison
        ''' is ordinal, so "1.0" and "1.00" count as different. objInfo must not be Nothing.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CCommonImplementVersion) _
                                            As [Boolean]
            With objInfo
                If Me.Core.Equals(.Core) = False Then
                    Return False
                End If
                If Me.DeviceCustomize.Equals(.DeviceCustomize) = False Then
                    Return False
                End If
            End With
            Return True
        End Function
    End Class
End Namespace
