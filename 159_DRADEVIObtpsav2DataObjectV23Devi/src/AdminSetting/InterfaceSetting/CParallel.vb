' Holds the settings of a parallel interface as four strings: the enable flag, mode, product ID
' and timeout. The constructor starts each value as an empty string. Copy transfers the four
' values to a new instance, and Equals compares them in declaration order, stopping at the first
' difference. No value is parsed, so the timeout is compared as text.
Namespace AdminSetting.InterfaceSetting
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV23.Device.AdminSetting.InterfaceSetting")> _
    Public Class CParallel

        ''' <summary>Enable</summary>
        Private myEnable As String
        ''' <summary>Mode</summary>
        Private myMode As String
        ''' <summary>ProductID</summary>
        Private myProductID As String
        ''' <summary>TimeOut</summary>
        Private myTimeOut As String

#Region "Property"

        ''' <summary>Enable</summary>
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property
        ''' <summary>Mode</summary>
        Public Property Mode() As String
            Get
                Return myMode
            End Get
            Set(ByVal Value As String)
                myMode = Value
            End Set
        End Property
        ''' <summary>ProductID</summary>
        Public Property ProductID() As String
            Get
                Return myProductID
            End Get
            Set(ByVal Value As String)
                myProductID = Value
            End Set
        End Property
        ''' <summary>TimeOut</summary>
        Public Property TimeOut() As String
            Get
                Return myTimeOut
            End Get
            Set(ByVal Value As String)
                myTimeOut = Value
            End Set
        End Property
#End Region

#Region "Constructor"
        ''' <summary>
        ''' Empty strings let Equals call String.Equals on each of this object's values without a
        ''' Nothing check.
        ''' </summary>
        Public Sub New()
            myEnable = ""
            myMode = ""
            myProductID = ""
            myTimeOut = ""
        End Sub
#End Region

#Region "Copy"
        ''' <summary>
        ''' Strings are immutable, so the new instance is independent of this one once returned.
        ''' </summary>
        Public Function Copy() As CParallel
            Dim ret As New CParallel

            With ret
                .Enable = Me.Enable
                .Mode = Me.Mode
                .ProductID = Me.ProductID
                .TimeOut = Me.TimeOut
            End With

            Return ret
        End Function
#End Region

#Region "Equals"
        ''' <summary>
        ''' objInfo must not be Nothing. The comparison is ordinal text comparison, so timeout texts
        ''' "10" and "010" count as different even though they read as the same number.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CParallel) As Boolean
            With objInfo
                If Not Me.Enable.Equals(.Enable) Then
                    Return False
                End If
                If Not Me.Mode.Equals(.Mode) Then
                    Return False
                End If
                If Not Me.ProductID.Equals(.ProductID) Then
                    Return False
                End If
                If Not Me.TimeOut.Equals(.TimeOut) Then
                    Return False
                End If
            End With

            Return True
        End Function
#End Region

    End Class
End Namespace
