''' <summary>
''' Acceptance screen whose Next button is enabled only while chkAccept is checked. Next sets bOK to
''' True and Cancel sets it to False, and both only hide the form, so the caller can still read bOK
''' afterwards. On load, the title shows sVersion. Right-clicking the form opens DebugMenu, whose
''' items copy their checked state into bDebug and bVerbose.
''' </summary>
Friend Class frmSplash

	Public bOK As Boolean

	Private Sub chkAccept_CheckStateChanged(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles chkAccept.CheckStateChanged
		If chkAccept.CheckState = System.Windows.Forms.CheckState.Checked Then
			cmdNext.Enabled = True
		Else
			cmdNext.Enabled = False
		End If
	End Sub

    Private Sub cmdCancel_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles cmdCancel.Click
        bOK = False
        Me.Hide()
    End Sub

    Private Sub cmdNext_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles cmdNext.Click
        bOK = True
        Me.Hide()
    End Sub

    Private Sub frmSplash_Load(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles MyBase.Load
        Me.Text = sVersion
    End Sub

    Private Sub frmSplash_MouseDown(sender As Object, e As MouseEventArgs) Handles MyBase.MouseDown
        If e.Button = MouseButtons.Right Then
            DebugMenu.Show()
        End If
    End Sub

    Private Sub mnuDebug_Click(sender As Object, e As EventArgs) Handles mnuDebug.Click
        bDebug = mnuDebug.Checked
    End Sub

    Private Sub mnuVerbose_Click(sender As Object, e As EventArgs) Handles mnuVerbose.Click
        bVerbose = mnuVerbose.Checked
    End Sub
End Class
