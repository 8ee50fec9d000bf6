''' <summary>
''' Drives Form1 as a user does: finds its controls by name and clicks them. Needs an X display.
''' </summary>
Public Class Form1Tests

    Private Const KeyPath As String = "Software\NetEmpiaCam\VideoProcAmp0"

    ''' <summary>
    ''' xUnit builds a new instance for each test, so this runs before every test. Passing False
    ''' means a missing key is not an error, and each test starts with nothing stored.
    ''' </summary>
    Public Sub New()
        Microsoft.Win32.Registry.CurrentUser.DeleteSubKeyTree(KeyPath, False)
    End Sub

    ''' <summary>
    ''' Show returns at once, unlike ShowDialog, so the test keeps running on this thread and can
    ''' drive the form.
    ''' </summary>
    Private Shared Function OpenForm() As Form1
        Dim form As New Form1()
        form.Show()
        Return form
    End Function

    ''' <summary>
    ''' Looks the control up among the form's direct children by name. Setting Checked raises the
    ''' same change events that a user's click would.
    ''' </summary>
    Private Shared Sub Choose(form As Form1, name As String)
        CType(form.Controls(name), RadioButton).Checked = True
    End Sub

    Private Shared Sub Click(form As Form1, name As String)
        CType(form.Controls(name), Button).PerformClick()
    End Sub

    ''' <summary>
    ''' Returns Nothing when the key was never created. This lets tests tell "nothing written" apart
    ''' from an empty key.
    ''' </summary>
    Private Shared Function StoredValues() As Dictionary(Of String, Object)
        Using key = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(KeyPath)
            If key Is Nothing Then Return Nothing
            Return key.GetValueNames().ToDictionary(Function(n) n, Function(n) key.GetValue(n))
        End Using
    End Function

    <Fact>
    Public Sub ChoosingAPresetEnablesApply()
        Dim form = OpenForm()
        Assert.False(form.Controls("ApplyButton").Enabled)
        Choose(form, "TopLeftRadioButton")
        Assert.True(form.Controls("ApplyButton").Enabled)
        ' Switching to another preset clears the first one; Apply must stay enabled.
        Choose(form, "BottomRightRadioButton")
        Assert.True(form.Controls("ApplyButton").Enabled)
        form.Close()
    End Sub

    <Fact>
    Public Sub ApplyWritesThePresetShowsItsNameAndKeepsTheWindowOpen()
        Dim form = OpenForm()
        Choose(form, "BottomLeftRadioButton")
        Dim caption As String = Nothing
        ' The confirmation is modal: a timer on this thread reads its caption and closes it.
        Using closer As New Timer() With {.Interval = 200}
            AddHandler closer.Tick,
                Sub()
                    ' The list is a snapshot, because closing a form changes Application.OpenForms
                    ' while the loop is still running.
                    For Each open As Form In Application.OpenForms.Cast(Of Form)().ToList()
                        If open IsNot form Then caption = open.Text : open.Close()
                    Next
                End Sub
            ' The timer must start before the click, because the click blocks until the modal
            ' dialog closes.
            closer.Start()
            Click(form, "ApplyButton")
        End Using
        Assert.Equal("El Dorado", caption)
        Dim expected As New Dictionary(Of String, Object) From {
            {"ActivatedHue", 0}, {"Brightness", 120}, {"Contrast", 150}, {"Saturation", 300},
            {"Hue", 0}, {"Sharpness", 0}, {"DeInterlace", 1}, {"StartResolution", 1},
            {"Activated", 1}, {"Hide Bad Frames", 1}, {"Hide Device Msg", 0}}
        ' Both sides are ordered by key, since dictionary order is not defined. Pairs then match
        ' only if each name and its boxed value are equal.
        Assert.Equal(expected.OrderBy(Function(p) p.Key), StoredValues().OrderBy(Function(p) p.Key))
        Assert.False(form.IsDisposed)
        form.Close()
    End Sub

    <Fact>
    Public Sub OkWritesTheChosenPresetAndCloses()
        Dim form = OpenForm()
        Choose(form, "TopLeftRadioButton")
        Click(form, "OkayButton")
        Dim stored = StoredValues()
        ' The count matches the eleven names in the full preset, so no extra values are allowed.
        Assert.Equal(11, stored.Count)
        Assert.Equal({109, 174, 255, 0}, {stored("Brightness"), stored("Contrast"), stored("Saturation"), stored("Sharpness")})
        Assert.True(form.IsDisposed)
    End Sub

    <Fact>
    Public Sub OkWithNoPresetChosenClosesWithoutWriting()
        Dim form = OpenForm()
        ' No radio button is checked here.
        Click(form, "OkayButton")
        Assert.Null(StoredValues())
        Assert.True(form.IsDisposed)
    End Sub

    <Fact>
    Public Sub CancelClosesWithoutWriting()
        Dim form = OpenForm()
        Choose(form, "TopRightRadioButton")
        Click(form, "CanButton")
        Assert.Null(StoredValues())
        Assert.True(form.IsDisposed)
    End Sub

End Class
