' Tracks one combo box's value across several selected entries: Compare blanks the edit text the
' first time an entry's text differs, and Move copies the edit text to an entry only when the
' state is Checked.
Namespace Setting.Authentication.Parameter

''' <summary>
''' 複数選択コンボボックス用
''' </summary>
Public Class CComboBox

    Private myCheckState As System.Windows.Forms.CheckState = CheckState.Unchecked
    Private myEquals As Boolean = True

    Public Property CheckState() As System.Windows.Forms.CheckState
        Get
            Return myCheckState
        End Get
        Set(ByVal value As System.Windows.Forms.CheckState)
            myCheckState = value
        End Set
    End Property
    Public Property [Equals]() As Boolean
        Get
            Return myEquals
        End Get
        Set(ByVal value As Boolean)
            myEquals = value
        End Set
    End Property

    ''' <summary>
    ''' 値比較（リストから移動時）
    ''' </summary>
    Public Sub Compare(ByRef strEdit As String, ByRef strList As String)

        ' After the first mismatch myEquals stays False, so later entries are not compared and the
        ' blank text is kept.
        If myEquals = True Then
            If strList <> strEdit Then
                strEdit = ""
                myEquals = False
            End If
        End If

    End Sub

    ''' <summary>
    ''' 値反映（リストへ移動時）
    ''' </summary>
    Public Sub Move(ByRef strEdit As String, ByRef strList As String)

        If myCheckState = CheckState.Checked Then
            strList = strEdit
        End If

    End Sub

End Class

End Namespace
