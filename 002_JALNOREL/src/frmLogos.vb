' Manages four logo slots, each with an image file logoN.png under frmMain.K_ROOT_STORE_PATH and a
' display time stored in Config as TimeLogoN. showForm loads images and times when the form opens
' and again after saveTheme replaces an image. Editing a time box saves it through SaveTime, which
' also syncs that slot's check box and picture. Toggling a check box runs enable_disable_logo,
' which rewrites the time text and so saves again through TextChanged. Slot controls are found by
' name plus slot number inside grpGroupBoxLogo, so every slot's controls must follow that naming.
Partial Public Class frmLogos

    Private Sub frmLogos_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call showForm()
    End Sub

    Private Sub showForm()
        ' Each slot's image is read from the same logoN.png file that saveTheme writes.
        picTheme1.ImageLocation = frmMain.K_ROOT_STORE_PATH & "logo1.png"
        picTheme2.ImageLocation = frmMain.K_ROOT_STORE_PATH & "logo2.png"
        picTheme3.ImageLocation = frmMain.K_ROOT_STORE_PATH & "logo3.png"
        picTheme4.ImageLocation = frmMain.K_ROOT_STORE_PATH & "logo4.png"

        Dim config As New Config()

        ' Val turns a non-numeric setting into 0, so such a slot shows 0 and starts unchecked.
        ' Setting Text raises TextChanged, so SaveTime writes each value back to Config while the
        ' form loads.
        txtTimeLogo1.Text = Val(config.getValue("TimeLogo1"))
        txtTimeLogo2.Text = Val(config.getValue("TimeLogo2"))
        txtTimeLogo3.Text = Val(config.getValue("TimeLogo3"))
        txtTimeLogo4.Text = Val(config.getValue("TimeLogo4"))

        ' The Text string is compared numerically with 0, so "5" checks the slot and enables its
        ' picture and time box. The check raises CheckedChanged, which only re-enables the time
        ' box because the value is already above 0.
        chkActivateLogo1.Checked = txtTimeLogo1.Text > 0
        picTheme1.Enabled = txtTimeLogo1.Text > 0
        txtTimeLogo1.Enabled = txtTimeLogo1.Text > 0
        chkActivateLogo2.Checked = txtTimeLogo2.Text > 0
        picTheme2.Enabled = txtTimeLogo2.Text > 0
        txtTimeLogo2.Enabled = txtTimeLogo2.Text > 0
        chkActivateLogo3.Checked = txtTimeLogo3.Text > 0
        picTheme3.Enabled = txtTimeLogo3.Text > 0
        txtTimeLogo3.Enabled = txtTimeLogo3.Text > 0
        chkActivateLogo4.Checked = txtTimeLogo4.Text > 0
        picTheme4.Enabled = txtTimeLogo4.Text > 0
        txtTimeLogo4.Enabled = txtTimeLogo4.Text > 0

    End Sub

    Private Sub saveTheme(ByVal themeNo As Integer)
        ' Cancelling the dialog or getting an empty file name leaves the slot unchanged.
        If OpenFileDialog1.ShowDialog() <> DialogResult.OK Then Return
        Dim fileName As String = OpenFileDialog1.FileName
        If fileName = "" Then
            Return
        End If
        Try
            ' A failure is only shown in a message box, and showForm still runs afterwards.
            ImageAPI.saveFile(fileName, frmMain.K_ROOT_STORE_PATH & "logo" & themeNo & ".png")
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

        Call showForm()
    End Sub


   
    Private Sub SaveTime(ByVal iLogoId As Integer)
        Dim config As New Config()
        ' Controls.Find searches grpGroupBoxLogo and its children. An empty box is not saved, so
        ' clearing the text keeps the stored time.
        If Me.grpGroupBoxLogo.Controls.Find("txtTimeLogo" & iLogoId, True)(0).Text = "" Then Return
        Dim time As Integer
        ' Val reads the leading number, so "7s" gives 7 and "abc" gives 0.
        time = Val(Me.grpGroupBoxLogo.Controls.Find("txtTimeLogo" & iLogoId, True)(0).Text)
        config.setValue("TimeLogo" & iLogoId.ToString, time)

        Dim chk As CheckBox = CType(Me.grpGroupBoxLogo.Controls.Find("chkActivateLogo" & iLogoId, True)(0), CheckBox)
        Dim pic As PictureBox = CType(Me.grpGroupBoxLogo.Controls.Find("picTheme" & iLogoId, True)(0), PictureBox)
        ' A positive time checks the slot and enables its picture, while 0 unchecks it and
        ' disables the picture. The resulting CheckedChanged lets enable_disable_logo disable the
        ' time box.
        If time > 0 Then
            chk.Checked = True
            pic.Enabled = True
        Else
            chk.Checked = False
            pic.Enabled = False
        End If

    End Sub

