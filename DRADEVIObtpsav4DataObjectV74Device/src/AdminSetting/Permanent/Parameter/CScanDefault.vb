Imports System.Xml.Serialization

Namespace AdminSetting.Permanent.Parameter
    ''' <summary>
    ''' Scan Setting Default of PermanentDataSet [Application Management]
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(Namespace:="DataObjectV74.Device.AdminSetting.Permanent.Parameter")> _
    Public Class CScanDefault

        Private mySendDetailMode As CSendDetailModeDefault

        ' <summary>
        ' SendDetailMode in Scan Setting Default.
        ' </summary>
        ' <value></value>
        ' <returns></returns>
        ' <remarks></remarks>
        Public Property SendDetailMode() As CSendDetailModeDefault
            Get
                Return Me.mySendDetailMode
            End Get
            Set(ByVal value As CSendDetailModeDefault)
                Me.mySendDetailMode = value
            End Set
        End Property

        ' <summary>
        ' Constructor
        ' </summary>
        ' <remarks></remarks>
        Public Sub New()
            ' The nested SendDetailMode is created here so that Copy and Equals can dereference
            ' it. If the property is later set to Nothing, both calls throw
            ' NullReferenceException.
            MyBase.New()
            Me.mySendDetailMode = New CSendDetailModeDefault
        End Sub

        ' <summary>
        ' Copy this instance of CScanDefault to the new instance of CScanDefault.
        ' </summary>
        ' <returns>the new instance of CScanDefault.</returns>
        ' <remarks></remarks>
        Public Function Copy() As CScanDefault
            ' Deep copy: the nested record is duplicated through its own Copy rather than shared
            ' by reference.
            Dim objNew As New CScanDefault
            With objNew
                .SendDetailMode = Me.SendDetailMode.Copy()
            End With
            Return objNew
        End Function

        'functions
        '-----------------------------------------------------------------------
        ' NAME  : Equals
        ' FUNC  : Comparing this instance of the CScanDefault 
        '         with CScanDefault instances at the same time
        '-----------------------------------------------------------------------
        ' Argument: comparison object CScanDefault instance
        ' Return  : True=equal False=not equal
        '-----------------------------------------------------------------------
        Public Function Equals(ByVal objInfo As CScanDefault) As Boolean
            ' objInfo must not be Nothing. Equality is delegated entirely to the nested
            ' SendDetailMode record.
            With objInfo
                If Not Me.SendDetailMode.Equals(.SendDetailMode) Then Return False

            End With

            Return True
        End Function

    End Class
End Namespace
