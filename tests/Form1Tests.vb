' Makes the main form the way My.MyApplication does when the program starts.
Friend Class App
    Inherits VB6_FRX_Parse_To_Image.My.MyApplication

    ''' <summary>
    ''' Builds and shows Form1 the same way the application framework does at startup, and hands it
    ''' back typed so tests can reach its controls.
    ''' </summary>
    Function Start() As Form1
        ' Fills MainForm with a new Form1 as the startup code would; MainForm stays unset until
        ' this runs.
        OnCreateMainForm()
        ' Showing the form raises its Load event, so the startup state the tests check is in
        ' place.
        MainForm.Show()
        Return CType(MainForm, Form1)
    End Function
End Class

Public Class Form1Tests
    Implements IDisposable

    Private Const Frm As String = "VERSION 5.00
Begin VB.Form Form1
   Begin MSComctlLib.ImageList ImageList1
      BeginProperty Images
         BeginProperty ListImage1
            Picture         =   ""Form1.frx"":0000
            Key             =   ""open""
         EndProperty
         BeginProperty ListImage2
            Picture         =   ""Form1.frx"":0023
            Key             =   ""it's""
         EndProperty
      EndProperty
   End
   Begin MSComctlLib.ImageList Empty
   End
   Begin MSComctlLib.ImageList ImageList2
      BeginProperty Images
         BeginProperty ListImage1
            Picture         =   ""Form1.frx"":0044
            Key             =   ""later""
         EndProperty
      EndProperty
   End
