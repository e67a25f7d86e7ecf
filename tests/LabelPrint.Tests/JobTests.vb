Imports System.Text.RegularExpressions

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>One short test for each job in shared/JOBS.md, driven as a user drives it.</summary>
Public Class JobTests

    <Fact>
    Sub Job01_StartScreenOpensEditorAndExitEndsProgram()
        ' Each expectation is queued before app.Run, because app.Run blocks in the program's own
        ' message loop, and the dialog timer answers forms from inside that loop in queue order.
        Ui.Run(Sub()
                   Dim app As New Global.LabelPrint.My.MyApplication()
                   Ui.Expect(Function(f) TypeOf f Is StartUp,
                             Sub(start)
                                 Ui.Click(CType(start, StartUp).Img_makeHome)
                                 Dim editor As MainForm = Ui.Find(Of MainForm)()
                                 Assert.False(start.Visible)
                                 editor.MenuItemExit.PerformClick()
                             End Sub)
                   ' The one message box comes from the editor's Exit. The next expectation sits
                   ' behind this one in the queue, so the start screen is not touched again until
                   ' this box is answered.
                   Ui.Reply("Yes")
                   ' The click is unpumped because it closes the program's last form, whose quit
                   ' message must reach app.Run's loop rather than a nested DoEvents.
                   Ui.Expect(Function(f) TypeOf f Is StartUp, Sub(start) Ui.Click(CType(start, StartUp).Img_Exit, pumped:=False))
                   app.Run(New String() {})
                   ' Exactly one message is recorded, so clicking Img_Exit on the start screen
                   ' ends the program without asking anything.
                   Assert.Equal({"確認: 終了しますか?"}, Ui.Messages)
               End Sub)
    End Sub

    <Fact>
    Sub Job02_EditorOpensWithDefaultSheet()
        ' The default sheet has 14 circuits. With two extra cells for the primary feed that makes
        ' 16 cells at two per panel, so 8 panels, and the first two number cells stay blank.
        Ui.Run(Sub()
                   Dim f As MainForm = Ui.OpenEditor()
                   Assert.Equal(8, f.LabelEditPanel.Controls.Count)
                   Assert.Equal(",,1,2,3,4,5,6,7,8,9,10,11,12,13,14", Ui.Numbers(f))
                   ' Only the first two cells, the primary feed, are red; the cells after them are
                   ' black.
                   Assert.Equal({Color.Red, Color.Red, Color.Black}, Ui.NameCells(f).Take(3).Select(Function(l) l.ForeColor))
                   Assert.Equal({Color.Red, Color.Red, Color.Black}, Ui.NumberCells(f).Take(3).Select(Function(l) l.ForeColor))
                   Assert.Equal("14", f.circuitNumBox.Text)
                   Assert.False(f.pnlPaper.Visible)
                   Assert.Equal("リビング", CType(f.LoadNameListBoxA.Items(0), LoadNameListItem).Name)
                   Assert.Equal("エアコン", CType(f.LoadNameListBoxB.Items(0), LoadNameListItem).Name)
                   Assert.Equal("予備", CType(f.LoadNameListBoxC.Items(0), LoadNameListItem).Name)
                   Assert.Empty(Ui.Messages)
               End Sub)
    End Sub

    <Fact>
    Sub Job03_NewSheetForTheChosenCount()
        ' The old text must be cleared once the confirmation is answered Yes. The first cell of
        ' the second panel keeps its red colour.
        Ui.Run(Sub()
                   Dim f As MainForm = Ui.OpenEditor()
                   Ui.NameCells(f)(2).Text = "old"
                   f.circuitNumBox.Text = "20"
                   Ui.Reply("Yes")
                   f.btnCreateNew.PerformClick()
                   Assert.Equal({"新規作成: 20回路を新規作成しますか?"}, Ui.Messages)
                   ' 20 circuits plus the 2 feed cells give 22 cells, which at two cells a panel
                   ' is 11 panels.
                   Assert.Equal(11, f.LabelEditPanel.Controls.Count)
                   Assert.Equal(",," & String.Join(",", Enumerable.Range(1, 20)), Ui.Numbers(f))
                   Assert.Equal("", Ui.NameCells(f)(2).Text)
                   Assert.Equal(Color.Red, Ui.NameCells(f)(1).ForeColor)
               End Sub)
    End Sub

    <Fact>
    Sub Job04_ChangeCircuitCount()
        ' Changing the count keeps the cells that already exist and continues numbering from the
        ' last number cell. Example: index 15 is set to 30 on the 14-circuit sheet, so after
        ' growing to 20 circuits indexes 2..14 still hold 1..13 and the new indexes 16..21 hold
        ' 31..36.
        Ui.Run(Sub()
                   Dim f As MainForm = Ui.OpenEditor()
                   Ui.NameCells(f)(2).Text = "kept"
                   Ui.NumberCells(f)(15).Text = "30"
                   f.circuitNumBox.Text = "20"
                   f.btnSetCircuitNum.PerformClick()
                   Assert.Equal(11, f.LabelEditPanel.Controls.Count)
                   Assert.Equal(",," & String.Join(",", Enumerable.Range(1, 13).Concat(Enumerable.Range(30, 7))), Ui.Numbers(f))
                   Assert.Equal("kept", Ui.NameCells(f)(2).Text)
                   Assert.False(f.pnlPaper.Visible)
                   ' 32 circuits need 17 panels. This is the one count here at which the paper
                   ' choice panel appears.
                   f.circuitNumBox.Text = "32"
                   f.btnSetCircuitNum.PerformClick()
                   Assert.Equal(17, f.LabelEditPanel.Controls.Count)
                   Assert.True(f.pnlPaper.Visible)
                   f.circuitNumBox.Text = "14"
                   f.btnSetCircuitNum.PerformClick()
                   Assert.Equal(8, f.LabelEditPanel.Controls.Count)
                   ' Shrinking back to 14 drops the extra panels, leaving 16 number cells.
                   Assert.Equal(16, Ui.NumberCells(f).Count)
                   Assert.False(f.pnlPaper.Visible)
               End Sub)
    End Sub

    <Fact>
    Sub Job05_NumberingFromTheStartValue()
        ' btnSet2ndAll renumbers every number cell from the start value. Starting at 5 on 14
        ' circuits gives 5..18.
        Ui.Run(Sub()
                   Dim f As MainForm = Ui.OpenEditor()
                   f.txt2nd.Text = "5"
                   Ui.Reply("Yes")
                   f.btnSet2ndAll.PerformClick()
                   Assert.Equal(",," & String.Join(",", Enumerable.Range(5, 14)), Ui.Numbers(f))
                   f.txt2nd.Text = "x"
                   ' Both a letter (given to the numbering-without-blanks button) and an empty box
                   ' (given to the numbering-all button) end in the same error. Skip(1) steps over
                   ' the first Yes confirmation, and the numbers are left as they were.
                   Ui.Reply("OK")
                   f.btnSet2ndPart.PerformClick()
                   f.txt2nd.Text = ""
                   Ui.Reply("OK")
                   f.btnSet2ndAll.PerformClick()
                   Assert.Equal({"エラー: 数字以外の文字は入力できません。", "エラー: 数字以外の文字は入力できません。"}, Ui.Messages.Skip(1))
                   Assert.Equal(",," & String.Join(",", Enumerable.Range(5, 14)), Ui.Numbers(f))
               End Sub)
    End Sub

    <Fact>
    Sub Job06_SelectEditAndMoveBetweenCells()
        Ui.Run(Sub()
                   Dim f As MainForm = Ui.OpenEditor()
                   Dim cells As List(Of Label) = Ui.NameCells(f)
                   Dim painted As New List(Of Label)
                   ' Cell 3 is selected before the paint handlers are attached, so the click on
                   ' cell 2 must repaint both cells: the one losing the selection and the one
                   ' gaining it.
                   Ui.Click(cells(3))
                   For Each c As Label In {cells(2), cells(3)}
                       AddHandler c.Paint, Sub(s As Object, e As PaintEventArgs) painted.Add(CType(s, Label))
                   Next
                   Ui.Click(cells(2))
                   Assert.Contains(cells(2), painted)
                   Assert.Contains(cells(3), painted)
                   Assert.True(f.StatusStrip.Visible)
                   Assert.Equal(f.LabelEditPanel.Font.Name, f.statusLblFontName.Text)
                   ' The status strip reports the selected cell's font size, colour and alignment.
                   ' Bold is shown only for a bold font.
                   Assert.Equal("8 pt", f.statusLblFontSize.Text)
                   Assert.Equal("Black", f.statusLblFontColor.Text)
                   Assert.Equal("中央寄せ", f.statusLblTextAlign.Text)
                   Assert.False(f.statusLblFontBold.Visible)
                   ' A double click opens an edit TextBox in the cell's panel. F2 commits the text
                   ' and removes the box from its parent.
                   Ui.Click(cells(2), 2)
                   Dim box As TextBox = cells(2).Parent.Controls.OfType(Of TextBox)().Single()
                   Ui.Type(box, "ab")
                   Ui.Key(Keys.F2)
                   Assert.Equal("ab", cells(2).Text)
                   Assert.Null(box.Parent)
                   ' Moving right from cell 2 (top of panel 1) reaches the top of panel 2 (cell
                   ' 4), and moving down reaches its bottom (cell 5), which F2 then opens for
                   ' editing.
                   Ui.Key(Keys.Right)
                   Ui.Key(Keys.Down)
                   Ui.Key(Keys.F2)
                   Ui.Type(cells(5).Parent.Controls.OfType(Of TextBox)().Single(), "c")
                   ' Clicking another cell commits the open edit box just as F2 does.
                   Ui.Click(cells(0))
                   Assert.Equal("c", cells(5).Text)
                   Assert.Empty(cells(5).Parent.Controls.OfType(Of TextBox)())
                   ' Ui.Key itself asserts that the key was processed, so this last press checks
                   ' that arrow keys still reach the editor after the edit box is gone.
                   Ui.Key(Keys.Right)
               End Sub)
    End Sub

    <Fact>
    Sub Job07_NameListsFillCellsAndAreWrittenBack()
        Ui.Run(Sub()
                   Dim f As MainForm = Ui.OpenEditor()
                   Dim cell As Label = Ui.NameCells(f)(2)
                   Ui.Click(cell)
                   ' Selecting a list item copies its name into the list's text box.
                   f.LoadNameListBoxB.SelectedIndex = 1
                   Assert.Equal("照明", f.txtLoadNameB.Text)
                   ' A double click on item 1 writes that name into the selected cell and moves
                   ' the name to the top of its list, which is ordered by use.
                   Ui.Click(f.LoadNameListBoxB, 2, area:=f.LoadNameListBoxB.GetItemRectangle(1))
                   Assert.Equal("照明", cell.Text)
                   Assert.Equal("照明", CType(f.LoadNameListBoxB.Items(0), LoadNameListItem).Name)
                   f.txtLoadNameA.Text = "納戸"
                   ' A name entered from a second list is added to the cell on a new line after
                   ' the existing text, and it also goes to the top of its own list.
                   f.btnInputLoadNameA.PerformClick()
                   Assert.Equal("照明" & vbCrLf & "納戸", cell.Text)
                   Assert.Equal("納戸", CType(f.LoadNameListBoxA.Items(0), LoadNameListItem).Name)
                   f.txtLoadNameC.Text = " "
                   f.btnInputLoadNameC.PerformClick()
                   f.txtLoadNameC.Text = "予備"
                   Ui.Reply("Yes")
                   f.btnRemoveLoadNameC.PerformClick()
                   Assert.Equal(4, f.LoadNameListBoxC.Items.Count)
                   Assert.Equal("照明" & vbCrLf & "納戸", cell.Text)
                   ' No answers the prompt shown on closing. Closing must still write the name
                   ' lists back to disk.
                   Ui.Reply("No")
                   f.Close()
                   Dim sjis As Text.Encoding = Text.Encoding.GetEncoding("shift_jis")
                   ' The lists are written in Shift_JIS as name, tab, use count, with the most
                   ' used name first. The name removed from C must not be in its file.
                   Assert.Equal({"納戸" & vbTab & "1", "リビング" & vbTab & "0"}, File.ReadAllLines(Constants.NAME_LIST_A_FILENAME, sjis).Take(2))
                   Assert.Equal({"照明" & vbTab & "1", "エアコン" & vbTab & "0"}, File.ReadAllLines(Constants.NAME_LIST_B_FILENAME, sjis).Take(2))
                   Assert.DoesNotContain("予備", File.ReadAllText(Constants.NAME_LIST_C_FILENAME, sjis))
               End Sub)
    End Sub

    <Fact>
    Sub Job08_CutCopyPasteDelete()
        Ui.Run(Sub()
                   Dim f As MainForm = Ui.OpenEditor()
                   Dim cells As List(Of Label) = Ui.NameCells(f)
                   ' The cell is given a non-default text, size, style, colour and alignment, so
                   ' that Describe shows whether each of these is carried by copy and paste.
                   cells(2).Text = "TV"
                   cells(2).Font = New Font(cells(2).Font.Name, 12, FontStyle.Bold)
                   cells(2).ForeColor = Color.Blue
                   cells(2).TextAlign = ContentAlignment.MiddleRight
                   Ui.Click(cells(2))
                   f.MenuItemCopy.PerformClick()
                   Ui.Click(cells(3))
                   f.ToolButtonPaste.PerformClick()
                   Assert.Equal(Ui.Describe(cells(2)), Ui.Describe(cells(3)))
                   Ui.Click(cells(2))
                   f.ToolButtonCut.PerformClick()
                   ' This is a cleared cell: no text, the editor's font at 8 pt, regular, black
                   ' and centred. Both cut and delete must leave a cell like this.
                   Dim blank As String = String.Join("|", "", f.LabelEditPanel.Font.Name, 8, "Regular", "Black", "MiddleCenter")
                   Assert.Equal(blank, Ui.Describe(cells(2)))
                   Ui.Click(cells(4))
                   ' The paste after a cut pastes what was cut, which matches cell 3, the earlier
                   ' copy of the same cell.
                   f.MenuItemPaste.PerformClick()
                   Assert.Equal(Ui.Describe(cells(3)), Ui.Describe(cells(4)))
                   Ui.Click(cells(3))
                   f.MenuItemDelete.PerformClick()
                   Assert.Equal(blank, Ui.Describe(cells(3)))
               End Sub)
    End Sub

    <Fact>
    Sub Job09_Align()
        Ui.Run(Sub()
                   Dim f As MainForm = Ui.OpenEditor()
                   Dim cell As Label = Ui.NameCells(f)(2)
                   Ui.Click(cell)
                   ' Menu items and toolbar buttons act on the selected cell, and the status text
                   ' follows each change.
                   f.MenuItemAlignLeft.PerformClick()
                   Assert.Equal(ContentAlignment.MiddleLeft, cell.TextAlign)
                   Assert.Equal("左寄せ", f.statusLblTextAlign.Text)
                   f.ToolButtonAlignRight.PerformClick()
                   Assert.Equal(ContentAlignment.MiddleRight, cell.TextAlign)
                   f.MenuItemCenter.PerformClick()
                   Assert.Equal(ContentAlignment.MiddleCenter, cell.TextAlign)
               End Sub)
    End Sub

    <Fact>
    Sub Job10_Fonts()
        Ui.Run(Sub()
                   Dim f As MainForm = Ui.OpenEditor()
                   Dim cells As List(Of Label) = Ui.NameCells(f)
                   Ui.Click(cells(2))
                   ' Expect matches the dialog by its title. It picks the size list as the list
                   ' holding "12" and the colour box as the one showing Black, sets Blue, and
                   ' presses OK.
                   Ui.Expect(Function(d) d.Text = "Font",
                             Sub(d)
                                 Dim sizes As ListBox = Ui.Controls(d).OfType(Of ListBox)().First(Function(l) l.Items.Contains("12"))
                                 sizes.SelectedItem = "12"
                                 Dim colours As ComboBox = Ui.Controls(d).OfType(Of ComboBox)().First(Function(c) c.Text = "Black")
                                 colours.SelectedIndex = Enumerable.Range(0, colours.Items.Count).First(Function(i) colours.GetItemText(colours.Items(i)) = "Blue")
                                 Ui.Press(d, "OK")
                             End Sub)
                   f.ToolButtonFont.PerformClick()
                   Assert.Equal(12, cells(2).Font.SizeInPoints)
                   Assert.Equal(Color.Blue.ToArgb(), cells(2).ForeColor.ToArgb())
                   ' Size up and down step by one point: 12 up to 13, then down twice to 11.
                   f.MenuItemFontUp.PerformClick()
                   Assert.Equal(13, cells(2).Font.SizeInPoints)
                   f.ToolButtonFontDown.PerformClick()
                   f.ToolButtonFontDown.PerformClick()
                   Assert.Equal("11 pt", f.statusLblFontSize.Text)
                   cells(2).Text = "テレビ"
                   ' Automatic sizing on a short text sets 8 pt here, even though the cell was at
                   ' 11 pt.
                   f.MenuItemAutoFontSize.PerformClick()
                   Assert.Equal(8, cells(2).Font.SizeInPoints)
                   cells(2).Text = "コンセント　エアコン　テレビ"
                   cells(4).Text = "ABCDEFGHIJKLMNOPQRSTUVWXYZ"
                   ' The all-cells version shrinks only texts too long for their cells (between 1
                   ' and 7 pt). Cell 3 is left at 8.
                   f.MenuItemAutoFontSizeAll.PerformClick()
                   Assert.InRange(cells(2).Font.SizeInPoints, 1, 7)
                   Assert.InRange(cells(4).Font.SizeInPoints, 1, 7)
                   Assert.Equal(8, cells(3).Font.SizeInPoints)
                   ' The plain button resets only the selected cell (cell 2). Cell 4 keeps its
                   ' reduced size until the all-cells plain reset, and that reset keeps the red
                   ' colour of the feed cells.
                   f.ToolButtonFontPlain.PerformClick()
                   Dim plain As String = "|" & f.LabelEditPanel.Font.Name & "|8|Regular|Black|MiddleCenter"
                   Assert.Equal(cells(2).Text & plain, Ui.Describe(cells(2)))
                   Assert.NotEqual(cells(4).Text & plain, Ui.Describe(cells(4)))
                   f.MenuItemAutoFontPlainAll.PerformClick()
                   Assert.Equal(cells(4).Text & plain, Ui.Describe(cells(4)))
                   Assert.Equal(Color.Red, cells(0).ForeColor)
               End Sub)
    End Sub

    <Fact>
    Sub Job11_SaveAndSaveAs()
        Ui.Run(Sub()
                   Dim f As MainForm = Ui.OpenEditor()
                   Dim fileName As String = Ui.TempLbl()
                   Ui.NameCells(f)(2).Text = "照明" & vbCrLf & "TV"
                   ' The first save has no file yet, so it asks for a name through the file
                   ' dialog.
                   Ui.ReplyFile(fileName)
                   f.ToolButtonSave.PerformClick()
                   Dim lines As String() = File.ReadAllLines(fileName, Text.Encoding.GetEncoding("shift_jis"))
                   Assert.Equal(32, lines.Length)
                   Assert.Equal("1", lines(4).Split(ControlChars.Tab)(0))
                   ' The fields are text (with a line break written as <br />), font name, size,
                   ' style as a FontStyle number, colour name and alignment as a ContentAlignment
                   ' number (32 is MiddleCenter).
                   Assert.Equal({"照明<br />TV", f.LabelEditPanel.Font.Name, "8", "0", "Black", "32"}, lines(5).Split(ControlChars.Tab))
                   Assert.EndsWith(Path.GetFileName(fileName), f.Text)
                   Ui.NameCells(f)(3).Text = "changed"
                   ' Save after the first save goes straight to the same file. A file dialog here
                   ' would be unexpected and fail the test.
                   f.MenuItemSave.PerformClick()
                   Assert.StartsWith("changed" & vbTab, File.ReadAllLines(fileName, Text.Encoding.GetEncoding("shift_jis"))(7))
                   Dim other As String = Path.ChangeExtension(fileName, ".2.lbl")
                   Ui.ReplyFile(other)
                   f.MenuItemSaveAs.PerformClick()
                   ' Save As writes the same content to the new name.
                   Assert.Equal(File.ReadAllText(fileName), File.ReadAllText(other))
               End Sub)
    End Sub

    <Fact>
    Sub Job12_OpenFile()
        Ui.Run(Sub()
                   Dim f As MainForm = Ui.OpenEditor()
                   Dim fileName As String = Ui.TempLbl()
                   Dim sheet As New Text.StringBuilder()
                   ' 22 pairs of lines make 44 cells, which is 20 circuits plus the 2 feed cells
                   ' in 11 panels. The style numbers 1 and 2 are Bold and Italic, and the
                   ' alignments 16 and 64 are MiddleLeft and MiddleRight.
                   For i As Integer = 0 To 21
                       sheet.AppendLine(CStr(i + 1) & vbTab & "DejaVu Sans" & vbTab & "9" & vbTab & "1" & vbTab & "Green" & vbTab & "16")
                       sheet.AppendLine("負荷" & CStr(i) & "<br />二行目" & vbTab & "DejaVu Sans" & vbTab & "7" & vbTab & "2" & vbTab & "Blue" & vbTab & "64")
                   Next
                   File.WriteAllText(fileName, sheet.ToString(), Text.Encoding.GetEncoding("shift_jis"))
                   Ui.Click(Ui.NameCells(f)(2))
                   ' The alignment change marks the sheet as changed, so opening asks whether to
                   ' save. No discards the change.
                   f.ToolButtonAlignLeft.PerformClick()
                   Ui.Reply("No")
                   Ui.ReplyFile(fileName)
                   f.MenuItemOpenFile.PerformClick()
                   Assert.Equal({"確認: 内容は変更されています。" & vbCrLf & "変更を保存しますか?"}, Ui.Messages)
                   Assert.Equal(11, f.LabelEditPanel.Controls.Count)
                   Assert.Equal("20", f.circuitNumBox.Text)
                   Assert.Equal("負荷21" & vbCrLf & "二行目|DejaVu Sans|7|Italic|Blue|MiddleRight", Ui.Describe(Ui.NameCells(f)(21)))
                   Assert.Equal("1|DejaVu Sans|9|Bold|Green|MiddleLeft", Ui.Describe(Ui.NumberCells(f)(0)))
                   Assert.EndsWith(Path.GetFileName(fileName), f.Text)
               End Sub)
    End Sub

    <Fact>
    Sub Job13_PreviewAndPrint()
        Ui.Run(Sub()
                   Dim f As MainForm = Ui.OpenEditor()
                   Ui.NameCells(f)(2).Text = "TV"
                   Ui.NameCells(f)(15).Text = "PC"
                   Dim zooms As New List(Of Double)
                   Ui.Expect(Function(d) TypeOf d Is CustomPrintPreview,
                             Sub(d)
                                 Dim preview As CustomPrintPreview = CType(d, CustomPrintPreview)
                                 ' Two zoom-ins then five zoom-outs. The recorded zooms show that
                                 ' zooming out stops at 0.3.
                                 For Each button As ToolStripButton In {preview.btnZoomIn, preview.btnZoomIn, preview.btnZoomOut, preview.btnZoomOut, preview.btnZoomOut, preview.btnZoomOut, preview.btnZoomOut}
                                     button.PerformClick()
                                     zooms.Add(Math.Round(preview.PrintPreviewControl.Zoom, 1))
                                 Next
                                 preview.btnPrint.PerformClick()
                             End Sub)
                   Ui.ReplyPrint()
                   ' The time is taken before printing, so that PrintedPdf picks only a PDF
                   ' written after it.
                   Dim since As Date = Date.Now
                   f.ToolButtonPrintPreview.PerformClick()
                   Assert.Equal({1.2, 1.7, 1.2, 0.7, 0.5, 0.3, 0.3}, zooms)
                   Dim printed As String = Ui.PrintedPdf(since)
                   ' Both the first and the last name cells (2 and 15) must appear in the printed
                   ' text.
                   Assert.Contains("TV", Ui.Tool("pdftotext", """" & printed & """ -"))
                   Assert.Contains("PC", Ui.Tool("pdftotext", """" & printed & """ -"))
                   ' A page 595 points high is A4 in landscape.
                   Assert.Contains("x 595 pts (A4)", Ui.Tool("pdfinfo", """" & printed & """"))
               End Sub)
    End Sub

    <Fact>
    Sub Job14_HelpOpensTheGuide()
        ' The guide is looked for beside the program's own .exe, so the program itself runs here.
        Ui.Run(Sub()
                   ' Another process runs the program, so its windows are found and driven by
                   ' xdotool. nextWindow waits for a visible window id not seen before.
                   Dim exe As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "LabelPrint.exe")
                   Dim windows As Func(Of String()) = Function() Ui.Tool("xdotool", "search --onlyvisible --maxdepth 1 --name .").Split({ControlChars.Lf}, StringSplitOptions.RemoveEmptyEntries)
                   Dim shown As New List(Of String)(windows())
                   Dim nextWindow As Func(Of String) = Function()
                                                           Dim found As String = Nothing
                                                           Ui.Pump(Function()
                                                                       found = windows().FirstOrDefault(Function(w) Not shown.Contains(w))
                                                                       Return found IsNot Nothing
                                                                   End Function, "a window of the program")
                                                           shown.Add(found)
                                                           Return found
                                                       End Function
                   Using p As Process = Process.Start(New ProcessStartInfo("mono", """" & exe & """") With {.UseShellExecute = False, .RedirectStandardOutput = True, .RedirectStandardError = True})
                       Dim output As Threading.Tasks.Task(Of String) = p.StandardOutput.ReadToEndAsync()
                       Dim errors As Threading.Tasks.Task(Of String) = p.StandardError.ReadToEndAsync()
                       Try
                           Dim start As String = nextWindow()
                           Ui.Wait(1000)
                           Dim size As Match = Regex.Match(Ui.Tool("xdotool", "getwindowgeometry " & start), "(\d+)x(\d+)")
                           ' The middle of the sheet picture, at (235, 400) of the 634 x 479 start screen.
                           Ui.Tool("xdotool", String.Format("mousemove --window {0} {1} {2} click 1", start, 235 * CInt(size.Groups(1).Value) \ 634, 400 * CInt(size.Groups(2).Value) \ 479))
                           nextWindow()
                           Ui.Wait(1000)
                           ' F1 is sent once the editor window (the next new window) has had a
                           ' second to appear.
                           Ui.Tool("xdotool", "key F1")
                           Assert.True(p.WaitForExit(20000), "Help under Mono ends the program")
                           ' Mono cannot open a document: it refuses the guide as a program, with Access
                           ' denied where the file is there, and file not found where it is not.
                           Dim report As String = output.Result & errors.Result
                           Assert.Contains("MainForm.ProcessHelp", report)
                           Assert.Contains("Access denied", report)
                       Finally
                           ' The program is killed if it is still running, so no window outlives
                           ' the test.
                           If Not p.HasExited Then p.Kill()
                       End Try
                   End Using
                   ' The guide file itself must be present in the Doc folder beside the program.
                   Assert.True(File.Exists(Path.Combine(Path.GetDirectoryName(exe), "Doc", "操作説明書.pdf")))
               End Sub)
    End Sub

    <Fact>
    Sub Job15_ExitSavesUnsavedChangesAndShowsStartScreen()
        Ui.Run(Sub()
                   ' The alignment change marks the sheet as changed, so Exit asks whether to save
                   ' it. Yes leads to the file dialog.
                   Dim f As MainForm = Ui.OpenEditor()
                   Dim fileName As String = Ui.TempLbl()
                   Ui.Click(Ui.NameCells(f)(2))
                   f.ToolButtonAlignLeft.PerformClick()
                   Ui.Reply("Yes")
                   Ui.ReplyFile(fileName)
                   f.MenuItemExit.PerformClick()
                   ' After saving, the editor is disposed and the start screen comes back. The
                   ' saved file has one line for each of the 32 cells.
                   Assert.True(f.IsDisposed)
                   Assert.True(Global.LabelPrint.My.MyProject.Forms.StartUp.Visible)
                   Assert.Equal(32, File.ReadAllLines(fileName).Length)
               End Sub)
    End Sub

End Class
