' Runs a licence dialog where the user either starts a trial or registers with a user identifier
' and a licence key. Either request disables the three action buttons, sets the wait cursor and
' starts LicTimer, then hands the work to Lic. On each tick the timer reads Lic.LicStatus and
' passes any non-empty value to LicenseStatus. LicenseStatus turns each status code into a
' message, re-enables the buttons, closes the form or ends the process. The shared _canclose flag
' stops the polling once a final status has been handled.
Imports FenriRio.Net.Common

Public Class LicForm

#Region "Private Variables"
    ''' <summary>
    ''' Win32 menu calls, used only by LicFormLoad to take the last item off the window's system
    ''' menu.
    ''' </summary>
    Private Declare Function RemoveMenu Lib "User32" (ByVal hMenu As IntPtr, ByVal nPosition As Integer, ByVal wFlags As Integer) As Integer
    Private Declare Function GetSystemMenu Lib "User32" (ByVal hWnd As IntPtr, ByVal bRevert As Boolean) As IntPtr
    Private Declare Function GetMenuItemCount Lib "User32" (ByVal hWnd As IntPtr) As Integer
    ''' <summary>
    ''' Passed as wFlags so that RemoveMenu reads nPosition as a zero-based index rather than a
    ''' command ID.
    ''' </summary>
    Private Const MF_BYPOSITION As Int32 = 1024
    Private _allowclose As Boolean
    ''' <summary>
    ''' Shared, so every LicForm instance sees the same value; each new request resets it to False,
    ''' and LicTimerTick does nothing while it is True.
    ''' </summary>
    Private Shared _canclose As Boolean = False
