' Pairs a by-size counter list and a mode counter list from the Parameter namespace into one
' XML-serializable object. New creates both lists, and Copy replaces each one on a new instance
' with that list's own Copy. Equals compares the by-size list first and then the mode list,
' returning False at the first mismatch.
Imports System
Imports System.Xml.Serialization

Namespace AdminInfo.Counter
    <XmlType(NameSpace:="DataObject.Device.AdminInfo.Counter")> _
Public Class CDetailCounterInfo

#Region "Variable"
    Private myBySizeCounterInfoList As Parameter.CBySizeCounterInfoList
    Private myModeCounterInfoList As Parameter.CModeCounterInfoList
#End Region

#Region "Public Property"
    Public Property BySizeCounterInfoList() As Parameter.CBySizeCounterInfoList
        Get
            Return Me.myBySizeCounterInfoList
        End Get
        Set(ByVal Value As Parameter.CBySizeCounterInfoList)
            Me.myBySizeCounterInfoList = Value
        End Set
    End Property

    Public Property ModeCounterInfoList() As Parameter.CModeCounterInfoList
        Get
            Return Me.myModeCounterInfoList
        End Get
        Set(ByVal Value As Parameter.CModeCounterInfoList)
            Me.myModeCounterInfoList = Value
        End Set
    End Property
#End Region

#Region "Constructor/Finalizer"
    ''' <summary>
    ''' Both lists exist from construction, which XmlSerializer's parameterless creation and the
    ''' unchecked calls in Copy and Equals rely on.
    ''' </summary>
    Public Sub New()
        Me.myBySizeCounterInfoList = New Parameter.CBySizeCounterInfoList
        Me.myModeCounterInfoList = New Parameter.CModeCounterInfoList
    End Sub
#End Region

#Region "Public method"
    Public Function Copy() As CDetailCounterInfo
        Dim objNew As New CDetailCounterInfo
        With objNew
            .BySizeCounterInfoList = Me.BySizeCounterInfoList.Copy
            .ModeCounterInfoList = Me.ModeCounterInfoList.Copy
        End With
        Return objNew
    End Function

    ''' <summary>
    ''' objInfo must not be Nothing, since its lists are read through With without a check.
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
#End Region

End Class
End Namespace