#Region "Handle Events"
    ''' <summary>
    ''' Each edit icon replaces the image of the slot with the same number.
    ''' </summary>
    Private Sub picThemeEdit1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picThemeEdit1.Click
        Call saveTheme(1)
    End Sub

    Private Sub picThemeEdit2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picThemeEdit2.Click
        Call saveTheme(2)
    End Sub

    Private Sub picThemeEdit3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picThemeEdit3.Click
        Call saveTheme(3)
    End Sub

    Private Sub picThemeEdit4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picThemeEdit4.Click
        Call saveTheme(4)
    End Sub

    ''' <summary>
    ''' Every keystroke in a time box saves that slot's time immediately.
    ''' </summary>
    Private Sub txtTimeLogo1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtTimeLogo1.TextChanged
        Call SaveTime(1)
    End Sub

    Private Sub txtTimeLogo2_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtTimeLogo2.TextChanged
        Call SaveTime(2)
    End Sub

    Private Sub txtTimeLogo3_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtTimeLogo3.TextChanged
        Call SaveTime(3)
    End Sub

    Private Sub txtTimeLogo4_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtTimeLogo4.TextChanged
        Call SaveTime(4)
    End Sub

    ''' <summary>
    ''' Check box changes may rewrite the time, which in turn triggers SaveTime.
    ''' </summary>
    Private Sub chkActivateLogo1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkActivateLogo1.CheckedChanged
        Call enable_disable_logo(1)
    End Sub

    Private Sub chkActivateLogo2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkActivateLogo2.CheckedChanged
        Call enable_disable_logo(2)
    End Sub

    Private Sub chkActivateLogo3_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkActivateLogo3.CheckedChanged
        Call enable_disable_logo(3)
    End Sub

    Private Sub chkActivateLogo4_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkActivateLogo4.CheckedChanged
        Call enable_disable_logo(4)
    End Sub


#End Region

    Private Sub enable_disable_logo(ByVal iLogoId As Integer)
        If (CType(Me.grpGroupBoxLogo.Controls.Find("chkActivateLogo" & iLogoId, True)(0), CheckBox)).Checked Then
            ' Checking gives a logo with no time a default of 3 seconds, and unchecking writes 0;
            ' the Text change raises TextChanged, which saves the value.
            If Val(Me.grpGroupBoxLogo.Controls.Find("txtTimeLogo" & iLogoId, True)(0).Text) <= 0 Then Me.grpGroupBoxLogo.Controls.Find("txtTimeLogo" & iLogoId, True)(0).Text = 3
            ' The time box is editable only while its slot is checked.
            Me.grpGroupBoxLogo.Controls.Find("txtTimeLogo" & iLogoId, True)(0).Enabled = True
        Else
            ' Through SaveTime, this 0 also disables the slot's picture box.
            Me.grpGroupBoxLogo.Controls.Find("txtTimeLogo" & iLogoId, True)(0).Text = 0
            Me.grpGroupBoxLogo.Controls.Find("txtTimeLogo" & iLogoId, True)(0).Enabled = False
        End If
    End Sub
End Class
