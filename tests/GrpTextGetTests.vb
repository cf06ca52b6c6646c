''' <summary>
''' Tests that drive the text-extraction form through its real buttons and answer the modal windows
''' each press opens. Press starts a 300 ms timer on the UI thread, then clicks the button, which
''' blocks while a modal window is shown. On each tick, Press finds the open dialog, records whether
''' it is a file dialog or a message box, types the next queued path or cancels, and clicks. Each
''' test class instance gets its own temp folder, so a test starts with it empty.
''' </summary>
Public Class GrpTextGetTests
    Private ReadOnly Folder As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())).FullName

    ' Presses the button, then answers each modal window it opens in turn: the next path goes into a
    ' file dialog's name box (cancelled when none is left), and a message box is closed. Returns
    ' which windows were seen.
    Private Shared Function Press(button As Button, ParamArray paths() As String) As List(Of String)
        Dim seen As New List(Of String)
        Dim pending As New Queue(Of String)(paths)
        ' A WinForms timer ticks through the message loop, which modal windows keep running, so
        ' ticks still arrive while PerformClick is blocked.
        Dim timer As New Timer With {.Interval = 300}
        AddHandler timer.Tick,
            Sub()
                Dim dialog As Form = Nothing
                For Each open As Form In Application.OpenForms
                    ' The main form is skipped, and an AcceptButton marks a dialog. If nothing
                    ' matches, the tick does nothing and the next tick tries again.
                    If open IsNot button.FindForm() AndAlso open.Visible AndAlso open.AcceptButton IsNot Nothing Then dialog = open
                Next
                If dialog Is Nothing Then Return
                Dim nameBox = FindNameBox(dialog)
                seen.Add(If(nameBox Is Nothing, "message", "file"))
                Dim choice = dialog.AcceptButton
                If nameBox IsNot Nothing Then
                    ' With no path left, the file dialog is cancelled. For example,
                    ' Press(form.BtnGet) with no paths would cancel any file dialog.
                    If pending.Count = 0 Then choice = dialog.CancelButton Else nameBox.Text = pending.Dequeue()
                End If
                ' Pressed after this tick returns, with the timer going, so that a window the press opens
                ' in turn is answered too.
                timer.Stop()
                dialog.BeginInvoke(Sub()
                                       timer.Start()
                                       choice.PerformClick()
                                   End Sub)
            End Sub
        timer.Start()
        ' This returns only after the click handler and every window it opened have closed.
        ' Stopping the timer then keeps it from acting on later tests.
        button.PerformClick()
        timer.Stop()
        Return seen
    End Function

    ''' <summary>
    ''' A depth-first search for an editable combo box, which is the name box of a file dialog. A
    ''' message box has none, so Nothing means a message.
    ''' </summary>
    Private Shared Function FindNameBox(parent As Control) As ComboBox
        For Each child As Control In parent.Controls
            Dim box = TryCast(child, ComboBox)
            If box IsNot Nothing AndAlso box.DropDownStyle = ComboBoxStyle.DropDown Then Return box
            box = FindNameBox(child)
            If box IsNot Nothing Then Return box
        Next
        Return Nothing
    End Function

    Private Shared Function ShownForm() As Global.GrpTextGet.GrpTextGet
        Dim form As New Global.GrpTextGet.GrpTextGet()
        form.Show()
        Return form
    End Function

    <Fact>
    Public Sub StartOpensTheFormWithItsTitleAndIcon()
        Dim title As String = Nothing, icon As Drawing.Icon = Nothing
        Dim timer As New Timer With {.Interval = 300}
        AddHandler timer.Tick,
            Sub()
                timer.Stop()
                ' The timer stops before closing the form, so it fires only once. Closing the form
                ' makes app.Run return.
                title = Application.OpenForms(0).Text
                icon = Application.OpenForms(0).Icon
                Application.OpenForms(0).Close()
            End Sub
        timer.Start()
        ' Started as Sub Main starts it, through the application framework and OnCreateMainForm.
        Dim app As New Global.GrpTextGet.My.MyApplication()
        app.Run(New String() {})
        Assert.Equal("テキスト抽出", title)
        Dim resources As New ComponentModel.ComponentResourceManager(GetType(Global.GrpTextGet.GrpTextGet))
        ' Only the icon sizes are compared, not the images.
        Assert.Equal(CType(resources.GetObject("$this.Icon"), Drawing.Icon).Size, icon.Size)
    End Sub

    <Fact>
    Public Sub BrowsePutsTheChosenPathIntoTheInputBox()
        Dim input = Path.Combine(Folder, "in.txt")
        File.WriteAllText(input, "")
        Using form = ShownForm()
            Assert.Equal({"file"}, Press(form.BtnInFile, input))
            Assert.Equal(input, form.TxtInFile.Text)
        End Using
    End Sub

    <Fact>
    Public Sub ExtractWritesEachSectionAsShiftJisWithCrLf()
        Dim input = Path.Combine(Folder, "in.txt"), output = Path.Combine(Folder, "out.txt")
        ' The input uses LF endings. Only lines from a start-marker line through the next
        ' stop-marker line are kept, so 前文, 間 and 後文 are dropped.
        File.WriteAllText(input, "前文" & vbLf & "開始 A" & vbLf & "本文" & vbLf & "終了 A" & vbLf & "間" & vbLf & "開始 B" & vbLf & "終了 B" & vbLf & "後文" & vbLf)
        Using form = ShownForm()
            form.TxtInFile.Text = input
            form.TxtStart.Text = "開始"
            form.TxtStop.Text = "終了"
            Assert.Equal({"file", "message"}, Press(form.BtnGet, output))
        End Using
        Dim expected = "開始 A" & vbCrLf & "本文" & vbCrLf & "終了 A" & vbCrLf & "開始 B" & vbCrLf & "終了 B" & vbCrLf
        ' Comparing bytes checks both the Shift_JIS encoding and the CRLF line endings.
        Assert.Equal(Encoding.GetEncoding("Shift_JIS").GetBytes(expected), File.ReadAllBytes(output))
    End Sub

    <Fact>
    Public Sub ExtractStopsOnAMissingInputOrAnExistingOutput()
        Dim input = Path.Combine(Folder, "in.txt"), output = Path.Combine(Folder, "out.txt")
        Using form = ShownForm()
            form.TxtInFile.Text = input
            form.TxtStart.Text = "a"
            form.TxtStop.Text = "b"
            ' A missing input gives only a message, with no save dialog, and no file is created.
            Assert.Equal({"message"}, Press(form.BtnGet))
            Assert.Empty(Directory.GetFiles(Folder))

            File.WriteAllText(input, "a" & vbLf & "b" & vbLf)
            File.WriteAllText(output, "old")
            ' The save dialog's own overwrite prompt comes first, then the program's message.
            Assert.Equal({"file", "message", "message"}, Press(form.BtnGet, output))
            ' After the refusal, the existing output keeps its old content.
            Assert.Equal("old", File.ReadAllText(output))
        End Using
    End Sub
End Class
