' Holds two settings, Tti and Rti, as strings with named values "Off", "Inside" and "Outside",
' which the constructor sets to "Outside" and "Off". Copy assigns both into a new instance, and
' Equals compares them as ordinal text.
Imports System.Xml.Serialization

Namespace AdminSetting.Permanent.Parameter
    <System.Xml.Serialization.XmlType(Namespace:="DataObject.Device.AdminSetting.Permanent.Parameter")> _
    Public Class CInformation

        'Tti
        Private myTti As String
        '      <xs:element minOccurs="1" name="Tti" type="xs:string" />
        Public Const Tti_Off = "Off"
        ''' <summary>
        ''' Declared without As, so each constant takes the String type of its literal; Equals
        ''' compares case-sensitively, so "inside" is not equal to Tti_InSide.
        ''' </summary>
        Public Const Tti_InSide = "Inside"
        Public Const Tti_OutSide = "Outside"
        Public Property Tti() As String
            Get
                Return myTti
            End Get
            Set(ByVal Value As String)
                myTti = Value
            End Set
        End Property

        'Rti
        Private myRti As String
        '      <xs:element minOccurs="1" name="Rti" type="xs:string" />
        Public Const Rti_Off = "Off"
        Public Const Rti_InSide = "Inside"
        Public Const Rti_OutSide = "Outside"
        Public Property Rti() As String
            Get
                Return myRti
            End Get
            Set(ByVal Value As String)
                myRti = Value
            End Set
        End Property

        ''' <summary>
        ''' Tti starts as "Outside" and Rti as "Off", so both fields are non-Nothing and Equals can
        ''' call into them.
        ''' </summary>
        Public Sub New()
            myTti = Tti_OutSide
            myRti = Rti_Off
        End Sub

        Public Function Copy() As CInformation
            Dim objInfo As New CInformation
            With objInfo
                .Tti = Tti
                .Rti = Rti
            End With
            Return objInfo
        End Function
        ''' <summary>
        ''' Returns False at the first differing field; a Nothing objInfo raises
        ''' NullReferenceException.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CInformation) As Boolean
            With objInfo
                If Not Tti.Equals(.Tti) Then
                    Return False
                End If
                If Not Rti.Equals(.Rti) Then
                    Return False
                End If
            End With
            Return True
        End Function
    End Class
End Namespace
