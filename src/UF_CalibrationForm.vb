' Runs a tap/spout calibration session: StartCalibrating shows the form and asks for calibration
' mode over the serial port, then a timer polls that port for six-byte pour reports. Each report
' fills the liquid, pour-time and requested-volume fields and enables editing. Entering or
' recalculating writes the pour time into TF.Liquid and uploads that liquid item, while the shared
' HoldSerial flag keeps the timer from parsing serial traffic during the upload. Done leaves
' calibration mode, and closing stops and disposes the timer before calling TF.RefreshUI.
Imports MigraDoc.DocumentObjectModel
Imports MigraDoc.Rendering
Imports MigraDoc.DocumentObjectModel.Shapes
Imports MigraDoc.DocumentObjectModel.Tables

Public Class UF_CalibrationForm

    ''' <summary>
    ''' Receives one report: byte 0 is the liquid index, byte 1 the pour slot, bytes 2-3 the pour
    ''' time in ms and bytes 4-5 the requested volume in tenths, both low byte first.
    ''' </summary>
    Dim tempread(5) As Byte
    Dim SpoutNum As Byte = 0
    Dim LiqNum As Integer
    Dim PS As Integer
    Dim HoldSerial As Boolean


    Public Sub StartCalibrating()
        L_Liquid.Text = "LIQUID: NONE"
        L_BrandName.Text = "POUR TO CALIBRATE"
        For i = 0 To UBound(tempread)
            tempread(i) = 0
        Next
        Me.Text = "Calibrate Taps/Spouts"
        NUD_PourTime.Value = 0
        NUD_ActPour.Value = 0
        Me.Show()
        ' If the mode request fails, the form closes before the timer is ever started.
        If SERIAL_SendCalRequest(True) = False Then
            MessageBox.Show("Serial Error, not in calibration mode")
            Me.Close()
            Exit Sub
        End If
        TIME_CalTapSpout.Enabled = True
        TIME_CalTapSpout.Start()
        BUTT_Enter.Enabled = False
        BUTT_ReCalc.Enabled = False
        NUD_PourTime.Enabled = False
        NUD_ActPour.Enabled = False
        ' Drops stale bytes so the first tick reads an aligned report; HoldSerial is cleared last,
        ' once that is done.
        TF.SerialPort1.ReadExisting()
        HoldSerial = False
    End Sub
    Private Sub CalibrationForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        TB_RequestedPour.Text = Nothing
    End Sub
    Private Sub CalibrationForm_Close()
        TIME_CalTapSpout.Enabled = False
        TIME_CalTapSpout.Stop()
        'Force the timer to die
        TIME_CalTapSpout.Dispose()
    End Sub
    Private Sub DoneButt_Click(sender As Object, e As EventArgs) Handles DoneButt.Click
        If SERIAL_SendCalRequest(False) = False Then
            MessageBox.Show("Serial Error, still in calibration mode. Reset unit power.")
        Else
            TIME_CalTapSpout.Enabled = False
            Me.Close()
        End If
    End Sub

    Private Sub CalcButt_Click(sender As Object, e As EventArgs) Handles BUTT_ReCalc.Click
        If NUD_ActPour.Value <> 0 Then
            ' Scales time by requested over actual volume: 1000 ms asking 30.0 ml but pouring 25.0
            ' gives 1200 ms. A zero actual pour is skipped to avoid dividing by it, and a result
            ' above the 65535 ms maximum is held at it.
            NUD_PourTime.Value = CInt(Math.Min(Convert.ToDouble(NUD_PourTime.Value) * TB_RequestedPour.Text / Convert.ToDouble(NUD_ActPour.Value), NUD_PourTime.Maximum))

            BUTT_Enter_Click(Nothing, Nothing)
        End If
    End Sub
    Private Sub BUTT_Enter_Click(sender As Object, e As EventArgs) Handles BUTT_Enter.Click
        TF.Liquid(LiqNum).PourTime(PS) = Convert.ToInt32(NUD_PourTime.Value)
        ' Ticks are blocked while uploading; after the 250 ms pause, the reply bytes are discarded
        ' so they are not read as a pour report.
        HoldSerial = True
        UPLOAD_LiquidItem(TF.Liquid(LiqNum))
        Threading.Thread.Sleep(250)
        TF.SerialPort1.ReadExisting()
        HoldSerial = False
    End Sub

    Private Sub UpdateUI()
        BUTT_Enter.Enabled = True
        BUTT_ReCalc.Enabled = True
        NUD_PourTime.Enabled = True
        NUD_ActPour.Enabled = True
        L_Liquid.Text = LiqNum & "-" & TF.Liquid(LiqNum).Name
    End Sub
    Private Sub TIME_CalTapSpout_Tick(sender As Object, e As EventArgs) Handles TIME_CalTapSpout.Tick
        If HoldSerial = True Then
            Exit Sub
        End If
        ' Only a full report is parsed; any bytes beyond the first six are discarded after
        ' parsing.
        If TF.SerialPort1.BytesToRead() >= 6 Then
            TF.SerialPort1.Read(tempread, 0, 6)
            LiqNum = tempread(0)
            PS = tempread(1)
            ' Bytes 232 and 3 give 232 + 3 * 256 = 1000 ms.
            NUD_PourTime.Value = tempread(2) + tempread(3) * 256
            ' Bytes 44 and 1 give 300 tenths, shown as "30.0".
            TB_RequestedPour.Text = FormatNumber((tempread(4) + tempread(5) * 256) / 10, 1)
            TF.Liquid(LiqNum).PourAmount(PS) = TB_RequestedPour.Text / TF.mlPerOz
            ' Actual pour starts equal to requested, so recalculating unedited values keeps the
            ' time.
            NUD_ActPour.Text = TB_RequestedPour.Text
            TF.SerialPort1.ReadExisting()
            UpdateUI()
        Else

        End If
    End Sub


    Private Sub UF_CalibrationForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ''stop timers
        TIME_CalTapSpout.Enabled = False
        TIME_CalTapSpout.Stop()
        'Force the timer to die
        TIME_CalTapSpout.Dispose()
        TF.RefreshUI()
    End Sub
End Class
