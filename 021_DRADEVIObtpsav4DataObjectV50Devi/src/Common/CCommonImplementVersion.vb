' Holds two version strings, Core and DeviceCustomize, that start empty. Copy duplicates them into
' a new instance, and Equals compares both as exact text.
Namespace Common
    Public Class CCommonImplementVersion

#Region "  Member Definition  "

        ''' <summary>
        ''' Starting from "" instead of Nothing gives Equals a string to call on a fresh instance.
        ''' </summary>
        Private myCore As String = ""
        Private myDeviceCustomize As String = ""
#End Region


#Region " Property Definition "
        Public Property Core() As String
            Set(ByVal Value As String)
                myCore = Value
            End Set
            Get
                Return (myCore)
            End Get
        End Property

        Public Property DeviceCustomize() As String
            Set(ByVal Value As String)
                myDeviceCustomize = Value
            End Set
            Get
                Return (myDeviceCustomize)
            End Get
        End Property

#End Region

#Region "   Methods   "
        Public Function Copy() As CCommonImplementVersion
            Dim newClass As New CCommonImplementVersion()

            With newClass
                .Core = Me.Core
                .DeviceCustomize = Me.DeviceCustomize
            End With

            Return (newClass)
        End Function

        Public Function Equals(ByVal objInfo As CCommonImplementVersion) As Boolean
            With objInfo
                ' Ordinal, case-sensitive comparison: "1.0" and "1.00" are unequal. Core is
                ' checked first, and the method returns at the first mismatch.
                If Me.Core.Equals(.Core) = False Then
                    Return (False)
                End If
                If Me.DeviceCustomize.Equals(.DeviceCustomize) = False Then
                    Return (False)
                End If
            End With

            Return (True)
        End Function

#End Region

    End Class
End Namespace