End
"
    ' Two images, each starting with the bytes 66, 77, 246, the first followed by 29 bytes
    ' before the second.
    Private Shared ReadOnly TwoImages As Byte() = {0, 0, 66, 77, 246, 1, 2, 3, 9, 9, 9, 9, 9, 9, 9, 9, 9, 9, 9, 9, 9, 9, 9, 9, 9, 9, 9, 9, 9, 9, 9, 9, 9, 9, 9, 9, 9, 66, 77, 246, 4, 5}

    ''' <summary>
    ''' A fresh random folder under the temp path; only ChooseFrx creates it, so Dispose deletes it
    ''' only if it exists.
    ''' </summary>
    Private ReadOnly Dir As String = IO.Path.Combine(IO.Path.GetTempPath(), IO.Path.GetRandomFileName())
    ''' <summary>
    ''' xUnit makes a new instance for each test, so each test gets its own form and folder.
    ''' </summary>
    Private ReadOnly Form As Form1 = New App().Start()
    ''' <summary>
    ''' PerformClick blocks inside the modal loop of a dialog, so this timer, which still ticks
    ''' there, is what answers the dialog.
    ''' </summary>
    Private WithEvents Answerer As New Timer With {.Interval = 100}
    Private Pending As Action(Of Form)

    Public Sub Dispose() Implements IDisposable.Dispose
        Answerer.Dispose()
        Form.Dispose()
        If IO.Directory.Exists(Dir) Then IO.Directory.Delete(Dir, True)
    End Sub

    ' Acts on the next modal window (a dialog or a message box) once it opens.
    Private Sub Answer(ByVal act As Action(Of Form))
        ' Must be set before the click that opens the dialog, since the click does not return
        ' until the dialog closes.
        Pending = act
        Answerer.Start()
    End Sub

    Private Sub Answerer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles Answerer.Tick
        ' Polls every 100 ms; the code treats the dialog or message box as a Form in OpenForms
        ' whose controls it can reach.
        Dim modal = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) f.Modal)
        If modal Is Nothing Then Exit Sub
        ' Stopped before the action runs, so a tick during the action cannot apply it a second
        ' time.
        Answerer.Stop()
        Pending(modal)
    End Sub

    ' Writes Form1.frm and Form1.frx, clicks Button1 and names the .frx in its file dialog.
    Private Sub ChooseFrx(ByVal frx As Byte())
        IO.Directory.CreateDirectory(Dir)
        IO.File.WriteAllText(IO.Path.Combine(Dir, "Form1.frm"), Frm)
        IO.File.WriteAllBytes(IO.Path.Combine(Dir, "Form1.frx"), frx)
        Answer(Sub(dialog)
                   ' The editable combo box is the file name box; a full path to the .frx is typed
                   ' into it.
                   dialog.Controls.OfType(Of ComboBox)().First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown).Text = IO.Path.Combine(Dir, "Form1.frx")
                   dialog.Controls.OfType(Of Button)().First(Function(b) b.Text = "Open").PerformClick()
               End Sub)
        Form.Button1.PerformClick()
    End Sub

    <Fact>
    Public Sub StartShowsFormWithItsIconAndHidesTheListPanel()
        ' Icons have no value equality, so both are saved to streams and the bytes are compared.
        Dim icon = CType(New ComponentModel.ComponentResourceManager(GetType(Form1)).GetObject("$this.Icon"), Drawing.Icon)
        Dim expected As New IO.MemoryStream, actual As New IO.MemoryStream
        icon.Save(expected)
        Form.Icon.Save(actual)
        Assert.Equal(expected.ToArray(), actual.ToArray())
        Assert.Equal("Парсинг рисунков из FRX-файла VB6", Form.Text)
        Assert.Equal("Укажите расположение FRX и FRM-файла", Form.Button1.Text)
        Assert.False(Form.SplitContainer3.Visible)
    End Sub

    <Fact>
    Public Sub ChoosingFrxListsTheImageListsOfTheFrmBesideIt()
        ChooseFrx(TwoImages)
        Assert.Equal({"ImageList1", "Empty", "ImageList2"}, Form.ListBox1.Items.Cast(Of String)())
        Assert.True(Form.SplitContainer3.Visible)
    End Sub

    <Fact>
    Public Sub ChoosingImageListWritesOneInsertPerImage()
        ' The expected hex is 66, 77, 246 written as 42 4D F6, then the bytes after each image's
        ' start; the key it's is written with its quote doubled, as it''s.
        ChooseFrx(TwoImages)
        Form.ListBox1.SelectedIndex = 0
        Dim expected = "Insert SY_Image(Image,Alias)" & Environment.NewLine &
                       "Values(0x424DF6010203,'open')" & Environment.NewLine &
                       "Insert SY_Image(Image,Alias)" & Environment.NewLine &
                       "Values(0x424DF60405,'it''s')" & Environment.NewLine
        Assert.Equal(expected, Form.TextBox1.Text)
        ' The progress bar is hidden again once the inserts are written.
        Assert.False(Form.ProgressBar1.Visible)
    End Sub

    <Fact>
    Public Sub ListIsFoundWhateverItsCaseAndTakesOnlyItsOwnKeysAndImages()
        ' A third image 29 bytes on, and a later list with a key of its own.
        ChooseFrx(TwoImages.Concat(Enumerable.Repeat(CByte(9), 29)).Concat({CByte(66), CByte(77), CByte(246)}).ToArray())
        ' The .frm is rewritten after loading and the list is still found under IMAGELIST1, so it
        ' is read again on selection and matched whatever the case.
        IO.File.WriteAllText(IO.Path.Combine(Dir, "Form1.frm"), Frm.Replace("ImageList ImageList1", "ImageList IMAGELIST1"))
        Form.ListBox1.SelectedIndex = 0
        Dim aliases = Text.RegularExpressions.Regex.Matches(Form.TextBox1.Text, ",'(.*)'\)").Cast(Of Text.RegularExpressions.Match)()
        ' The third image added to the .frx is not listed, because ImageList1 has only two keys.
        Assert.Equal({"open", "it''s"}, aliases.Select(Function(m) m.Groups(1).Value))
        ' A later list's images start at its first Picture offset in the .frx.
        Form.ListBox1.SelectedIndex = 2
        ' ImageList2's single image yields just 0x424DF6.
        Assert.Equal("Insert SY_Image(Image,Alias)" & Environment.NewLine & "Values(0x424DF6,'later')" & Environment.NewLine, Form.TextBox1.Text)
    End Sub

    <Fact>
    Public Sub ListWithNoKeysSaysSoAndWritesNothing()
        ChooseFrx(TwoImages)
        Dim message As String = Nothing
        Answer(Sub(box)
                   ' Reads the text from a non-public field of the message box form, then closes
                   ' the box so the selection can finish.
                   message = CStr(box.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(box))
                   box.Close()
               End Sub)
        Form.ListBox1.SelectedIndex = 1
        Assert.Equal("Empty пуст.", message)
        Assert.Equal("", Form.TextBox1.Text)
    End Sub

    <Fact>
    Public Sub DialogLeftWithNoNameReadsNothing()
        ' Closing the dialog without a name must leave the list empty and the panel hidden.
        Answer(Sub(dialog) dialog.Close())
        Form.Button1.PerformClick()
        Assert.Empty(Form.ListBox1.Items)
        Assert.False(Form.SplitContainer3.Visible)
    End Sub
End Class
