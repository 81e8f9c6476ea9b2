Namespace Common
#Region "CCommonImplementVersion"
    ''' <summary>
    ''' Core and DeviceCustomize are stored as plain strings, so versions are compared as text, not
    ''' as numbers: "1.10" and "1.1" differ.
    ''' </summary>
    Public Class CCommonImplementVersion

#Region "Constructor"

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()
            ' Starting empty keeps Equals from throwing on a new instance.
            myCore = ""
            myDeviceCustomize = ""
        End Sub

#End Region

#Region "Property"

        ''' <summary>Core</summary>
        Private myCore As String
        Public Property Core() As String
            Get
                Return myCore
            End Get
            Set(ByVal value As String)
                myCore = value
            End Set
        End Property


        ''' <summary>DeviceCustomize</summary>
        Private myDeviceCustomize As String
        Public Property DeviceCustomize() As String
            Get
                Return myDeviceCustomize
            End Get
            Set(ByVal value As String)
                myDeviceCustomize = value
            End Set
        End Property


#End Region

#Region "Function"

        ''' <summary>
        ''' Copies core data.
        ''' </summary>
        ''' <returns>Copy CCommonImplementVersion</returns>
        Function Copy() As CCommonImplementVersion
            ' Strings are immutable, so the copied references cannot be changed through the
            ' original.
            Dim ret As New CCommonImplementVersion
            With ret
                .Core = Me.Core
                .DeviceCustomize = Me.DeviceCustomize
            End With

            Return ret
        End Function

        ''' <summary>
        ''' Determines whether the specified object is equal to the current object.
        ''' </summary>
        ''' <param name="objInfo">The object to compare with the current object. </param>
        ''' <returns>true if the specified object is equal to the current object; otherwise, false.</returns>
        ''' <remarks>Gets a value indicating whether the current CInfo is the same as the specified CInfo.</remarks>
        Overloads Function Equals(ByVal objInfo As CCommonImplementVersion) As Boolean
            ' Both parts must match exactly, and the first mismatch returns False. A Nothing field
            ' here throws, and objInfo must not be Nothing.
            With objInfo
                'Core   
                If Core.Equals(.Core) = False Then
                    Return False
                End If

                'DeviceCustomize
                If DeviceCustomize.Equals(.DeviceCustomize) = False Then
                    Return False
                End If

            End With

            Return True
        End Function
#End Region

    End Class

#End Region

End Namespace
