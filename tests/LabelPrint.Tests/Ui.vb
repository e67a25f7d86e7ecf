Imports System.Collections.Concurrent
Imports System.Reflection
Imports System.Runtime.ExceptionServices
Imports System.Threading

''' <summary>
''' Runs every test on one UI thread, as the program runs, with a data folder of its own. Forms are
''' driven through their controls and through real clicks and keys (xdotool); a timer answers the
''' dialogs the tests expect, in order, and closes any other modal dialog as a failure.
''' </summary>
Public NotInheritable Class Ui

    ''' <summary>"caption: text" of each message box answered, in order.</summary>
    Public Shared ReadOnly Messages As New List(Of String)
    Private Shared ReadOnly expected As New Queue(Of KeyValuePair(Of Func(Of Form, Boolean), Action(Of Form)))
    Private Shared ReadOnly work As New BlockingCollection(Of Action)
    Private Shared ReadOnly handling As New HashSet(Of Form)
    Private Shared failure As ExceptionDispatchInfo
    Private Shared lastClick As Date

    Shared Sub New()
        Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", Path.Combine(Path.GetTempPath(), "labelprint-tests-" & Guid.NewGuid().ToString("N")))
        Dim t As New Thread(AddressOf UiLoop)
        t.SetApartmentState(ApartmentState.STA)
        t.IsBackground = True
        t.Start()
    End Sub

    ''' <summary>Kept apart, so that Constants is set up only once XDG_CONFIG_HOME is set.</summary>
    <Runtime.CompilerServices.MethodImpl(Runtime.CompilerServices.MethodImplOptions.NoInlining)>
    Private Shared Sub FillDataFolder()
        Directory.CreateDirectory(Constants.DATA_FOLDER)
        For Each f As String In Directory.GetFiles(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "data"))
            File.Copy(f, Path.Combine(Constants.DATA_FOLDER, Path.GetFileName(f)), True)
        Next
    End Sub

    Private Shared Sub UiLoop()
        Dim ticker As New Windows.Forms.Timer() With {.Interval = 50}
        AddHandler ticker.Tick, AddressOf Answer
        ticker.Start()
        For Each item As Action In work.GetConsumingEnumerable()
            item()
        Next
    End Sub

    ''' <summary>
    ''' Runs a test body on the UI thread, after closing what the last test left open and filling
    ''' the data folder with fresh copies of the shipped files.
    ''' </summary>
    Public Shared Sub Run(body As Action)
        Dim done As New ManualResetEventSlim()
        work.Add(Sub()
                     Try
                         For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
                             f.Dispose()
                         Next
                         FillDataFolder()
                         expected.Clear()
                         handling.Clear()
                         Messages.Clear()
                         failure = Nothing
                         body()
                         Assert.True(expected.Count = 0, "a dialog the test expected did not open")
                     Catch ex As Exception
                         If failure Is Nothing Then failure = ExceptionDispatchInfo.Capture(ex)
                     Finally
                         done.Set()
                     End Try
                 End Sub)
        done.Wait()
        If failure IsNot Nothing Then failure.Throw()
    End Sub

    ''' <summary>Queues an action for the next open form that matches.</summary>
    Public Shared Sub Expect(match As Func(Of Form, Boolean), act As Action(Of Form))
        expected.Enqueue(New KeyValuePair(Of Func(Of Form, Boolean), Action(Of Form))(match, act))
    End Sub

    Private Shared Sub Answer(sender As Object, e As EventArgs)
        For Each f As Form In Application.OpenForms.Cast(Of Form)().Reverse().ToList()
            If Not f.Visible OrElse handling.Contains(f) Then Continue For
            If expected.Count > 0 AndAlso expected.Peek().Key(f) Then
                ' The action runs from a timer of its own, so that this one goes on answering the
                ' dialogs that the action opens.
                Dim act As Action(Of Form) = expected.Dequeue().Value
                Dim once As New Windows.Forms.Timer() With {.Interval = 1}
                handling.Add(f)
                AddHandler once.Tick, Sub()
                                          once.Dispose()
                                          Try
                                              act(f)
                                          Catch ex As Exception
                                              If failure Is Nothing Then failure = ExceptionDispatchInfo.Capture(ex)
                                          End Try
                                          handling.Remove(f)
                                      End Sub
                once.Start()
                Return
            ElseIf f.Modal AndAlso expected.Count = 0 Then
                If failure Is Nothing Then failure = ExceptionDispatchInfo.Capture(New Exception("unexpected dialog: " & f.Text & " " & MessageText(f)))
                f.Close()
                Return
            End If
        Next
    End Sub

    Private Shared Function MessageText(f As Form) As String
        Dim field As FieldInfo = f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
        Return If(field Is Nothing, "", CStr(field.GetValue(f)))
    End Function

    ''' <summary>Answers the next message box with the button of this text (Yes, No, Cancel, OK).</summary>
    Public Shared Sub Reply(button As String)
        Expect(Function(f) f.GetType().Name = "MessageBoxForm",
               Sub(f)
                   Messages.Add(f.Text & ": " & MessageText(f))
                   Press(f, button)
               End Sub)
    End Sub

    ''' <summary>Answers the next open or save dialog with this file.</summary>
    Public Shared Sub ReplyFile(fileName As String)
        Expect(Function(f) Controls(f).OfType(Of Button)().Any(Function(b) b.Text = "Open" OrElse b.Text = "Save"),
               Sub(f)
                   Controls(f).OfType(Of ComboBox)().First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown).Text = fileName
                   Press(f, If(Controls(f).OfType(Of Button)().Any(Function(b) b.Text = "Open"), "Open", "Save"))
               End Sub)
    End Sub

    ''' <summary>Answers the next print dialog with OK on the default printer.</summary>
    Public Shared Sub ReplyPrint()
        Expect(Function(f) f.Text = "Print", Sub(f) Press(f, "OK"))
    End Sub

    Public Shared Sub Press(f As Control, text As String)
        Controls(f).OfType(Of Button)().First(Function(b) b.Text = text).PerformClick()
    End Sub

    Public Shared Function Controls(c As Control) As IEnumerable(Of Control)
        Return c.Controls.Cast(Of Control)().SelectMany(Function(x) {x}.Concat(Controls(x)))
    End Function

    ''' <summary>Clicks the middle of a control with the mouse.</summary>
    Public Shared Sub Click(c As Control, Optional times As Integer = 1, Optional pumped As Boolean = True, Optional area As Rectangle = Nothing)
        If area.IsEmpty Then area = c.ClientRectangle
        Dim p As Point = c.PointToScreen(New Point(area.X + area.Width \ 2, area.Y + area.Height \ 2))
        ' Two clicks closer together than the double-click time would make a double click.
        Wait(CInt(Math.Max(0, 700 - (Date.Now - lastClick).TotalMilliseconds)))
        Dim ups As Integer = 0
        Dim counter As MouseEventHandler = Sub() ups += 1
        AddHandler c.MouseUp, counter
        Xdo(String.Format("mousemove {0} {1} click --repeat {2} --delay 120 1", p.X, p.Y, times), pumped)
        If pumped Then Pump(Function() ups >= times, "the click reached " & c.Name)
        RemoveHandler c.MouseUp, counter
        lastClick = Date.Now
    End Sub

    ''' <summary>Types text on the keyboard.</summary>
    Public Shared Sub Type(box As TextBox, text As String)
        Xdo("type --delay 50 " & text)
        Pump(Function() box.Text.EndsWith(text), "typed into the box")
    End Sub

    ''' <summary>
    ''' Presses a command or dialog key (F1, F2, arrows) on the control that holds the keyboard
    ''' focus, even one removed from its form, handing it to the forms as the program's message loop
    ''' does; Mono's DoEvents, which the tests pump with, leaves such keys out.
    ''' </summary>
    Public Shared Sub Key(k As Keys)
        Dim focus As Object = GetType(Control).Assembly.GetType("System.Windows.Forms.XplatUI").GetMethod("GetFocus", BindingFlags.NonPublic Or BindingFlags.Static).Invoke(Nothing, Nothing)
        Dim target As Control = If(Control.FromHandle(CType(focus, IntPtr)), Application.OpenForms.Cast(Of Form)().Last(Function(f) f.Visible))
        Dim m As Message = Message.Create(target.Handle, &H100, New IntPtr(k), IntPtr.Zero)
        Assert.Equal(PreProcessControlState.MessageProcessed, target.PreProcessControlMessage(m))
        Wait(100)
    End Sub

    ''' <summary>Unpumped, the input is left to the running message loop: an application's last
    ''' form must close there, since a nested DoEvents would take its quit message.</summary>
    Private Shared Sub Xdo(args As String, Optional pumped As Boolean = True)
        If pumped Then Application.DoEvents()
        Using p As Process = Process.Start(New ProcessStartInfo("xdotool", args) With {.UseShellExecute = False})
            p.WaitForExit()
        End Using
        If pumped Then Wait(100)
    End Sub

    ''' <summary>Lets the forms run for a while.</summary>
    Public Shared Sub Wait(ms As Integer)
        Dim until As Date = Date.Now.AddMilliseconds(ms)
        While Date.Now < until
            Application.DoEvents()
            Thread.Sleep(10)
        End While
    End Sub

    ''' <summary>Lets the forms run until the condition holds.</summary>
    Public Shared Sub Pump(condition As Func(Of Boolean), what As String)
        Dim until As Date = Date.Now.AddSeconds(20)
        While Not condition()
            If Date.Now > until Then Throw New TimeoutException(what)
            Application.DoEvents()
            Thread.Sleep(10)
        End While
    End Sub

    Public Shared Function Find(Of T As Form)() As T
        Dim found As T = Nothing
        Pump(Function()
                 found = Application.OpenForms.OfType(Of T)().FirstOrDefault(Function(f) f.Visible)
                 Return found IsNot Nothing
             End Function, GetType(T).Name & " shown")
        Return found
    End Function

    ''' <summary>The name cells of the sheet, in the editor's order: top then bottom of each panel.</summary>
    Public Shared Function NameCells(f As MainForm) As List(Of Label)
        Return f.LabelEditPanel.Controls.Cast(Of Control)().SelectMany(Function(p) {CType(p.Controls(0), Label), CType(p.Controls(2), Label)}).ToList()
    End Function

    Public Shared Function NumberCells(f As MainForm) As List(Of Label)
        Return f.LabelEditPanel.Controls.Cast(Of Control)().SelectMany(Function(p) {CType(p.Controls(1), Label), CType(p.Controls(3), Label)}).ToList()
    End Function

    Public Shared Function Numbers(f As MainForm) As String
        Return String.Join(",", NumberCells(f).Select(Function(l) l.Text))
    End Function

    ''' <summary>A cell's text, font name, size, style, colour and alignment.</summary>
    Public Shared Function Describe(l As Label) As String
        Return String.Join("|", l.Text, l.Font.Name, l.Font.SizeInPoints, l.Font.Style, l.ForeColor.Name, l.TextAlign)
    End Function

    ''' <summary>A new .lbl file name in the temporary folder.</summary>
    Public Shared Function TempLbl() As String
        Return Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".lbl")
    End Function

    ''' <summary>Runs a command and returns what it printed.</summary>
    Public Shared Function Tool(name As String, args As String) As String
        Using p As Process = Process.Start(New ProcessStartInfo(name, args) With {.UseShellExecute = False, .RedirectStandardOutput = True, .RedirectStandardError = True})
            p.StandardError.ReadToEndAsync()
            Dim text As String = p.StandardOutput.ReadToEnd()
            p.WaitForExit()
            Return text
        End Using
    End Function

    ''' <summary>Waits for the cups-pdf printer's next PDF after the given time and returns its path.</summary>
    Public Shared Function PrintedPdf(since As Date) As String
        Dim folder As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.UserProfile), "PDF")
        Dim found As String = Nothing
        Pump(Function()
                 found = If(Directory.Exists(folder), Directory.GetFiles(folder, "*.pdf").FirstOrDefault(Function(p) File.GetLastWriteTime(p) > since AndAlso Tool("pdfinfo", """" & p & """").Contains("Pages:")), Nothing)
                 Return found IsNot Nothing
             End Function, "a PDF from the printer")
        Return found
    End Function

    ''' <summary>Opens the sheet editor from the start screen, as a user does.</summary>
    Public Shared Function OpenEditor() As MainForm
        Dim start As StartUp = Global.LabelPrint.My.MyProject.Forms.StartUp
        start.Show()
        Pump(Function() start.Visible, "start screen shown")
        Click(start.Img_makeHome)
        Return Find(Of MainForm)()
    End Function

End Class
