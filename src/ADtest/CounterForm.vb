' Shows seven counter controls and links them to the shared controller held by HauptForm. Data
' flows in through CNTUpdate, which pushes each counter's count and three PWM-related readings
' into its control. User actions flow back out: a clear press calls ClearCNT, and a parameter
' change calls SetCNTConf with that control's mode bits, both tagged with the counter's number
' from 1 to 7. A controller exception sets a flag and hides the form, and the Shown handler clears
' that flag again.
Imports AlreVia.Controls
Namespace ADtest
Public Class CounterForm


    ''' <summary>
    ''' Set to True by AlreViaControllerExceptionHandler and reset to False in the Shown handler.
    ''' </summary>
    Private errorFromAlreViaController As Boolean

    ''' <summary>
    ''' Both arrays are read from index 1, so index 0 is ignored. CntValues needs at least 8
    ''' elements and CntPWValues at least 22, or an IndexOutOfRangeException stops the update
    ''' partway.
    ''' </summary>
    Public Sub CNTUpdate(ByVal CntValues() As Integer, ByVal CntPWValues() As Single)

        Me.Counter1.SetCounterValue(CntValues(1))
        Me.Counter2.SetCounterValue(CntValues(2))
        Me.Counter3.SetCounterValue(CntValues(3))
        Me.Counter4.SetCounterValue(CntValues(4))
        Me.Counter5.SetCounterValue(CntValues(5))
        Me.Counter6.SetCounterValue(CntValues(6))
        Me.Counter7.SetCounterValue(CntValues(7))

        ' For counter n, CntPWValues holds PWM frequency, duty percent and real frequency at
        ' indices 3n-2, 3n-1 and 3n. For example, counter 4 reads indices 10, 11 and 12.
        Me.Counter1.SetPWMFreq_Hz(CntPWValues(1))
        Me.Counter1.SetPWMDuty_Percent(CntPWValues(2))
        Me.Counter1.SetRealFreq_Hz(CntPWValues(3))
        Me.Counter2.SetPWMFreq_Hz(CntPWValues(4))
        Me.Counter2.SetPWMDuty_Percent(CntPWValues(5))
        Me.Counter2.SetRealFreq_Hz(CntPWValues(6))
        Me.Counter3.SetPWMFreq_Hz(CntPWValues(7))
        Me.Counter3.SetPWMDuty_Percent(CntPWValues(8))
        Me.Counter3.SetRealFreq_Hz(CntPWValues(9))
        Me.Counter4.SetPWMFreq_Hz(CntPWValues(10))
        Me.Counter4.SetPWMDuty_Percent(CntPWValues(11))
        Me.Counter4.SetRealFreq_Hz(CntPWValues(12))
        Me.Counter5.SetPWMFreq_Hz(CntPWValues(13))
        Me.Counter5.SetPWMDuty_Percent(CntPWValues(14))
        Me.Counter5.SetRealFreq_Hz(CntPWValues(15))
        Me.Counter6.SetPWMFreq_Hz(CntPWValues(16))
        Me.Counter6.SetPWMDuty_Percent(CntPWValues(17))
        Me.Counter6.SetRealFreq_Hz(CntPWValues(18))
        Me.Counter7.SetPWMFreq_Hz(CntPWValues(19))
        Me.Counter7.SetPWMDuty_Percent(CntPWValues(20))
        Me.Counter7.SetRealFreq_Hz(CntPWValues(21))

    End Sub

    ''' <summary>
    ''' Hides the form rather than closing it, so the instance and its controls survive. The
    ''' exception itself is not stored.
    ''' </summary>
    Friend Sub AlreViaControllerExceptionHandler(ByVal ex As Exception)
        errorFromAlreViaController = True
        Me.Hide()
    End Sub

    ''' <summary>
    ''' Shown is raised the first time the form is displayed, which clears any error flag left from
    ''' before that point.
    ''' </summary>
    Private Sub FrmCounter_Shown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Shown
        errorFromAlreViaController = False
    End Sub

    ''' <summary>
    ''' Each clear handler passes the same 1-based counter number that CNTUpdate uses as the array
    ''' index, so counter n here matches CntValues(n).
    ''' </summary>
    Private Sub Counter1_ClearPushed(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Counter1.ClearPushed
        HauptForm.alreviaController.ClearCNT(1)
    End Sub
    Private Sub Counter2_ClearPushed(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Counter2.ClearPushed
        HauptForm.alreviaController.ClearCNT(2)
    End Sub
    Private Sub Counter3_ClearPushed(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Counter3.ClearPushed
        HauptForm.alreviaController.ClearCNT(3)
    End Sub
    Private Sub Counter4_ClearPushed(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Counter4.ClearPushed
        HauptForm.alreviaController.ClearCNT(4)
    End Sub
    Private Sub Counter5_ClearPushed(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Counter5.ClearPushed
        HauptForm.alreviaController.ClearCNT(5)
    End Sub
    Private Sub Counter6_ClearPushed(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Counter6.ClearPushed
        HauptForm.alreviaController.ClearCNT(6)
    End Sub
    Private Sub Counter7_ClearPushed(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Counter7.ClearPushed
        HauptForm.alreviaController.ClearCNT(7)
    End Sub

    ''' <summary>
    ''' The mode bits are read from the control at the moment the event fires and sent at once. Each
    ''' parameter change therefore reaches the controller as its own SetCNTConf call.
    ''' </summary>
    Private Sub Counter1_ParametersChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Counter1.ParametersChanged
        HauptForm.alreviaController.SetCNTConf(1, Counter1.Get_CntModeBits())
    End Sub
    Private Sub Counter2_ParametersChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Counter2.ParametersChanged
        HauptForm.alreviaController.SetCNTConf(2, Counter2.Get_CntModeBits())
    End Sub
    Private Sub Counter3_ParametersChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Counter3.ParametersChanged
        HauptForm.alreviaController.SetCNTConf(3, Counter3.Get_CntModeBits())
    End Sub
    Private Sub Counter4_ParametersChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Counter4.ParametersChanged
        HauptForm.alreviaController.SetCNTConf(4, Counter4.Get_CntModeBits())
    End Sub
    Private Sub Counter5_ParametersChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Counter5.ParametersChanged
        HauptForm.alreviaController.SetCNTConf(5, Counter5.Get_CntModeBits())
    End Sub
    Private Sub Counter6_ParametersChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Counter6.ParametersChanged
        HauptForm.alreviaController.SetCNTConf(6, Counter6.Get_CntModeBits())
    End Sub
    Private Sub Counter7_ParametersChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Counter7.ParametersChanged
        HauptForm.alreviaController.SetCNTConf(7, Counter7.Get_CntModeBits())
    End Sub

End Class
End Namespace
