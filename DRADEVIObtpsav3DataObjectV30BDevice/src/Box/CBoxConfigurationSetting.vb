' Holds a box count and a maximum count as text, with Copy for a duplicate and Equals for a value
' comparison. CBoxConfiguration keeps one of these per box kind.
Imports System.Collections
Imports DRADEVIO.bt.psa.v3.DataObjectV30B.Device.Common

Namespace Box
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV30B.Device.Box")> _
    Public Class CBoxConfigurationSetting
        ' ------------------------------------------
        ' コンストラクタ
        '  -----------------------------------------
        Public Sub New()
            ' Empty strings rather than Nothing, so Equals can call String.Equals straight away.
            myNumberOfBox = ""
            myMaxNumberOfBox = ""
        End Sub
        ''' <summary>
        ''' Both values are strings, so the copy is fully independent.
        ''' </summary>
        Public Function Copy() As CBoxConfigurationSetting
            Dim cln As New CBoxConfigurationSetting
            With cln
                .NumberOfBox = Me.NumberOfBox
                .MaxNumberOfBox = Me.MaxNumberOfBox
            End With
            Return cln
        End Function

        ''' <summary>
        ''' Compares text, so "5" and "05" differ even though both parse to the same number.
        ''' NumberOfBox is checked first.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CBoxConfigurationSetting) As Boolean
            With objInfo
                If Me.NumberOfBox.Equals(objInfo.NumberOfBox) = False Then Return False
                If Me.MaxNumberOfBox.Equals(objInfo.MaxNumberOfBox) = False Then Return False
            End With
            Return True
        End Function

        Private myNumberOfBox As String
        Private myMaxNumberOfBox As String

        Public Property NumberOfBox() As String
            Get
                Return myNumberOfBox
            End Get
            Set(ByVal Value As String)
                myNumberOfBox = Value
            End Set
        End Property
        Public Property MaxNumberOfBox() As String
            Get
                Return myMaxNumberOfBox
            End Get
            Set(ByVal Value As String)
                myMaxNumberOfBox = Value
            End Set
        End Property
    End Class
End Namespace