#End Region
    ''' <summary>
    ''' Ends the whole process with exit code -1 only on Yes; No leaves the form open.
    ''' </summary>
    Private Sub LicCloseClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        'Need Confirm
        If MessageBox.Show(Strings.SKYN_UR_TRIAL_WILL_B_LOST, Strings.SKYN_EXIT_CONFIRM, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
            Environment.Exit(-1)
        End If
    End Sub

    Private Sub LicFormClosing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs)

    End Sub
    ''' <summary>
    ''' The base OnClosing is not called, so any Closing handlers are not raised from here; the
    ''' close is cancelled only while _allowclose is True.
    ''' </summary>
    Protected Overrides Sub OnClosing(ByVal e As System.ComponentModel.CancelEventArgs)
        If Me._allowclose Then
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' All three buttons are disabled so that a second request cannot start while this one runs;
    ''' here the timer polls every 10 ms.
    ''' </summary>
    Private Sub LicStartTrailClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        'Enable disable first
        Me.RegisterButton.Enabled = False
        Me.StarTrialButton.Enabled = False
        Me.OfflineButton.Enabled = False

        'Start timer
        Me.LicTimer.Interval = 10
        Me.LicTimer.Start()
        'Close allowance
        _canclose = False
        'Set cursor
        Me.Cursor = Cursors.WaitCursor
        Dim ver As New System.Version(Application.ProductVersion)
        'Start Async
        Lic.StartTrial(ver.Major.ToString, Lic.RegGuid.ToString)

    End Sub
    ''' <summary>
    ''' With bRevert False, GetSystemMenu returns the window's current menu, and the item at index
    ''' count minus 1 (the last entry) is removed.
    ''' </summary>
    Private Sub LicFormLoad(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim CtxMenu As System.IntPtr = GetSystemMenu(Me.Handle, False)
        Dim ItmCount As Integer
        ItmCount = GetMenuItemCount(CtxMenu)
        RemoveMenu(CtxMenu, ItmCount - 1, MF_BYPOSITION)
    End Sub

    ''' <summary>
    ''' UserTextBox must hold exactly 36 characters and LicenseTextBox at least 4. Anything else only
    ''' shows an error.
    ''' </summary>
    Private Sub RegisterButtonClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If Me.UserTextBox.Text.Length = 36 AndAlso Me.LicenseTextBox.Text.Length > 3 Then
            'Enable disable first
            Me.Cursor = Cursors.WaitCursor
            Me.RegisterButton.Enabled = False
            Me.StarTrialButton.Enabled = False
            Me.OfflineButton.Enabled = False
            'Start timer
            Me.LicTimer.Interval = 3000
            Me.LicTimer.Start()
            'Close allowance
            _canclose = False
            Dim ver As New System.Version(Application.ProductVersion)
            'Start Async
            Lic.StartReg(Me.LicenseTextBox.Text.ToString.Replace("'", Strings.SKY_SE_S), Me.UserTextBox.Text.ToString.Replace("'", Strings.SKY_SE_S))
        Else
            MessageBox.Show(Strings.SKYN_INV_NAM_OR_LI, Strings.SKYN_LIC_ERR)
        End If
    End Sub

    ''' <summary>
    ''' Polls the status that Lic sets; while the timer runs, each tick passes the current status to
    ''' LicenseStatus again.
    ''' </summary>
    Private Sub LicTimerTick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Returns at once while the status is an empty string or a final status has already been
        ' handled.
        If Not Lic.LicStatus.ToString <> "" OrElse Me._canclose Then Return
        Dim status = Lic.LicStatus.ToString
        Try
            ' A non-numeric status throws here, the empty Catch swallows the error, and polling
            ' continues; a numeric status above 100 stops it, so "200" stops the timer and "3"
            ' keeps it ticking.
            If Convert.ToInt32(status) > 100 Then
                Me.LicTimer.Stop()
                Me._canclose = True
            End If
        Catch

        End Try
        LicenseStatus(status)
    End Sub

    ''' <summary>
    ''' Single quotes are replaced in the same way as in the text sent by RegisterButtonClick. A
    ''' status with an empty case, such as connected or sending, leaves the form unchanged and
    ''' polling goes on.
    ''' </summary>
    Private Sub LicenseStatus(ByVal status As String)
        'Parse Status
        Dim stat As String = status.Replace("'", Strings.SKY_SE_S)
        Select Case stat
            'general errors
            Case SKLN_00_Connected
                'You are connected to the server
            Case SKLN_01_Sending
                'Sending to the server
            Case SKLN_02_Recieving
                'Recieving from the server
            Case SKLN_03_SendStart
                ' Application.Exit closes the open forms and ends the message loops, while the
                ' Environment.Exit calls below end the process at once.
                Application.Exit()
            Case SKLN_04_SendEnd
                Application.Exit()

            'Successful End Register
            Case SKLN_200_LicValid
                MessageBox.Show(Me, Strings.SKYN_YUR_TRI_HS_EXI_CLI_OKA, Strings.SKYN_TRI_IS_ENDED, MessageBoxButtons.OK, MessageBoxIcon.Information)
                ' _canclose stops any further tick handling, and clearing _allowclose lets
                ' OnClosing allow the Close that follows.
                _canclose = True
                _allowclose = False
                Me.Close()
            'Lic Stream
            Case SKLN_201_TrialStart
                Application.Exit()
            Case SKLN_202_TrialEnd
                Application.Exit()
            Case SKLN_203_TrialLic
            Case SKLN_204_TrialValid
                MessageBox.Show(Me, Strings.SKYN_YO_HAV_SUCC_ENDED_THE_T, Strings.SKYN_RECEIVED_FROM_FENRIRIO, MessageBoxButtons.OK,
                                MessageBoxIcon.Information)
                ' Only the trial button is disabled; the other two stay as the request left them.
                Me.StarTrialButton.Enabled = False
            'Reg
            Case SKLN_210_LicStart
                Application.Exit()
            Case SKLN_211_LicEnd
                Application.Exit()
            Case SKLN_212_LicReg
            Case SKLN_213_LicValid
                MessageBox.Show(Me, Strings.SKYN_YO_HAV_SUCC_ENDED_THE_R, Strings.SKYN_RECEIVED_FROM_FENRIRIO, MessageBoxButtons.OK,
                                MessageBoxIcon.Information)
                ' A successful registration re-enables all three buttons and leaves the form open.
                Me.RegisterButton.Enabled = True
                Me.StarTrialButton.Enabled = True
                Me.OfflineButton.Enabled = True
            'Lic Stream Errors
            Case SKLN_220_LicCantStart
                MessageBox.Show(Me, Strings.SKYN_YO_MUST_ENST_UR_LIC_ERFO, Strings.SKYN_LIC_ERR, MessageBoxButtons.OK, MessageBoxIcon.Hand)
                Environment.Exit(-1)
            Case SKLN_221_LicCantEnd
                MessageBox.Show(Me, Strings.SKYN_YOO_MUST_ENST_UR_LIC_ERF, Strings.SKYN_LIC_ERR, MessageBoxButtons.OK, MessageBoxIcon.Hand)
                Environment.Exit(-1)
            Case SKLN_222_LicInvalidVer
                MessageBox.Show(Me, Strings.SKYN_YO_NIC_VER_FR_LIC_ERFOO, Strings.SKYN_LIC_ERR, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                ' The invalid-version case is the only error path that restores the cursor and
                ' buttons, so the user can try again.
                Me.Cursor = Cursors.Arrow
                Me.RegisterButton.Enabled = True
                Me.StarTrialButton.Enabled = True
                Me.OfflineButton.Enabled = True
            Case SKLN_223_LicInvLic
                MessageBox.Show(Me, Strings.SKYN_YO_HAV_INV_LIC_LIC_ERFO, Strings.SKYN_LIC_ERR, MessageBoxButtons.OK, MessageBoxIcon.Information)
                ' The process ends with code -1 once the user has dismissed the message.
                Environment.Exit(-1)
            'Lic Stream Possible Errors
            Case SKLN_230_LicCorrupt
                MessageBox.Show(Me, Strings.SKYN_YO_HAV_COR_LIC, Strings.SKYN_LIC_ERR, MessageBoxButtons.OK, MessageBoxIcon.Hand)
                Environment.Exit(-1)
            Case SKLN_231_LicEmpty
            Case SKLN_232_LicNonValid
                MessageBox.Show(Me, Strings.SKYN_INV_LICEN, Strings.SKYNLIC_ERROR, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Environment.Exit(-1)
            'Tlic Errors Possible Errors
            Case SKLN_260_test1
            Case SKLN_261_test1
                MessageBox.Show(Me, Strings.SKYN_YOU_ARE_AL_READ_HAV_ENDE, Strings.SKYN_ALREADY_USED_TRIAL_CAP, MessageBoxButtons.OK,
                                MessageBoxIcon.Information)
                ' Closes the form the same way as a valid licence does: ticks stop and OnClosing
                ' no longer cancels the close.
                _canclose = True
                _allowclose = False
                Me.Close()
            Case SKLN_262_noRecord
            Case SKLN_263_nonValid
                MessageBox.Show(Me, Strings.SKYN_ARE_NOT_LIC_TO_US_THIS_L, Strings.SKY_LIC_NON_VALID, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Environment.Exit(-1)
            Case SKLN_264_checkOK
                MessageBox.Show(Me, Strings.SKYN_INV_LIC_FROM_WEB, Strings.SKY_LIC_INVALID, MessageBoxButtons.OK, MessageBoxIcon.Error)
                ' Two message boxes appear one after the other before the form closes.
                MessageBox.Show(Me, Strings.SKY_YOU_ARE_ALR_LIC_ENDE, Strings.SKY_LIC_ENDED, MessageBoxButtons.OK, MessageBoxIcon.Information)
                _canclose = True
                _allowclose = False
                Me.Close()
        End Select
    End Sub

    Private Sub ProxyButtonClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim k As New ProxyForm
        ' Opens ProxyForm modally; the proxy is switched on or off separately by the checkbox
        ' handler below.
        k.ShowDialog()
    End Sub

    Private Sub ProxyEnabledCheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Copies the checkbox state into Lic each time it changes.
        Lic.ProxyStatus = Me.ProxyEnabled.Checked
    End Sub

    Private Sub LinkLabel1LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
        ' Process.Start hands the link data to the shell, so a URL opens in the default browser.
        System.Diagnostics.Process.Start(e.Link.LinkData.ToString)
    End Sub

End Class
