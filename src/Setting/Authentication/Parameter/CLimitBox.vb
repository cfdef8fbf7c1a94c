Imports System.Windows.Forms

Namespace Setting.Authentication.Parameter

''' <summary>
''' 複数選択枚数コンボボックス用
''' </summary>
Public Class CLimitBox

    Private myCheckBox As CCheckBox = New CCheckBox
    Private myTextBox As CTextBox = New CTextBox

    ''' <summary>
    ''' True only while both the switch and the limit text have matched on every entry compared.
    ''' </summary>
    Public ReadOnly Property [Equals]() As Boolean
        Get
            Return myCheckBox.Equals And myTextBox.Equals
        End Get
    End Property
    Public Property CheckState() As CheckState
        Get
            Return myCheckBox.CheckState
        End Get
        Set(ByVal value As CheckState)
            myCheckBox.CheckState = value
        End Set
    End Property

    ''' <summary>
    ''' 値比較（リストから移動時）
    ''' </summary>
    Public Sub Compare(ByRef blnEdit As Boolean, ByRef strEdit As String, ByRef blnList As Boolean, ByRef strList As String)

        ' Values are compared only while the box is Unchecked. A differing switch makes the box
        ' Indeterminate. A differing text with equal switches only marks the text. Both cases show
        ' "0" instead of a shared value.
        If myCheckBox.CheckState = CheckState.Unchecked Then
            If blnList <> blnEdit Then
                myCheckBox.CheckState = CheckState.Indeterminate
                strEdit = "0"
                myCheckBox.Equals = False
            Else
                If myTextBox.Equals = True Then
                    If strList <> strEdit Then
                        strEdit = "0"
                        myTextBox.Equals = False
                    End If
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' 値反映（リストへ移動時）
    ''' </summary>
    Public Sub Move(ByRef blnEdit As Boolean, ByRef strEdit As String, ByRef blnList As Boolean, ByRef strList As String)

        ' An Indeterminate switch keeps each entry's values. Otherwise the switch is written, and
        ' the text too unless the entries' texts differed and the placeholder "0" was left unedited.
        If myCheckBox.CheckState <> CheckState.Indeterminate Then
            blnList = blnEdit
            If myTextBox.Equals OrElse strEdit <> "0" Then
                strList = strEdit
            End If
        End If

    End Sub

End Class

End Namespace
