' Holds the Type, Status and Installed strings of one key device entry, the element type stored in
' CKeyDeviceList. All three start as empty strings, and Copy and Equals work on them field by
' field.
Namespace AdminInfo.PartStatus

    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV515s.Device.AdminInfo.PartStatus")> _
    Public Class CKeyDeviceInfo
        Private myType As String = ""
        Private myStatus As String = ""
        Private myInstalled As String = ""

        Public Property Type() As String
            Get
                Return myType
            End Get
            Set(ByVal Value As String)
                myType = Value
            End Set
        End Property

        Public Property Status() As String
            Get
                Return myStatus
            End Get
            Set(ByVal Value As String)
                myStatus = Value
            End Set
        End Property

        Public Property Installed() As String
            Get
                Return myInstalled
            End Get
            Set(ByVal Value As String)
                myInstalled = Value
            End Set
        End Property

        Public Sub New()

        End Sub

        ''' <summary>
        ''' Unqualified Type, Status and Installed here read this instance's properties, not the new
        ''' object's, because they carry no leading dot inside the With block.
        ''' </summary>
        Public Function Copy() As CKeyDeviceInfo
            Dim objNewInfo As New CKeyDeviceInfo
            With objNewInfo
                .Type = Type
                .Status = Status
                .Installed = Installed
            End With
            Return objNewInfo
        End Function

        ''' <summary>
        ''' Declared with Overloads rather than Overrides, so it is used only when the argument is
        ''' typed CKeyDeviceInfo; list lookups such as IndexOf and Contains still go through
        ''' Object.Equals and match by reference. The comparison is ordinal, stops at the first
        ''' differing field, and needs objInfo to be non-Nothing.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CKeyDeviceInfo) As Boolean

            With objInfo

                'Type
                If Me.Type.Equals(.Type) = False Then
                    Return False
                End If

                'Status
                If Me.Status.Equals(.Status) = False Then
                    Return False
                End If

                'Installed
                If Me.Installed.Equals(.Installed) = False Then
                    Return False
                End If

            End With

            Return True
        End Function

    End Class

End Namespace
