Imports System.Xml.Serialization

Namespace AdminSetting.Permanent.Parameter
    ''' <summary>
    ''' Scan File Name of PermanentDataSet [Device Information]
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(Namespace:="DataObjectV74.Device.AdminSetting.Permanent.Parameter")> _
    Public Class CScanFileNameSetting

        ' <summary>
        ' FunctionInitial "On" or "Off" available 
        ' </summary>
        ' <value></value>
        ' <returns></returns>
        ' <remarks></remarks>
        Public Const Common_On As String = "On"
        ''' <summary>
        ''' FunctionInitial holds one of these two texts. IsFunctionInitial treats anything other
        ''' than the exact text "On" as off.
        ''' </summary>
        Public Const Common_Off As String = "Off"
        Private myFunctionInitial As String = Common_Off

        ' <summary>
        ' AddString supports these types.
        ' </summary>
        ' <value></value>
        ' <returns></returns>
        ' <remarks></remarks>
        Public Const AddString_DeviceName As String = "DeviceName"
        Public Const AddString_AnyString As String = "AnyString"
        ''' <summary>
        ''' AddString holds one of these two values and defaults to DeviceName.
        ''' </summary>
        Private myAddString As String = AddString_DeviceName

        Private myAnyString As String = String.Empty


        ' <summary>
        ' Property of FunctionInitial
        ' </summary>
        ' <value></value>
        ' <returns></returns>
        ' <remarks></remarks>
        Public Property FunctionInitial() As String
            Get
                Return Me.myFunctionInitial
            End Get
            Set(ByVal value As String)
                Me.myFunctionInitial = value
            End Set
        End Property

        ' <summary>
        ' Property of AddString
        ' </summary>
        ' <value></value>
        ' <returns></returns>
        ' <remarks></remarks>
        Public Property AddString() As String
            Get
                Return Me.myAddString
            End Get
            Set(ByVal value As String)
                Me.myAddString = value
            End Set
        End Property

        ' <summary>
        ' Property of AnyString
        ' </summary>
        ' <value></value>
        ' <returns></returns>
        ' <remarks></remarks>
        Public Property AnyString() As String
            Get
                Return Me.myAnyString
            End Get
            Set(ByVal value As String)
                Me.myAnyString = value
            End Set
        End Property

        ' <summary>
        ' Constructor
        ' </summary>
        ' <remarks></remarks>
        Public Sub New()
            MyBase.New()
            ' Repeats the field initializers, so the defaults are Off, DeviceName and empty text
            ' either way.
            Me.myFunctionInitial = Common_Off
            Me.myAddString = AddString_DeviceName
            Me.myAnyString = String.Empty
        End Sub

        ' <summary>
        ' Copy this instance of CScanFileNameSetting to the new instance of CScanFileNameSetting.
        ' </summary>
        ' <returns>the new instance of CScanFileNameSetting.</returns>
        ' <remarks></remarks>
        Public Function Copy() As CScanFileNameSetting
            Dim objNew As New CScanFileNameSetting
            With objNew
                .FunctionInitial = Me.FunctionInitial
                .AddString = Me.AddString
                .AnyString = Me.AnyString
            End With
            Return objNew
        End Function

        'functions
        '-----------------------------------------------------------------------
        ' NAME  : Equals
        ' FUNC  : Comparing this instance of the CScanFileNameSetting 
        '         with CScanFileNameSetting instances at the same time
        '-----------------------------------------------------------------------
        ' Argument: comparison object CScanFileNameSetting instance
        ' Return  : True=equal False=not equal
        '-----------------------------------------------------------------------
        Public Function Equals(ByVal objInfo As CScanFileNameSetting) As Boolean
            ' All three fields are compared ordinally. AnyString is compared even when AddString
            ' is DeviceName. objInfo must not be Nothing.
            With objInfo
                If Not Me.FunctionInitial.Equals(.FunctionInitial) Then Return False
                If Not Me.AddString.Equals(.AddString) Then Return False
                If Not Me.AnyString.Equals(.AnyString) Then Return False
            End With

            Return True
        End Function

        ' <summary>
        ' Comparison FunctionInitial with "On" or "Off".
        ' </summary>
        ' <value></value>
        ' <returns></returns>
        ' <remarks></remarks>
        <XmlIgnore()> _
        Public Property IsFunctionInitial() As Boolean
            Get
                ' Reading rewrites an empty or Nothing value to "Off" in the field itself. A later
                ' Equals or serialization therefore sees "Off" instead of the original value.
                If String.IsNullOrEmpty(Me.myFunctionInitial) Then
                    Me.myFunctionInitial = Common_Off
                End If

                ' Only the exact text "On" is True. Other text, such as "on", reads as False and
                ' stays stored unchanged.
                If Me.myFunctionInitial.Equals(Common_On) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    Me.myFunctionInitial = Common_On
                Else
                    Me.myFunctionInitial = Common_Off
                End If
            End Set
        End Property
    End Class
End Namespace
