' Carries Core and DeviceCustomize as text, with Copy giving a separate instance and Equals
' comparing both strings exactly.
Namespace Common
    Public Class CCommonImplementVersion
        Private myCore As String = ""
        Public Property Core() As String
            Set(ByVal Value As String)
                myCore = Value
            End Set
            Get
                Return myCore
            End Get
        End Property
        Private myDeviceCustomize As String = ""
        Public Property DeviceCustomize() As String
            Set(ByVal Value As String)
                myDeviceCustomize = Value
            End Set
            Get
                Return myDeviceCustomize
            End Get
        End Property

        ''' <summary>
        ''' String references are enough for the copy, since strings are immutable.
        ''' </summary>
        Public Function Copy() As CCommonImplementVersion
            Dim cpyCCommonImplementVersion As CCommonImplementVersion = New CCommonImplementVersion
            cpyCCommonImplementVersion.Core = Me.Core
            cpyCCommonImplementVersion.DeviceCustomize = Me.DeviceCustomize
            Copy = cpyCCommonImplementVersion
        End Function
        ''' <summary>
        ''' Returns False at the first ordinal, case-sensitive difference, starting with Core. It is
        ''' a typed overload rather than an override of Object.Equals, so hash-based collections do
        ''' not use it. A Nothing argument throws.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CCommonImplementVersion) As Boolean
            With objInfo
                If Not Me.Core.Equals(.Core) Then
                    Return False
                End If
                If Not Me.DeviceCustomize.Equals(.DeviceCustomize) Then
                    Return False
                End If
            End With

            Return True
        End Function
    End Class

End Namespace
