Option Explicit On
Option Strict On

Namespace AdminSetting.Network.Parameter
    ''' <summary>
    ''' Print options of one port. Every value, Enable included, is kept and compared as text.
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute(TypeName := "PortInfoPrintSetting")> _
    Public Class CPortInfoPrintSetting

#Region " Const "

#End Region

#Region " Variables "
        ''' <summary>
        ''' Enable holds the text "False" by default, not a Boolean. This class has no Boolean view
        ''' of it.
        ''' </summary>
        Private myEnable As String = "False"
        ''' <summary>
        ''' The option fields start as "" rather than Nothing, so Copy and Equals work on a fresh
        ''' instance. If a setter is given Nothing, Equals on this object then throws.
        ''' </summary>
        Private myPrintNumber As String = ""
        Private myDuplex As String = ""
        Private myStaple As String = ""
        Private myPunch As String = ""
        Private myBinding As String = ""
#End Region

#Region " Property & Method "
        ''' <summary> Enable </summary>
        ''' <value></value>
        ''' <returns></returns>
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property
        ''' <summary> PrintNumber </summary>
        ''' <value></value>
        ''' <returns></returns>
        Public Property PrintNumber() As String
            Get
                Return myPrintNumber
            End Get
            Set(ByVal Value As String)
                myPrintNumber = Value
            End Set
        End Property
        ''' <summary> Duplex </summary>
        ''' <value></value>
        ''' <returns></returns>
        Public Property Duplex() As String
            Get
                Return myDuplex
            End Get
            Set(ByVal Value As String)
                myDuplex = Value
            End Set
        End Property
        ''' <summary> Staple </summary>
        ''' <value></value>
        ''' <returns></returns>
        Public Property Staple() As String
            Get
                Return myStaple
            End Get
            Set(ByVal Value As String)
                myStaple = Value
            End Set
        End Property
        ''' <summary> Punch </summary>
        ''' <value></value>
        ''' <returns></returns>
        Public Property Punch() As String
            Get
                Return myPunch
            End Get
            Set(ByVal Value As String)
                myPunch = Value
            End Set
        End Property
        ''' <summary> Binding </summary>
        ''' <value></value>
        ''' <returns></returns>
        Public Property Binding() As String
            Get
                Return myBinding
            End Get
            Set(ByVal Value As String)
                myBinding = Value
            End Set
        End Property
        ''' <summary> Create this Instance (Constracta) </summary>
        Public Sub New()
        End Sub
        ''' <summary> Copy this Instance (DeepCopy) </summary>
        ''' <returns>Copied Instance</returns>
        Public Function Copy() As CPortInfoPrintSetting
            ' Strings are immutable, so copying each reference gives an independent copy.
            Dim objPortInfoPrintSetting As New CPortInfoPrintSetting
            With objPortInfoPrintSetting
                .Enable = Me.Enable
                .PrintNumber = Me.PrintNumber
                .Duplex = Me.Duplex
                .Staple = Me.Staple
                .Punch = Me.Punch
                .Binding = Me.Binding
            End With
            Return objPortInfoPrintSetting
        End Function

        ''' <summary> Equals Properties of this and target Properties. </summary>
        ''' <param name="objInfo">target PortInfoPrintSetting object</param>
        ''' <returns>True - equals, False - not equals</returns>
        Public Overloads Function Equals(ByVal objInfo As CPortInfoPrintSetting) As Boolean
            ' objInfo must not be Nothing, because reading its first property throws
            ' NullReferenceException. String.Equals is ordinal and case-sensitive, so "True" and
            ' "true" differ.
            With objInfo
                If Not (Me.Enable.Equals(.Enable)) Then Return False
                If Not (Me.PrintNumber.Equals(.PrintNumber)) Then Return False
                If Not (Me.Duplex.Equals(.Duplex)) Then Return False
                If Not (Me.Staple.Equals(.Staple)) Then Return False
                If Not (Me.Punch.Equals(.Punch)) Then Return False
                If Not (Me.Binding.Equals(.Binding)) Then Return False
                Return True
            End With
        End Function
#End Region

    End Class
End Namespace
