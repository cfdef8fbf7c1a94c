' Fills three list views for one multifunction device: its registration details, the last access
' times for its address and authentication settings, and its current printer, scanner, system and
' power status. The constructor hands the management record, device data and parameter info to the
' base view, builds the designer controls, then myInit styles the lists and sets their columns.
' The rows are added only when the form's Load event calls updateDisplay. Status rows are skipped
' for local file management, and icons for the printer and scanner rows come from two getIconIndex
' overloads, one per status enum.
Option Strict On

Imports DRADEVIO.bt.psa.v2.DataObject
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.CEnumDefine
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v2.Plugin.R2PPh20Plugin.Library.CFormUtility
Imports DRADEVIO.bt.psa.v2.Plugin.R2PPh20Plugin.Library.CResource
Imports DRADEVIO.bt.psa.v2.Plugin.R2PPh20Plugin.Utility.CProgramKey
Imports DRADEVIO.bt.psa.v2.DataObject.Device.AdminInfo.Status.CScannerStatus
Imports DRADEVIO.bt.psa.v2.DataObject.Device.AdminInfo.Status.CPrinterStatus
Imports DRADEVIO.bt.psa.v2.Plugin.R2PPh20Plugin.GUI.MdiChild

Namespace MdiChild.DeviceInfo
Partial Public Class MfpDeviceInfo
    Inherits AbstractMfpView

    '-----------------------------------------------------------------------
    ' Constructor
    '-----------------------------------------------------------------------
    Public Sub New(ByVal _DeviceManagementInfo As CDeviceManagementInfo, ByVal _DeviceInfo As DataObject.CDevice, ByVal _ParameterInfo As CParameterInfo)
        MyBase.New(_DeviceManagementInfo, _DeviceInfo, _ParameterInfo)
        InitializeComponent()
        ' Must follow InitializeComponent, because myInit works on the list views and group box
        ' that InitializeComponent creates, and it reads m_ParameterInfo.
        myInit()
    End Sub

    ''' <summary>
    ''' Prepares the lists before any rows exist. The group title puts DateTime.Now into the
    ''' resource string's placeholder at construction time, so it shows when the view was built, not
    ''' when the device data was read.
    ''' </summary>
    Private Sub myInit()


        ' Applies the shared form styling and attaches ToolTip1 before the lists get their own
        ' styling.
        SetControlStyle(Me, Me.ToolTip1)

        ' Set List Style
        SetListViewStyle(lstDeviceBasicInfo, Nothing, Nothing, False)
        SetListViewStyle(lstLastAccess, Nothing, Nothing, False)
        SetListViewStyle(lstDeviceStatus, Nothing, Nothing, False)

        ' Init list view
        ResetListColumns(m_ParameterInfo.DeviceBasicInfoColumn, lstDeviceBasicInfo)
        ' Column definitions come from the parameter info, one column set per list, so the column
        ' layout is set outside this form.
        ResetListColumns(m_ParameterInfo.DeviceLastAccessInfoColumn, lstLastAccess)
        ResetListColumns(m_ParameterInfo.DeviceStatusInfoColumn, lstDeviceStatus)

        ' Set group's title
        grpDeviceStatus.Text = String.Format(GetResource( _
                               "Message_DeviceCurrentStatus", "", ""), DateTime.Now.ToString())
    End Sub

    ''' <summary>
    ''' updateDisplay appends rows without clearing any list, so the lists hold one set of rows only
    ''' as long as it runs once per form.
    ''' </summary>
    Private Sub MfpDeviceInfo_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        updateDisplay()
    End Sub

    '-----------------------------------------------------------------------
    ' Private method implimentation
    '-----------------------------------------------------------------------

    ''' <summary>
    ''' update display
    ''' </summary>
    Private Sub updateDisplay()
        ' Reused for every row. Each Items.Add returns the new item, so the SubItems.Add that
        ' follows fills the second column of that same row.
        Dim currentRecord As System.Windows.Forms.ListViewItem

        ' The four basic rows pair a localized label in the first column with a value from the
        ' management record in the second.
        currentRecord = lstDeviceBasicInfo.Items.Add(GetResource("Message_RegistName", "", ""))
        currentRecord.SubItems.Add(m_DeviceManagementInfo.RegisterName)

        currentRecord = lstDeviceBasicInfo.Items.Add(GetResource("Message_GroupName", "", ""))
        currentRecord.SubItems.Add(m_DeviceManagementInfo.GroupName)

        currentRecord = lstDeviceBasicInfo.Items.Add(GetResource("Message_ModelName", "", ""))
        currentRecord.SubItems.Add(m_DeviceManagementInfo.ModelName)

        currentRecord = lstDeviceBasicInfo.Items.Add(GetResource("Message_DeviceAddress", "", ""))
        currentRecord.SubItems.Add(m_DeviceManagementInfo.HostAddress)

        Dim config As CLoadConfig
        With m_DeviceManagementInfo
            ' Walks every load configuration but adds a row only for the Address and Auth kinds
            ' whose DoLoad is True. Other kinds, and kinds not being loaded, produce no row.
            For i As Integer = 0 To .LoadConfigList.Count - 1
                config = .LoadConfigList.Item(i)
                Select Case config.FunctionKind
                    Case EFunction.Address
                        If config.DoLoad = True Then
                            currentRecord = lstLastAccess.Items.Add(GetResource( _
                                        "Message_LastAccess_AddressSetting", "", ""))
                            ' The time shown comes from the entry that ItemByFunction returns for
                            ' Address, not directly from the loop's config.
                            SetAccessTime(currentRecord, m_DeviceManagementInfo.LoadConfigList.ItemByFunction( _
                                          EFunction.Address))
                        End If
                    Case EFunction.Auth
                        If config.DoLoad = True Then
                            currentRecord = lstLastAccess.Items.Add(GetResource( _
                                    "Message_LastAccess_AuthSetting", "", ""))
                            SetAccessTime(currentRecord, m_DeviceManagementInfo.LoadConfigList.ItemByFunction( _
                                          EFunction.Auth))
                        End If
                End Select
            Next
        End With

        ' When devices are managed as local files, lstDeviceStatus keeps its columns but gets no
        ' rows.
        If m_DeviceManagementInfo.IsLocalFileManagement = False Then
            currentRecord = lstDeviceStatus.Items.Add(GetResource("Message_DeviceStatus_Printer", "", ""))
            ' The printer overload of getIconIndex is chosen by the type of StatusByEnum. For
            ' example, a Busy printer gets index 2.
            currentRecord.StateImageIndex = getIconIndex(m_DeviceInfo.AdminDeviceInfo.StatusInfo.PrinterStatus.StatusByEnum)
            currentRecord.SubItems.Add(m_DeviceInfo.AdminDeviceInfo.StatusInfo.PrinterStatus.GetStatusDisplayString())

            currentRecord = lstDeviceStatus.Items.Add(GetResource("Message_DeviceStatus_Scanner", "", ""))
            currentRecord.StateImageIndex = getIconIndex(m_DeviceInfo.AdminDeviceInfo.StatusInfo.ScannerStatus.StatusByEnum)
            currentRecord.SubItems.Add(m_DeviceInfo.AdminDeviceInfo.StatusInfo.ScannerStatus.GetStatusDisplayString())

            ' The status flags are strings, upper-cased and compared with "TRUE", so "true" and
            ' "True" both match while an empty string does not. ToUpper is called on each flag, so
            ' it must not be Nothing.
            If m_DeviceInfo.AdminDeviceInfo.StatusInfo.SystemStatus.ServiceMode.ToUpper().Equals(Boolean.TrueString.ToUpper()) Then
                currentRecord = lstDeviceStatus.Items.Add(GetResource("Message_DeviceStatus_SystemStatus", "", ""))
                currentRecord.SubItems.Add(GetResource("Message_DeviceStatus_IsServiceMode", "", ""))
                ' Every system and power row that is added uses state image 1, whatever flag
                ' triggered it.
                currentRecord.StateImageIndex = 1
            End If

            If m_DeviceInfo.AdminDeviceInfo.StatusInfo.SystemStatus.AdminMode.ToUpper().Equals(Boolean.TrueString.ToUpper()) Then
                currentRecord = lstDeviceStatus.Items.Add(GetResource("Message_DeviceStatus_SystemStatus", "", ""))
                currentRecord.SubItems.Add(GetResource("Message_DeviceStatus_IsAdminMode", "", ""))
                currentRecord.StateImageIndex = 1
            End If

            If m_DeviceInfo.AdminDeviceInfo.StatusInfo.SystemStatus.DeviceLock.ToUpper().Equals(Boolean.TrueString.ToUpper()) Then
                currentRecord = lstDeviceStatus.Items.Add(GetResource("Message_DeviceStatus_SystemStatus", "", ""))
                currentRecord.SubItems.Add(GetResource("Message_DeviceStatus_IsDeviceLock", "", ""))
                currentRecord.StateImageIndex = 1
            End If

            If m_DeviceInfo.AdminDeviceInfo.StatusInfo.SystemStatus.TwainLock.ToUpper().Equals(Boolean.TrueString.ToUpper()) Then
                currentRecord = lstDeviceStatus.Items.Add(GetResource("Message_DeviceStatus_SystemStatus", "", ""))
                currentRecord.SubItems.Add(GetResource("Message_DeviceStatus_IsTwainLock", "", ""))
                currentRecord.StateImageIndex = 1
            End If

            If m_DeviceInfo.AdminDeviceInfo.StatusInfo.SystemStatus.ProgramUpdate.ToUpper().Equals(Boolean.TrueString.ToUpper()) Then
                currentRecord = lstDeviceStatus.Items.Add(GetResource("Message_DeviceStatus_SystemStatus", "", ""))
                currentRecord.SubItems.Add(GetResource("Message_DeviceStatus_IsProgramUpdate", "", ""))
                currentRecord.StateImageIndex = 1
            End If

            If m_DeviceInfo.AdminDeviceInfo.StatusInfo.SystemStatus.Interrupt.ToUpper().Equals(Boolean.TrueString.ToUpper()) Then
                currentRecord = lstDeviceStatus.Items.Add(GetResource("Message_DeviceStatus_SystemStatus", "", ""))
                currentRecord.SubItems.Add(GetResource("Message_DeviceStatus_IsInterrupt", "", ""))
                currentRecord.StateImageIndex = 1
            End If

            ' This check is inverted compared with the others: the sub power row appears when
            ' SubPower reads "FALSE". For example, "False" adds the row, while "True" or an empty
            ' string adds nothing.
            If m_DeviceInfo.AdminDeviceInfo.StatusInfo.PowerStatus.SubPower.ToUpper().Equals(Boolean.FalseString.ToUpper()) Then
                currentRecord = lstDeviceStatus.Items.Add(GetResource("Message_DeviceStatus_PowerStatus", "", ""))
                currentRecord.SubItems.Add(GetResource("Message_DeviceStatus_IsSubPower", "", ""))
                currentRecord.StateImageIndex = 1
            End If

            If m_DeviceInfo.AdminDeviceInfo.StatusInfo.PowerStatus.Sleep.ToUpper().Equals(Boolean.TrueString.ToUpper()) Then
                currentRecord = lstDeviceStatus.Items.Add(GetResource("Message_DeviceStatus_PowerStatus", "", ""))
                currentRecord.SubItems.Add(GetResource("Message_DeviceStatus_IsSleep", "", ""))
                currentRecord.StateImageIndex = 1
            End If

            If m_DeviceInfo.AdminDeviceInfo.StatusInfo.PowerStatus.LowPower.ToUpper().Equals(Boolean.TrueString.ToUpper()) Then
                currentRecord = lstDeviceStatus.Items.Add(GetResource("Message_DeviceStatus_PowerStatus", "", ""))
                currentRecord.SubItems.Add(GetResource("Message_DeviceStatus_IsLowPower", "", ""))
                currentRecord.StateImageIndex = 1
            End If
        End If
    End Sub

    ''' <summary>
    ''' Adds the second-column text: the localized no-access message when IsNoAccess is True,
    ''' otherwise LastAccessDate converted with ToString.
    ''' </summary>
    Private Sub SetAccessTime(ByRef targetItem As System.Windows.Forms.ListViewItem, ByVal config As CLoadConfig)
        If config.IsNoAccess() = True Then
            targetItem.SubItems.Add(GetResource("Message_NoAccess", "", ""))
        Else
            targetItem.SubItems.Add(config.LastAccessDate.ToString())
        End If
    End Sub

    ''' <summary>
    ''' Get Icon Index From Current Status
    ''' </summary>
    Private Function getIconIndex(ByVal currentStatus As EDevicePrinterStatus) As Integer
        ' Busy, Error and NoResponse map to 2, and only ReadyForPrint maps to 1. Every other
        ' listed value, and any value not listed, maps to 0. For example, ToneError gives 0.
        Select Case currentStatus
            Case EDevicePrinterStatus.UnKnown
                Return 0
            Case EDevicePrinterStatus.ToneError
                Return 0
            Case EDevicePrinterStatus.Busy
                Return 2
            Case EDevicePrinterStatus.Error
                Return 2
            Case EDevicePrinterStatus.NoResponse
                Return 2
            Case EDevicePrinterStatus.Other
                Return 0
            Case EDevicePrinterStatus.ReadyForPrint
                Return 1
            Case EDevicePrinterStatus.Ready
                Return 0
            Case Else
                Return 0
        End Select
    End Function

    ''' <summary>
    ''' Get Icon Index From Current Status
    ''' </summary>
    Private Function getIconIndex(ByVal currentStatus As EDeviceScannerStatus) As Integer
        ' NoResponse, Error and Other map to 2, and Warning maps to 1. Ready, Busy, PaperJam,
        ' OutOfPaper and unlisted values map to 0. Unlike the printer overload, Other here gives
        ' 2.
        Select Case currentStatus
            Case EDeviceScannerStatus.Ready
                Return 0
            Case EDeviceScannerStatus.Busy
                Return 0
            Case EDeviceScannerStatus.NoResponse
                Return 2
            Case EDeviceScannerStatus.Error
                Return 2
            Case EDeviceScannerStatus.Other
                Return 2
            Case EDeviceScannerStatus.PaperJam
                Return 0
            Case EDeviceScannerStatus.Warning
                Return 1
            Case EDeviceScannerStatus.OutOfPaper
                Return 0
            Case Else
                Return 0
        End Select
    End Function

End Class
End Namespace
