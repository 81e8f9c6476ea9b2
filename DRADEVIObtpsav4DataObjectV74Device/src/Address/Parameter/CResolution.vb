' Pairs a CDpi object with a resolution type string. The class defines fax names (Normal up to
' UltraSuperFine) and scan names (Dpi200x100 up to Dpi600x600, plus Other) for that string. Copy
' deep-copies the CDpi through its own Copy. Equals passes the Dpi test to CDpi and compares Type
' ordinally. SetDefault resets both values in place.
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.Common

Namespace Address.Parameter
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV74.Device.Address.Parameter")> Public Class CResolution
        Private myDpi As CDpi
        Private myType As String

        Public Const FaxType_Normal As String = "Normal"
        Public Const FaxType_Fine As String = "Fine"
        Public Const FaxType_SemiSuperFine As String = "SemiSuperFine"
        Public Const FaxType_SuperFine As String = "SuperFine"
        Public Const FaxType_UltraSuperFine As String = "UltraSuperFine"
        Public Const ScanType_Dpi_200_100 As String = "Dpi200x100"
        Public Const ScanType_Dpi_200_200 As String = "Dpi200x200"
        Public Const ScanType_Dpi_300_300 As String = "Dpi300x300"
        Public Const ScanType_Dpi_400_400 As String = "Dpi400x400"
        Public Const ScanType_Dpi_600_600 As String = "Dpi600x600"
        Public Const ScanType_Other As String = "Other"

        '********************Parameter Start******************************
        Public Property Dpi() As CDpi
            Get
                Return Me.myDpi
            End Get
            Set(ByVal Value As CDpi)
                Me.myDpi = Value
            End Set
        End Property

        Public Property [Type]() As String
            Get
                Return Me.myType
            End Get
            Set(ByVal Value As String)
                Me.myType = Value
            End Set
        End Property
        '********************Parameter End********************************

        Public Sub New()
            Me.myDpi = New CDpi
            ' A new instance starts at Dpi200x100, while SetDefault sets Dpi200x200. Because Type
            ' differs, a freshly constructed object and a reset one never compare equal.
            Me.myType = ScanType_Dpi_200_100
        End Sub

        Public Function Copy() As CResolution
            Dim objInfo As New CResolution 'Return Value

            With objInfo
                ' Dpi must not be Nothing here, because Copy calls into it without a check.
                .Dpi = Me.Dpi.Copy
                .Type = Me.Type
            End With
            Return objInfo
        End Function

        Overloads Function Equals(ByVal objInfo As CResolution) As Boolean
            Dim tmpResolution As CResolution = objInfo

            If Me.Dpi.Equals(tmpResolution.Dpi) = False Then Return False
            If Me.Type.Equals(tmpResolution.Type) = False Then Return False

            Return True
        End Function

        Sub SetDefault()
            ' The existing CDpi object is reset rather than replaced, so any other holder of this
            ' Dpi reference sees the change.
            Me.myDpi.SetDefault()
            Me.myType = ScanType_Dpi_200_200
        End Sub

    End Class
End Namespace
