Imports System.Reflection

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Starts the editor once for all tests, as the splash does when its checks pass. Settings go to a
''' registry of the tests' own, and the theme images to the test host's start folder, where the
''' editor looks for them.
''' </summary>
Public Class EditorFixture
    Public Shared ReadOnly Registry As String = IO.Path.Combine(IO.Path.GetTempPath(), "pagewunder-tests-registry")
    Public Shared FirstPage As Size

    Public Sub New()
        If IO.Directory.Exists(Registry) Then IO.Directory.Delete(Registry, True)
        Environment.SetEnvironmentVariable("MONO_REGISTRY_PATH", Registry)
        Dim Source As String = IO.Path.Combine(IO.Path.GetDirectoryName(GetType(EditorFixture).Assembly.Location), "Themes")
        For Each File As String In IO.Directory.GetFiles(Source, "*", IO.SearchOption.AllDirectories)
            Dim Target As String = Application.StartupPath & File.Substring(Source.Length - "/Themes".Length)
            IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(Target))
            IO.File.Copy(File, Target, True)
        Next
        SetSetting("Theme", "Black")
        MainEditor.Show()
        Pump(300)
        FirstPage = Docs(0).Size
    End Sub
End Class

<CollectionDefinition("Editor")>
Public Class EditorCollection
    Implements ICollectionFixture(Of EditorFixture)
End Class

Public Module UI
    ''' <summary>Runs a method of the program that is not public, such as an event handler.</summary>
    Public Function Run(ByVal Target As Object, ByVal Name As String, ByVal ParamArray Args() As Object) As Object
        Dim Method As MethodInfo = Target.GetType().GetMethod(Name, BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic)
        Try
            Return Method.Invoke(Target, Args)
        Catch ex As TargetInvocationException
            Runtime.ExceptionServices.ExceptionDispatchInfo.Capture(ex.InnerException).Throw()
            Throw
        End Try
    End Function

    Public Sub Click(ByVal Target As Control)
        Run(Target, "OnClick", EventArgs.Empty)
    End Sub

    ''' <summary>Raises a mouse event ("Down", "Move" or "Up") on a control at a point of its own.</summary>
    Public Sub Mouse(ByVal Target As Control, ByVal Kind As String, ByVal X As Integer, ByVal Y As Integer, Optional ByVal Button As MouseButtons = MouseButtons.Left, Optional ByVal Clicks As Integer = 1)
        Run(Target, "OnMouse" & Kind, New MouseEventArgs(Button, Clicks, X, Y, 0))
    End Sub

    ''' <summary>
    ''' Runs Action while a timer takes the steps one by one, as a user acts while the program waits
    ''' in a loop of its own or in a dialog.
    ''' </summary>
    Public Sub WhileRunning(ByVal Action As Action, ByVal ParamArray Steps() As Action)
        Dim Pending As New List(Of Action)(Steps)
        NextStep(Pending)
        Action()
        Dim Until As Date = Now.AddSeconds(20)
        Do While Pending.Count > 0 And Now < Until
            Application.DoEvents()
        Loop
    End Sub

    ''' <summary>
    ''' Takes the first pending step from a timer of its own, after starting the timer for the rest, so
    ''' that the rest go on while the step waits in a dialog.
    ''' </summary>
    Private Sub NextStep(ByVal Pending As List(Of Action))
        Dim Ticker As New Timer With {.Interval = 40}
        AddHandler Ticker.Tick, Sub()
                                    Ticker.Stop()
                                    Ticker.Dispose()
                                    If Pending.Count = 0 Then Exit Sub
                                    Dim [Step] As Action = Pending(0)
                                    Pending.RemoveAt(0)
                                    NextStep(Pending)
                                    Try
                                        [Step]()
                                    Catch ex As NotReady
                                        Pending.Insert(0, [Step])
                                    End Try
                                End Sub
        Ticker.Start()
    End Sub

    ''' <summary>A step finds what it acts on not there yet, and is taken again at the next tick.</summary>
    Public Class NotReady
        Inherits Exception
    End Class

    ''' <summary>The open form that fits; NotReady while the program has not opened it yet.</summary>
    Public Function WaitForForm(ByVal Fits As Func(Of Form, Boolean)) As Form
        Dim Found As Form = Application.OpenForms.Cast(Of Form).LastOrDefault(Function(f) Fits(f) AndAlso f.Visible)
        If Found Is Nothing Then Throw New NotReady
        Return Found
    End Function

    ''' <summary>The text of a message box that the program shows.</summary>
    Public Function MessageOf(ByVal Shown As Form) As String
        Return String.Join(" ", Shown.GetType().GetFields(BindingFlags.Instance Or BindingFlags.NonPublic).
                                Where(Function(f) f.FieldType Is GetType(String)).Select(Function(f) CStr(f.GetValue(Shown))))
    End Function

    ''' <summary>A step that closes the message box that the program waits on, after noting its text.</summary>
    Public Function Reply(ByVal Result As DialogResult, ByVal Seen As List(Of String)) As Action
        Return Sub()
                   Dim Shown As Form = WaitForForm(Function(f) f.GetType().Name = "MessageBoxForm")
                   Seen.Add(MessageOf(Shown))
                   Shown.DialogResult = Result
               End Sub
    End Function

    ''' <summary>Moves the real pointer off the editor, so that it sends no moves of its own.</summary>
    Public Sub ParkPointer()
        Cursor.Position = Point.Empty
        Pump(50)
    End Sub

    Public Sub Pump(ByVal Milliseconds As Integer)
        Dim Until As Date = Now.AddMilliseconds(Milliseconds)
        Do While Now < Until
            Application.DoEvents()
            Threading.Thread.Sleep(5)
        Loop
    End Sub

    Public Function NewDocument() As SuperDocument
        Click(MainEditor.NewDocument)
        Pump(100)
        Return Docs(CurrentDoc)
    End Function

    Public Sub CloseDocument()
        Click(MainEditor.CloseDocumentButton)
        Pump(100)
    End Sub

    ''' <summary>
    ''' Runs a test on a new page of its own, closed afterwards, so that what the pointer points at
    ''' on the screen is the test's own objects.
    ''' </summary>
    Public Sub OnANewPage(ByVal Test As Action(Of SuperDocument))
        Try
            Test(NewDocument())
        Finally
            CloseDocument()
        End Try
    End Sub

    ''' <summary>The object of the current page, or line, with the given name.</summary>
    Public Function Item(ByVal Name As String) As Object
        For Each c As Control In Docs(CurrentDoc).Controls
            If c.Name = Name Then Return c
        Next
        For Each l As SuperLineShape In Docs(CurrentDoc).LineShapeCollection
            If l.Name = Name Then Return l
        Next
        Return Nothing
    End Function
End Module

Public Module Screen
    ''' <summary>The colour on the screen at a point of a control.</summary>
    Public Function PixelAt(ByVal Target As Control, ByVal X As Integer, ByVal Y As Integer) As Color
        Dim At As Point = Target.PointToScreen(New Point(X, Y))
        Using Shot As New Bitmap(1, 1)
            Using g As Graphics = Graphics.FromImage(Shot)
                g.CopyFromScreen(At, Point.Empty, New Size(1, 1))
            End Using
            Return Shot.GetPixel(0, 0)
        End Using
    End Function

    ''' <summary>
    ''' Acts on the X display as a user does, with xdotool, while the program runs in a message loop
    ''' of Application.Run, as the program's own (under Mono only that loop raises PreviewKeyDown).
    ''' </summary>
    Public Sub Xdo(ByVal Arguments As String, Optional ByVal InRunLoop As Boolean = True)
        Dim Tool As Process = Process.Start(New ProcessStartInfo("timeout", "20 xdotool " & Arguments) With {.UseShellExecute = False})
        If InRunLoop Then
            Dim MessageLoop As New ApplicationContext
            Dim Ticker As New Timer With {.Interval = 20}
            ' Asked again on every tick, as a loop of the program's own may take the first request.
            AddHandler Ticker.Tick, Sub()
                                        If Tool.HasExited Then MessageLoop.ExitThread()
                                    End Sub
            Ticker.Start()
            Application.Run(MessageLoop)
            Ticker.Dispose()
        Else
            ' Keys that a line's container takes reach it here only through DoEvents.
            Do Until Tool.HasExited
                Application.DoEvents()
                Threading.Thread.Sleep(5)
            Loop
        End If
        Pump(200)
    End Sub

    ''' <summary>xdotool's words that give the editor's window the keyboard, as a user's click on it.</summary>
    Public Function InTheEditor() As String
        Return "windowfocus --sync " & MainEditor.Handle.ToInt64() & " "
    End Function

    ''' <summary>A drag with the real pointer from a point of a control, by DX and DY.</summary>
    Public Sub DragBy(ByVal Target As Control, ByVal X As Integer, ByVal Y As Integer, ByVal DX As Integer, ByVal DY As Integer)
        Xdo("mousemove " & At(Target, X, Y) & " sleep 0.2 mousedown 1 sleep 0.3 mousemove " & At(Target, X + DX \ 2, Y + DY \ 2) &
            " sleep 0.3 mousemove " & At(Target, X + DX, Y + DY) & " sleep 0.3 mouseup 1 sleep 0.3 mousemove_relative 3 3")
        ParkPointer()
    End Sub

    ''' <summary>xdotool's words for the screen position of a point of a control.</summary>
    Public Function At(ByVal Target As Control, ByVal X As Integer, ByVal Y As Integer) As String
        Dim p As Point = Target.PointToScreen(New Point(X, Y))
        Return p.X & " " & p.Y
    End Function
End Module

Public Module Objects
    ''' <summary>A small picture file of one colour, for the file dialogs.</summary>
    Public Function PictureFile(ByVal Fill As Color) As String
        Dim Path As String = IO.Path.Combine(IO.Path.GetTempPath(), "pagewunder-" & Fill.Name & ".png")
        Using Picture As New Bitmap(40, 30)
            Using g As Graphics = Graphics.FromImage(Picture)
                g.Clear(Fill)
            End Using
            Picture.Save(Path, Imaging.ImageFormat.Png)
        End Using
        Return Path
    End Function

    Public Iterator Function AllControls(ByVal Parent As Control) As IEnumerable(Of Control)
        For Each Child As Control In Parent.Controls
            Yield Child
            For Each Inner As Control In AllControls(Child)
                Yield Inner
            Next
        Next
    End Function

    ''' <summary>
    ''' A step that types a path into the file dialog that the program waits on and presses its
    ''' Open or Save button.
    ''' </summary>
    Public Function ChooseFile(ByVal Path As String) As Action
        Return Sub()
                   Dim Shown As Form = WaitForForm(Function(f) f.GetType().Name = "DialogForm")
                   AllControls(Shown).Where(Function(c) c.GetType() Is GetType(ComboBox)).ElementAt(1).Text = Path
                   AllControls(Shown).OfType(Of Button).First(Function(b) b.Text = "Open" Or b.Text = "Save").PerformClick()
               End Sub
    End Function

    ''' <summary>The picture tool (PictureButton) with a picture file chosen.</summary>
    Public Function AddPicture(ByVal Fill As Color) As SuperPictureBox
        WhileRunning(Sub() Click(MainEditor.PictureButton), ChooseFile(PictureFile(Fill)))
        Return MyControl
    End Function

    ''' <summary>The 3D-text tool (Text3dButton) with a text entered and OK.</summary>
    Public Function Add3dText(ByVal Text As String) As Super3dText
        WhileRunning(Sub() Click(MainEditor.Text3dButton),
                     Sub()
                         Dim Form As _3dText = WaitForForm(Function(f) TypeOf f Is _3dText)
                         Form.TextBox2.Text = Text
                         Form.OKButton.PerformClick()
                     End Sub)
        Return MyControl
    End Function
End Module
