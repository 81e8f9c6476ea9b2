' Two XML-serializable counter records in the DataObjectV53.Device.AdminInfo.Counter namespace.
' CDetailCounterInfo bundles a by-size counter list and a mode counter list and hands Copy and
' Equals to those lists. CEcoIndex holds ColorPrintPage, DuplexPrint and PageReduce as strings
' that default to "0". In both, Copy builds a new instance and Equals compares members in order,
' stopping at the first difference.
Option Explicit On

Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminInfo.Counter.Parameter

Namespace AdminInfo.Counter
    <XmlType(Namespace:="DataObjectV53.Device.AdminInfo.Counter")> _
    Public Class CDetailCounterInfo

#Region "Xml Field"
        ''' <summary>
        ''' The lists start as new empty collections so that Copy and Equals can call into them on a
        ''' fresh record. Setting either property to Nothing would make those calls throw.
        ''' </summary>
        Private myBySizeCounterInfoList As New CBySizeCounterInfoList
        Private myModeCounterInfoList As New CModeCounterInfoList
#End Region

#Region "Xml Property"
        Public Property BySizeCounterInfoList() As CBySizeCounterInfoList
            Set(ByVal Value As CBySizeCounterInfoList)
                myBySizeCounterInfoList = Value
            End Set
            Get
                Return myBySizeCounterInfoList
            End Get
        End Property

        Public Property ModeCounterInfoList() As CModeCounterInfoList
            Set(ByVal Value As CModeCounterInfoList)
                myModeCounterInfoList = Value
            End Set
            Get
                Return myModeCounterInfoList
            End Get
        End Property
#End Region

        Public Function Copy() As CDetailCounterInfo

            Dim info As New CDetailCounterInfo
            With info
                .BySizeCounterInfoList = Me.BySizeCounterInfoList.Copy
                .ModeCounterInfoList = Me.ModeCounterInfoList.Copy
            End With

            Return info

        End Function

        ''' <summary>
        ''' objInfo must not be Nothing. BySizeCounterInfoList is compared first, and a mismatch
        ''' there returns False without comparing the mode list.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CDetailCounterInfo) As Boolean

            With objInfo
                If Me.BySizeCounterInfoList.Equals(.BySizeCounterInfoList) = False Then
                    Return False
                End If
                If Me.ModeCounterInfoList.Equals(.ModeCounterInfoList) = False Then
                    Return False
                End If

            End With

            Return True

        End Function


    End Class
    <XmlType(Namespace:="DataObjectV53.Device.AdminInfo.Counter")> _
    Public Class CEcoIndex
#Region "Xml Field"
        ''' <summary>
        ''' Defaults to "0" rather than empty, so an unset value reads as zero. As a result, a fresh
        ''' CEcoIndex does not equal one whose values were set to empty strings.
        ''' </summary>
        Private myColorPrintPage As String = "0"
        Private myDuplexPrint As String = "0"
        Private myPageReduce As String = "0"
#End Region

#Region "Xml Property"
        Public Property ColorPrintPage() As String
            Set(ByVal Value As String)
                myColorPrintPage = Value
            End Set
            Get
                Return myColorPrintPage
            End Get
        End Property

        Public Property DuplexPrint() As String
            Set(ByVal Value As String)
                myDuplexPrint = Value
            End Set
            Get
                Return myDuplexPrint
            End Get
        End Property

        Public Property PageReduce() As String
            Set(ByVal Value As String)
                myPageReduce = Value
            End Set
            Get
                Return myPageReduce
            End Get
        End Property
#End Region

        Public Function Copy() As CEcoIndex

            Dim info As New CEcoIndex
            With info
                .ColorPrintPage = Me.ColorPrintPage
                .DuplexPrint = Me.DuplexPrint
                .PageReduce = Me.PageReduce
            End With

            Return info

        End Function

        ''' <summary>
        ''' Compares the three values as text, so "0" and "00" differ even though they denote the
        ''' same number. objInfo must not be Nothing.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CEcoIndex) As Boolean

            With objInfo
                If Me.ColorPrintPage.Equals(.ColorPrintPage) = False Then
                    Return False
                End If
                If Me.DuplexPrint.Equals(.DuplexPrint) = False Then
                    Return False
                End If
                If Me.PageReduce.Equals(.PageReduce) = False Then
                    Return False
                End If

            End With

            Return True

        End Function

    End Class


End Namespace
