''' <summary>
''' POS setup dialog. It reads and writes TF.TB_POS as space-separated text "NAME BAUD P DATA STOP",
''' for example "MICROS 9600 E 7 1", or just "**NONE**".
''' </summary>
Public Class UF_Online_POS
    Private Loading As Boolean = True
    Private POSmatrix() As Byte = {0, 2, 5, 1, 6, 4}
    ''' <summary>
    ''' For **NONE** the serial boxes are emptied and locked, since BUTT_Done then writes only the
    ''' name.
    ''' </summary>
    Private Sub EnableDisableSerialVariables()
        If CB_POSbox.Text = "**NONE**" Then
            CB_BaudBox.Text = ""
            CB_ParityBox.Text = ""
            CB_DataBitsBox.Text = ""
            CB_StopBitsBox.Text = ""
            CB_BaudBox.Enabled = False
            CB_ParityBox.Enabled = False
            CB_DataBitsBox.Enabled = False
            CB_StopBitsBox.Enabled = False
            BUTT_RestoreDefault.Enabled = False
        Else
            CB_POSbox.Enabled = True
            CB_BaudBox.Enabled = True
            CB_ParityBox.Enabled = True
            CB_DataBitsBox.Enabled = True
            CB_StopBitsBox.Enabled = True
            BUTT_RestoreDefault.Enabled = True
        End If
    End Sub

    Friend Sub POSinfo(POSstring As String)
        Loading = True
        'updates the form with information from the Mobile Unit.
        Dim Splits() As String = POSstring.Split(" ")
        ' Setting the POS name can raise SelectedIndexChanged, which loads that system's defaults.
        ' The saved values set after it overwrite them, so keep this order.
        CB_POSbox.Text = Splits(0)
        If Not (Splits(0) = "**NONE**") Then
            CB_BaudBox.Text = Splits(1)
            Select Case Splits(2)
                Case "E"
                    CB_ParityBox.Text = "Even"
                Case "N"
                    CB_ParityBox.Text = "None"
                Case "O"
                    CB_ParityBox.Text = "Odd"
            End Select
            CB_DataBitsBox.Text = Splits(3)
            CB_StopBitsBox.Text = Splits(4)
        End If
        EnableDisableSerialVariables()
        Loading = False
    End Sub

    Private Sub UpdatePOS()
        ReadPOS()
    End Sub

    Private Function ReadPOS()
        'Reads the POS status from the drink dispenser.
        'evaluates to True is succeeds, False if it fails.
        Dim WriteValue As String = ">Q"
        If Not (TF.SerialPort1.IsOpen) Then
            TF.SerialPort1.Open()
        End If
        'I'm going to try polling the Controller 20 times for a valid answer, 
        'thereby avoiding the BS that happens every once and a while.
        Dim ReadSuccess As Boolean = False
        ' Up to 20 attempts of 35 ms plus 25 ms, about 1.2 s in total, before failing. Five
        ' waiting bytes or more count as an answer, so one that arrived late is read too.
        Dim loopcounter As Integer = 0
        'note this serial read actually returns five bytes.
        'Byte 2 = POS type
        'Byte 3 = Status
        'Bytes 4-5 addresses
        'Byte 6 = carriage return
        While Not (ReadSuccess) And loopcounter < 20
            TF.SerialPort1.Write(WriteValue)
            'we need to wait about 35 to 40 milliseconds for the Serial Port to receive characters.  (frankly I HOPE you can trust the CPU.)
            System.Threading.Thread.Sleep(35)
            If TF.SerialPort1.BytesToRead >= 5 Then
                ReadSuccess = True
                Dim ReadElements(4) As Byte
                TF.SerialPort1.Read(ReadElements, 0, 5)
                TF.POStype = ReadElements(0)
            Else
                loopcounter += 1
                System.Threading.Thread.Sleep(25)
            End If
        End While
        If Not (ReadSuccess) Then
            MessageBox.Show("Serial Read Error. Check Cable")
            ' This method only sets the flag and never clears it.
            TF.SerialError.SerError = True
        End If
        Return ReadSuccess
    End Function

    Private Function SetPOS(POS As Byte, Baud As Byte, DataBits As Byte, StopBits As Byte, Parity As Byte)
        'this function checks the serial link to the drink dispenser.
        'evaluates to true if succeeds, false if it fails.
        Dim WriteSuccess As Boolean = False
        If Not (TF.SerialPort1.IsOpen) Then
            TF.SerialPort1.Open()
        End If
        ' Success rests only on SerialCheckSuccess.
        If SerialCheckSuccess(350) = 6 Then
            WriteSuccess = True
        End If
        If Not (WriteSuccess) Then
            MessageBox.Show("Serial Write Error. Check Cable.")
            TF.SerialError.SerError = True
        End If
        Return WriteSuccess
    End Function
    Private Sub POSbox_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles CB_POSbox.SelectedIndexChanged

        ' A new POS choice always resets the serial settings to that system's defaults.
        BUTT_RestoreDefault_Click(Nothing, Nothing)
    End Sub

    Private Sub BUTT_Done_Click(sender As System.Object, e As System.EventArgs) Handles BUTT_Done.Click
        If CB_POSbox.Text = "**NONE**" Then
            TF.TB_POS.Text = CB_POSbox.Text
        Else
            ' This takes the first letter of the parity name, the form POSinfo reads back. An
            ' empty parity box throws here.
            TF.TB_POS.Text = CB_POSbox.Text & " " & CB_BaudBox.Text & " " & CB_ParityBox.Text.Substring(0, 1) & " " & CB_DataBitsBox.Text & " " & CB_StopBitsBox.Text
        End If
        Me.Close()
    End Sub


    Private Sub BUTT_RestoreDefault_Click(sender As System.Object, e As System.EventArgs) Handles BUTT_RestoreDefault.Click
        'This restores defaults.
        'allow access to changes.
        EnableDisableSerialVariables()
        Select Case CB_POSbox.Text
            Case "**NONE**"
                Exit Sub
            Case "ALOHA"
                CB_BaudBox.Text = "9600"
                CB_ParityBox.Text = "None"
                CB_DataBitsBox.Text = "8"
                CB_StopBitsBox.Text = "1"
            Case "FOCUS"
                CB_BaudBox.Text = "9600"
                CB_ParityBox.Text = "None"
                CB_DataBitsBox.Text = "8"
                CB_StopBitsBox.Text = "1"
            Case "INFOGENESIS"
                CB_BaudBox.Text = "2400"
                CB_ParityBox.Text = "None"
                CB_DataBitsBox.Text = "8"
                CB_StopBitsBox.Text = "1"
            Case "MICROS"
                CB_BaudBox.Text = "9600"
                CB_ParityBox.Text = "Even"
                CB_DataBitsBox.Text = "7"
                CB_StopBitsBox.Text = "1"
            Case "SAMSUNG-US"
                CB_BaudBox.Text = "9600"
                CB_ParityBox.Text = "None"
                CB_DataBitsBox.Text = "8"
                CB_StopBitsBox.Text = "1"
            Case "SCANNER"
                CB_BaudBox.Text = "2400"
                CB_ParityBox.Text = "None"
                CB_DataBitsBox.Text = "8"
                CB_StopBitsBox.Text = "1"
            Case "SOFTTOUCH"
                CB_BaudBox.Text = "2400"
                CB_ParityBox.Text = "None"
                CB_DataBitsBox.Text = "8"
                CB_StopBitsBox.Text = "1"
            ' This is reached by a typed name that is not in the list.
            Case Else
                MessageBox.Show("**THIS ERROR SHOULD NEVER COME UP**")
        End Select

    End Sub


End Class
