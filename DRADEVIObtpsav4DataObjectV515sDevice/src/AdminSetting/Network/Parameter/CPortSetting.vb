Option Explicit On
Option Strict On

Namespace AdminSetting.Network.Parameter

    ''' <summary>
    ''' Serialized under the type name "PortInfo", not under the class name.
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute(typename:="PortInfo")> _
    Public Class CPortSetting

        Private myIndex As String = ""
        ''' <summary>
        ''' A port setting starts enabled, stored as the text "True".
        ''' </summary>
        Private myEnable As String = "True"
        Private myPortNo As String = ""
        ''' <summary>
        ''' Created up front so Copy and Equals can call into it. Setting it to Nothing makes both
        ''' of them throw.
        ''' </summary>
        Private myPrintSetting As New CPortInfoPrintSetting

        Public Property Index() As String
            Get
                Return myIndex
            End Get
            Set(ByVal Value As String)
                myIndex = Value
            End Set
        End Property
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property
        Public Property PortNo() As String
            Get
                Return myPortNo
            End Get
            Set(ByVal Value As String)
                myPortNo = Value
            End Set
        End Property
        Public Property PrintSetting() As CPortInfoPrintSetting
            Get
                Return myPrintSetting
            End Get
            Set(ByVal Value As CPortInfoPrintSetting)
                myPrintSetting = Value
            End Set
        End Property

        Public Sub New()
        End Sub
        Public Function Copy() As CPortSetting

            Dim objInfo As New CPortSetting
            With objInfo
                .Index = Me.Index
                .Enable = Me.Enable
                .PortNo = Me.PortNo
                ' The print setting is copied as well, so the copy does not share it with this
                ' object.
                .PrintSetting = Me.PrintSetting.Copy
            End With
            Return objInfo
        End Function

        Public Overloads Function Equals(ByVal objInfo As CPortSetting) As Boolean

            With objInfo
                If Not (Me.Index.Equals(.Index)) Then Return False
                If Not (Me.Enable.Equals(.Enable)) Then Return False
                If Not (Me.PortNo.Equals(.PortNo)) Then Return False
                If Not (Me.PrintSetting.Equals(.PrintSetting)) Then Return False
                Return True
            End With
        End Function

        ''' <summary>
        ''' Not serialized; Enable is the stored form. CBool reads "True" or "False" in any case and
        ''' throws InvalidCastException on text it cannot read, such as "". The setter always writes
        ''' "True" or "False".
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property IsEnable() As Boolean
            Get
                Return CBool(Me.myEnable)
            End Get
            Set(ByVal Value As Boolean)
                myEnable = CStr(Value)
            End Set
        End Property

    End Class
End Namespace
