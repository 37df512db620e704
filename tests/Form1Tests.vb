' One test a job of the window, driving the real Form1 and the PackageIO stand-in on save files made here.
Public Class Form1Tests
    Implements IDisposable

    ''' <summary>
    ''' Each test instance gets its own random temporary folder, which Dispose removes with
    ''' everything in it.
    ''' </summary>
    Private ReadOnly folder As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
    Private ReadOnly form As New Form1

    Public Sub New()
        Directory.CreateDirectory(folder)
        ' The window is shown so that the modal-form search in Click can tell it apart from
        ' dialogs by reference.
        form.Show()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        form.Dispose()
        Directory.Delete(folder, True)
    End Sub

    ' A save file of the given length, with 1234 at &HE104 and 1500000000 at &HE108 where they fit.
    Private Function MakeSave(ByVal length As Integer) As String
        ' Bytes follow i Mod 251 rather than being zero, so a stray write anywhere in the file
        ' changes the byte comparison in the save test.
        Dim bytes(length - 1) As Byte
        For i = 0 To length - 1
            bytes(i) = CByte(i Mod 251)
        Next
        ' &HE10C is &HE108 plus 4, so both values are placed only when the file reaches the end of
        ' the second UInt32; a length of &HE106 leaves just 2 bytes from &HE104.
        If length >= &HE10C Then
            BitConverter.GetBytes(1234UI).CopyTo(bytes, &HE104)
            BitConverter.GetBytes(1500000000UI).CopyTo(bytes, &HE108)
        End If
        ' Every call writes to the same name, so a later call within one test replaces the earlier
        ' file.
        Dim file = Path.Combine(folder, "autosave")
        IO.File.WriteAllBytes(file, bytes)
        Return file
    End Function

    ''' <summary>
    ''' Walks the control tree depth first, yielding each parent before its children.
    ''' </summary>
    Private Shared Iterator Function Descendants(ByVal parent As Control) As IEnumerable(Of Control)
        For Each child As Control In parent.Controls
            Yield child
            For Each grandchild In Descendants(child)
                Yield grandchild
            Next
        Next
    End Function

    ' Clicks a button of the form while a timer answers each modal form that opens: the file dialog with
    ' fileName, or Cancel where it is Nothing, and a message box with OK. Returns the texts it answered.
    Private Function Click(ByVal name As String, Optional ByVal fileName As String = Nothing) As List(Of String)
        Dim texts As New List(Of String)
        ' PerformClick below blocks inside each modal loop, and this timer keeps ticking there, so
        ' the handler answers one open form per 100 ms tick.
        Dim timer As New Timer With {.Interval = 100}
        AddHandler timer.Tick,
            Sub()
                Dim modal = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) f IsNot form AndAlso f.Visible)
                If modal Is Nothing Then Return
                ' The private msgbox_text field marks a message box; a form without it is taken to
                ' be the file dialog.
                Dim message = modal.GetType().GetField("msgbox_text", BindingFlags.Instance Or BindingFlags.NonPublic)
                Dim answer = "OK"
                If message IsNot Nothing Then
                    texts.Add(CStr(message.GetValue(modal)))
                Else
                    texts.Add(modal.Text)
                    ' The file name goes into the editable combo box; with no name the dialog is
                    ' cancelled instead.
                    Descendants(modal).First(Function(c) c.GetType() Is GetType(ComboBox) AndAlso CType(c, ComboBox).DropDownStyle = ComboBoxStyle.DropDown).Text = fileName
                    answer = If(fileName Is Nothing, "Cancel", "Open")
                End If
                Descendants(modal).OfType(Of Button)().First(Function(b) b.Text = answer).PerformClick()
            End Sub
        timer.Start()
        CType(form.Controls(name), Button).PerformClick()
        ' Reached only after every modal form has closed and the click handler has returned.
        timer.Dispose()
        Return texts
    End Function

    Private Function Field(ByVal name As String) As NumericUpDown
        Return CType(form.Controls(name), NumericUpDown)
    End Function

    <Fact>
    Public Sub StartKeepsTheProgramRunning()
        ' Launches the built assembly under mono; it must still be running after 4 seconds.
        Using program = Process.Start("mono", """" & GetType(Form1).Assembly.Location & """")
            Threading.Thread.Sleep(4000)
            Assert.False(program.HasExited)
            program.Kill()
        End Using
    End Sub

    <Fact>
    Public Sub OpenShowsBothValuesCappedToTheFields()
        ' 1234 appears unchanged, while 1500000000 is expected to show as 999999999, the cap this
        ' test expects from the Tech field.
        Assert.Equal({"open Autosave"}, Click("Button1", MakeSave(&HE200)))
        Assert.Equal(1234D, Field("skills").Value)
        Assert.Equal(999999999D, Field("Tech").Value)
        Field("skills").Value = 55
        ' Cancelling the dialog must leave the edited value 55 in place.
        Assert.Equal({"open Autosave"}, Click("Button1"))
        Assert.Equal(55D, Field("skills").Value)
    End Sub

    <Fact>
    Public Sub SaveWritesBothValuesLittleEndianAndNothingElse()
        Dim file = MakeSave(&HE200)
        Dim before = IO.File.ReadAllBytes(file)
        Click("Button1", file)
        Field("skills").Value = 4321
        Field("Tech").Value = 16909060
        Assert.Equal({"gamesave successfully modded"}, Click("Button2"))
        Dim expected = CType(before.Clone(), Byte())
        ' 4321 is &H10E1, giving E1 10 00 00 least significant byte first, and 16909060 is
        ' &H01020304, giving 04 03 02 01; all other bytes must match the original.
        expected(&HE104) = &HE1 : expected(&HE105) = &H10 : expected(&HE106) = 0 : expected(&HE107) = 0
        expected(&HE108) = 4 : expected(&HE109) = 3 : expected(&HE10A) = 2 : expected(&HE10B) = 1
        Assert.Equal(expected, IO.File.ReadAllBytes(file))
    End Sub

    <Fact>
    Public Sub SaveOrCancelledOpenBeforeAnyFile()
        ' Without a loaded file, Save only warns, and a cancelled Open leaves both fields at 0.
        Assert.Equal({"Load a file First !"}, Click("Button2"))
        Assert.Equal({"open Autosave"}, Click("Button1"))
        Assert.Equal(0D, Field("skills").Value)
        Assert.Equal(0D, Field("Tech").Value)
    End Sub

    <Fact>
    Public Sub ReadAndWriteErrorsAreShown()
        Dim shortFile = MakeSave(&HE106)
        Dim texts = Click("Button1", shortFile)
        Assert.Equal("open Autosave", texts(0))
        Assert.StartsWith("Could not Read save" & vbCrLf, texts(1))
        ' Opening with FileShare.None succeeds only if the failed read released its handle.
        IO.File.Open(shortFile, FileMode.Open, FileAccess.ReadWrite, FileShare.None).Dispose()

        Dim file = MakeSave(&HE200)
        Click("Button1", file)
        ' Deleting the file after it is opened makes the save fail, and the check below requires
        ' that the save does not recreate it.
        IO.File.Delete(file)
        Assert.StartsWith("unable to save file" & vbCrLf, Click("Button2").Single())
        Assert.False(IO.File.Exists(file))
    End Sub

    <Fact>
    Public Sub LinkHandsTheAddressToProcessStart()
        ' The script carries the link's target as its file name; running from the folder lets
        ' Process.Start find it there, and it leaves a marker file.
        Dim script = Path.Combine(folder, "www.360haven.com")
        IO.File.WriteAllText(script, "#!/bin/sh" & vbLf & "touch clicked" & vbLf)
        Process.Start("chmod", "+x " & script).WaitForExit()
        Dim link = CType(form.Controls("LinkLabel1"), LinkLabel)
        Dim workingFolder = Environment.CurrentDirectory
        Environment.CurrentDirectory = folder
        Try
            ' OnLinkClicked is protected, so reflection raises LinkClicked without mouse input.
            GetType(LinkLabel).GetMethod("OnLinkClicked", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(link, {New LinkLabelLinkClickedEventArgs(link.Links(0))})
        Finally
            Environment.CurrentDirectory = workingFolder
        End Try
        Dim clicked = Path.Combine(folder, "clicked")
        ' The script runs separately, so the test polls for the marker for up to 50 × 100 ms, or 5
        ' seconds.
        For i = 1 To 50
            If IO.File.Exists(clicked) Then Exit For
            Threading.Thread.Sleep(100)
        Next
        Assert.True(IO.File.Exists(clicked))
    End Sub
End Class
