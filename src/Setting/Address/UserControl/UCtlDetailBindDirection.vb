' Edits a binding-direction setting made of an automatic-setting flag and a direction of "Left" or
' "Top". InitControl must run first, because it stores the parameter info and loads the label
' texts that SetData later puts on the radio buttons according to the send group type. SetData
' loads the values and disables the direction buttons while automatic is on. GetData, GetText and
' GetValue read the current state back as ByRef values, display text, or a comma-joined string.
' Each checkbox or radio change re-applies the enabled state and raises DataChanged, including
' changes made by SetData itself.
Imports DRADEVIO.bt.psa.v2.DataObject.Device.Common.CEnumDefine.SendGroupType
Imports DRADEVIO.bt.psa.v2.Plugin.R2PPh20Plugin.GUI.UserComponent

Namespace Setting.Address.UserControl
Public Class UCtlDetailBindDirection
    Inherits System.Windows.Forms.UserControl

#Region "変数宣言"

    ''' <summary>自動設定初期値</summary>
    Private myOriginalAutoSetting As Boolean

    ''' <summary>綴じ方向初期値</summary>
    Private myOriginalDirection As String

    ''' <summary>パラメータ情報</summary>
    Private myParameterInfo As CParameterInfo

    ''' <summary>テキスト(上とじ)</summary>
    Private myTextTop As String

    ''' <summary>テキスト(左とじ)</summary>
    Private myTextLeft As String

    ''' <summary>テキスト(右とじ)</summary>
    Private myTextRight As String

    ''' <summary>テキスト(上下とじ)</summary>
    Private myTextTopBottom As String

    ''' <summary>テキスト(左右とじ)</summary>
    Private myTextLeftRight As String

    ''' <summary>送信先種別</summary>
    Private mySendGroupType As DataObject.Device.Common.CEnumDefine.SendGroupType

#End Region

#Region "イベント"

    ''' <summary>
    ''' Raised with this control as sender whenever the checkbox, Left or Top button changes, so
    ''' programmatic changes made in SetData raise it too.
    ''' </summary>
    Public Event DataChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

#End Region

#Region "パブリックメソッド"

    ''' <summary>
    ''' 制御にデータを設定する
    ''' </summary>
    ''' <param name="_Checked">自動設定</param>
    ''' <param name="_BindDirection">綴じ方向</param>
    ''' <param name="_SendGroupType">送信先種別</param>
    ''' <remarks></remarks>
    Public Sub SetData(ByVal _Checked As Boolean, ByVal _BindDirection As String, ByVal _SendGroupType As DataObject.Device.Common.CEnumDefine.SendGroupType)

        myOriginalAutoSetting = _Checked
        ' Kept as the fallback that the BindDirection getter returns when neither Left nor Top is
        ' checked.
        myOriginalDirection = _BindDirection

        Me.chkEnabled_Acs.Checked = _Checked
        ' Goes through the property setter, so an unknown value such as "Right" clears both
        ' buttons instead of selecting one.
        Me.BindDirection = _BindDirection
        mySendGroupType = _SendGroupType

        ' Any send group type other than email or FTP leaves the button labels as they were.
        Select Case mySendGroupType
            Case DataObject.Device.Common.CEnumDefine.SendGroupType.SGT_EMAIL
                Me.rdoTop_Acs.Text = myTextTop
                Me.rdoLeft_Acs.Text = myTextLeft
            Case DataObject.Device.Common.CEnumDefine.SendGroupType.SGT_FTP
                Me.rdoTop_Acs.Text = myTextTopBottom
                Me.rdoLeft_Acs.Text = myTextLeftRight
        End Select

        ' Called directly because CheckedChanged fires only when the checkbox value actually
        ' changes, so an unchanged value would otherwise leave the buttons in a stale enabled
        ' state.
        Me.SetControlEnabled(_Checked)

    End Sub

    ''' <summary>
    ''' 制御からデータを取得する
    ''' </summary>
    ''' <param name="_Checked">自動設定</param>
    ''' <param name="_BindDirection">綴じ方向</param>
    ''' <param name="_Enabled">操作可否</param>
    ''' <remarks></remarks>
    Public Sub GetData(ByRef _Checked As Boolean, ByRef _BindDirection As String, ByRef _Enabled As Boolean)

        _Checked = Me.chkEnabled_Acs.Checked
        ' While automatic is on, the caller's _BindDirection is left untouched rather than
        ' overwritten.
        If Me.chkEnabled_Acs.Checked = False Then
            _BindDirection = Me.BindDirection
        End If
        _Enabled = Not (_Checked)

    End Sub

    ''' <summary>
    ''' 制御からテキストを取得する
    ''' </summary>
    ''' <param name="_CheckedValue">自動設定時に表示するテキスト</param>
    ''' <returns>テキスト</returns>
    ''' <remarks></remarks>
    Public Function GetText(ByVal _CheckedValue As String) As String

        If Me.chkEnabled_Acs.Checked = True Then
            Return _CheckedValue
        Else
            ' Relies on myParameterInfo, which is only set by InitControl.
            Return Me.myParameterInfo.GetBindDirectionName(BindDirection, mySendGroupType)
        End If

    End Function

    ''' <summary>
    ''' 値を生成する
    ''' </summary>
    ''' <param name="_CheckedValue">自動設定</param>
    ''' <param name="_BindDirection">綴じ方向</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function CreateValueList(ByVal _CheckedValue As Boolean, ByVal _BindDirection As String) As String

        ' Automatic on yields just "True"; off appends the direction, e.g. False with "Left" gives
        ' "False,Left".
        If _CheckedValue = True Then
            Return CStr(_CheckedValue)
        Else
            Return CStr(_CheckedValue) & "," & _BindDirection
        End If

    End Function

    ''' <summary>
    ''' 設定されている値を返す
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetValue() As String

        ' Uses the live checkbox and button state, so a direction outside Left/Top comes from the
        ' original value stored by SetData.
        Return Me.CreateValueList(Me.chkEnabled_Acs.Checked, Me.BindDirection)

    End Function

    ''' <summary>
    ''' blnEnabled is the automatic flag, so the direction buttons are usable only when automatic is
    ''' off.
    ''' </summary>
    Private Sub SetControlEnabled(ByVal blnEnabled As Boolean)
        Me.rdoTop_Acs.Enabled = Not (blnEnabled)
        Me.rdoLeft_Acs.Enabled = Not (blnEnabled)
    End Sub

    ''' <summary>
    ''' 綴じ方向コントロールを初期化する
    ''' </summary>
    ''' <param name="objToolTip">ツールチップオブジェクト</param>
    ''' <param name="objParameterInfo">パラメータ情報オブジェクト</param>
    ''' <remarks></remarks>
    Public Sub InitControl(ByRef objToolTip As System.Windows.Forms.ToolTip, ByVal objParameterInfo As CParameterInfo)

        ' Must happen before GetText is used in manual mode.
        Me.myParameterInfo = objParameterInfo

        'チェックボックス
        CCheckBox.InitControl(chkEnabled_Acs, objToolTip)

        'テキストリソースの取得
        Dim myResourceID As String = "GUI.Setting.Address.ProgramKey.Detail.FScanSetting.pnlMain.pnlSetting.ctlBindDirection.pnlSetting."
        ' These texts are only read by SetData, so they must be loaded before SetData is called or
        ' the labels become empty references.
        myTextTop = Library.CResource.GetResource(myResourceID + "rdoTop_Acs", "", "")
        myTextLeft = Library.CResource.GetResource(myResourceID + "rdoLeft_Acs", "", "")
        myTextRight = Library.CResource.GetResource(myResourceID + "rdoRight_Acs", "", "")
        myTextTopBottom = Library.CResource.GetResource(myResourceID + "rdoTopBottom_Acs", "", "")
        myTextLeftRight = Library.CResource.GetResource(myResourceID + "rdoLeftRight_Acs", "", "")

    End Sub

