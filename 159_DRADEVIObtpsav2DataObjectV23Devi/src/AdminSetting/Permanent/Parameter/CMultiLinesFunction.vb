' Holds three string settings in a record XmlSerializer can read and write. The constructor sets
' each one to an empty string. Copy assigns them to a new instance, and Equals compares them in
' the same order with ordinal, case-sensitive comparison.
Imports System.Xml.Serialization

Namespace AdminSetting.Permanent.Parameter
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV23.Device.AdminSetting.Permanent.Parameter")> _
    Public Class CMultiLinesFunction
        'Pc Fax Setting
        '      <xs:element minOccurs="1" name="PcFaxSetting" type="xs:string" />
        Private myPcFaxSetting As String
        Public Property PcFaxSetting() As String
            Get
                Return myPcFaxSetting
            End Get
            Set(ByVal Value As String)
                myPcFaxSetting = Value
            End Set
        End Property

        '      <xs:element minOccurs="1" name="NumberDisplay" type="xs:string" />
        Private myNumberDisplay As String
        Public Property NumberDisplay() As String
            Get
                Return myNumberDisplay
            End Get
            Set(ByVal Value As String)
                myNumberDisplay = Value
            End Set
        End Property

        '      <xs:element minOccurs="1" name="NameSetting" type="xs:string" />
        Private myNameDisplay As String
        ''' <summary>
        ''' XmlSerializer names the element after the property, NameDisplay, not after any other
        ''' name.
        ''' </summary>
        Public Property NameDisplay() As String
            Get
                Return myNameDisplay
            End Get
            Set(ByVal Value As String)
                myNameDisplay = Value
            End Set
        End Property

        ''' <summary>
        ''' Empty strings let Equals call .Equals on every field of a fresh instance.
        ''' </summary>
        Public Sub New()
            myPcFaxSetting = ""
            myNumberDisplay = ""
            myNameDisplay = ""
        End Sub

        Public Function Copy() As CMultiLinesFunction
            Dim objInfo As New CMultiLinesFunction
            With objInfo
                .PcFaxSetting = PcFaxSetting
                .NumberDisplay = NumberDisplay
                .NameDisplay = NameDisplay
            End With
            Return objInfo
        End Function
        ''' <summary>
        ''' objInfo must not be Nothing. The first differing field returns False.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CMultiLinesFunction) As Boolean
            With objInfo
                If Not PcFaxSetting.Equals(.PcFaxSetting) Then
                    Return False
                End If
                If Not NumberDisplay.Equals(.NumberDisplay) Then
                    Return False
                End If
                If Not NameDisplay.Equals(.NameDisplay) Then
                    Return False
                End If
            End With
            Return True
        End Function
    End Class
End Namespace
