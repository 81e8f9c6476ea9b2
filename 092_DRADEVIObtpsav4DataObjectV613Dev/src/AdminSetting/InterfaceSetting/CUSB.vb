' Holds USB port settings as enable, version and timeout strings, each starting empty and
' serialized in the InterfaceSetting namespace. Copy duplicates the three strings. Equals compares
' them in that order and stops at the first ordinal, case-sensitive difference.
Imports System.Xml.Serialization

Namespace AdminSetting.InterfaceSetting
    <XmlType(Namespace:="DataObjectV613.Device.AdminSetting.InterfaceSetting")> _
    Public Class CUSB

#Region " Declaration "

        Private myEnable As String = ""
        Private myVersion As String = ""
        Private myTimeOut As String = ""

#End Region


#Region " Public Property "

        Public Property Enable() As String
            Get
                Return (Me.myEnable)
            End Get
            Set(ByVal Value As String)
                Me.myEnable = Value
            End Set
        End Property

        ''' <summary>
        ''' Version is kept as text, so "2.0" and "2" compare unequal in Equals.
        ''' </summary>
        Public Property Version() As String
            Get
                Return (Me.myVersion)
            End Get
            Set(ByVal Value As String)
                Me.myVersion = Value
            End Set
        End Property

        Public Property TimeOut() As String
            Get
                Return (Me.myTimeOut)
            End Get
            Set(ByVal Value As String)
                Me.myTimeOut = Value
            End Set
        End Property

#End Region


#Region " Public Method "
        Public Sub New()

        End Sub

        Public Function Copy() As CUSB
            Dim objInfo As New CUSB
            objInfo.Enable = Me.Enable
            objInfo.Version = Me.Version
            objInfo.TimeOut = Me.TimeOut

            ' Only immutable strings are copied, so the result shares no mutable state with this
            ' instance.
            Return (objInfo)
        End Function


        Public Function Equals(ByVal objInfo As CUSB) As Boolean

            ' objInfo must not be Nothing, and none of this instance's strings may be Nothing.
            With objInfo
                Select Case True
                    Case Not Me.Enable.Equals(.Enable) : Return (False)
                    Case Not Me.Version.Equals(.Version) : Return (False)
                    Case Not Me.TimeOut.Equals(.TimeOut) : Return (False)
                End Select
            End With

            Return (True)
        End Function

#End Region


    End Class
End Namespace