#End Region

#Region "プロパティ"

    ''' <summary>
    ''' 綴じ方向
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Property BindDirection() As String
        Get
            ' Left is tested before Top, so Left wins if both were somehow checked.
            If Me.rdoLeft_Acs.Checked = True Then
                Return "Left"
            End If
            If Me.rdoTop_Acs.Checked = True Then
                Return "Top"
            End If

            ' With neither button checked, the stored original is returned unchanged, e.g. a
            ' loaded "Right" round-trips as "Right".
            Return myOriginalDirection

        End Get
        Set(ByVal Value As String)
            Select Case Value

                Case "Left"
                    Me.rdoLeft_Acs.Checked = True

                Case "Top"
                    Me.rdoTop_Acs.Checked = True

                ' Any other value, including Nothing, unchecks both buttons so the getter falls
                ' back to the original direction.
                Case Else
                    Me.rdoLeft_Acs.Checked = False
                    Me.rdoTop_Acs.Checked = False

            End Select

        End Set
    End Property

#End Region  'プロパティ

#Region "イベントハンドラ"

    Private Sub chkEnabled_Acs_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkEnabled_Acs.CheckedChanged
        ' Re-applying the enabled state here keeps the buttons disabled exactly while automatic is
        ' checked.
        SetControlEnabled(Me.chkEnabled_Acs.Checked)
        RaiseEvent DataChanged(Me, e)
    End Sub

    Private Sub rdoRight_Acs_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        SetControlEnabled(Me.chkEnabled_Acs.Checked)
        RaiseEvent DataChanged(Me, e)
    End Sub

    Private Sub rdoLeft_Acs_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoLeft_Acs.CheckedChanged
        SetControlEnabled(Me.chkEnabled_Acs.Checked)
        ' Fires for both the newly checked and the newly unchecked button, so one click can raise
        ' DataChanged twice.
        RaiseEvent DataChanged(Me, e)
    End Sub

    Private Sub rdoTop_Acs_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoTop_Acs.CheckedChanged
        ' Same as the Left handler: keeps the enabled state in sync and tells listeners the value
        ' changed.
        SetControlEnabled(Me.chkEnabled_Acs.Checked)
        RaiseEvent DataChanged(Me, e)
    End Sub

#End Region 'イベントハンドラ

End Class
End Namespace
