' Lists the ImageList controls declared in a VB6 form's .frm text, then turns the chosen list's
' images from the matching binary .frx into SQL Insert statements. Button1 must run first: it
' stores the picked path in OpenFileDialog1.FileName and fills ListBox1, and selecting an item
' reads that same path again. The selection handler takes key names and a starting offset from the
' .frm block, cuts the .frx bytes at a repeating three-byte marker, and pairs each slice with the
' next key in order. Option Compare Text makes the = and <> string tests ignore case.
Option Compare Text

Public Class Form1
    Private Sub Form1_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        SplitContainer3.Visible = False
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        OpenFileDialog1.Filter = "*.FRX|*.FRX"
        OpenFileDialog1.ShowDialog()
        ' The split panel is only shown once a file name is present; with no name the handler
        ' leaves before reading anything.
        If OpenFileDialog1.FileName <> "" Then SplitContainer3.Visible = True
        If OpenFileDialog1.FileName = "" Then Exit Sub
        ListBox1.Items.Clear()
        ' Only the all-upper and all-lower extension spellings are swapped to reach the .frm text
        ' file.
        Dim ReaderListBox As New IO.StreamReader(OpenFileDialog1.FileName.Replace(".FRX", ".FRM").Replace(".frx", ".frm"))
        While Not ReaderListBox.EndOfStream
            Dim Line As String = ReaderListBox.ReadLine()
            If Line.Contains("Begin MSComctlLib.ImageList ") Then
                ' The item is the text after the prefix, e.g. "Begin MSComctlLib.ImageList
                ' imgTools" gives "imgTools".
                ListBox1.Items.Add(Line.Replace("Begin MSComctlLib.ImageList", "").Trim())
            End If
        End While
        ReaderListBox.Close()
    End Sub

    Private Sub ListBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListBox1.SelectedIndexChanged

        ' The previous cursor is put back on every exit path below.
        Dim oldCsr As System.Windows.Forms.Cursor = Cursor
        Cursor = Cursors.WaitCursor

        Dim LstKeys As New Microsoft.VisualBasic.Collection
        Dim ImgOffset As Integer = -1
        Dim Reader As New IO.StreamReader(OpenFileDialog1.FileName.Replace(".FRX", ".FRM").Replace(".frx", ".frm"))
        'читаем структуру
        While Not Reader.EndOfStream
            ' Each line loses the prefix and is compared with the selection; lines from other
            ' controls simply fail to match.
            Dim CurrImgList As String = Reader.ReadLine().Replace("Begin MSComctlLib.ImageList", "").Trim()
            If CurrImgList = CType(sender, ListBox).SelectedItem.ToString().Trim() Then GoTo ReadKeys
        End While
        ' Reaching the end means no match, and a match on the very last line also stops here
        ' because no block follows it.
        If Reader.EndOfStream Then
            Reader.Close()
            Cursor = oldCsr
            Exit Sub
        End If
