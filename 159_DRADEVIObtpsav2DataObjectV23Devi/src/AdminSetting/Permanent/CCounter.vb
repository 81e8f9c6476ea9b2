' Wraps a single size-counter setting collection so it can be copied, compared and serialized
' alongside the other permanent admin settings. The constructor creates a new collection, Copy
' asks the collection for its own copy, and Equals delegates entirely to the collection's Equals.
Namespace AdminSetting.Permanent
    ''' <summary>
    ''' Counter Setting
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV23.Device.AdminSetting.Permanent")> _
    Public Class CCounter
        Private mySizeCounterSettingList As Parameter.CSizeCounterSettingCollection

        ''' <summary>
        ''' size counter setting
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property SizeCounterSettingList() As Parameter.CSizeCounterSettingCollection
            Get
                Return mySizeCounterSettingList
            End Get
            Set(ByVal value As Parameter.CSizeCounterSettingCollection)
                ' The setter keeps the caller's collection itself, so edits made afterwards
                ' through either reference are seen by both. Pass a Copy when independence is
                ' needed.
                mySizeCounterSettingList = value
            End Set
        End Property


        ''' <summary>
        ''' Constructor
        ''' </summary>
        ''' <remarks></remarks>
        Sub New()
            'size counter setting
            mySizeCounterSettingList = New Parameter.CSizeCounterSettingCollection
        End Sub

        ''' <summary>
        ''' 複製物件
        ''' </summary>
        ''' <returns>回傳複製物件</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CCounter
            Dim objInfo As New CCounter

            With objInfo
                .SizeCounterSettingList = Me.SizeCounterSettingList.Copy
            End With

            Return objInfo
        End Function

        Public Function Equals(ByVal objInfo As CCounter) As Boolean

            With objInfo
                ' objInfo must not be Nothing, and the result is exactly what the collection's
                ' Equals returns.
                If Not Me.SizeCounterSettingList.Equals(.SizeCounterSettingList) Then
                    Return False
                End If
            End With
            Return True

        End Function
    End Class
End Namespace
