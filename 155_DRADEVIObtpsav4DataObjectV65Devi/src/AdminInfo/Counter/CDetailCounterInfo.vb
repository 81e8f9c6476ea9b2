' Bundles two detail counter lists, one by size and one by mode, each created empty at
' construction. Copy replaces both lists with their own Copy results, and Equals asks each list's
' Equals, the by-size list first.
Option Explicit On
Option Strict On

Imports System

Namespace AdminInfo.Counter
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV65.Device.AdminInfo.Counter")> _
    Public Class CDetailCounterInfo

        ''' <summary>
        ''' The lists start empty rather than Nothing, so Copy and Equals can call them on a new
        ''' instance.
        ''' </summary>
        Private myBySizeCounterInfoList As Parameter.CBySizeCounterInfoList = _
            New Parameter.CBySizeCounterInfoList()

        Private myModeCounterInfoList As Parameter.CModeCounterInfoList = _
            New Parameter.CModeCounterInfoList()

        Public Property BySizeCounterInfoList() As Parameter.CBySizeCounterInfoList
            Get
                Return myBySizeCounterInfoList
            End Get
            Set(ByVal Value As Parameter.CBySizeCounterInfoList)
                myBySizeCounterInfoList = Value
            End Set
        End Property

        Public Property ModeCounterInfoList() As Parameter.CModeCounterInfoList
            Get
                Return myModeCounterInfoList
            End Get
            Set(ByVal Value As Parameter.CModeCounterInfoList)
                myModeCounterInfoList = Value
            End Set
        End Property

        Public Function Copy() As CDetailCounterInfo
            Dim objInfo As New CDetailCounterInfo()

            With objInfo
                ' Each list in the result is replaced by its own Copy result rather than shared
                ' with the source.
                .BySizeCounterInfoList = Me.BySizeCounterInfoList.Copy()
                .ModeCounterInfoList = Me.ModeCounterInfoList.Copy()
            End With

            Return objInfo
        End Function

        ''' <summary>
        ''' Returns False as soon as the by-size lists differ, without comparing the mode lists. The
        ''' argument must not be Nothing.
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
End Namespace
