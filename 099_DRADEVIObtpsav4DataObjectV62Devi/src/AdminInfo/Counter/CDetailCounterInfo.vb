' Groups a by-size counter list and a by-mode counter list into one XML-serializable object. Both
' lists are created with the object. Copy and Equals delegate to each list's own Copy and Equals,
' so the list types decide how elements are duplicated and matched.
Imports System.Xml.Serialization

Namespace AdminInfo.Counter

    <XmlType(Namespace:="DataObjectV62.Device.AdminInfo.Counter")> _
    Public Class CDetailCounterInfo

#Region "Member Variables and Attributes"
        ''' <summary>
        ''' Created together with the object so that Copy and Equals can call members on the list
        ''' straight away; both methods rely on this property being set.
        ''' </summary>
        Private myBySizeCounterInfoList As New Parameter.CBySizeCounterInfoList

        Public Property BySizeCounterInfoList() As Parameter.CBySizeCounterInfoList
            Get
                Return Me.myBySizeCounterInfoList
            End Get
            Set(ByVal value As Parameter.CBySizeCounterInfoList)
                Me.myBySizeCounterInfoList = value
            End Set
        End Property

        Private myModeCounterInfoList As New Parameter.CModeCounterInfoList

        Public Property ModeCounterInfoList() As Parameter.CModeCounterInfoList
            Get
                Return Me.myModeCounterInfoList
            End Get
            Set(ByVal value As Parameter.CModeCounterInfoList)
                Me.myModeCounterInfoList = value
            End Set
        End Property
#End Region

#Region "Constructor"
        ''' <summary>
        ''' Constructor
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            MyBase.New()
        End Sub

#End Region

#Region "Public Method"
        ''' <summary>
        ''' Create an instace and returns.
        ''' </summary>
        ''' <returns>Returns the generated instance.</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CDetailCounterInfo
            ' The new object receives whatever each list's Copy returns, rather than the original
            ' list objects.
            Dim retInfo As New CDetailCounterInfo
            With retInfo
                .BySizeCounterInfoList = Me.BySizeCounterInfoList.Copy
                .ModeCounterInfoList = Me.ModeCounterInfoList.Copy
            End With
            Return retInfo
        End Function

        ''' <summary>
        ''' To compare the instances.
        ''' </summary>
        ''' <param name="objInfo">The instance to compare.</param>
        ''' <returns>True - The instances are same.<br/>
        ''' False - The instances are not same.</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CDetailCounterInfo) As Boolean
            ' The by-size list is compared first; if it differs, False is returned and the mode
            ' list is never compared.
            With objInfo
                If Not Me.BySizeCounterInfoList.Equals(.BySizeCounterInfoList) Then Return False
                If Not Me.ModeCounterInfoList.Equals(.ModeCounterInfoList) Then Return False
            End With
            Return True
        End Function
#End Region

    End Class

End Namespace
