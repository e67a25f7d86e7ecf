Imports System.Text
Imports System.Text.RegularExpressions

''' <summary>The rules, branches and error paths that the jobs rest on.</summary>
Public Class RuleTests

    ''' <summary>
    ''' Name lists and sheet files are read and written in Shift_JIS.
    ''' </summary>
    Private Shared ReadOnly sjis As Encoding = Encoding.GetEncoding("shift_jis")

    ''' <summary>A sheet of the given number of cells whose lines hold only the text.</summary>
    Private Shared Function PlainSheet(cells As Integer) As String
        ' The file has cells * 2 lines, so the parameter counts line pairs: number cell k reads
        ' "k" and name cell k reads "namek". Example: PlainSheet(16) gives 32 cells, the
        ' 14-circuit sheet.
        Dim fileName As String = Ui.TempLbl()
        File.WriteAllLines(fileName, Enumerable.Range(0, cells * 2).Select(Function(i) If(i Mod 2 = 0, CStr(i \ 2), "name" & CStr(i \ 2))), sjis)
        Return fileName
    End Function

    <Fact>
    Sub NameListsSkipBlankLinesCountMissingAsZeroAndSortByUseThenFileOrder()
        Ui.Run(Sub()
                   ' A line with no tab or with a non-numeric count reads as use count 0, and the
                   ' empty line is skipped. SortIndex counts only the lines kept: 二0, 三1, 一2, 四3,
                   ' 五4.
                   File.WriteAllLines(Constants.NAME_LIST_A_FILENAME, {"二", "三" & vbTab & "x", "", "一" & vbTab & "2", "四" & vbTab & "5", "五" & vbTab & "2"}, sjis)
                   Dim f As MainForm = Ui.OpenEditor()
                   Dim items As List(Of LoadNameListItem) = f.LoadNameListBoxA.Items.Cast(Of LoadNameListItem)().ToList()
                   ' Higher use comes first, and equal counts keep file order. That is why 一 comes
                   ' before 五 at count 2, and 二 before 三 at count 0.
                   Assert.Equal({"四5", "一2", "五2", "二0", "三0"}, items.Select(Function(i) i.Name & CStr(i.UseCount)))
                   Assert.Equal({3, 2, 4, 0, 1}, items.Select(Function(i) i.SortIndex))
                   ' An item compares as coming before Nothing.
                   Assert.True(items(4).CompareTo(Nothing) < 0)
               End Sub)
    End Sub

    <Fact>
    Sub OpenRefusesTooManyCircuitsPartialPanelsAndUnlistedCounts()
        Ui.Run(Sub()
                   Dim f As MainForm = Ui.OpenEditor()
                   Ui.NameCells(f)(2).Text = "kept"
                   ' 40 pairs exceed the maximum. 15 pairs give 30 cells, which leaves a
                   ' half-filled panel. 14 pairs give 28 cells, which is 26 circuits, a count not
                   ' in the list. Each is refused with its own error.
                   For Each cells As Integer In {40, 15, 14}
                       Ui.ReplyFile(PlainSheet(cells))
                       Ui.Reply("OK")
                       f.MenuItemOpenFile.PerformClick()
                   Next
                   Assert.Equal({"入力ファイルエラー: 回路が最大数を超えています。", "入力ファイルエラー: 読み込んだファイルは使用できません。", "入力ファイルエラー: 読み込んだ回路数では作成できません。"}, Ui.Messages)
                   ' Setting a cell's text directly raises no save prompt, since only the three
                   ' errors are recorded. The refused files leave the current sheet as it was.
                   Assert.Equal(8, f.LabelEditPanel.Controls.Count)
                   Assert.Equal("kept", Ui.NameCells(f)(2).Text)
               End Sub)
    End Sub

    <Fact>
    Sub SaveThenOpenKeepsTextFontsColoursAndAlignmentAndDropsExtraPanels()
        Ui.Run(Sub()
                   Dim f As MainForm = Ui.OpenEditor()
                   Dim cells As List(Of Label) = Ui.NameCells(f)
                   cells(3).Text = "洗面所" & vbCrLf & "洗濯機"
                   ' Bold together with Underline, a non-numeric number and a non-default
                   ' alignment all have to survive a save and reopen.
                   cells(3).Font = New Font(cells(3).Font.Name, 10, FontStyle.Bold Or FontStyle.Underline)
                   cells(3).ForeColor = Color.Blue
                   cells(3).TextAlign = ContentAlignment.MiddleRight
                   Ui.NumberCells(f)(15).Text = "二十"
                   Ui.NumberCells(f)(15).TextAlign = ContentAlignment.MiddleLeft
                   Dim before As String() = Ui.NameCells(f).Concat(Ui.NumberCells(f)).Select(AddressOf Ui.Describe).ToArray()
                   Dim fileName As String = Ui.TempLbl()
                   Ui.ReplyFile(fileName)
                   f.MenuItemSaveAs.PerformClick()
                   f.circuitNumBox.Text = "20"
                   Ui.Reply("Yes")
                   ' ToolButtonNew asks for confirmation, and the fresh sheet is not marked as
                   ' changed, so the open that follows raises no prompt.
                   f.ToolButtonNew.PerformClick()
                   Ui.ReplyFile(fileName)
                   f.ToolButtonOpenFile.PerformClick()
                   ' Opening the 14-circuit file removes the extra panels of the 20-circuit sheet
                   ' and resets the count box.
                   Assert.Equal(8, f.LabelEditPanel.Controls.Count)
                   Assert.Equal(before, Ui.NameCells(f).Concat(Ui.NumberCells(f)).Select(AddressOf Ui.Describe).ToArray())
                   Assert.Equal("14", f.circuitNumBox.Text)
               End Sub)
    End Sub

    <Fact>
    Sub OpenGivesNumberCellsWithoutFontFieldsTheEditorFont()
        Ui.Run(Sub()
                   Dim f As MainForm = Ui.OpenEditor()
                   ' The number cells are first given a non-default look. The one-field lines of
                   ' PlainSheet must then reset them to the editor's 8 pt regular centred font,
                   ' red for the two feed cells and black for the rest.
                   For Each number As Label In Ui.NumberCells(f).Take(3)
                       number.Font = New Font(number.Font.Name, 12, FontStyle.Bold)
                       number.ForeColor = Color.Green
                       number.TextAlign = ContentAlignment.MiddleLeft
                   Next
                   Ui.ReplyFile(PlainSheet(16))
                   f.MenuItemOpenFile.PerformClick()
                   Dim plain As String = "|" & f.LabelEditPanel.Font.Name & "|8|Regular|"
                   Assert.Equal({"0" & plain & "Red|MiddleCenter", "1" & plain & "Red|MiddleCenter", "2" & plain & "Black|MiddleCenter"}, Ui.NumberCells(f).Take(3).Select(AddressOf Ui.Describe))
                   Assert.Equal("name2" & plain & "Black|MiddleCenter", Ui.Describe(Ui.NameCells(f)(2)))
               End Sub)
    End Sub

    <Fact>
    Sub PanelsHoldEveryCircuitForOddAndEvenCounts()
        Ui.Run(Sub()
                   ' Adding 15 and 17 to the circuit home file makes those counts selectable.
                   File.AppendAllText(Constants.CIRCUIT_HOME_FILENAME, "15" & vbTab & "1" & vbCrLf & "17" & vbTab & "1" & vbCrLf)
                   Dim f As MainForm = Ui.OpenEditor()
                   ' Two cells a panel, two of them the primary feed: an odd count leaves one cell spare.
                   For Each countAndPanels As Integer() In {({15, 9}), ({16, 9}), ({17, 10}), ({14, 8})}
                       f.circuitNumBox.Text = CStr(countAndPanels(0))
                       f.btnSetCircuitNum.PerformClick()
                       Assert.Equal(countAndPanels(1), f.LabelEditPanel.Controls.Count)
                       Assert.Equal(CStr(countAndPanels(0)), Ui.NumberCells(f)(countAndPanels(0) + 1).Text)
                   Next
               End Sub)
    End Sub

    <Fact>
    Sub NumberingWithoutBlanksSkipsBlankNumberCells()
        Ui.Run(Sub()
                   Dim f As MainForm = Ui.OpenEditor()
                   ' Deleting one number cell and cutting another both blank them.
                   Ui.Click(Ui.NumberCells(f)(3))
                   f.MenuItemDelete.PerformClick()
                   Ui.Click(Ui.NumberCells(f)(6))
                   f.ToolButtonCut.PerformClick()
                   f.txt2nd.Text = "20"
                   Ui.Reply("Yes")
                   ' Numbering from 20 skips the blank cells 3 and 6: index 2 gets 20, indexes 4
                   ' and 5 get 21 and 22, and indexes 7..15 get 23..31.
                   f.btnSet2ndPart.PerformClick()
                   Assert.Equal(",,20,,21,22,,23,24,25,26,27,28,29,30,31", Ui.Numbers(f))
               End Sub)
    End Sub

    <Fact>
    Sub FontSizeDownStopsAtTwoPoints()
        Ui.Run(Sub()
                   Dim f As MainForm = Ui.OpenEditor()
                   Ui.Click(Ui.NameCells(f)(2))
                   ' Eight steps down from 8 pt would reach 0. The size stops at 2 pt, and the
                   ' status shows the same.
                   For i As Integer = 1 To 8
                       f.MenuItemFontDown.PerformClick()
                   Next
                   Assert.Equal(2, Ui.NameCells(f)(2).Font.SizeInPoints)
                   Assert.Equal("2 pt", f.statusLblFontSize.Text)
               End Sub)
    End Sub

    ''' <summary>Where each text of a printed sheet lands: x and y of the word's box.</summary>
    Private Shared Function PrintedAt(f As MainForm, ByRef paper As String) As Dictionary(Of String, PointF)
        Dim since As Date = Date.Now
        Ui.ReplyPrint()
        f.MenuItemPrint.PerformClick()
        Dim pdf As String = Ui.PrintedPdf(since)
        ' paper returns the page-size text reported by pdfinfo. The map keys each word found by
        ' pdftotext -bbox to the top-left of its box, where a larger Y lies lower on the page, and
        ' a repeated word keeps its last position.
        paper = Regex.Match(Ui.Tool("pdfinfo", """" & pdf & """"), "Page size:\s*(.*)").Groups(1).Value
        Dim words As New Dictionary(Of String, PointF)
        For Each m As Match In Regex.Matches(Ui.Tool("pdftotext", "-bbox """ & pdf & """ -"), "xMin=""([\d.]+)"" yMin=""([\d.]+)""[^>]*>([^<]+)<")
            words(m.Groups(3).Value) = New PointF(CSng(m.Groups(1).Value), CSng(m.Groups(2).Value))
        Next
        Return words
    End Function

    <Fact>
    Sub LayoutTypesPlacePanelsInRowsAndTypeThreeOffersA3()
        Ui.Run(Sub()
                   Dim f As MainForm = Ui.OpenEditor()
                   Dim paper As String = Nothing
                   For Each count As String In {"24", "32"}
                       f.circuitNumBox.Text = count
                       f.btnSetCircuitNum.PerformClick()
                       ' Panel i is marked with letter i, which fits in its cell on the page.
                       For Each p As Control In f.LabelEditPanel.Controls
                           ' Each panel's top cell is marked with the letter of its index (A for
                           ' panel 0), so that its printed position can be looked up.
                           p.Controls(0).Text = ChrW(AscW("A") + f.LabelEditPanel.Controls.IndexOf(p))
                       Next
                       Dim at As Dictionary(Of String, PointF) = PrintedAt(f, paper)
                       ' Type 2 starts a second row at panel 11 (L), type 3 on A4 at panel 8 (I).
                       Dim first As String = If(count = "24", "L", "I")
                       Dim before As String = If(count = "24", "K", "H")
                       Assert.Equal(count = "32", f.pnlPaper.Visible)
                       Assert.EndsWith("(A4)", paper)
                       ' A row break puts the first letter of the new row more than 10 points
                       ' below the letter before it, and to the left of C.
                       Assert.True(at(first).Y > at(before).Y + 10, count & " circuits: second row")
                       Assert.True(at(first).X < at("C").X, count & " circuits: second row starts at the left")
                   Next
                   f.rdoA3.Checked = True
                   Dim oneRow As Dictionary(Of String, PointF) = PrintedAt(f, paper)
                   Assert.EndsWith("(A3)", paper)
                   Assert.Equal(oneRow("H").Y, oneRow("I").Y)
                   Assert.True(oneRow("I").X > oneRow("H").X)
               End Sub)
    End Sub

    <Fact>
    Sub CancellingTheUnsavedChangesPromptKeepsTheSheetOpen()
        Ui.Run(Sub()
                   Dim f As MainForm = Ui.OpenEditor()
                   Ui.Click(Ui.NameCells(f)(2))
                   f.ToolButtonAlignRight.PerformClick()
                   ' Three prompts are answered in order: Cancel on Exit, Cancel on Open, and then
                   ' Yes on Exit followed by Cancel in the save dialog. Each of them must leave
                   ' the editor open.
                   Ui.Reply("Cancel")
                   f.MenuItemExit.PerformClick()
                   Ui.Reply("Cancel")
                   f.ToolButtonOpenFile.PerformClick()
                   Ui.Reply("Yes")
                   Ui.Expect(Function(d) Ui.Controls(d).OfType(Of Button)().Any(Function(b) b.Text = "Save"), Sub(d) Ui.Press(d, "Cancel"))
                   f.MenuItemExit.PerformClick()
                   Assert.Equal(3, Ui.Messages.Count)
                   Assert.True(f.Visible)
                   ' The start screen stays hidden, and only the three prompts were recorded.
                   Assert.False(Global.LabelPrint.My.MyProject.Forms.StartUp.Visible)
               End Sub)
    End Sub

End Class
