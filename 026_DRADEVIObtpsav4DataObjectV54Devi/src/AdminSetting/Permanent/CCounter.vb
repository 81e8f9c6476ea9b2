Imports DRADEVIO.bt.psa.v4.DataObjectV54.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent
    ''' <summary>
    ''' CCounter Class
    ''' This Class is Counter Perm Data class.
    ''' This Class have following properties. 
    ''' SizeCounterSettingCollection  : mapped to counter/classCount(SizeCounterSettingCollection)
    ''' </summary>
    ''' <remarks></remarks>
    <Serializable()> _
    Public Class CCounter

#Region " Member Variable "

        ' Size Counter Setting List
        Private mySizeCounterSettingList As CSizeCounterSettingCollection   ' mapped to counter/classCount(SizeCounterSettingCollection)

        ''' <summary>
        ''' FunctionCountSetting object.
        ''' </summary>
        ''' <remarks></remarks>
        Private myFunctionCountSetting As CFunctionCountSetting


#End Region

#Region " Property "

        ''' <summary>
        ''' Getter/Setter for SizeCounterSettingList Property.
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property SizeCounterSettingList() As CSizeCounterSettingCollection
            Get
                Return mySizeCounterSettingList
            End Get
            Set(ByVal Value As CSizeCounterSettingCollection)
                mySizeCounterSettingList = Value
            End Set
        End Property

        ''' <summary>
        ''' FunctionCountSetting property.
        ''' </summary>
        ''' <value>FunctionCountSetting object.</value>
        ''' <returns>FunctionCountSetting object.</returns>
        ''' <remarks></remarks>
        Public Property FunctionCountSetting() As CFunctionCountSetting
            Get
                Return Me.myFunctionCountSetting
            End Get
            Set(ByVal Value As CFunctionCountSetting)
                Me.myFunctionCountSetting = Value
            End Set
        End Property


#End Region

#Region " Constructor "

        ''' <summary>
        ''' Constructor.
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' Create instance of sub objects.
            mySizeCounterSettingList = New CSizeCounterSettingCollection()
            ' Both parts are created here so Copy and Equals can call them without a Nothing
            ' check.
            Me.myFunctionCountSetting = New CFunctionCountSetting
        End Sub

#End Region

#Region " Method "

        ''' <summary>
        ''' Copy Method.
        ''' </summary>
        ''' <returns>Self Instance</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CCounter
            ' The constructor's parts on the new instance are replaced by copies of this object's
            ' parts. The collection goes through its own Copy instead of being assigned as the
            ' same reference.
            Dim dstObj As New CCounter
            With dstObj
                ' set Size Counter Setting List
                .SizeCounterSettingList = Me.SizeCounterSettingList.Copy()
                ' set Function Count Setting
                .FunctionCountSetting = Me.FunctionCountSetting.Copy()
            End With
            Return dstObj
        End Function

        ''' <summary>
        ''' Use to compare this object with object from parameter.
        ''' </summary>
        ''' <param name="objInfo">Object instance</param>
        ''' <returns>True is equal, False is not equal</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CCounter) As Boolean
            ' initialize value
            Dim myObj As CCounter = objInfo

            ' compare all property of this object with objInfo.
            ' compare Size Counter Setting List
            If Not (Me.SizeCounterSettingList.Equals(myObj.SizeCounterSettingList)) Then
                Return False
            End If
            ' objInfo must not be Nothing. The size counter list is compared first, and a
            ' difference there returns before function counts are checked. This is an Overloads,
            ' not an override, so through an Object reference the comparison is by reference.
            If Not Me.FunctionCountSetting.Equals(myObj.FunctionCountSetting) Then Return False
            myObj = Nothing
            Return True
        End Function

#End Region

    End Class
End Namespace
