' Wraps a titled text box that holds one string setting and remembers the value it was loaded
' with. SetData stores the value and the enabled state. GetData and GetValue return the typed text
' while the control is enabled and the loaded value while it is disabled. GetText builds a
' "name=value" line or the parameter info's not-set message. InitControl supplies that parameter
' info and the item name, so it must run before GetText, and each text change is reported through
' DataChanged.
Imports System.Windows.Forms
Imports System.ComponentModel
Imports DRADEVIO.bt.psa.v2.Plugin.R2PPh20Plugin.GUI.UserComponent

Namespace MdiChild.AuthSetting.UserControl
Public Class UCtlText

    '■イベント定義
    Public Event DataChanged(ByVal sender As Object, ByVal e As EventArgs)
    Private myParameterInfo As CParameterInfo
    Private myOriginalValue As String
    ''' <summary>
    ''' Taken once in InitControl from the title label, so setting TitleText later does not change
    ''' the name used by GetText.
    ''' </summary>
    Private myTitleText As String

#Region "プロパティ"

    <Browsable(True) _
     , System.ComponentModel.DesignerSerializationVisibility(DesignerSerializationVisibility.Visible) _
     , System.ComponentModel.Category("表示") _
     > _
     Public Property TitleText() As String
        Get
            Return lblTitle.Text
        End Get
        Set(ByVal Value As String)
            lblTitle.Text = Value
        End Set
    End Property

    <Browsable(True) _
     , System.ComponentModel.DesignerSerializationVisibility(DesignerSerializationVisibility.Visible) _
     , System.ComponentModel.Category("表示") _
     > _
     Public Property HelpText() As String
        Get
            Return Me.lblDetail.Text
        End Get
        Set(ByVal Value As String)
            Me.lblDetail.Text = Value
        End Set
    End Property

#End Region

#Region "メソッド"


    ''' <summary>
    ''' データの設定
    ''' </summary>
    ''' <param name="_Value">値</param>
    ''' <param name="_Enabled">有効/無効</param>
    Public Sub SetData(ByVal _Value As String, ByVal _Enabled As Boolean)
        Me.Enabled = _Enabled
        ' Assigning Text raises TextChanged, and so DataChanged, whenever the loaded value differs
        ' from the current text.
        Me.txtData.Text = _Value

        '値を保持しておく
        myOriginalValue = _Value
    End Sub

    ''' <summary>
    ''' データの取得
    ''' </summary>
    ''' <param name="_Value">値</param>
    Public Sub GetData(ByRef _Value As String)
        If Me.Enabled = True Then
            _Value = txtData.Text
        Else
            ' A disabled control returns the value from SetData, ignoring anything shown in the
            ' text box.
            _Value = myOriginalValue
        End If
    End Sub

    ''' <summary>
    ''' 文字列の取得
    ''' </summary>
    ''' <returns>設定文字列</returns>
    Public Function GetText() As String
        Dim strReturnStr As String = ""

        If Me.Enabled = True Then
            ' With myTitleText "A" and the text "5", the result is "A=5". An empty text box gives
            ' "A=".
            strReturnStr = Me.myTitleText & "=" & txtData.Text
        Else
            strReturnStr = myParameterInfo.GetNoSettingMessage
        End If
        Return strReturnStr
    End Function

    Public Function GetValue() As String
        If Me.Enabled = True Then
            Return txtData.Text
        Else
            Return myOriginalValue
        End If
    End Function

#End Region

#Region "イベント処理"
    Private Sub txtData_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtData.TextChanged
        RaiseEvent DataChanged(Me, e)
    End Sub

    Public Sub InitControl(ByVal objDefineItem As Define.Objects.Defines.Parameter.CDefineItem, _
                           ByVal objTextBoxType As UserComponent.PsaInputText.ControlType, _
                           ByRef objLabelNecessary As System.Windows.Forms.Label, _
                           ByRef objToolTip As ToolTip, _
                           ByVal objParameterInfo As CParameterInfo)
        Me.myParameterInfo = objParameterInfo
        ' Reads lblTitle.Text at this moment, so TitleText has to be set before InitControl is
        ' called.
        Me.myTitleText = CTitle.GetItemName(lblTitle.Text)
        txtData.InitControl(objDefineItem, objTextBoxType, Me.lblTitle, objLabelNecessary, objToolTip)
    End Sub

#End Region

End Class
End Namespace
