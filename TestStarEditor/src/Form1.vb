' Edits a set of multiple-choice questions, each with a prompt, three option texts and the number
' of the correct option, and reads and writes them as a line-based text file that starts with a
' "ts" marker line. All questions live in the array Q, and one at a time is shown in the form's
' text boxes at the position given by ProNo; lblSave copies the boxes into Q and lblPrint copies Q
' back, so every action that moves, adds or removes a question saves first. FileLoad and FileSave
' convert between Q and the file, and both push the path onto a five-entry recent-files list.
' End_Save and Form1_Load persist that list and the window position through the VB settings store,
' and SaveYN offers to save before any action that replaces the current set.
Imports System.IO

Public Class Form1
    Inherits System.Windows.Forms.Form

#Region " Windows フォーム デザイナで生成されたコード "

    Public Sub New()
        MyBase.New()

        'この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

    End Sub

#End Region

    ''' <summary>
    ''' Windows Forms and the common file dialogs need a single-threaded apartment.
    ''' </summary>
    <STAThread()> _
    Shared Sub Main()
        Application.Run(New Form1)
    End Sub

    ''' <summary>
    ''' One question: a prompt, three option texts and the number of the correct option.
    ''' </summary>
    Private Structure info
        Dim strPro As String
        Dim strS1 As String
        Dim strS2 As String
        Dim strS3 As String
        ''' <summary>
        ''' 1, 2 or 3 selects the correct one among strS1 to strS3; 0 means no answer is stored yet,
        ''' which lblPrint treats as leaving AnsNo unchanged.
        ''' </summary>
        Dim intAns As Integer
    End Structure

    ''' <summary>
    ''' Holds every question; entry k is the one shown while ProNo.Value is k + 1. It always keeps
    ''' at least one entry.
    ''' </summary>
    Private Q(0) As info
    ''' <summary>
    ''' Highest index in Q, so the question count minus one; each ReDim of Q uses it, and
    ''' ProNo.Maximum is kept at intPR + 1.
    ''' </summary>
    Private intPR As Integer

    Private strTitle As String
    Private ofd As New OpenFileDialog
    Private sfd As New SaveFileDialog

    Private Openfile As String
    ''' <summary>
    ''' Shared by the For loops in FileLoad, FileSave and MenuItem12_Click, and SaveYN stores the
    ''' message box result in it.
    ''' </summary>
    Private i As Integer
    ''' <summary>
    ''' File number from FreeFile, used by both FileLoad and FileSave.
    ''' </summary>
    Private Filenum As Integer
    Private Readline As String
    Private intTN As Integer
    Private Savefile As String
    ''' <summary>
    ''' Recent files, newest at index 0 and "" for an unused slot; slots fill from 0 without gaps,
    ''' because entries are only added by shifting at the front and only cleared all together.
    ''' MenuItem7 to MenuItem11 display them.
    ''' </summary>
    Private strPS(4) As String
    ''' <summary>
    ''' Buffer for one question, filled by cut (MenuItem20) and copy (MenuItem18) and read by paste
    ''' (MenuItem19); CopyAns stays 0 until the first cut or copy.
    ''' </summary>
    Private CopyPro As String
    Private Copys1 As String
    Private Copys2 As String
    Private Copys3 As String
    Private CopyAns As Integer

    Private Sub MenuItem4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem4.Click
        Dim verDialog As New frmVer
        verDialog.ShowDialog()
    End Sub

    ''' <summary>
    ''' End stops the program at once, so the save prompt and End_Save have to run before it.
    ''' </summary>
    Private Sub MenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem2.Click
        SaveYN()
        End_Save()
        End
    End Sub

    ''' <summary>
    ''' Writes all five history slots, empty ones included, so a cleared list is still empty at the
    ''' next start.
    ''' </summary>
    Public Sub End_Save()
        SaveSetting("Test Star", "e_position", "left", Me.Left)
        SaveSetting("Test Star", "e_position", "top", Me.Top)
        SaveSetting("Test Star", "e_history", "ps0", strPS(0))
        SaveSetting("Test Star", "e_history", "ps1", strPS(1))
        SaveSetting("Test Star", "e_history", "ps2", strPS(2))
        SaveSetting("Test Star", "e_history", "ps3", strPS(3))
        SaveSetting("Test Star", "e_history", "ps4", strPS(4))
    End Sub

    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        intPR = 0 'データがまだない
        ' 99999 is returned only when no position was ever saved; on a first run the form then
        ' keeps its designer position.
        If GetSetting("Test Star", "e_position", "left", 99999) <> 99999 Then
            Me.Left = GetSetting("Test Star", "e_position", "left", 0)
            Me.Top = GetSetting("Test Star", "e_position", "top", 0)
        End If
        ' A missing slot reads as "" and its menu item stays hidden. MenuItem12 and MenuItem13 are
        ' shown only together with slot 0, since the slots fill from 0.
        strPS(0) = GetSetting("Test Star", "e_history", "ps0", "")
        If strPS(0) <> "" Then
            MenuItem7.Text = "1 " & System.IO.Path.GetFileNameWithoutExtension(strPS(0))
            MenuItem7.Visible = True
            MenuItem12.Visible = True
            MenuItem13.Visible = True
        End If
        strPS(1) = GetSetting("Test Star", "e_history", "ps1", "")
        If strPS(1) <> "" Then
            MenuItem8.Text = "2 " & System.IO.Path.GetFileNameWithoutExtension(strPS(1))
            MenuItem8.Visible = True
        End If
        strPS(2) = GetSetting("Test Star", "e_history", "ps2", "")
        If strPS(2) <> "" Then
            MenuItem9.Text = "3 " & System.IO.Path.GetFileNameWithoutExtension(strPS(2))
            MenuItem9.Visible = True
        End If
        strPS(3) = GetSetting("Test Star", "e_history", "ps3", "")
        If strPS(3) <> "" Then
            MenuItem10.Text = "4 " & System.IO.Path.GetFileNameWithoutExtension(strPS(3))
            MenuItem10.Visible = True
        End If
        strPS(4) = GetSetting("Test Star", "e_history", "ps4", "")
        If strPS(4) <> "" Then
            MenuItem11.Text = "5 " & System.IO.Path.GetFileNameWithoutExtension(strPS(4))
            MenuItem11.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Closing the window any other way gets the same save prompt and persistence as the exit menu.
    ''' </summary>
    Private Sub Form1_closed(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        SaveYN()
        End_Save()
    End Sub

    ''' <summary>
    ''' Appends a blank question and moves to it. Maximum is raised before Value because a
    ''' NumericUpDown rejects a Value above its Maximum. The new entry has intAns 0, so AnsNo keeps
    ''' the previous question's answer.
    ''' </summary>
    Private Sub Addition_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Addition.Click
        lblSave()
        intPR = intPR + 1
        ReDim Preserve Q(intPR)
        ProNo.Maximum = intPR + 1
        ProNo.Value = intPR + 1
        lblPrint()
        pro.Focus()
    End Sub

    ''' <summary>
    ''' Shows the entry at ProNo's position; a string never set shows as an empty box.
    ''' </summary>
    Public Sub lblPrint()
        pro.Text = Q(ProNo.Value - 1).strPro
        s1.Text = Q(ProNo.Value - 1).strS1
        s2.Text = Q(ProNo.Value - 1).strS2
        s3.Text = Q(ProNo.Value - 1).strS3
        If Q(ProNo.Value - 1).intAns <> 0 Then
            AnsNo.Value = Q(ProNo.Value - 1).intAns
        End If
    End Sub

    ''' <summary>
    ''' Must run before ProNo changes, because ValueChanged calls lblPrint, which overwrites the
    ''' boxes with the stored entry and would drop unsaved edits.
    ''' </summary>
    Public Sub lblSave()
        Q(ProNo.Value - 1).strPro = pro.Text
        Q(ProNo.Value - 1).strS1 = s1.Text
        Q(ProNo.Value - 1).strS2 = s2.Text
        Q(ProNo.Value - 1).strS3 = s3.Text
        Q(ProNo.Value - 1).intAns = AnsNo.Value
    End Sub

    ''' <summary>
    ''' Only redisplays and never saves, so every caller that changes ProNo calls lblSave first.
    ''' </summary>
    Private Sub ProNo_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ProNo.ValueChanged
        lblPrint()
    End Sub

    ''' <summary>
    ''' Puts a blank question at the current position and moves it and all later ones one place
    ''' back. The loop runs downward so each entry is copied before it is overwritten. Example:
    ''' three questions at position 2 gives intPR 3, then i = 3 copies index 2 to 3 and i = 2 copies
    ''' index 1 to 2. Index 1 keeps the old question until the next lblSave stores the cleared boxes
    ''' there. ProNo.Value does not change, so no ValueChanged is raised.
    ''' </summary>
    Private Sub Insert_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Insert.Click
        lblSave()
        intPR = intPR + 1
        ReDim Preserve Q(intPR)
        ProNo.Maximum = intPR + 1
        For i As Integer = intPR To ProNo.Value Step -1
            Q(i).strPro = Q(i - 1).strPro
            Q(i).strS1 = Q(i - 1).strS1
            Q(i).strS2 = Q(i - 1).strS2
            Q(i).strS3 = Q(i - 1).strS3
            Q(i).intAns = Q(i - 1).intAns
        Next
        pro.Text = ""
        s1.Text = ""
        s2.Text = ""
        s3.Text = ""
        AnsNo.Value = 1
        pro.Focus()
    End Sub

    Private Sub Delete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Delete.Click
        ' intPR 0 means a single question; Q never shrinks below one entry, so that case only
        ' blanks the question.
        If intPR <> 0 Then
            lblSave()
            ' Closes the gap by moving each later entry one place forward. Example: three
            ' questions, deleting number 2, gives i = 1 only, copying Q(2) into Q(1); intPR then
            ' becomes 1 and the ReDim drops the last entry.
            For i As Integer = ProNo.Value - 1 To intPR - 1
                Q(i).strPro = Q(i + 1).strPro
                Q(i).strS1 = Q(i + 1).strS1
                Q(i).strS2 = Q(i + 1).strS2
                Q(i).strS3 = Q(i + 1).strS3
                Q(i).intAns = Q(i + 1).intAns
            Next
            intPR = intPR - 1
            ReDim Preserve Q(intPR)
            ' When the last question was deleted, ProNo's value has to be at or below this new
            ' maximum before lblPrint reads Q(ProNo.Value - 1).
            ProNo.Maximum = intPR + 1
        Else
            pro.Text = ""
            s1.Text = ""
            s2.Text = ""
            s3.Text = ""
            AnsNo.Value = 1
            ' Stores the blanks, so the single entry ends up empty with answer 1.
            lblSave()
        End If
        ' Shows whichever question now sits at ProNo's position.
        lblPrint()
        pro.Focus()
    End Sub

    Private Sub BnBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BnBack.Click
        lblSave()
        ' At the first question the position stays, and lblPrint just shows the entry that was
        ' saved.
        If ProNo.Value <> 1 Then
            ProNo.Value = ProNo.Value - 1
        End If
        lblPrint()
    End Sub

    Private Sub BnNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BnNext.Click
        lblSave()
        ' The last position is intPR + 1.
        If ProNo.Value <> intPR + 1 Then
            ProNo.Value = ProNo.Value + 1
        End If
        lblPrint()
    End Sub

    ''' <summary>
    ''' Stores the boxes into Q only; nothing is written to disk.
    ''' </summary>
    Private Sub BnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BnSave.Click
        lblSave()
    End Sub

    ''' <summary>
    ''' Starts a new set with one blank question. Openfile is emptied so later save dialogs suggest
    ''' the title or the default name. Q is reset before ProNo.Value, so the lblPrint raised by
    ''' ValueChanged reads the fresh empty entry, and Value goes to 1 before Maximum drops to 1. The
    ''' window caption is not reset.
    ''' </summary>
    Private Sub MenuItem14_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem14.Click
        SaveYN()
        Title.Text = ""
        pro.Text = ""
        s1.Text = ""
        s2.Text = ""
        s3.Text = ""
        AnsNo.Value = 1
        Openfile = ""
        ReDim Q(0)
        intPR = 0
        ProNo.Value = 1
        ProNo.Maximum = 1
    End Sub

    Private Sub MenuItem5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem5.Click
        SaveYN()
        ofd.Filter = "テキスト文書(*.txt)|*.txt|すべてのファイル(*.*)|*.*"
        ' A cancelled dialog leaves the current set as it is.
        If ofd.ShowDialog() = DialogResult.OK Then
            Openfile = ofd.FileName
            FileLoad()
        End If
    End Sub

    ''' <summary>
    ''' Reads the file in two passes: the first counts lines, the second fills Q. The layout is the
    ''' "ts" marker, the title, then five lines per question: prompt, three options and the answer
    ''' number.
    ''' </summary>
    Public Sub FileLoad()
        Filenum = FreeFile()
        Dim intLine As Integer
        Try
            FileOpen(Filenum, Openfile, OpenMode.Input)
            intLine = -1
            Readline = LineInput(Filenum)
            ' GoTo skips the rejection only when the marker matches; any other first line shows a
            ' message and keeps the current questions. An empty file makes LineInput fail and goes
            ' to Catch.
            If Readline = "ts" Then GoTo jump
            MsgBox("ファイルが正しく開けませんでした。" & vbCrLf & "Test Starの問題ファイルではありません。", MsgBoxStyle.Information)
            FileClose(Filenum)
            Exit Sub
jump:
            Do While Not EOF(Filenum)
                Readline = LineInput(Filenum)
                intLine = intLine + 1
                If intLine = 0 Then strTitle = Readline
            Loop
            FileClose(Filenum)
            ' Int rounds down: a title plus 12 lines gives Int(2.4) = 2 questions and intTN 1, and
            ' the two extra lines are ignored. With fewer than five lines intTN is negative, so Q
            ' and intPR stay as they were, while Title still gets the title read in the first
            ' pass.
            intLine = Int(intLine / 5)
            intTN = intLine - 1
            If intTN >= 0 Then
                ReDim Q(intTN)
                intPR = intTN
                ProNo.Maximum = intTN + 1
                ' Reopens from the start and reads the marker and the title again before the
                ' question lines.
                FileOpen(Filenum, Openfile, OpenMode.Input)
                Readline = LineInput(Filenum)
                Readline = LineInput(Filenum)
                strTitle = Readline
                For i = 0 To intTN
                    Readline = LineInput(Filenum)
                    Q(i).strPro = Readline
                    Readline = LineInput(Filenum)
                    Q(i).strS1 = Readline
                    Readline = LineInput(Filenum)
                    Q(i).strS2 = Readline
                    Readline = LineInput(Filenum)
                    Q(i).strS3 = Readline
                    Readline = LineInput(Filenum)
                    ' "\\" is two backslash characters, since VB strings have no escapes; FileSave
                    ' writes them in place of line breaks, and here they become CRLF again.
                    Q(i).strPro = Replace(Q(i).strPro, "\\", vbCrLf)
                    Q(i).strS1 = Replace(Q(i).strS1, "\\", vbCrLf)
                    Q(i).strS2 = Replace(Q(i).strS2, "\\", vbCrLf)
                    Q(i).strS3 = Replace(Q(i).strS3, "\\", vbCrLf)
                    ' An empty answer line picks the first non-empty option: S1 "" and S2 "x"
                    ' gives 2, and 3 when both are empty.
                    If Readline = "" Then
                        If Q(i).strS1 <> "" Then
                            Q(i).intAns = 1
                        ElseIf Q(i).strS2 <> "" Then
                            Q(i).intAns = 2
                        Else
                            Q(i).intAns = 3
                        End If
                    Else
                        ' A non-numeric answer fails the conversion and lands in Catch, where Q,
                        ' intPR and ProNo.Maximum keep the new size with only the entries read so
                        ' far.
                        Q(i).intAns = Readline
                    End If
                Next
                FileClose(Filenum)
            End If
            ' The caption changes only after the whole file was read.
            Me.Text = System.IO.Path.GetFileName(Openfile) & " - Test Star Editor"
        Catch
            MsgBox("ファイルが正しく開けませんでした。" & vbCrLf & "読み込みに関するエラーが発生しました。", MsgBoxStyle.Information)
            FileClose(Filenum)
            Exit Sub
        End Try
        Title.Text = strTitle
        ' Setting Value raises ValueChanged only if the position was elsewhere; the explicit
        ' lblPrint covers the case where it was already 1.
        ProNo.Value = 1
        lblPrint()
        ' A path already in any slot is not added again and keeps its place. Otherwise it goes to
        ' slot 0 and the others move down one; the branch chosen is the first empty slot, and when
        ' all five are used the last branch drops strPS(4). Example: A, B, C, "", "" and opening D
        ' gives D, A, B, C, "".
        If Openfile <> strPS(0) And Openfile <> strPS(1) And Openfile <> strPS(2) And Openfile <> strPS(3) And Openfile <> strPS(4) Then
            If strPS(0) = "" Then
                strPS(0) = Openfile
                MenuItem7.Visible = True
                MenuItem7.Text = "1 " & System.IO.Path.GetFileNameWithoutExtension(strPS(0))
                MenuItem12.Visible = True
                MenuItem13.Visible = True
            ElseIf strPS(1) = "" Then
                strPS(1) = strPS(0)
                strPS(0) = Openfile
                MenuItem7.Text = "1 " & System.IO.Path.GetFileNameWithoutExtension(strPS(0))
                MenuItem8.Text = "2 " & System.IO.Path.GetFileNameWithoutExtension(strPS(1))
                MenuItem8.Visible = True
            ElseIf strPS(2) = "" Then
                strPS(2) = strPS(1)
                strPS(1) = strPS(0)
                strPS(0) = Openfile
                MenuItem7.Text = "1 " & System.IO.Path.GetFileNameWithoutExtension(strPS(0))
                MenuItem8.Text = "2 " & System.IO.Path.GetFileNameWithoutExtension(strPS(1))
                MenuItem9.Text = "3 " & System.IO.Path.GetFileNameWithoutExtension(strPS(2))
                MenuItem9.Visible = True
            ElseIf strPS(3) = "" Then
                strPS(3) = strPS(2)
                strPS(2) = strPS(1)
                strPS(1) = strPS(0)
                strPS(0) = Openfile
                MenuItem7.Text = "1 " & System.IO.Path.GetFileNameWithoutExtension(strPS(0))
                MenuItem8.Text = "2 " & System.IO.Path.GetFileNameWithoutExtension(strPS(1))
                MenuItem9.Text = "3 " & System.IO.Path.GetFileNameWithoutExtension(strPS(2))
                MenuItem10.Text = "4 " & System.IO.Path.GetFileNameWithoutExtension(strPS(3))
                MenuItem10.Visible = True
            ElseIf strPS(4) = "" Then
                strPS(4) = strPS(3)
                strPS(3) = strPS(2)
                strPS(2) = strPS(1)
                strPS(1) = strPS(0)
                strPS(0) = Openfile
                MenuItem7.Text = "1 " & System.IO.Path.GetFileNameWithoutExtension(strPS(0))
                MenuItem8.Text = "2 " & System.IO.Path.GetFileNameWithoutExtension(strPS(1))
                MenuItem9.Text = "3 " & System.IO.Path.GetFileNameWithoutExtension(strPS(2))
                MenuItem10.Text = "4 " & System.IO.Path.GetFileNameWithoutExtension(strPS(3))
                MenuItem11.Text = "5 " & System.IO.Path.GetFileNameWithoutExtension(strPS(4))
                MenuItem11.Visible = True
            Else
                strPS(4) = strPS(3)
                strPS(3) = strPS(2)
                strPS(2) = strPS(1)
                strPS(1) = strPS(0)
                strPS(0) = Openfile
                MenuItem7.Text = "1 " & System.IO.Path.GetFileNameWithoutExtension(strPS(0))
                MenuItem8.Text = "2 " & System.IO.Path.GetFileNameWithoutExtension(strPS(1))
                MenuItem9.Text = "3 " & System.IO.Path.GetFileNameWithoutExtension(strPS(2))
                MenuItem10.Text = "4 " & System.IO.Path.GetFileNameWithoutExtension(strPS(3))
                MenuItem11.Text = "5 " & System.IO.Path.GetFileNameWithoutExtension(strPS(4))
            End If
        End If
    End Sub

    ''' <summary>
    ''' Empties all five slots and hides their items along with MenuItem12 and MenuItem13; the
    ''' settings store changes only when End_Save runs.
    ''' </summary>
    Private Sub MenuItem12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem12.Click
        For i = 0 To 4
            strPS(i) = ""
        Next
        MenuItem7.Visible = False
        MenuItem8.Visible = False
        MenuItem9.Visible = False
        MenuItem10.Visible = False
        MenuItem11.Visible = False
        MenuItem12.Visible = False
        MenuItem13.Visible = False
    End Sub

    ''' <summary>
    ''' The path is already listed, so loading it leaves the history order unchanged.
    ''' </summary>
    Private Sub MenuItem7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem7.Click
        SaveYN()
        Openfile = strPS(0)
        FileLoad()
    End Sub

    Private Sub MenuItem8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem8.Click
        SaveYN()
        Openfile = strPS(1)
        FileLoad()
    End Sub

    Private Sub MenuItem9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem9.Click
        SaveYN()
        Openfile = strPS(2)
        FileLoad()
    End Sub

    Private Sub MenuItem10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem10.Click
        SaveYN()
        Openfile = strPS(3)
        FileLoad()
    End Sub

    Private Sub MenuItem11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem11.Click
        SaveYN()
        Openfile = strPS(4)
        FileLoad()
    End Sub

    Private Sub MenuItem16_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem16.Click
        ' Suggests the open file's name, else the title plus ".txt", else a fixed default name.
        If Openfile <> "" Then
            sfd.FileName = System.IO.Path.GetFileName(Openfile)
        ElseIf Title.Text <> "" Then
            sfd.FileName = Title.Text & ".txt"
        Else
            sfd.FileName = "無題.txt"
        End If
        sfd.Filter = "テキスト文書(*.txt)|*.txt|すべてのファイル(*.*)|*.*"
        If sfd.ShowDialog() = DialogResult.OK Then
            Console.WriteLine(sfd.FileName)
            Savefile = sfd.FileName
            FileSave()
        End If
    End Sub

    ''' <summary>
    ''' Calls lblSave first so the question in the boxes is included, then writes the layout
    ''' FileLoad reads.
    ''' </summary>
    Public Sub FileSave()
        lblSave()
        Try
            Filenum = FreeFile()
            FileOpen(Filenum, Savefile, OpenMode.Output)
            ' Print writes text as given, so each line carries its own vbCrLf.
            Print(Filenum, "ts" & vbCrLf)
            strTitle = Title.Text
            Print(Filenum, strTitle & vbCrLf)
            For i = 0 To intPR
                ' CRLF is replaced before a lone LF, so one Windows line break becomes one marker:
                ' "a" & vbCrLf & "b" becomes "a\\b", where the other order would leave a CR
                ' behind. The entries in Q are rewritten, so after a save they hold the markers
                ' instead of line breaks.
                Q(i).strPro = Replace(Replace(Q(i).strPro, vbCrLf, "\\"), vbLf, "\\")
                Q(i).strS1 = Replace(Replace(Q(i).strS1, vbCrLf, "\\"), vbLf, "\\")
                Q(i).strS2 = Replace(Replace(Q(i).strS2, vbCrLf, "\\"), vbLf, "\\")
                Q(i).strS3 = Replace(Replace(Q(i).strS3, vbCrLf, "\\"), vbLf, "\\")
                ' A question with an empty prompt is not written and is gone after the next load;
                ' if every prompt is empty, the file holds only the marker and the title.
                If Q(i).strPro <> "" Then
                    Print(Filenum, Q(i).strPro & vbCrLf)
                    Print(Filenum, Q(i).strS1 & vbCrLf)
                    Print(Filenum, Q(i).strS2 & vbCrLf)
                    Print(Filenum, Q(i).strS3 & vbCrLf)
                    Print(Filenum, Q(i).intAns & vbCrLf)
                End If
            Next
            ' Same history update as in FileLoad, keyed on the saved path.
            If Savefile <> strPS(0) And Savefile <> strPS(1) And Savefile <> strPS(2) And Savefile <> strPS(3) And Savefile <> strPS(4) Then
                If strPS(0) = "" Then
                    strPS(0) = Savefile
                    MenuItem7.Visible = True
                    MenuItem7.Text = "1 " & System.IO.Path.GetFileNameWithoutExtension(strPS(0))
                    MenuItem12.Visible = True
                    MenuItem13.Visible = True
                ElseIf strPS(1) = "" Then
                    strPS(1) = strPS(0)
                    strPS(0) = Savefile
                    MenuItem7.Text = "1 " & System.IO.Path.GetFileNameWithoutExtension(strPS(0))
                    MenuItem8.Text = "2 " & System.IO.Path.GetFileNameWithoutExtension(strPS(1))
                    MenuItem8.Visible = True
                ElseIf strPS(2) = "" Then
                    strPS(2) = strPS(1)
                    strPS(1) = strPS(0)
                    strPS(0) = Savefile
                    MenuItem7.Text = "1 " & System.IO.Path.GetFileNameWithoutExtension(strPS(0))
                    MenuItem8.Text = "2 " & System.IO.Path.GetFileNameWithoutExtension(strPS(1))
                    MenuItem9.Text = "3 " & System.IO.Path.GetFileNameWithoutExtension(strPS(2))
                    MenuItem9.Visible = True
                ElseIf strPS(3) = "" Then
                    strPS(3) = strPS(2)
                    strPS(2) = strPS(1)
                    strPS(1) = strPS(0)
                    strPS(0) = Savefile
                    MenuItem7.Text = "1 " & System.IO.Path.GetFileNameWithoutExtension(strPS(0))
                    MenuItem8.Text = "2 " & System.IO.Path.GetFileNameWithoutExtension(strPS(1))
                    MenuItem9.Text = "3 " & System.IO.Path.GetFileNameWithoutExtension(strPS(2))
                    MenuItem10.Text = "4 " & System.IO.Path.GetFileNameWithoutExtension(strPS(3))
                    MenuItem10.Visible = True
                ElseIf strPS(4) = "" Then
                    strPS(4) = strPS(3)
                    strPS(3) = strPS(2)
                    strPS(2) = strPS(1)
                    strPS(1) = strPS(0)
                    strPS(0) = Savefile
                    MenuItem7.Text = "1 " & System.IO.Path.GetFileNameWithoutExtension(strPS(0))
                    MenuItem8.Text = "2 " & System.IO.Path.GetFileNameWithoutExtension(strPS(1))
                    MenuItem9.Text = "3 " & System.IO.Path.GetFileNameWithoutExtension(strPS(2))
                    MenuItem10.Text = "4 " & System.IO.Path.GetFileNameWithoutExtension(strPS(3))
                    MenuItem11.Text = "5 " & System.IO.Path.GetFileNameWithoutExtension(strPS(4))
                    MenuItem11.Visible = True
                Else
                    strPS(4) = strPS(3)
                    strPS(3) = strPS(2)
                    strPS(2) = strPS(1)
                    strPS(1) = strPS(0)
                    strPS(0) = Savefile
                    MenuItem7.Text = "1 " & System.IO.Path.GetFileNameWithoutExtension(strPS(0))
                    MenuItem8.Text = "2 " & System.IO.Path.GetFileNameWithoutExtension(strPS(1))
                    MenuItem9.Text = "3 " & System.IO.Path.GetFileNameWithoutExtension(strPS(2))
                    MenuItem10.Text = "4 " & System.IO.Path.GetFileNameWithoutExtension(strPS(3))
                    MenuItem11.Text = "5 " & System.IO.Path.GetFileNameWithoutExtension(strPS(4))
                End If
            End If
            ' Leaving inside Try still runs Finally, which closes the file after both success and
            ' failure.
            Exit Sub
        Catch
            MsgBox("ファイルの書き込みに失敗しました。", MsgBoxStyle.Information)
            Exit Sub
        Finally
            FileClose(Filenum)
        End Try
    End Sub

    ''' <summary>
    ''' Buffers the shown question and blanks the boxes; Q is unchanged until the next lblSave.
    ''' </summary>
    Private Sub MenuItem20_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem20.Click
        CopyPro = pro.Text
        Copys1 = s1.Text
        Copys2 = s2.Text
        Copys3 = s3.Text
        CopyAns = AnsNo.Value
        pro.Text = ""
        s1.Text = ""
        s2.Text = ""
        s3.Text = ""
        AnsNo.Value = 1
    End Sub

    Private Sub MenuItem18_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem18.Click
        CopyPro = pro.Text
        Copys1 = s1.Text
        Copys2 = s2.Text
        Copys3 = s3.Text
        CopyAns = AnsNo.Value
    End Sub

    ''' <summary>
    ''' Replaces the shown question with the buffer; before any cut or copy the strings are unset
    ''' and the boxes show empty.
    ''' </summary>
    Private Sub MenuItem19_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem19.Click
        pro.Text = CopyPro
        s1.Text = Copys1
        s2.Text = Copys2
        s3.Text = Copys3
        ' 0 means nothing was buffered yet; 1 is the answer a blank question starts with.
        If CopyAns = 0 Then CopyAns = 1
        AnsNo.Value = CopyAns
    End Sub

    ''' <summary>
    ''' On Yes, opens the save dialog with the same suggested name as MenuItem16_Click. Callers
    ''' carry on after No or a cancelled dialog, so the current set is then replaced without being
    ''' saved.
    ''' </summary>
    Public Sub SaveYN()
        ' The prompt is skipped only when there is a single question, its prompt is empty and the
        ' title is empty, as FileSave would then write neither a title nor a question.
        If intPR = 0 And Title.Text = "" And pro.Text = "" Then Exit Sub
        i = MsgBox("ファイルを保存しますか？", MsgBoxStyle.YesNo)
        If i = MsgBoxResult.Yes Then
            If Openfile <> "" Then
                sfd.FileName = System.IO.Path.GetFileName(Openfile)
            ElseIf Title.Text <> "" Then
                sfd.FileName = Title.Text & ".txt"
            Else
                sfd.FileName = "無題.txt"
            End If
            sfd.Filter = "テキスト文書(*.txt)|*.txt|すべてのファイル(*.*)|*.*"
            If sfd.ShowDialog() = DialogResult.OK Then
                Console.WriteLine(sfd.FileName)
                Savefile = sfd.FileName
                FileSave()
            End If
        End If
    End Sub

End Class
