''' <summary>
''' A dialog that edits the shared scan time held in MR440AU_Main.gMR440AU_MainScanTime. The text
''' box is reloaded from that value whenever the form loads or changes visibility. Validating
''' rejects non-numeric text or values outside 10 to 65535 by showing a message, restoring the
''' stored value and holding focus. OK parses the text again and writes it back only if it is
''' positive, while Cancel writes nothing. Both buttons hide the form instead of closing it, so the
''' same instance is shown again later.
''' </summary>
Public Class MR440AU_ScanTime

    ' 定数宣言
    Const mScanTime_MIN As Integer = 10 ' 最小値
    Const mScanTime_MAX As Integer = 65535 ' 最大値

    ''' <summary>
    ''' VisibleChanged fires on hiding as well as showing, so text left behind by a cancelled edit
    ''' is replaced before the next display.
    ''' </summary>
    Private Sub MR440AU_ScanTime_Load(sender As Object, e As EventArgs) Handles MyBase.Load, MyBase.VisibleChanged
        Value_ScanTime.Text = MR440AU_Main.gMR440AU_MainScanTime.ToString

    End Sub

    Protected Overrides ReadOnly Property CreateParams As CreateParams
        Get
            Dim Comms_cp As CreateParams = MyBase.CreateParams
            ' &H200 is the Win32 CS_NOCLOSE class style, which disables the title-bar close button
            ' and leaves OK and Cancel as the ways out.
            Comms_cp.ClassStyle = Comms_cp.ClassStyle Or &H200
            Return Comms_cp
        End Get
    End Property

    Private Sub Value_ScanTime_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles Value_ScanTime.Validating
        Dim Value As Integer

        ' For example, "5" parses but is below 10, "70000" parses but exceeds 65535, and "abc" or
        ' "2147483648" fail to parse, and all of these restore the stored value.
        If Int32.TryParse(Value_ScanTime.Text, Value) Then
            ' 数値に変換できた時
            If Value < mScanTime_MIN Then
                MessageBox.Show(MR440AU_Message.mScanTime_Error_Range_Message, MR440AU_Message.mComm_Info_Error, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Value_ScanTime.Text = MR440AU_Main.gMR440AU_MainScanTime.ToString

                ' Cancelling keeps focus in the text box, so Validated does not run for this
                ' input.
                e.Cancel = True
            ElseIf Value > mScanTime_MAX Then
                MessageBox.Show(MR440AU_Message.mScanTime_Error_Range_Message, MR440AU_Message.mComm_Info_Error, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Value_ScanTime.Text = MR440AU_Main.gMR440AU_MainScanTime.ToString

                e.Cancel = True
            End If

        Else
            ' 数値に変換できなった時
            MessageBox.Show(MR440AU_Message.mInputData_Error_NonData_Message, MR440AU_Message.mComm_Info_Error, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Value_ScanTime.Text = MR440AU_Main.gMR440AU_MainScanTime.ToString

            e.Cancel = True

        End If
    End Sub

    Private Sub Value_ScanTime_Validated(sender As Object, e As EventArgs) Handles Value_ScanTime.Validated
        Dim Value As Integer

        If Int32.TryParse(Value_ScanTime.Text, Value) Then
            ' 数値に変換できた時
            If Value <= 0 Then
                MessageBox.Show(MR440AU_Message.mInputData_Error_NegativeNumber_Message, MR440AU_Message.mComm_Info_Error, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Value_ScanTime.Text = MR440AU_Main.gMR440AU_MainScanTime.ToString
            End If
        Else
            ' 数値に変換できなった時
            MessageBox.Show(MR440AU_Message.mInputData_Error_NonData_Message, MR440AU_Message.mComm_Info_Error, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Value_ScanTime.Text = MR440AU_Main.gMR440AU_MainScanTime.ToString

        End If
    End Sub

    Private Sub OK_Mng_Scale_Click(sender As Object, e As EventArgs) Handles OK_Mng_Scale.Click
        Dim Value As Integer

        ' Text that does not parse, or parses to zero or less, leaves the stored scan time
        ' unchanged, yet the dialog still reports OK.
        If Int32.TryParse(Value_ScanTime.Text, Value) Then
            ' 数値に変換できた時
            If Value <= 0 Then

            Else
                MR440AU_Main.gMR440AU_MainScanTime = Value
            End If

        Else
            ' 数値に変換できなった時

        End If

        ' Hide rather than Close keeps this instance alive for reuse.
        ' DialogResult ends ShowDialog where Hide alone does not (Mono).
        Me.DialogResult = DialogResult.OK
        Me.Hide()

    End Sub

    Private Sub Cancel_Mng_Scale_Click(sender As Object, e As EventArgs) Handles Cancel_Mng_Scale.Click
        Me.DialogResult = DialogResult.Cancel
        ' The stored value is untouched, and the discarded text is overwritten on the next show by
        ' the VisibleChanged reload.
        Me.Hide()

    End Sub


End Class