ReadKeys:
        While Not Reader.EndOfStream
            Dim line As String = Reader.ReadLine()
            If line.Contains("Key") Then
                ' The key is the text inside the first pair of double quotes, e.g. Key = "save"
                ' gives save.
                Dim LineParts As String() = line.Split("""")
                LstKeys.Add(LineParts(1))
            End If
            ' The list's images start at its first Picture offset, in hex after the colon.
            If line.Contains("Picture") And ImgOffset = -1 Then ImgOffset = Convert.ToInt32(line.Substring(line.LastIndexOf(":") + 1).Trim(), 16)
            ' Under Option Compare Text this also matches "End", which ends the block being read.
            If line.Trim() = "END" Then Exit While
        End While
        Reader.Close()

        If LstKeys.Count = 0 Then
            Cursor = oldCsr
            MsgBox(CType(sender, ListBox).SelectedItem.ToString() + " пуст.")
            Exit Sub
        End If

        Dim Stream As New IO.FileStream(OpenFileDialog1.FileName.Replace(".frm", ".frx"), IO.FileMode.Open, IO.FileAccess.Read, IO.FileShare.Read)

        ' VB arrays are sized by upper bound, so the buffer has one more element than the file,
        ' and that last byte stays zero.
        Dim Buffer(CInt(Stream.Length)) As Byte
        ProgressBar1.Maximum = Buffer.Length
        ProgressBar1.Step = 1
        ProgressBar1.Show()
        Stream.Read(Buffer, 0, CInt(Stream.Length))
        Stream.Close()

        Dim s As New System.Text.StringBuilder

        Dim i As Integer
        Dim j As Integer = 1
        ' Without a Picture line the scan starts at 0; the upper bound keeps index i + 2 inside
        ' the buffer.
        For i = Math.Max(ImgOffset, 0) To Buffer.Length - 3
            ProgressBar1.PerformStep()
            If Buffer(i) = 66 And Buffer(i + 1) = 77 And Buffer(i + 2) = 246 Then
                Dim k As Integer = i + 1
                Dim nextK As Integer = 0
                Do While k <= Buffer.Length - 3
                    If Buffer(k) = 66 And Buffer(k + 1) = 77 And Buffer(k + 2) = 246 Then
                        nextK = k
                        Exit Do
                    End If
                    k += 1
                Loop
                Dim Length As Integer
                ' If no later marker was found, k stopped at the file's last byte, so the last
                ' image runs on to the end of the file.
                If nextK = 0 Then
                    '.frx kolhoz
                    Length = (k - i + 1)
                Else
                    ' The slice ends 29 bytes before the next marker, e.g. i = 100 and nextK = 500
                    ' give Length 371, bytes 100 to 470.
                    Length = (nextK - 28 - i - 1)
                End If



                Dim arr(Length - 1) As Byte
                Array.Clear(arr, 0, arr.Length)
                Array.ConstrainedCopy(Buffer, i, arr, 0, Length)

                ' Each image becomes an Insert with a 0x hex literal, and single quotes in the key
                ' are doubled for the SQL string.
                s.AppendLine("Insert SY_Image(Image,Alias)")
                s.Append("Values(0x")
                For k = 0 To arr.Length - 1
                    s.Append(ToHex(arr(k)))
                Next
                s.AppendLine(",'" + CStr(LstKeys(j)).Replace("'", "''") + "')")
                ' Keys are used in order, one per marker; once the last key is used, further
                ' markers are ignored.
                If j < LstKeys.Count Then
                    j += 1
                Else
                    Exit For
                End If
            End If
        Next
        ProgressBar1.Hide()
        TextBox1.Text = s.ToString()
        Cursor = oldCsr
    End Sub

    ''' <summary>
    ''' Returns two upper-case hex digits, high nibble first, e.g. 171 gives "AB" and 5 gives "05".
    ''' </summary>
    Private Function ToHex(ByVal X As Byte) As String
        Select Case X \ 16
            Case 0
                ToHex = "0"
            Case 1
                ToHex = "1"
            Case 2
                ToHex = "2"
            Case 3
                ToHex = "3"
            Case 4
                ToHex = "4"
            Case 5
                ToHex = "5"
            Case 6
                ToHex = "6"
            Case 7
                ToHex = "7"
            Case 8
                ToHex = "8"
            Case 9
                ToHex = "9"
            Case 10
                ToHex = "A"
            Case 11
                ToHex = "B"
            Case 12
                ToHex = "C"
            Case 13
                ToHex = "D"
            Case 14
                ToHex = "E"
            Case 15
                ToHex = "F"
        End Select

        Select Case X Mod 16
            Case 0
                ToHex += "0"
            Case 1
                ToHex += "1"
            Case 2
                ToHex += "2"
            Case 3
                ToHex += "3"
            Case 4
                ToHex += "4"
            Case 5
                ToHex += "5"
            Case 6
                ToHex += "6"
            Case 7
                ToHex += "7"
            Case 8
                ToHex += "8"
            Case 9
                ToHex += "9"
            Case 10
                ToHex += "A"
            Case 11
                ToHex += "B"
            Case 12
                ToHex += "C"
            Case 13
                ToHex += "D"
            Case 14
                ToHex += "E"
            Case 15
                ToHex += "F"
        End Select
    End Function
End Class
