' Puts keyboard focus back once when the timer ticks. If a previously focused control is recorded
' and a control with its name is still in BoxDocument, that control gets focus as a TextBox.
' Otherwise the grid gets focus, moving first to the COL_Frist cell of its current row unless a
' grid mouse click was flagged.
Partial Public Class Main
    Inherits System.Windows.Forms.Form

    Public WithEvents cmdSelDesel As System.Windows.Forms.Button
    Public WithEvents cmdPulisci As System.Windows.Forms.Button
    Public WithEvents txtPath As System.Windows.Forms.TextBox
    Public WithEvents lblSelDoc As System.Windows.Forms.Label
    Public WithEvents cmdEsci As System.Windows.Forms.Button
    Public WithEvents cmdExport As System.Windows.Forms.Button
    Public WithEvents cmdTrasmetti As System.Windows.Forms.Button
    Public WithEvents CmdConfigura As System.Windows.Forms.Button
    Public WithEvents cmdElimina As System.Windows.Forms.Button
    Public WithEvents CmdRipristina As System.Windows.Forms.Button

    Private Sub TimerFocus_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles TimerFocus.Tick
        ' Turning the timer off first makes each enable give exactly one refocus.
        TimerFocus.Enabled = False
        If oLastControlFocus Is Nothing = True Then
            If bMouseClickGrid = False Then
                GrdFiles.SetActiveCell(GrdFiles.Row, COL_Frist)
            End If
            GrdFiles.Focus()
        Else
            ' The name lookup sends focus to the grid when the recorded control is no longer in
            ' BoxDocument.
            If BoxDocument.Controls.ContainsKey(CStr(oLastControlFocus.Name)) Then
                Dim olocalTextBox As TextBox = CType(BoxDocument.Controls.Item(oLastControlFocus.Name), TextBox)
                olocalTextBox.Focus()
            Else
                If bMouseClickGrid = False Then
                    GrdFiles.SetActiveCell(GrdFiles.Row, COL_Frist)
                End If
                GrdFiles.Focus()
            End If
        End If
        ' The flag is cleared on every tick, so the next refocus resets the active cell unless a
        ' new grid click sets it again.
        bMouseClickGrid = False
    End Sub
End Class
