' Drives Form1 as the program joins it; hvall.xml is the one beside the program (returnpath).
Public Class Form1Tests
    Implements IDisposable

    ''' <summary>
    ''' xUnit builds a new instance of this class for each test, so every test drives its own Form1.
    ''' </summary>
    Private ReadOnly f As New Form1
    ''' <summary>
    ''' The path comes from returnpath, so the tests read the same file the form writes.
    ''' </summary>
    Private ReadOnly xml As String = Path.Combine(returnpath(), "hvall.xml")

    Public Sub New()
        ' With the file gone, each test starts with no saved rows. The shared current index is
        ' reset as well, because it would otherwise carry over from the previous test.
        File.Delete(xml)
        current = -1
        ' Showing the form puts it in Application.OpenForms, which lets the idle handler in
        ' ClickAnswering tell it apart from the dialogs.
        f.Show()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        f.Dispose()
    End Sub

    ' Clicks a menu item and answers the dialogs it opens: box with the title, a message box with result.
    Private Sub ClickAnswering(ByVal item As MenuItem, ByVal title As String, Optional ByVal result As DialogResult = DialogResult.None)
        ' ShowDialog runs its own message loop, which raises Application.Idle. That lets this
        ' handler answer a dialog while PerformClick is still blocked. It takes the most recently
        ' opened form and returns early if that form is the main form or is not yet visible, then
        ' tries again on the next idle.
        Dim h As EventHandler = Sub()
                                    Dim d As Form = Application.OpenForms(Application.OpenForms.Count - 1)
                                    If d Is f OrElse Not d.Visible Then Return
                                    ' A box gets the title typed in and its button clicked. Any
                                    ' other form is closed by setting its DialogResult, which
                                    ' ShowDialog returns.
                                    If TypeOf d Is box Then
                                        CType(d, box).TextBox1.Text = title
                                        CType(d, box).Button1.PerformClick()
                                    Else
                                        d.DialogResult = result
                                    End If
                                End Sub
        ' The handler is attached only around the click, so it answers just the dialogs opened by
        ' this one item.
        AddHandler Application.Idle, h
        item.PerformClick()
        RemoveHandler Application.Idle, h
    End Sub

    Private Sub Save(ByVal text As String, ByVal title As String)
        ' Nuovo first, so current is -1 and Salva writes a new row instead of asking to overwrite.
        f.MenuItem1.PerformClick()
        f.TextBox1.Text = text
        ClickAnswering(f.MenuItem3, title)
    End Sub

    Private Function Rows() As String()
        ' Each col element becomes quote/lenqt/title in file order, for example "abc|ba/5/Prova".
        Return XDocument.Load(xml).Descendants("col").Select(Function(c) c.@quote & "/" & c.@lenqt & "/" & c.@title).ToArray()
    End Function

    Private Sub RightClick(ByVal index As Integer)
        Dim r As Rectangle = f.ListBox1.GetItemRectangle(index)
        ' The press lands 5 pixels from the row's left edge and halfway down the row. OnMouseDown
        ' is protected, so it is called through reflection, which raises MouseDown as a real right
        ' click would.
        Dim e As New MouseEventArgs(MouseButtons.Right, 1, r.X + 5, r.Y + r.Height \ 2, 0)
        GetType(Control).GetMethod("OnMouseDown", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f.ListBox1, {e})
    End Sub

    <Fact>
    Public Sub Typing_mirrors_the_letters_before_the_bar_and_counts_them()
        ' The test expects "abc" to become "abc|ba" with count 5. "abb" only gains "|a", giving 4.
        ' Text already holding a bar stays as typed, and the count of 5 there leaves out the space
        ' and "!".
        f.TextBox1.Text = "abc"
        Assert.Equal("abc|ba", f.TextBox1.Text)
        Assert.Equal("5", f.Label1.Text)
        f.TextBox1.Text = "abb"
        Assert.Equal("abb|a", f.TextBox1.Text)
        Assert.Equal("4", f.Label1.Text)
        f.TextBox1.Text = "abc|b à!"
        Assert.Equal("abc|b à!", f.TextBox1.Text)
        Assert.Equal("5", f.Label1.Text)
    End Sub

    <Fact>
    Public Sub Nuovo_empties_the_text_and_starts_a_new_entry()
        f.TextBox1.Text = "abc"
        ' current is set to a non-negative value first, to show that Nuovo puts it back to -1.
        current = 3
        f.MenuItem1.PerformClick()
        Assert.Equal("|", f.TextBox1.Text)
        Assert.Equal("0", f.Label1.Text)
        Assert.Equal(-1L, current)
    End Sub

    <Fact>
    Public Sub Salva_writes_the_titled_row_and_an_emptied_title_or_a_damaged_file_writes_nothing()
        Save("abc", "Prova")
        Assert.Equal({"abc|ba/5/Prova"}, Rows())
        Save("ama", "")
        Assert.Equal({"abc|ba/5/Prova"}, Rows())
        ' Dropping the closing root tag makes the XML unreadable. The save then answers its dialog
        ' with OK and must leave the file byte for byte as it was.
        File.WriteAllText(xml, File.ReadAllText(xml).Replace("</palyndromes>", ""))
        Dim damaged As String = File.ReadAllText(xml)
        f.MenuItem1.PerformClick()
        f.TextBox1.Text = "otto"
        ClickAnswering(f.MenuItem3, "Due", DialogResult.OK)
        Assert.Equal(damaged, File.ReadAllText(xml))
    End Sub

    <Fact>
    Public Sub Salva_after_Apri_overwrites_the_row_when_confirmed_and_appends_when_not()
        Save("abc", "Uno")
        Save("ama", "Due")
        ' Picking row 0 makes it current, so Salva asks before overwriting. Yes replaces that row
        ' and keeps its title Uno. No appends "otto" as a new row, and current moves to it, index
        ' 2.
        f.MenuItem4.PerformClick()
        f.ListBox1.SelectedIndex = 0
        f.TextBox1.Text = "abcd"
        ClickAnswering(f.MenuItem3, "", DialogResult.Yes)
        Assert.Equal({"abcd|cba/7/Uno", "ama|ma/5/Due"}, Rows())
        f.TextBox1.Text = "otto"
        ClickAnswering(f.MenuItem3, "Tre", DialogResult.No)
        Assert.Equal({"abcd|cba/7/Uno", "ama|ma/5/Due", "otto|tto/7/Tre"}, Rows())
        Assert.Equal(2L, current)
    End Sub

    <Fact>
    Public Sub Apri_lists_the_rows_and_picking_one_loads_its_text_and_stored_length()
        Save("abc", "Uno")
        Save("abb", "Due")
        f.MenuItem4.PerformClick()
        ' Items show the stored length in brackets, then the title. MenuItem7 closes the list.
        Assert.Equal({"(5) Uno", "(4) Due"}, f.ListBox1.Items.Cast(Of String)().ToArray())
        Assert.True(f.ListBox1.Visible)
        Assert.False(f.TextBox1.Enabled)
        f.MenuItem7.PerformClick()
        Assert.False(f.ListBox1.Visible)
        Assert.True(f.TextBox1.Enabled)
        ' The label then shows 9, so the count comes from the stored lenqt, not from recounting
        ' "abb|a".
        File.WriteAllText(xml, File.ReadAllText(xml).Replace("lenqt=""4""", "lenqt=""9"""))
        f.MenuItem4.PerformClick()
        f.ListBox1.SelectedIndex = 1
        Assert.Equal("abb|a", f.TextBox1.Text)
        Assert.Equal("9", f.Label1.Text)
        Assert.Equal(1L, current)
        Assert.False(f.ListBox1.Visible)
    End Sub

    <Fact>
    Public Sub The_right_button_chooses_the_row_for_Elimina_and_Seleziona()
        Save("abc", "Uno")
        Save("abb", "Due")
        Save("ama", "Tre")
        f.MenuItem4.PerformClick()
        ' A right click on row 1 chooses it without closing the list. MenuItem5 deletes that row
        ' and MenuItem6 loads it.
        RightClick(1)
        Assert.True(f.ListBox1.Visible)
        f.MenuItem5.PerformClick()
        Assert.Equal({"abc|ba/5/Uno", "ama|ma/5/Tre"}, Rows())
        f.MenuItem4.PerformClick()
        RightClick(1)
        f.MenuItem6.PerformClick()
        Assert.Equal("ama|ma", f.TextBox1.Text)
        Assert.Equal(1L, current)
        ' Deleting an earlier row keeps the loaded text on its own row.
        f.MenuItem4.PerformClick()
        ' "ama" (current 1) moves to index 0 once row 0 is deleted. The confirmed overwrite must
        ' land on it, giving "amo|ma" with title Tre.
        RightClick(0)
        f.MenuItem5.PerformClick()
        f.TextBox1.Text = "amo"
        ClickAnswering(f.MenuItem3, "", DialogResult.Yes)
        Assert.Equal({"amo|ma/5/Tre"}, Rows())
        File.WriteAllText(xml, File.ReadAllText(xml).Replace("</palyndromes>", ""))
        Dim damaged As String = File.ReadAllText(xml)
        ' With the file damaged, opening and deleting answer their dialogs with OK and must not
        ' change the file.
        ClickAnswering(f.MenuItem4, "", DialogResult.OK)
        RightClick(0)
        ClickAnswering(f.MenuItem5, "", DialogResult.OK)
        Assert.Equal(damaged, File.ReadAllText(xml))
    End Sub

    <Fact>
    Public Sub Opzioni_change_the_background_and_the_font()
        ' Dark blue goes with white text and gold with black. MenuItem12 clears bold and
        ' MenuItem13 sets size 11.
        f.MenuItem9.PerformClick()
        Assert.Equal(Color.DarkBlue, f.TextBox1.BackColor)
        Assert.Equal(Color.White, f.TextBox1.ForeColor)
        f.MenuItem10.PerformClick()
        Assert.Equal(Color.Gold, f.TextBox1.BackColor)
        Assert.Equal(Color.Black, f.TextBox1.ForeColor)
        f.MenuItem12.PerformClick()
        Assert.False(f.TextBox1.Font.Bold)
        f.MenuItem13.PerformClick()
        Assert.Equal(11.0F, f.TextBox1.Font.Size)
    End Sub

    <Fact>
    Public Sub Help_hands_readme_htm_to_xdg_open()
        Dim dir As String = Path.Combine(Path.GetTempPath(), "hvall-xdg")
        Dim log As String = Path.Combine(dir, "args")
        Directory.CreateDirectory(dir)
        File.Delete(log)
        ' This stub xdg-open, placed first on PATH, records its first argument. Writing to .tmp
        ' and then using mv makes the log appear complete, so the poll never reads a partial line.
        File.WriteAllText(Path.Combine(dir, "xdg-open"), "#!/bin/sh" & vbLf & "echo ""$1"" > " & log & ".tmp && mv " & log & ".tmp " & log & vbLf)
        Process.Start("chmod", "+x " & Path.Combine(dir, "xdg-open")).WaitForExit()
        Environment.SetEnvironmentVariable("PATH", dir & ":" & Environment.GetEnvironmentVariable("PATH"))
        f.MenuItem17.PerformClick()
        ' The loop polls for up to 10 seconds in 100 ms steps, in case the stub runs after the
        ' click returns.
        Dim waited As Integer = 0
        While Not File.Exists(log) AndAlso waited < 10000
            Threading.Thread.Sleep(100)
            waited += 100
        End While
        Dim page As String = File.ReadAllText(log).Trim()
        ' The argument must name readme.htm, and the file must exist.
        Assert.Equal("readme.htm", Path.GetFileName(page))
        Assert.True(File.Exists(page))
    End Sub
End Class
