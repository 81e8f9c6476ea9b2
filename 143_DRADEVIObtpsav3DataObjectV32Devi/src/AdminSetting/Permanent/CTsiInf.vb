' Holds a single TSI entry group as an XML-serializable node with three members. They are an
' Enable flag as text, a NotExistSpecifiedBox choice defaulting to "Print", and one CTsiSetting
' exposed under the property name SetTsiInf. Copy and Equals cover those three members.
Imports DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Permanent.Parameter
Namespace AdminSetting.Permanent

    <Global.System.Xml.Serialization.XmlType(Namespace:="DataObjectV32.Device.AdminSetting.Permanent")> _
    Public Class CTsiInf
        Private myEnable As String = Boolean.FalseString
        ''' <summary>
        ''' Defaults to "Print"; the setter accepts any string.
        ''' </summary>
        Private myNotExistSpecifiedBox As String = "Print"
        Private myTsiSetting As New CTsiSetting
        Public Property Enable() As String
            Get
                Return Me.myEnable
            End Get
            Set(ByVal value As String)
                Me.myEnable = value
            End Set
        End Property
        Public Property NotExistSpecifiedBox() As String
            Get
                Return Me.myNotExistSpecifiedBox
            End Get
            Set(ByVal value As String)
                Me.myNotExistSpecifiedBox = value
            End Set
        End Property
        ''' <summary>
        ''' By default XmlSerializer names the element after the property, not the field, so the
        ''' CTsiSetting appears in the XML as SetTsiInf.
        ''' </summary>
        Public Property SetTsiInf() As CTsiSetting
            Get
                Return Me.myTsiSetting
            End Get
            Set(ByVal value As CTsiSetting)
                Me.myTsiSetting = value
            End Set
        End Property
        ''' <summary>
        ''' Strings are assigned directly; the setting goes through CTsiSetting.Copy.
        ''' </summary>
        Public Function Copy() As CTsiInf
            Dim outPut As New CTsiInf
            With outPut
                .Enable = Me.Enable
                .NotExistSpecifiedBox = Me.NotExistSpecifiedBox
                .SetTsiInf = Me.SetTsiInf.Copy()
            End With
            Return outPut
        End Function
        ''' <summary>
        ''' Stops at the first difference. Strings compare ordinally and case-sensitively, and a
        ''' Nothing objInfo throws.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CTsiInf) As Boolean
            With objInfo
                If Me.Enable.Equals(.Enable) = False Then
                    Return False
                End If
                If Me.NotExistSpecifiedBox.Equals(.NotExistSpecifiedBox) = False Then
                    Return False
                End If
                If Me.SetTsiInf.Equals(.SetTsiInf) = False Then
                    Return False
                End If
            End With
            Return True
        End Function
    End Class

End Namespace
