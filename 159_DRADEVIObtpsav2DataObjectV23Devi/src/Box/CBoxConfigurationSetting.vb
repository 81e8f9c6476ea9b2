Imports System.Xml.Serialization

Namespace Box
    ''' <summary>
    ''' Box count and maximum box count for one box type, both kept as strings.
    ''' </summary>
    <XmlType(Namespace:="DataObjectV23.Device.Box")> _
        Public Class CBoxConfigurationSetting

        ' Variables
        Private myNumberOfBox As String = ""
        Private myMaxNumberOfBox As String = ""

        ''' <summary>
        ''' NumberOfBox  Property
        ''' </summary>
        Public Property NumberOfBox() As String
            Get
                Return Me.myNumberOfBox
            End Get
            Set(ByVal Value As String)
                Me.myNumberOfBox = Value
            End Set
        End Property
        ''' <summary>
        ''' MaxNumberOfBox  Property
        ''' </summary>
        Public Property MaxNumberOfBox() As String
            Get
                Return Me.myMaxNumberOfBox
            End Get
            Set(ByVal Value As String)
                Me.myMaxNumberOfBox = Value
            End Set
        End Property


        ''' <summary>
        ''' Copy of this instance.
        ''' </summary>
        Public Function Copy() As CBoxConfigurationSetting
            ' Both fields are strings, so the copy shares nothing mutable with this instance.
            Dim objDest As New CBoxConfigurationSetting()

            With objDest
                .NumberOfBox = Me.NumberOfBox
                .MaxNumberOfBox = Me.MaxNumberOfBox
            End With

            Return objDest
        End Function

        ''' <summary>
        ''' Compares two CBoxConfigurationSetting objects. 
        ''' The result specifies whether the values of both objects are equal.
        ''' </summary>
        ''' <param name="objInfo">Object to compare</param>
        ''' <returns>true if the given CBoxConfigurationSetting is equal to this instance</returns>
        Public Overloads Function Equals(ByVal objInfo As CBoxConfigurationSetting) As Boolean


            With objInfo
                ' Plain string comparison, so "05" and "5" differ. Nothing here checks NumberOfBox
                ' against MaxNumberOfBox numerically.
                If Me.NumberOfBox.Equals(.NumberOfBox) = False Then Return False
                If Me.MaxNumberOfBox.Equals(.MaxNumberOfBox) = False Then Return False

            End With

            Return True

        End Function
    End Class
End Namespace
