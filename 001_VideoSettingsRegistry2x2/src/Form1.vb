Imports Microsoft.Win32
''' <summary>
''' Offers four presets in a two-by-two grid. Each radio button sits under its sample picture, and
''' the position in its name (TopLeft, BottomRight, and so on) is what ties it to its branch in the
''' click handlers.
''' </summary>
Public Class Form1

    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

    ''' <summary>
    ''' CheckedChanged fires when this button is chosen and also when another choice clears it. All
    ''' four handlers set the same ApplyButton.Enabled, so the handler that runs last decides
    ''' whether Apply stays enabled.
    ''' </summary>
    Private Sub ApplyRadioButtonBL_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BottomLeftRadioButton.CheckedChanged

        ' Maps to the El Dorado branch in both click handlers. Tracing a pick: checking this
        ' button runs this handler with Checked True and enables Apply. Checking TopRight later
        ' runs this handler again with Checked False, which sets Enabled False, while TopRight's
        ' own handler sets it True.
        If Me.BottomLeftRadioButton.Checked = True Then
            ' Only ApplyButton is touched here. OK and Cancel are never enabled or disabled by
            ' these handlers, so OK can run with no preset checked.
            Me.ApplyButton.Enabled = True
        Else : Me.ApplyButton.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' Maps to the Vernon Hills branch in both click handlers. Comparing Checked with True behaves
    ''' the same as testing Checked directly.
    ''' </summary>
    Private Sub ApplyRadioButtonTL_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TopLeftRadioButton.CheckedChanged

        If Me.TopLeftRadioButton.Checked = True Then
            Me.ApplyButton.Enabled = True
        Else : Me.ApplyButton.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' Maps to the Québec branch in both click handlers. A fifth preset button would need its own
    ''' handler like these, because clearing any of these four disables Apply.
    ''' </summary>
    Private Sub ApplyRadioButtonTR_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TopRightRadioButton.CheckedChanged

        If Me.TopRightRadioButton.Checked = True Then
            Me.ApplyButton.Enabled = True
        Else : Me.ApplyButton.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' Maps to the Defaults branch in both click handlers. Defaults is the only preset that writes
    ''' Sharpness 2.
    ''' </summary>
    Private Sub ApplyRadioButtonBR_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BottomRightRadioButton.CheckedChanged

        If Me.BottomRightRadioButton.Checked = True Then
            Me.ApplyButton.Enabled = True
        Else : Me.ApplyButton.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' Writes the chosen preset and leaves the form open. Apply starts disabled in the designer and
    ''' no radio button starts checked, so this runs only after a preset has been picked. Nothing
    ''' here catches exceptions, so a failed write keeps the values stored before it, leaves the
    ''' rest unchanged and shows no confirmation.
    ''' </summary>
    Private Sub ApplyButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ApplyButton.Click

        ' Only Brightness, Contrast, Saturation and Sharpness differ between presets: El Dorado
        ' 120/150/300/0, Vernon Hills 109/174/255/0, Québec 120/130/266/0, Defaults 128/128/255/2.
        ' The other seven values are the same in every branch.
        If BottomLeftRadioButton.Checked Then
            ' CreateSubKey works relative to HKEY_CURRENT_USER, while the SetValue calls give the
            ' full path from the hive name. Both must name the same key.
            My.Computer.Registry.CurrentUser.CreateSubKey("Software\NetEmpiaCam\VideoProcAmp0").Close()
            ' Values are passed as strings but written as DWord, so each is converted to a 32-bit
            ' integer when stored. A string that is not a whole number makes SetValue throw.
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\NetEmpiaCam\VideoProcAmp0", "ActivatedHue", "0", Microsoft.Win32.RegistryValueKind.DWord)
            ' El Dorado shares Brightness 120 with Québec. The two presets differ only in Contrast
            ' (150 against 130) and Saturation (300 against 266).
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\NetEmpiaCam\VideoProcAmp0", "Brightness", "120", Microsoft.Win32.RegistryValueKind.DWord)
            ' Contrast 150 lies between Québec's 130 and Vernon Hills' 174.
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\NetEmpiaCam\VideoProcAmp0", "Contrast", "150", Microsoft.Win32.RegistryValueKind.DWord)
            ' 300 is the largest number any preset writes.
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\NetEmpiaCam\VideoProcAmp0", "Saturation", "300", Microsoft.Win32.RegistryValueKind.DWord)
            ' Hue and ActivatedHue are 0 in every branch of both handlers, so no preset changes
            ' either of them.
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\NetEmpiaCam\VideoProcAmp0", "Hue", "0", Microsoft.Win32.RegistryValueKind.DWord)
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\NetEmpiaCam\VideoProcAmp0", "Sharpness", "0", Microsoft.Win32.RegistryValueKind.DWord)
            ' From here to the end of the branch, the values match every other preset. A change to
            ' any of them has to be made in all eight branches across Apply and OK.
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\NetEmpiaCam\VideoProcAmp0", "DeInterlace", "1", Microsoft.Win32.RegistryValueKind.DWord)
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\NetEmpiaCam\VideoProcAmp0", "StartResolution", "1", Microsoft.Win32.RegistryValueKind.DWord)
            ' StartResolution and Activated are both 1 in every branch, so switching presets never
            ' changes them.
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\NetEmpiaCam\VideoProcAmp0", "Activated", "1", Microsoft.Win32.RegistryValueKind.DWord)
            ' Value names containing spaces are passed exactly as written. A name that differs by
            ' even one space would be stored as a separate value instead of overwriting this one.
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\NetEmpiaCam\VideoProcAmp0", "Hide Bad Frames", "1", Microsoft.Win32.RegistryValueKind.DWord)
            ' This is the eleventh write. The message below appears only after all eleven writes
            ' have returned, so seeing it means the whole preset was stored.
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\NetEmpiaCam\VideoProcAmp0", "Hide Device Msg", "0", Microsoft.Win32.RegistryValueKind.DWord)
            ' The caption repeats this preset's radio button Text, so renaming a preset means
            ' changing both.
            MessageBox.Show("Your settings have been applied." + Environment.NewLine + "You are golden, my friend.", "El Dorado", MessageBoxButtons.OK, MessageBoxIcon.Information)

        ElseIf TopLeftRadioButton.Checked Then
            ' CreateSubKey opens the key if it exists and creates it if not. The returned handle
            ' is closed at once, because each write below reopens the key by its full path.
            My.Computer.Registry.CurrentUser.CreateSubKey("Software\NetEmpiaCam\VideoProcAmp0").Close()
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\NetEmpiaCam\VideoProcAmp0", "ActivatedHue", "0", Microsoft.Win32.RegistryValueKind.DWord)
            ' Vernon Hills has the lowest Brightness (109) and the highest Contrast (174) of the
            ' four presets.
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\NetEmpiaCam\VideoProcAmp0", "Brightness", "109", Microsoft.Win32.RegistryValueKind.DWord)
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\NetEmpiaCam\VideoProcAmp0", "Contrast", "174", Microsoft.Win32.RegistryValueKind.DWord)
            ' Saturation 255 is the same as in Defaults. Vernon Hills departs from Defaults only
            ' in Brightness, Contrast and Sharpness.
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\NetEmpiaCam\VideoProcAmp0", "Saturation", "255", Microsoft.Win32.RegistryValueKind.DWord)
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\NetEmpiaCam\VideoProcAmp0", "Hue", "0", Microsoft.Win32.RegistryValueKind.DWord)
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\NetEmpiaCam\VideoProcAmp0", "Sharpness", "0", Microsoft.Win32.RegistryValueKind.DWord)
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\NetEmpiaCam\VideoProcAmp0", "DeInterlace", "1", Microsoft.Win32.RegistryValueKind.DWord)
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\NetEmpiaCam\VideoProcAmp0", "StartResolution", "1", Microsoft.Win32.RegistryValueKind.DWord)
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\NetEmpiaCam\VideoProcAmp0", "Activated", "1", Microsoft.Win32.RegistryValueKind.DWord)
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\NetEmpiaCam\VideoProcAmp0", "Hide Bad Frames", "1", Microsoft.Win32.RegistryValueKind.DWord)
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\NetEmpiaCam\VideoProcAmp0", "Hide Device Msg", "0", Microsoft.Win32.RegistryValueKind.DWord)
            ' MessageBox.Show blocks until the user dismisses it; then the handler returns and the
            ' form stays open. Applying another preset afterwards overwrites all eleven values
            ' again.
            MessageBox.Show("Your settings have been applied." + Environment.NewLine + "You have impeccable taste.", "Vernon Hills", MessageBoxButtons.OK, MessageBoxIcon.Information)

        ElseIf TopRightRadioButton.Checked Then
            ' Every branch repeats the key creation, so whichever preset is applied first, the key
            ' exists before its writes.
            My.Computer.Registry.CurrentUser.CreateSubKey("Software\NetEmpiaCam\VideoProcAmp0").Close()
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\NetEmpiaCam\VideoProcAmp0", "ActivatedHue", "0", Microsoft.Win32.RegistryValueKind.DWord)
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\NetEmpiaCam\VideoProcAmp0", "Brightness", "120", Microsoft.Win32.RegistryValueKind.DWord)
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\NetEmpiaCam\VideoProcAmp0", "Contrast", "130", Microsoft.Win32.RegistryValueKind.DWord)
            ' 266 lies between the Defaults value of 255 and El Dorado's 300.
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\NetEmpiaCam\VideoProcAmp0", "Saturation", "266", Microsoft.Win32.RegistryValueKind.DWord)
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\NetEmpiaCam\VideoProcAmp0", "Hue", "0", Microsoft.Win32.RegistryValueKind.DWord)
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\NetEmpiaCam\VideoProcAmp0", "Sharpness", "0", Microsoft.Win32.RegistryValueKind.DWord)
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\NetEmpiaCam\VideoProcAmp0", "DeInterlace", "1", Microsoft.Win32.RegistryValueKind.DWord)
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\NetEmpiaCam\VideoProcAmp0", "StartResolution", "1", Microsoft.Win32.RegistryValueKind.DWord)
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\NetEmpiaCam\VideoProcAmp0", "Activated", "1", Microsoft.Win32.RegistryValueKind.DWord)
            ' Hide Bad Frames is 1 and Hide Device Msg is 0 in every branch, so these two never
            ' vary between presets.
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\NetEmpiaCam\VideoProcAmp0", "Hide Bad Frames", "1", Microsoft.Win32.RegistryValueKind.DWord)
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\NetEmpiaCam\VideoProcAmp0", "Hide Device Msg", "0", Microsoft.Win32.RegistryValueKind.DWord)
            MessageBox.Show("Your settings have been applied." + Environment.NewLine + "You are obviously quite refined.", "Québec", MessageBoxButtons.OK, MessageBoxIcon.Information)

        ElseIf BottomRightRadioButton.Checked Then
            ' Defaults writes the same eleven names as the other presets. Choosing it after
            ' another preset therefore replaces every tuned value rather than leaving any behind.
            My.Computer.Registry.CurrentUser.CreateSubKey("Software\NetEmpiaCam\VideoProcAmp0").Close()
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\NetEmpiaCam\VideoProcAmp0", "ActivatedHue", "0", Microsoft.Win32.RegistryValueKind.DWord)
            ' Brightness and Contrast are both 128 only in this preset; each of the other three
            ' presets moves at least one of them away from 128.
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\NetEmpiaCam\VideoProcAmp0", "Brightness", "128", Microsoft.Win32.RegistryValueKind.DWord)
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\NetEmpiaCam\VideoProcAmp0", "Contrast", "128", Microsoft.Win32.RegistryValueKind.DWord)
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\NetEmpiaCam\VideoProcAmp0", "Saturation", "255", Microsoft.Win32.RegistryValueKind.DWord)
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\NetEmpiaCam\VideoProcAmp0", "Hue", "0", Microsoft.Win32.RegistryValueKind.DWord)
            ' Sharpness 2 appears only here. Picking any other preset stores 0.
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\NetEmpiaCam\VideoProcAmp0", "Sharpness", "2", Microsoft.Win32.RegistryValueKind.DWord)
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\NetEmpiaCam\VideoProcAmp0", "DeInterlace", "1", Microsoft.Win32.RegistryValueKind.DWord)
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\NetEmpiaCam\VideoProcAmp0", "StartResolution", "1", Microsoft.Win32.RegistryValueKind.DWord)
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\NetEmpiaCam\VideoProcAmp0", "Activated", "1", Microsoft.Win32.RegistryValueKind.DWord)
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\NetEmpiaCam\VideoProcAmp0", "Hide Bad Frames", "1", Microsoft.Win32.RegistryValueKind.DWord)
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\NetEmpiaCam\VideoProcAmp0", "Hide Device Msg", "0", Microsoft.Win32.RegistryValueKind.DWord)
            MessageBox.Show("Your settings have been applied." + Environment.NewLine + "You are the type to play it safe.", "Defaults", MessageBoxButtons.OK, MessageBoxIcon.Information)

        End If

    End Sub

    ''' <summary>
    ''' Closes without writing anything. Values stored by an earlier Apply stay in the registry.
    ''' </summary>
    Private Sub CancelButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CanButton.Click

        ' Beep is the Visual Basic runtime call that plays the default system sound. It returns
        ' without waiting for input, so the close follows at once.
        Beep()
        ' This handler never looks at the radio buttons, so a preset that was picked but not
        ' applied is simply discarded.
        Me.Close()

    End Sub

    ''' <summary>
    ''' Writes the same preset tables as ApplyButton_Click, shows no message, then closes. With no
    ''' preset chosen none of the branches runs, so OK closes without touching the registry.
    ''' Pressing Enter does the same, since OkayButton is the form's AcceptButton.
    ''' </summary>
    Private Sub OkayButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OkayButton.Click

        ' Each branch must hold the same values as its counterpart in ApplyButton_Click, or OK and
        ' Apply store different settings for the same preset.
        If BottomLeftRadioButton.Checked Then
            ' Unlike Apply, no OK branch shows a message, so success is seen only as the form
            ' closing.
            My.Computer.Registry.CurrentUser.CreateSubKey("Software\NetEmpiaCam\VideoProcAmp0").Close()
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\NetEmpiaCam\VideoProcAmp0", "ActivatedHue", "0", Microsoft.Win32.RegistryValueKind.DWord)
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\NetEmpiaCam\VideoProcAmp0", "Brightness", "120", Microsoft.Win32.RegistryValueKind.DWord)
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\NetEmpiaCam\VideoProcAmp0", "Contrast", "150", Microsoft.Win32.RegistryValueKind.DWord)
            ' If this write throws, ActivatedHue, Brightness and Contrast already hold El Dorado
            ' values while Saturation and the later names keep their old ones. The exception also
            ' leaves the handler before Me.Close is reached.
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\NetEmpiaCam\VideoProcAmp0", "Saturation", "300", Microsoft.Win32.RegistryValueKind.DWord)
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\NetEmpiaCam\VideoProcAmp0", "Hue", "0", Microsoft.Win32.RegistryValueKind.DWord)
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\NetEmpiaCam\VideoProcAmp0", "Sharpness", "0", Microsoft.Win32.RegistryValueKind.DWord)
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\NetEmpiaCam\VideoProcAmp0", "DeInterlace", "1", Microsoft.Win32.RegistryValueKind.DWord)
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\NetEmpiaCam\VideoProcAmp0", "StartResolution", "1", Microsoft.Win32.RegistryValueKind.DWord)
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\NetEmpiaCam\VideoProcAmp0", "Activated", "1", Microsoft.Win32.RegistryValueKind.DWord)
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\NetEmpiaCam\VideoProcAmp0", "Hide Bad Frames", "1", Microsoft.Win32.RegistryValueKind.DWord)
            ' This is the last write of the branch. Control then falls through End If to the
            ' shared Close.
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\NetEmpiaCam\VideoProcAmp0", "Hide Device Msg", "0", Microsoft.Win32.RegistryValueKind.DWord)

        ElseIf TopLeftRadioButton.Checked Then
            ' Vernon Hills uses the same key-creation step as its Apply counterpart, so the key
            ' exists even when OK is the first thing pressed after picking this preset.
            My.Computer.Registry.CurrentUser.CreateSubKey("Software\NetEmpiaCam\VideoProcAmp0").Close()
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\NetEmpiaCam\VideoProcAmp0", "ActivatedHue", "0", Microsoft.Win32.RegistryValueKind.DWord)
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\NetEmpiaCam\VideoProcAmp0", "Brightness", "109", Microsoft.Win32.RegistryValueKind.DWord)
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\NetEmpiaCam\VideoProcAmp0", "Contrast", "174", Microsoft.Win32.RegistryValueKind.DWord)
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\NetEmpiaCam\VideoProcAmp0", "Saturation", "255", Microsoft.Win32.RegistryValueKind.DWord)
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\NetEmpiaCam\VideoProcAmp0", "Hue", "0", Microsoft.Win32.RegistryValueKind.DWord)
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\NetEmpiaCam\VideoProcAmp0", "Sharpness", "0", Microsoft.Win32.RegistryValueKind.DWord)
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\NetEmpiaCam\VideoProcAmp0", "DeInterlace", "1", Microsoft.Win32.RegistryValueKind.DWord)
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\NetEmpiaCam\VideoProcAmp0", "StartResolution", "1", Microsoft.Win32.RegistryValueKind.DWord)
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\NetEmpiaCam\VideoProcAmp0", "Activated", "1", Microsoft.Win32.RegistryValueKind.DWord)
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\NetEmpiaCam\VideoProcAmp0", "Hide Bad Frames", "1", Microsoft.Win32.RegistryValueKind.DWord)
            ' Nothing is shown after this write, so the chosen preset is not echoed anywhere
            ' before the form closes.
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\NetEmpiaCam\VideoProcAmp0", "Hide Device Msg", "0", Microsoft.Win32.RegistryValueKind.DWord)

        ElseIf TopRightRadioButton.Checked Then
            ' For Québec, Contrast 130 and Saturation 266 are the two numbers that set it apart
            ' from El Dorado.
            My.Computer.Registry.CurrentUser.CreateSubKey("Software\NetEmpiaCam\VideoProcAmp0").Close()
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\NetEmpiaCam\VideoProcAmp0", "ActivatedHue", "0", Microsoft.Win32.RegistryValueKind.DWord)
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\NetEmpiaCam\VideoProcAmp0", "Brightness", "120", Microsoft.Win32.RegistryValueKind.DWord)
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\NetEmpiaCam\VideoProcAmp0", "Contrast", "130", Microsoft.Win32.RegistryValueKind.DWord)
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\NetEmpiaCam\VideoProcAmp0", "Saturation", "266", Microsoft.Win32.RegistryValueKind.DWord)
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\NetEmpiaCam\VideoProcAmp0", "Hue", "0", Microsoft.Win32.RegistryValueKind.DWord)
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\NetEmpiaCam\VideoProcAmp0", "Sharpness", "0", Microsoft.Win32.RegistryValueKind.DWord)
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\NetEmpiaCam\VideoProcAmp0", "DeInterlace", "1", Microsoft.Win32.RegistryValueKind.DWord)
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\NetEmpiaCam\VideoProcAmp0", "StartResolution", "1", Microsoft.Win32.RegistryValueKind.DWord)
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\NetEmpiaCam\VideoProcAmp0", "Activated", "1", Microsoft.Win32.RegistryValueKind.DWord)
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\NetEmpiaCam\VideoProcAmp0", "Hide Bad Frames", "1", Microsoft.Win32.RegistryValueKind.DWord)
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\NetEmpiaCam\VideoProcAmp0", "Hide Device Msg", "0", Microsoft.Win32.RegistryValueKind.DWord)

        ElseIf BottomRightRadioButton.Checked Then
            ' Defaults is the last alternative. If none of the four buttons is checked, no branch
            ' runs, and no key is created and nothing is written.
            My.Computer.Registry.CurrentUser.CreateSubKey("Software\NetEmpiaCam\VideoProcAmp0").Close()
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\NetEmpiaCam\VideoProcAmp0", "ActivatedHue", "0", Microsoft.Win32.RegistryValueKind.DWord)
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\NetEmpiaCam\VideoProcAmp0", "Brightness", "128", Microsoft.Win32.RegistryValueKind.DWord)
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\NetEmpiaCam\VideoProcAmp0", "Contrast", "128", Microsoft.Win32.RegistryValueKind.DWord)
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\NetEmpiaCam\VideoProcAmp0", "Saturation", "255", Microsoft.Win32.RegistryValueKind.DWord)
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\NetEmpiaCam\VideoProcAmp0", "Hue", "0", Microsoft.Win32.RegistryValueKind.DWord)
            ' Sharpness 2 is written here too, which keeps OK's Defaults in step with Apply's.
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\NetEmpiaCam\VideoProcAmp0", "Sharpness", "2", Microsoft.Win32.RegistryValueKind.DWord)
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\NetEmpiaCam\VideoProcAmp0", "DeInterlace", "1", Microsoft.Win32.RegistryValueKind.DWord)
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\NetEmpiaCam\VideoProcAmp0", "StartResolution", "1", Microsoft.Win32.RegistryValueKind.DWord)
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\NetEmpiaCam\VideoProcAmp0", "Activated", "1", Microsoft.Win32.RegistryValueKind.DWord)
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\NetEmpiaCam\VideoProcAmp0", "Hide Bad Frames", "1", Microsoft.Win32.RegistryValueKind.DWord)
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\NetEmpiaCam\VideoProcAmp0", "Hide Device Msg", "0", Microsoft.Win32.RegistryValueKind.DWord)
        End If

        ' Reached only when every write succeeded or when no preset was chosen.
        Me.Close()

    End Sub

End Class
