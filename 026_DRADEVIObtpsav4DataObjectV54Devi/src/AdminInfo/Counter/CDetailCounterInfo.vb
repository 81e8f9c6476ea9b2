' Groups two counter lists, one by size and one by mode, into one object. The constructor creates
' both lists empty. Copy and Equals pass the work to each list's own Copy and Equals, so those
' list types decide how deep the copy goes and how entries are matched.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV54.Device.AdminInfo.Counter.Parameter

Namespace AdminInfo.Counter

    ''' <summary>
    ''' Column DetailCounterInfo
    ''' </summary>
    <XmlTypeAttribute(NameSpace:="DataObjectV54.Device.AdminInfo.Counter")> _
    Public Class CDetailCounterInfo

#Region "Field"

        ''' <summary>
        ''' The setters replace a whole list, and code that reads a list and adds to it changes this
        ''' object in place.
        ''' </summary>
        Private myBySizeCounterInfoList As CBySizeCounterInfoList
        Private myModeCounterInfoList As CModeCounterInfoList
#End Region

#Region "Properties"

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

#Region "Constructor"

        ''' <summary>
        ''' Starting with empty lists means Copy and Equals have objects to call on even when
        ''' nothing has been loaded.
        ''' </summary>
        Public Sub New()
            myBySizeCounterInfoList = New CBySizeCounterInfoList()
            myModeCounterInfoList = New CModeCounterInfoList()
        End Sub

#End Region

#Region "Methods"

        ''' <summary>
        ''' Copy Method
        ''' </summary>
        Public Function Copy() As CDetailCounterInfo

            Dim objInfo As New CDetailCounterInfo
            With objInfo
                ' Both lists are copied through their own Copy, so the new object does not hold
                ' this object's list instances.
                .BySizeCounterInfoList = Me.BySizeCounterInfoList.Copy()
                .ModeCounterInfoList = Me.ModeCounterInfoList.Copy()
            End With
            Return objInfo
        End Function

        ''' <summary>
        ''' Equals Method
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CDetailCounterInfo) As Boolean

            With objInfo
                ' The by-size list is compared first, and a difference there returns False without
                ' looking at the mode list.
                If Not Me.BySizeCounterInfoList.Equals(.BySizeCounterInfoList) Then
                    Return False
                End If

                If Not Me.ModeCounterInfoList.Equals(.ModeCounterInfoList) Then
                    Return False
                End If

            End With

            Return True
        End Function

#End Region

    End Class

End Namespace
