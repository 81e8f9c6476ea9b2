' Holds a TSI setting group as an XML-serializable node: an Enable flag kept as text, a
' NotExistSpecifiedBox string and a CTsiCollection. Copy and Equals cover the same three members.
Imports DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Permanent.Parameter
Namespace AdminSetting.Permanent

    <Global.System.Xml.Serialization.XmlType(Namespace:="DataObjectV32.Device.AdminSetting.Permanent")> _
    Public Class CTsi
        ''' <summary>
        ''' Boolean.FalseString is "False". This class has no Boolean view, so callers read and
        ''' write the text directly.
        ''' </summary>
        Private myEnable As String = Boolean.FalseString
        ''' <summary>
        ''' Starts as String.Empty, unlike the "Print" default in CTsiInf, so the two classes start
        ''' this member at different values.
        ''' </summary>
        Private myNotExistSpecifiedBox As String = String.Empty
        Private myTsiList As New CTsiCollection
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
        Public Property TsiList() As CTsiCollection
            Get
                Return Me.myTsiList
            End Get
            Set(ByVal value As CTsiCollection)
                Me.myTsiList = value
            End Set
        End Property
        ''' <summary>
        ''' The two strings are assigned directly, and the list goes through CTsiCollection.Copy.
        ''' </summary>
        Public Function Copy() As CTsi
            Dim outPut As New CTsi
            With outPut
                .Enable = Me.Enable
                .NotExistSpecifiedBox = Me.NotExistSpecifiedBox
                .TsiList = Me.TsiList.Copy()
            End With
            Return outPut
        End Function
        ''' <summary>
        ''' Returns False at the first mismatch. Enable is compared ordinally, so "false" differs
        ''' from "False". A Nothing objInfo or a Nothing member on this instance throws.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CTsi) As Boolean
            With objInfo
                If Me.Enable.Equals(.Enable) = False Then
                    Return False
                End If
                If Me.NotExistSpecifiedBox.Equals(.NotExistSpecifiedBox) = False Then
                    Return False
                End If
                If Me.TsiList.Equals(.TsiList) = False Then
                    Return False
                End If
            End With
            Return True
        End Function
    End Class

End Namespace
