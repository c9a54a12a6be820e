''' <summary>
''' Each test starts the editor as Main does, with the settings it reads cleared, and puts back the
''' settings it found when it ends. Menu items are clicked through the form's menu, as a user finds
''' them.
''' </summary>
Public Class Form1Tests
    Implements IDisposable

    ''' <summary>
    ''' Section and key pairs under "Test Star" that the editor reads when it starts: the window
    ''' position and the five recent-file slots ps0 to ps4. The index of each pair matches its saved
    ''' value in found.
    ''' </summary>
    Private Shared ReadOnly Keys As String()() = {New String() {"e_position", "left"}, New String() {"e_position", "top"},
        New String() {"e_history", "ps0"}, New String() {"e_history", "ps1"}, New String() {"e_history", "ps2"},
        New String() {"e_history", "ps3"}, New String() {"e_history", "ps4"}}
    ''' <summary>
    ''' Holds the value each key had before the test, in Keys order. vbNullChar marks a key that was
    ''' absent, because GetSetting returns the supplied default when no setting exists.
    ''' </summary>
    Private ReadOnly found As New List(Of String)
    Private ReadOnly forms As New List(Of Form1)
    ''' <summary>
    ''' A fresh temporary folder for each test instance. Quiz files and saved output go here, and
    ''' Dispose deletes it with everything in it.
    ''' </summary>
    Private ReadOnly dir As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
    ''' <summary>
    ''' Counts every modal dialog the timer answered, across all Answer calls in one test.
    ''' </summary>
    Private dialogs As Integer

    ''' <summary>
    ''' xUnit builds a new instance for each test, so the settings are recorded and then deleted
    ''' before every test. Form1 therefore starts as if it had never run.
    ''' </summary>
    Public Sub New()
        Directory.CreateDirectory(dir)
        For Each k In Keys
            found.Add(GetSetting("Test Star", k(0), k(1), vbNullChar))
            Forget(k)
        Next
    End Sub

    ''' <summary>
    ''' Forms are closed through Answer in case closing opens a dialog. The settings are restored
    ''' only afterwards, because closing writes position and history, as the last test shows.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        For Each f In forms
            If Not f.IsDisposed Then Answer(AddressOf f.Close)
        Next
        For n = 0 To Keys.Length - 1
            If found(n) = vbNullChar Then Forget(Keys(n)) Else SaveSetting("Test Star", Keys(n)(0), Keys(n)(1), found(n))
        Next
        Directory.Delete(dir, True)
    End Sub

    ''' <summary>
    ''' DeleteSetting raises an error when the section or key does not exist. The empty Catch makes
    ''' forgetting an absent key do nothing.
    ''' </summary>
    Private Shared Sub Forget(k As String())
        Try
            DeleteSetting("Test Star", k(0), k(1))
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Each form is recorded so Dispose can close it. Show runs the form's Load, which fills the
    ''' recent-file menu and the position from the settings.
    ''' </summary>
    Private Function Start() As Form1
        Dim f As New Form1
        forms.Add(f)
        f.Show()
        Return f
    End Function

    ''' <summary>
    ''' Runs action while a timer answers each dialog it opens: reply gets the dialog, else it is
    ''' answered No. dialogs counts them.
    ''' </summary>
    Private Sub Answer(action As Action, Optional reply As Action(Of Form) = Nothing)
        ' The timer's ticks arrive through the message loop that a modal ShowDialog runs, so they
        ' keep firing every 100 ms while action is blocked inside a dialog. Using stops the timer
        ' once action returns.
        Using t As New Timer With {.Interval = 100}
            AddHandler t.Tick, Sub()
                                   For Each d As Form In Application.OpenForms
                                       ' Only a visible modal form counts as a dialog, so the
                                       ' modeless editor window is never touched.
                                       If d.Modal AndAlso d.Visible Then
                                           dialogs += 1
                                           ' Setting DialogResult on a modal form closes it and
                                           ' lets ShowDialog return. Exit For answers one dialog
                                           ' per tick, so a dialog that follows is caught on a
                                           ' later tick.
                                           If reply Is Nothing Then d.DialogResult = DialogResult.No Else reply(d)
                                           Exit For
                                       End If
                                   Next
                               End Sub
            t.Start()
            action()
        End Using
    End Sub

    Private Sub Click(f As Form1, text As String, Optional reply As Action(Of Form) = Nothing)
        ' Searches the second-level items under every top-level menu. Single fails on zero or
        ' several matches, so a hidden recent-file slot cannot be clicked. Recent items read as
        ' number and base name, for example "1 quiz".
        Dim item = (From top In f.Menu.MenuItems.Cast(Of MenuItem)() From m In top.MenuItems.Cast(Of MenuItem)()
                    Where m.Text = text AndAlso m.Visible Select m).Single()
        Answer(AddressOf item.PerformClick, reply)
    End Sub

    ''' <summary>Saves as 上書き保存 does once its dialog has named the file.</summary>
    Private Sub Save(f As Form1, name As String)
        ' Sets the private Savefile path by reflection so that FileSave writes without showing the
        ' file dialog. The name may point into a subfolder that does not exist.
        GetType(Form1).GetField("Savefile", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).SetValue(f, Path.Combine(dir, name))
        Answer(AddressOf f.FileSave)
    End Sub

    Private Function Quiz(name As String, ParamArray lines() As String) As String
        File.WriteAllLines(Path.Combine(dir, name & ".txt"), lines)
        ' Returns the full path so a test can store it straight into a history slot.
        Return Path.Combine(dir, name & ".txt")
    End Function

    Private Shared Sub Fill(f As Form1, ParamArray texts() As String)
        f.pro.Text = texts(0)
        f.s1.Text = texts(1)
        f.s2.Text = texts(2)
        f.s3.Text = texts(3)
        ' The string is converted to the control's numeric value by VB's implicit conversion. It
        ' must fall inside AnsNo's range.
        f.AnsNo.Value = texts(4)
    End Sub

    Private Shared Function Shown(f As Form1) As String
        ' A blank question reads "||||1": four empty texts and an answer number of 1.
        Return String.Join("|", f.pro.Text, f.s1.Text, f.s2.Text, f.s3.Text, f.AnsNo.Value)
    End Function

    Private Shared Function Recent(f As Form1) As String
        ' Only visible recent items are joined, in menu order, so an empty history gives "".
        Return String.Join(",", From m In {f.MenuItem7, f.MenuItem8, f.MenuItem9, f.MenuItem10, f.MenuItem11} Where m.Visible Select m.Text)
    End Function

    Private Function Questions(f As Form1) As String()
        Save(f, "out.txt")
        ' A saved file has "ts" and the title, then five lines per question: prompt, three choices
        ' and answer. After Skip(2), index n Mod 5 = 0 keeps each prompt; for 15 lines these are
        ' indexes 0, 5 and 10. Saving also adds out.txt to the history.
        Return File.ReadAllLines(Path.Combine(dir, "out.txt")).Skip(2).Where(Function(l, n) n Mod 5 = 0).ToArray()
    End Function

    <Fact>
    Public Sub Start_ShowsTheStoredRecentFileAndThePicture()
        SaveSetting("Test Star", "e_history", "ps0", Path.Combine(dir, "q1.txt"))
        Dim f = Start()
        ' The stored file need not exist to be listed.
        Assert.Equal("1 q1", Recent(f))
        Assert.Equal(64, f.PictureBox1.Image.Width)
    End Sub

    <Fact>
    Public Sub Moving_KeepsWhatIsTyped()
        Dim f = Start()
        Fill(f, "Q1", "a", "b", "c", "2")
        f.Addition.PerformClick()
        Fill(f, "Q2", "d", "e", "f", "3")
        f.BnBack.PerformClick()
        ' The second Back is already on question 1 and stays there. Setting ProNo moves between
        ' questions just as the buttons do.
        f.BnBack.PerformClick()
        Assert.Equal("Q1|a|b|c|2", Shown(f))
        f.ProNo.Value = 2
        Assert.Equal("Q2|d|e|f|3", Shown(f))
        ' Next on the last question stays where it is.
        f.BnNext.PerformClick()
        Assert.Equal("Q2|d|e|f|3", Shown(f))
    End Sub

    <Fact>
    Public Sub Add_PutsABlankQuestionAtTheEnd()
        Dim f = Start()
        f.pro.Text = "Q1"
        f.Addition.PerformClick()
        f.pro.Text = "Q2"
        f.BnBack.PerformClick()
        ' Add from question 1 still appends at the end, so ProNo becomes 3 and not 2.
        f.Addition.PerformClick()
        Assert.Equal(3, f.ProNo.Value)
        Assert.Equal("||||1", Shown(f))
        f.pro.Text = "Q3"
        Assert.Equal({"Q1", "Q2", "Q3"}, Questions(f))
    End Sub

    <Fact>
    Public Sub Insert_PutsABlankQuestionBeforeTheCurrentOne()
        Dim f = Start()
        f.pro.Text = "Q1"
        f.Addition.PerformClick()
        Fill(f, "Q2", "a", "b", "c", "3")
        ' Insert at question 2 puts the blank there and pushes Q2 to question 3.
        f.Insert.PerformClick()
        Assert.Equal("||||1", Shown(f))
        f.pro.Text = "X"
        f.BnNext.PerformClick()
        Assert.Equal("Q2|a|b|c|3", Shown(f))
        Assert.Equal({"Q1", "X", "Q2"}, Questions(f))
    End Sub

    <Fact>
    Public Sub Delete_RemovesTheCurrentQuestionAndBlanksTheLastOne()
        Dim f = Start()
        f.pro.Text = "Q1"
        f.Addition.PerformClick()
        f.pro.Text = "Q2"
        f.Addition.PerformClick()
        f.pro.Text = "Q3"
        f.BnBack.PerformClick()
        ' Deleting question 2 shows the one that followed it. Deleting the last question then
        ' shows question 1, and deleting the only question blanks it.
        f.Delete.PerformClick()
        Assert.Equal("Q3", f.pro.Text)
        f.Delete.PerformClick()
        Assert.Equal(1, f.ProNo.Maximum)
        Assert.Equal("Q1", f.pro.Text)
        f.Delete.PerformClick()
        Assert.Equal("||||1", Shown(f))
    End Sub

    <Fact>
    Public Sub Save_WritesTheFormatAndListsTheFile()
        Dim f = Start()
        f.Title.Text = "T"
        ' CRLF and a lone LF are both written as the two characters \\. The second question has an
        ' empty prompt and is not written, so the file has only seven lines.
        Fill(f, "P" & vbCrLf & "Q", "a" & vbLf & "b", "b", "c", "3")
        f.Addition.PerformClick()
        f.s1.Text = "no prompt"
        Save(f, "quiz.txt")
        Assert.Equal({"ts", "T", "P\\Q", "a\\b", "b", "c", "3"}, File.ReadAllLines(Path.Combine(dir, "quiz.txt")))
        Assert.Equal("1 quiz", Recent(f))
    End Sub

    <Fact>
    Public Sub Save_ThatFails_SaysSoAndListsNothing()
        Dim f = Start()
        ' The save fails because the subfolder does not exist. One dialog reports the failure, and
        ' the history stays empty.
        Save(f, Path.Combine("missing", "quiz.txt"))
        Assert.Equal(1, dialogs)
        Assert.Equal("", Recent(f))
    End Sub

    <Fact>
    Public Sub Open_ReadsTheFileBack()
        ' The leftover "short" line does not make a third question, so ProNo.Maximum is 2. The \\
        ' in the prompt reads back as CRLF.
        SaveSetting("Test Star", "e_history", "ps0", Quiz("quiz", "ts", "T", "P\\Q", "", "b", "c", "", "R", "a", "b", "c", "3", "short"))
        Dim f = Start()
        Click(f, "1 quiz")
        Assert.Equal("T", f.Title.Text)
        ' The window caption becomes the file name followed by " - Test Star Editor".
        Assert.Equal("quiz.txt - Test Star Editor", f.Text)
        Assert.Equal("P" & vbCrLf & "Q||b|c|2", Shown(f))
        Assert.Equal(2, f.ProNo.Maximum)
    End Sub

    <Fact>
    Public Sub Open_RefusesWhatItCannotReadAndKeepsTheEditor()
        ' One file is refused for a first line other than "ts", the other for an answer that is
        ' not a number. Each refusal accounts for two of the four dialogs, and the editor's title
        ' is kept.
        SaveSetting("Test Star", "e_history", "ps0", Quiz("other", "x", "T", "P", "a", "b", "c", "1"))
        SaveSetting("Test Star", "e_history", "ps1", Quiz("broken", "ts", "T", "P", "a", "b", "c", "one"))
        Dim f = Start()
        f.Title.Text = "Mine"
        f.Addition.PerformClick()
        Click(f, "1 other")
        Click(f, "2 broken")
        Assert.Equal(4, dialogs)
        f.BnNext.PerformClick()
        Assert.Equal(1, f.ProNo.Value)
        Assert.Equal("Mine", f.Title.Text)
    End Sub

    <Fact>
    Public Sub Open_TitleOnlyFile_ThenNextAndAdd()
        ' A file with only the header and title still opens, and Next and Add then work from it.
        SaveSetting("Test Star", "e_history", "ps0", Quiz("title", "ts", "T"))
        Dim f = Start()
        Click(f, "1 title")
        Assert.Equal("T", f.Title.Text)
        Assert.Equal("title.txt - Test Star Editor", f.Text)
        f.BnNext.PerformClick()
        f.Addition.PerformClick()
        Assert.Equal(2, f.ProNo.Value)
    End Sub

    <Fact>
    Public Sub New_ClearsTitleBoxesAndQuestions()
        Dim f = Start()
        f.Title.Text = "T"
        f.Addition.PerformClick()
        Fill(f, "Q2", "a", "b", "c", "3")
        ' The question shown when New runs is answered No, yet the editor is still cleared. Typing
        ' again makes the next New ask again.
        Click(f, "新規作成")
        Assert.Equal(1, dialogs)
        Assert.Equal("", f.Title.Text)
        Assert.Equal("||||1", Shown(f))
        Assert.Equal(1, f.ProNo.Maximum)
        f.pro.Text = "Q"
        Click(f, "新規作成")
        Assert.Equal(2, dialogs)
    End Sub

    <Fact>
    Public Sub RecentFiles_KeepTheirOrderOnReopenAndClear()
        For n = 0 To 4
            SaveSetting("Test Star", "e_history", "ps" & n, Quiz("q" & n + 1, "ts", "T" & n + 1, "P", "a", "b", "c", "1"))
        Next
        Dim f = Start()
        ' Opening a file that is already listed leaves the order unchanged. Saving a new name puts
        ' it first and drops q5 from the end.
        Click(f, "3 q3")
        Assert.Equal("T3", f.Title.Text)
        Assert.Equal("1 q1,2 q2,3 q3,4 q4,5 q5", Recent(f))
        Save(f, "q6.txt")
        Assert.Equal("1 q6,2 q1,3 q2,4 q3,5 q4", Recent(f))
        Click(f, "ファイル履歴を消去")
        Assert.Equal("", Recent(f))
    End Sub

    <Fact>
    Public Sub CutCopyAndPaste_MoveAQuestionsTexts()
        Dim f = Start()
        ' Paste before anything was copied changes nothing. Clearing acts as a cut: paste brings
        ' back the texts it removed.
        Click(f, "解答を貼り付け")
        Assert.Equal("||||1", Shown(f))
        Fill(f, "Q1", "a", "b", "c", "3")
        Click(f, "問題と解答をクリア")
        Assert.Equal("||||1", Shown(f))
        f.Addition.PerformClick()
        Click(f, "解答を貼り付け")
        Assert.Equal("Q1|a|b|c|3", Shown(f))
        f.pro.Text = "Q2"
        Click(f, "解答をコピー")
        Assert.Equal("Q2|a|b|c|3", Shown(f))
        f.BnBack.PerformClick()
        Click(f, "解答を貼り付け")
        Assert.Equal("Q2|a|b|c|3", Shown(f))
    End Sub

    <Fact>
    Public Sub Version_ShowsTheNameAndVersion()
        Dim f = Start()
        Dim seen As String = Nothing
        ' The reply reads the dialog's labels and presses OK itself instead of taking the default
        ' No.
        Click(f, "バージョン情報",
              Sub(d)
                  Dim v = DirectCast(d, frmVer)
                  seen = v.Label1.Text & "|" & v.Label2.Text
                  v.OK.PerformClick()
              End Sub)
        Assert.Equal("Test Star Editor|バージョン " & GetType(Form1).Assembly.GetName().Version.ToString(), seen)
    End Sub

    <Fact>
    Public Sub Close_StoresPositionAndRecentFilesForTheNextStart()
        Dim f = Start()
        Save(f, "a.txt")
        Save(f, "b.txt")
        f.Left = 123
        f.Top = 45
        ' Closing stores the position and the history, most recent save first, for the next editor
        ' that starts.
        f.Close()
        Dim g = Start()
        Assert.Equal("123,45", g.Left & "," & g.Top)
        Assert.Equal("1 b,2 a", Recent(g))
    End Sub

End Class
