Imports System.Xml.Serialization

Namespace AdminSetting.Permanent.Parameter
    ''' <summary>
    ''' Scan Setting of PermanentDataSet [Application Management]
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(Namespace:="DataObjectV74.Device.AdminSetting.Permanent.Parameter")> _
    Public Class CScanPermanentFunction

        ''' <summary>
        ''' The class is serialized under the XML type name "Function", not the class name. Renaming
        ''' the class does not change stored XML, but changing the XmlType name does.
        ''' </summary>
        Private myRealTwainDefault As CRealTwainDefault

        ' <summary>
        ' RealTwainDefault in Scan Setting.
        ' </summary>
        ' <value></value>
        ' <returns></returns>
        ' <remarks></remarks>
        Public Property RealTwainDefault() As CRealTwainDefault
            Get
                Return Me.myRealTwainDefault
            End Get
            Set(ByVal value As CRealTwainDefault)
                Me.myRealTwainDefault = value
            End Set
        End Property

        ' <summary>
        ' Constructor
        ' </summary>
        ' <remarks></remarks>
        Public Sub New()
            MyBase.New()
            ' The nested record is created up front so Copy and Equals always have something to
            ' call into. Assigning Nothing to RealTwainDefault makes both throw.
            Me.myRealTwainDefault = New CRealTwainDefault
        End Sub

        ' <summary>
        ' Copy this instance of CScanPermanentFunction to the new instance of CScanPermanentFunction.
        ' </summary>
        ' <returns>the new instance of CScanPermanentFunction.</returns>
        ' <remarks></remarks>
        Public Function Copy() As CScanPermanentFunction
            ' Duplicates the nested record through its own Copy instead of sharing the reference.
            Dim objNew As New CScanPermanentFunction
            With objNew
                .RealTwainDefault = Me.RealTwainDefault.Copy()
            End With
            Return objNew
        End Function

        'functions
        '-----------------------------------------------------------------------
        ' NAME  : Equals
        ' FUNC  : Comparing this instance of the CScanPermanentFunction 
        '         with CScanPermanentFunction instances at the same time
        '-----------------------------------------------------------------------
        ' Argument: comparison object CScanPermanentFunction instance
        ' Return  : True=equal False=not equal
        '-----------------------------------------------------------------------
        Public Function Equals(ByVal objInfo As CScanPermanentFunction) As Boolean
            With objInfo
                If Not Me.RealTwainDefault.Equals(.RealTwainDefault) Then Return False

            End With

            Return True
        End Function

    End Class
End Namespace
