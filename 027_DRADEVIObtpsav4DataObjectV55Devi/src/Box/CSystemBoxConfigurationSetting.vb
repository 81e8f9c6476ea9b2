' Holds an enable flag and a document count with its maximum, all as strings for XML
' serialization. Copy makes an independent object, and Equals compares the three strings in order.
Imports System.Xml.Serialization
Namespace Box
    <XmlType(Namespace:="DataObjectV55.Device.Box")> Public Class CSystemBoxConfigurationSetting
#Region "Field"
        ''' <summary>
        ''' This is a plain string with no on/off constants or Boolean view, so Equals treats "On",
        ''' "on" and "" as three distinct values.
        ''' </summary>
        Private myEnable As String
        Private myNumberOfDocument As String
        Private myMaxNumberOfDocument As String
#End Region

#Region "Properties"
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal value As String)
                myEnable = value
            End Set
        End Property
        Public Property NumberOfDocument() As String
            Get
                Return myNumberOfDocument
            End Get
            Set(ByVal value As String)
                myNumberOfDocument = value
            End Set
        End Property
        Public Property MaxNumberOfDocument() As String
            Get
                Return myMaxNumberOfDocument
            End Get
            Set(ByVal value As String)
                myMaxNumberOfDocument = value
            End Set
        End Property
#End Region

        ''' <summary>
        ''' All three fields start as empty strings rather than Nothing, so Copy and Equals work on
        ''' a fresh instance.
        ''' </summary>
        Public Sub New()
            myEnable = ""
            myNumberOfDocument = ""
            myMaxNumberOfDocument = ""
        End Sub

        Public Function Copy() As CSystemBoxConfigurationSetting
            Dim retObj As New CSystemBoxConfigurationSetting
            With retObj
                .Enable = Me.Enable
                .NumberOfDocument = Me.NumberOfDocument
                .MaxNumberOfDocument = Me.MaxNumberOfDocument
            End With
            Return retObj
        End Function

        Public Overloads Function Equals(ByVal objInfo As CSystemBoxConfigurationSetting) As Boolean
            With objInfo
                ' This is an ordinal compare that stops at the first difference. A Nothing objInfo
                ' raises NullReferenceException.
                If Not (Me.Enable.Equals(.Enable)) Then Return False
                If Not (Me.NumberOfDocument.Equals(.NumberOfDocument)) Then Return False
                If Not (Me.MaxNumberOfDocument.Equals(.MaxNumberOfDocument)) Then Return False
            End With
            Return True
        End Function

    End Class
End Namespace
