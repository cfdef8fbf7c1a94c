Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement

Namespace MdiChild
    ''' <summary>
    ''' The base of the plug-in's MDI child views of one device.
    ''' </summary>
    Public MustInherit Class AbstractMfpView
        Inherits Form

        ''' <summary>
        ''' The device's management entry, its data and the model's parameters, as given to the
        ''' constructor.
        ''' </summary>
        Protected m_DeviceManagementInfo As CDeviceManagementInfo
        Protected m_DeviceInfo As DataObject.CDevice
        Protected m_ParameterInfo As CParameterInfo

        ''' <summary>
        ''' Only derived views call this. It stores the three arguments as given, without checking
        ''' them for Nothing.
        ''' </summary>
        Protected Sub New(ByVal _DeviceManagementInfo As CDeviceManagementInfo, ByVal _DeviceInfo As DataObject.CDevice, ByVal _ParameterInfo As CParameterInfo)
            m_DeviceManagementInfo = _DeviceManagementInfo
            m_DeviceInfo = _DeviceInfo
            m_ParameterInfo = _ParameterInfo
        End Sub
    End Class
End Namespace
