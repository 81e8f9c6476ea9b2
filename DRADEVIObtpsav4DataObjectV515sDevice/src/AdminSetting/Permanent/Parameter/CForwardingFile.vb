' Holds the file settings for forwarding as three free strings: a file format, an output page mode
' and a page unit. The constructor takes its defaults from the private constants, and Copy and
' Equals work field by field over the three strings. The setters accept any string, so the
' constants list the expected values but nothing enforces them.
Imports System.Xml.Schema
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device.Address.Parameter

Namespace AdminSetting.Permanent.Parameter

    Public Class CForwardingFile
        Private myFileFormat As String
        Private myOutputPageMode As String
        Private myPageUnit As String

#Region "Const"
        ''' <summary>
        ''' These constants name the expected text values; they are private, so callers must pass
        ''' the same literal strings with exactly matching case.
        ''' </summary>
        Private Const COMMON_ON As String = "On"
        Private Const COMMON_OFF As String = "Off"

        Private Const FileFormat_Tiff As String = "Tiff"
        Private Const FileFormat_Pdf As String = "Pdf"
        Private Const FileFormat_CompactPdf As String = "CompactPdf"
        Private Const FileFormat_Jpeg As String = "Jpeg"
        Private Const FileFormat_Xps As String = "Xps"
        Private Const FileFormat_CompactXps As String = "CompactXps"

        Private Const OutputPageMode_AllPage As String = "AllPage"
        Private Const OutputPageMode_SeparationPage As String = "SeparationPage"
#End Region

#Region "Property"
        Public Property FileFormat() As String
            Get
                Return myFileFormat
            End Get
            Set(ByVal value As String)
                myFileFormat = value
            End Set
        End Property

        Public Property OutputPageMode() As String
            Get
                Return myOutputPageMode
            End Get
            Set(ByVal value As String)
                myOutputPageMode = value
            End Set
        End Property

        Public Property PageUnit() As String
            Get
                Return myPageUnit
            End Get
            Set(ByVal value As String)
                myPageUnit = value
            End Set
        End Property
#End Region

        Public Sub New()
            myFileFormat = FileFormat_Tiff
            myOutputPageMode = OutputPageMode_AllPage
            ' PageUnit is a number held as text, starting at "1".
            myPageUnit = "1"
        End Sub

        Public Function Copy() As CForwardingFile
            Dim returnValue As New CForwardingFile

            With returnValue
                .FileFormat = FileFormat
                .OutputPageMode = OutputPageMode
                .PageUnit = PageUnit
            End With

            Return returnValue
        End Function

        Public Function Equals(ByVal objInfo As CForwardingFile) As Boolean
            With objInfo
                ' The comparison is ordinal, so "Tiff" and "TIFF" are unequal; objInfo must not be
                ' Nothing, and neither may this object's fields.
                If FileFormat.Equals(.FileFormat) = False Then Return False
                If OutputPageMode.Equals(.OutputPageMode) = False Then Return False
                If PageUnit.Equals(.PageUnit) = False Then Return False
            End With

            Return True
        End Function

    End Class

End Namespace
