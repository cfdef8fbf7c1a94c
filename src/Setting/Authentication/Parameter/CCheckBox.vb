' Tracks one checkbox's state across several selected entries: Compare marks it Indeterminate when
' an entry's value differs from the edit value, and Move writes the edit value to each entry
' unless the state is Indeterminate.
Imports System.Windows.Forms

Namespace Setting.Authentication.Parameter

''' <summary>
''' 複数選択チェックボックス用
''' </summary>
Public Class CCheckBox

    Private myCheckState As CheckState = CheckState.Unchecked
    Private myEquals As Boolean = True

    Public Property [Equals]() As Boolean
        Get
            Return myEquals
        End Get
        Set(ByVal value As Boolean)
            myEquals = value
        End Set
    End Property
    Public Property CheckState() As CheckState
        Get
            Return myCheckState
        End Get
        Set(ByVal value As CheckState)
            myCheckState = value
        End Set
    End Property

    ''' <summary>
    '''  値比較（リストから移動時）
    ''' </summary>
    Public Sub Compare(ByRef blnEdit As Boolean, ByVal blnList As Boolean)

        ' Only an Unchecked state changes here; once Checked or Indeterminate, later differences
        ' leave it as is.
        If myCheckState = CheckState.Unchecked Then
            If blnList <> blnEdit Then
                myCheckState = CheckState.Indeterminate
                myEquals = False
            End If
        End If

    End Sub

    ''' <summary>
    ''' 値反映（リストへ移動時）
    ''' </summary>
    Public Sub Move(ByRef blnEdit As Boolean, ByRef blnList As Boolean)

        If myCheckState <> CheckState.Indeterminate Then
            blnList = blnEdit
        End If

    End Sub

End Class

End Namespace
