' Holds a parallel port's settings as four strings that start empty and are serialized in the
' InterfaceSetting namespace. Copy duplicates the strings into a new instance. Equals compares
' enable, mode, product ID and timeout in that order and returns False at the first difference.
Imports System.Xml.Serialization

Namespace AdminSetting.InterfaceSetting
    <XmlType(Namespace:="DataObjectV613.Device.AdminSetting.InterfaceSetting")> _
    Public Class CParallel

#Region " Declaration "

        Private myEnable As String = ""
        Private myMode As String = ""
        Private myProductID As String = ""
        ''' <summary>
        ''' All four values are free text; the setters store whatever they receive, so a timeout is
        ''' not checked as a number.
        ''' </summary>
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

        Public Property Mode() As String
            Get
                Return (Me.myMode)
            End Get
            Set(ByVal Value As String)
                Me.myMode = Value
            End Set
        End Property

        Public Property ProductID() As String
            Get
                Return (Me.myProductID)
            End Get
            Set(ByVal Value As String)
                Me.myProductID = Value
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

        ''' <summary>
        ''' Parameterless constructor, which XmlSerializer needs; the field initializers already set
        ''' every value to an empty string.
        ''' </summary>
        Public Sub New()

        End Sub

        Public Function Copy() As CParallel
            Dim objInfo As New CParallel
            objInfo.Enable = Me.Enable
            objInfo.Mode = Me.Mode
            objInfo.ProductID = Me.ProductID
            objInfo.TimeOut = Me.TimeOut
            ' Only immutable strings are copied, so the two instances stay independent.
            Return (objInfo)
        End Function

        Public Function Equals(ByVal objInfo As CParallel) As Boolean
            ' Precondition: objInfo and this instance's strings must be non-Nothing. Comparisons
            ' are ordinal and case-sensitive, so "ABC" and "abc" differ.
            With objInfo
                Select Case True
                    Case Not Me.Enable.Equals(.Enable) : Return (False)
                    Case Not Me.Mode.Equals(.Mode) : Return (False)
                    Case Not Me.ProductID.Equals(.ProductID) : Return (False)
                    Case Not Me.TimeOut.Equals(.TimeOut) : Return (False)
                End Select
            End With
            Return (True)
        End Function

#End Region

    End Class
End Namespace
