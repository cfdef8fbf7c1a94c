' Stand-in for the host program's plug-in interface library: what the host tells a plug-in of a managed device.

Namespace DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
    Public Class CEnumDefine
        Public Enum EFunction
            Address
            Auth
        End Enum
    End Class
End Namespace

Namespace DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
    Public Class CDeviceManagementInfo
        Public Property RegisterName As String = ""
        Public Property GroupName As String = ""
        Public Property ModelName As String = ""
        Public Property HostAddress As String = ""
        Public Property IsLocalFileManagement As Boolean
        Public Property LoadConfigList As New CLoadConfigList
    End Class

    Public Class CLoadConfigList
        Inherits System.Collections.ObjectModel.Collection(Of CLoadConfig)

        ''' <summary>The first config of that function, or Nothing.</summary>
        Public Function ItemByFunction(ByVal enmFunction As CEnumDefine.EFunction) As CLoadConfig
            Return Me.FirstOrDefault(Function(c) c.FunctionKind = enmFunction)
        End Function
    End Class

    Public Class CLoadConfig
        Public Property FunctionKind As CEnumDefine.EFunction
        Public Property DoLoad As Boolean
        ''' <summary>DateTime.MinValue while no access is recorded.</summary>
        Public Property LastAccessDate As DateTime

        Public Function IsNoAccess() As Boolean
            Return LastAccessDate = DateTime.MinValue
        End Function
    End Class
End Namespace
