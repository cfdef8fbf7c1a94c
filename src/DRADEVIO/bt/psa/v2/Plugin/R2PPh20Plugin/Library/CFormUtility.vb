Namespace Global.DRADEVIO.bt.psa.v2.Plugin.R2PPh20Plugin.Library
    ''' <summary>
    ''' The plug-in's common look of its views and lists.
    ''' </summary>
    Public Class CFormUtility
        ''' <summary>
        ''' The system's message font for the view, and its tooltips shown even while it is not active.
        ''' </summary>
        Public Shared Sub SetControlStyle(ByVal objView As Control, ByVal objToolTip As ToolTip)
            objView.Font = SystemFonts.MessageBoxFont
            objToolTip.ShowAlways = True
        End Sub

        ''' <summary>
        ''' Details view, so that columns and sub-items show, with whole rows selected.
        ''' </summary>
        Public Shared Sub SetListViewStyle(ByVal lstView As ListView, ByVal objSmallImageList As ImageList, _
                                           ByVal objContextMenu As ContextMenuStrip, ByVal blnCheckBoxes As Boolean)
            With lstView
                .View = View.Details
                .FullRowSelect = True
                .HideSelection = False
                .SmallImageList = objSmallImageList
                .ContextMenuStrip = objContextMenu
                .CheckBoxes = blnCheckBoxes
            End With
        End Sub
    End Class
End Namespace
