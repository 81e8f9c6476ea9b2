' Holds one On/Off switch as the text stored in Enable, which XmlSerializer writes under the type
' name WithPrint, with IsEnable as a Boolean view of the same field. New and SetDefault both set
' it to "Off".
Namespace Address.Parameter
<System.Xml.Serialization.XmlType("WithPrint")> _
Public Class CWithPrint
    Public Const ComOnOffEnabledOff As String = "Off"
    Public Const ComOnOffEnabledOn As String = "On"
    Private myEnable As String
    Public Sub New()
        myEnable = CWithPrint.ComOnOffEnabledOff
    End Sub
    Public Property Enable() As String
        Get
            Return myEnable
        End Get
        Set(ByVal value As String)
            myEnable = value
        End Set
    End Property
    Public Function Copy() As CWithPrint
        Dim obj As CWithPrint
        obj = New CWithPrint()
        With obj
            .Enable = Me.Enable
        End With
        Return obj
    End Function
    ''' <summary>
    ''' Uses ordinal String.Equals, so only identical text matches. Neither objInfo nor this
    ''' object's Enable may be Nothing.
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CWithPrint) As Boolean
        Dim target As CWithPrint = CType(objInfo, CWithPrint)
        If (Me.Enable.Equals(target.Enable) = False) Then
            Return False
        End If
        Return True
    End Function
    Public Sub SetDefault()
        Me.myEnable = CWithPrint.ComOnOffEnabledOff
    End Sub
    ''' <summary>
    ''' Kept out of the XML. It reads True only when Enable equals "On", so "" or any other text
    ''' reads as False.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnore()> _
    Public Property IsEnable() As Boolean
        Get
            Return (myEnable = CWithPrint.ComOnOffEnabledOn)
        End Get
        Set(ByVal value As Boolean)
            If value Then
                myEnable = CWithPrint.ComOnOffEnabledOn
            Else
                myEnable = CWithPrint.ComOnOffEnabledOff
            End If
        End Set
    End Property
End Class
End Namespace
