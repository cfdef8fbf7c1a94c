Namespace Setting.Authentication.Parameter

''' <summary>
''' The limits of the selected entries merged into one edit state: a box for each limit, the
''' counter-clear switch, and what is to be applied.
''' </summary>
Public Class CLimitSetting

    Public Property TotalLimit As New CLimitBox
    Public Property ColorLimit As New CLimitBox
    Public Property BwLimit As New CLimitBox
    Public Property ClearCounterCheck As New CCheckBox
    Public Property ExecuteLimitSetting As Boolean
    Public Property ExecuteCounterSetting As Boolean

    ''' <summary>
    ''' True while every entry compared had the same limits and the same clear switch.
    ''' </summary>
    Public ReadOnly Property [Equals]() As Boolean
        Get
            Return TotalLimit.Equals And ColorLimit.Equals And BwLimit.Equals And ClearCounterCheck.Equals
        End Get
    End Property

End Class

End Namespace
