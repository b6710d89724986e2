Imports System.IO
Imports System.Linq
Imports System.Reflection

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

' Drives MainWindow as a person does: boxes are typed into and left, buttons clicked, dialogs answered.
Public Class MainWindowTests

    ''' <summary>
    ''' Show followed by DoEvents lets the window handle its pending load and paint messages, so
    ''' boxes hold their start values and the screen shows the drawing before any test reads them.
    ''' </summary>
    Private Shared Function OpenWindow() As MainWindow
        Dim Window As New MainWindow()
        Window.Show()
        Application.DoEvents()
        Return Window
    End Function

    ''' <summary>
    ''' Searching all child controls finds boxes nested in panels or group boxes; taking element 0
    ''' throws if no control has that name.
    ''' </summary>
    Private Shared Function Box(ByVal Window As Form, ByVal Name As String) As Control
        Return Window.Controls.Find(Name, True)(0)
    End Function

    ' Types Text into the box and leaves it.
    Private Shared Sub Enter(ByVal Window As Form, ByVal Name As String, ByVal Text As String)
        ' Setting Text alone raises no Leave event, so the protected OnLeave is invoked by
        ' reflection; the window then checks or clamps the entry as if the focus had moved away.
        Dim TextBox As Control = Box(Window, Name)
        TextBox.Text = Text
        GetType(Control).GetMethod("OnLeave", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(TextBox, {EventArgs.Empty})
    End Sub

    ''' <summary>
    ''' The cast throws if the named control is not a Button; PerformClick raises its Click handler
    ''' on this thread.
    ''' </summary>
    Private Shared Sub Click(ByVal Window As Form, ByVal Name As String)
        CType(Box(Window, Name), Button).PerformClick()
    End Sub

    ''' <summary>
    ''' The gear is read from the window's private instance field of that name; a wrong name leaves
    ''' GetField returning Nothing, and the call fails.
    ''' </summary>
    Private Shared Function Gear(ByVal Window As MainWindow, ByVal Name As String) As Zahnrad
        Return GetType(MainWindow).GetField(Name, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(Window)
    End Function

    ' Runs Action and hands each dialog it opens to the next of Answers, which closes it; a dialog
    ' beyond them is closed. Returns each dialog's title and message as "title|message".
    Private Shared Function AnswerDialogs(ByVal Action As Action, ByVal ParamArray Answers As Action(Of Form)()) As List(Of String)
        ' Seen collects one "title|message" entry per dialog, in the order the dialogs appear;
        ' Answered keeps a dialog that is still closing from being handled again on a later tick.
        Dim Seen As New List(Of String)
        Dim Answered As New List(Of Form)
        ' Tick is raised through the message loop, so it fires while Action waits inside a modal
        ' dialog's own loop; that is how a blocking dialog gets answered from the same thread.
        Dim Watch As New Timer() With {.Interval = 50}
        AddHandler Watch.Tick, Sub()
                                   ' The main window and hidden forms are skipped, so the first
                                   ' visible, still unanswered form counts as the open dialog.
                                   Dim Dialog = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(o) o.Visible AndAlso Not TypeOf o Is MainWindow AndAlso Not Answered.Contains(o))
                                   If Dialog Is Nothing Then Return
                                   Answered.Add(Dialog)
                                   ' The message is read from the dialog type's private
                                   ' msgbox_text field; a dialog without that field is recorded
                                   ' with an empty message.
                                   Dim Message = Dialog.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
                                   Seen.Add(Dialog.Text & "|" & If(Message Is Nothing, "", Message.GetValue(Dialog)))
                                   ' Answers are used in order: the first dialog gets Answers(0),
                                   ' the second Answers(1); once they run out, each further dialog
                                   ' is closed directly.
                                   If Seen.Count <= Answers.Length Then Answers(Seen.Count - 1)(Dialog) Else Dialog.Close()
                               End Sub
        Watch.Start()
        Action()
        ' Disposing the timer after Action returns stops any further ticks before the next call
        ' installs its own.
        Watch.Dispose()
        Return Seen
    End Function

    ''' <summary>
    ''' First throws if the dialog has no button with exactly that caption.
    ''' </summary>
    Private Shared Function Pressing(ByVal ButtonText As String) As Action(Of Form)
        Return Sub(Dialog) Dialog.Controls.OfType(Of Button)().First(Function(b) b.Text = ButtonText).PerformClick()
    End Function

    ' What the window shows on the screen, in client coordinates.
    Private Shared Function Screenshot(ByVal Window As Form) As Bitmap
        ' The window must be visible and uncovered, because the pixels are copied from the screen
        ' rather than rendered from the form.
        Application.DoEvents()
        Dim Picture As New Bitmap(Window.ClientSize.Width, Window.ClientSize.Height)
        Using g = Graphics.FromImage(Picture)
            g.CopyFromScreen(Window.PointToScreen(Point.Empty), Point.Empty, Picture.Size)
        End Using
        Return Picture
    End Function

    ''' <summary>
    ''' The 3×3 block around the rounded point absorbs one pixel of rounding in the drawing;
    ''' GetPixel throws if that block reaches past the bitmap.
    ''' </summary>
    Private Shared Function Near(ByVal Picture As Bitmap, ByVal X As Double, ByVal Y As Double, ByVal Test As Func(Of Color, Boolean)) As Boolean
        For dx = -1 To 1
            For dy = -1 To 1
                If Test(Picture.GetPixel(CInt(X) + dx, CInt(Y) + dy)) Then Return True
            Next
        Next
        Return False
    End Function

    ''' <summary>
    ''' Red must be exact, while black takes any channel below 60, so dark lines drawn with
    ''' smoothing still count.
    ''' </summary>
    Private Shared Function IsRed(ByVal c As Color) As Boolean
        Return c.R = 255 AndAlso c.G = 0 AndAlso c.B = 0
    End Function

    Private Shared Function IsBlack(ByVal c As Color) As Boolean
        Return c.R < 60 AndAlso c.G < 60 AndAlso c.B < 60
    End Function

    ' Pixels per gear unit for ring -50, planet 3 and module 10, as the Paint handler scales.
    Private Shared Function Zoom(ByVal Window As Form) As Double
        ' With ring 50 and module 10 the divisor is 50·10 + 2·10 = 520; a window 600 pixels high
        ' gives 0.7·600/520 ≈ 0.81 pixels per unit.
        Return 0.7 * Window.Height / (50 * 10 + 2 * 10)
    End Function

    ''' <summary>
    ''' Sun 44 = 50 - 2·3 teeth; planet axis at (44 + 3)/2·10 = 235; ring pitch radius 250, so root
    ''' 262.5 and rim 270; sun tip 220 + 10 = 230. Gear +y maps to screen down, so ring space 25
    ''' (half a turn) lies above the centre.
    ''' </summary>
    <Fact>
    Public Sub StartOpensWithDefaultsAndDrawsTheGearSet()
        Using Window = OpenWindow()
            Assert.Equal("Planetary Gear Designer v1.0", Window.Text)
            Assert.Equal({"10", "1", "100", "-50", "3"}, {"TextBoxModule", "TextBoxNumberPlanets", "TextBoxGearPoints", "TextBoxInternalGearTeeth", "TextBoxPlanetGearTeeth"}.Select(Function(n) Box(Window, n).Text))
            Assert.Equal(44, Gear(Window, "ZahnradSun").ZaehneZahl)
            Dim Picture = Screenshot(Window)
            Dim cx = Window.Width / 2, cy = Window.Height / 2, z = Zoom(Window)
            Assert.True(Near(Picture, cx, cy, AddressOf IsRed), "axis cross at the centre")
            Assert.True(Near(Picture, cx, cy + z * 235, AddressOf IsRed), "axis cross of the planet")
            Assert.True(Near(Picture, cx, cy + z * 270, AddressOf IsBlack), "ring's rim circle")
            Assert.True(Near(Picture, cx, cy + z * 230, AddressOf IsBlack), "sun's tooth 0 on its tip circle")
            Assert.True(Near(Picture, cx, cy - z * 262.5, AddressOf IsBlack), "ring's tooth space 25 down to its root circle")
        End Using
    End Sub

    ''' <summary>
    ''' Planet i's axis is expected at angle 2πi/3 from screen-down towards +x, at radius 235, the
    ''' default sun and planet giving (44 + 3)/2·10.
    ''' </summary>
    <Fact>
    Public Sub RecalculateDrawsThePlanetsEntered()
        Using Window = OpenWindow()
            Enter(Window, "TextBoxNumberPlanets", "3")
            Click(Window, "ButtonDraw")
            Dim Picture = Screenshot(Window)
            For i = 0 To 2
                Dim Alpha = i / 3 * 2 * Math.PI
                Assert.True(Near(Picture, Window.Width / 2 + Zoom(Window) * 235 * Math.Sin(Alpha), Window.Height / 2 + Zoom(Window) * 235 * Math.Cos(Alpha), AddressOf IsRed), "axis cross of planet " & i)
            Next
        End Using
    End Sub

    ' Runs Action under the German locale, which writes numbers with a decimal comma.
    Private Shared Sub UnderDecimalComma(ByVal Action As Action)
        ' The old culture is restored in Finally, so a failing assertion cannot leave later tests
        ' on the decimal comma; disabling parallel runs keeps other tests off this thread
        ' meanwhile.
        Dim Culture = Threading.Thread.CurrentThread.CurrentCulture
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("de-DE")
        Try
            Action()
        Finally
            Threading.Thread.CurrentThread.CurrentCulture = Culture
        End Try
    End Sub

    ' Enters each entry into the box; the box then shows Shown(k) and all three gears hold it as Member.
    Private Shared Sub AssertTakenByAllThreeGears(ByVal Name As String, ByVal Member As Func(Of Zahnrad, Double), ByVal Entries As String(), ByVal Shown As String())
        ' CDbl parses Shown(k) under the current culture, so under de-DE "0,01" is compared as
        ' 0.01.
        Using Window = OpenWindow()
            For k = 0 To Entries.Length - 1
                Enter(Window, Name, Entries(k))
                Assert.Equal(Shown(k), Box(Window, Name).Text)
                For Each Field In {"ZahnradInternal", "ZahnradPlanet", "ZahnradSun"}
                    Assert.Equal(CDbl(Shown(k)), Member(Gear(Window, Field)))
                Next
            Next
        End Using
    End Sub

    ''' <summary>
    ''' The module is kept within 0.01 to 100, and a non-number gives 1.0.
    ''' </summary>
    <Fact>
    Public Sub ModuleIsClampedAndTakenByAllThreeGears()
        AssertTakenByAllThreeGears("TextBoxModule", Function(g) g.Modul, {"0", "500", "abc", "2.5"}, {"0.01", "100.0", "1.0", "2.5"})
        ' Under a decimal-comma locale a clamped module is shown so that leaving the box again keeps it.
        UnderDecimalComma(Sub() AssertTakenByAllThreeGears("TextBoxModule", Function(g) g.Modul, {"0", "0,01", "abc", "1,0"}, {"0,01", "0,01", "1,0", "1,0"}))
    End Sub

    ''' <summary>
    ''' With the defaults, three planets hit the sun. The planet count is clamped to 100, and a
    ''' non-number gives 1. With sun 4 and planet 23 the planet axes sit at (4 + 23)/2·10 = 135, so
    ''' two axes are 2·135·sin 60° ≈ 233.8 apart, less than the planet tip diameter of 250.
    ''' </summary>
    <Fact>
    Public Sub NumberOfPlanetsIsClampedAndChecked()
        Using Window = OpenWindow()
            Enter(Window, "TextBoxNumberPlanets", "3")
            Assert.Equal("Planets interfere with sun gear!", Box(Window, "Check2").Text)
            Enter(Window, "TextBoxNumberPlanets", "2")
            Assert.Equal("", Box(Window, "Check2").Text)
            Assert.Equal("", Box(Window, "Check3").Text)
            Enter(Window, "TextBoxNumberPlanets", "500")
            Assert.Equal("100", Box(Window, "TextBoxNumberPlanets").Text)
            Enter(Window, "TextBoxNumberPlanets", "abc")
            Assert.Equal("1", Box(Window, "TextBoxNumberPlanets").Text)
            ' Planet 23 and sun 4: three planets' tip circles overlap, while 50 + 4 divides by 3.
            Enter(Window, "TextBoxPlanetGearTeeth", "23")
            Enter(Window, "TextBoxNumberPlanets", "3")
            Assert.Equal("", Box(Window, "Check2").Text)
            Assert.Equal("Planets interfere with each other!", Box(Window, "Check3").Text)
        End Using
    End Sub

    ''' <summary>
    ''' Segments per flank are clamped to at least 1 and at most 100; "abc" shows 100, which here
    ''' equals both the start value and the last clamped entry.
    ''' </summary>
    <Fact>
    Public Sub SegmentsPerFlankAreClampedOnAllThreeGears()
        AssertTakenByAllThreeGears("TextBoxGearPoints", Function(g) g.nPunkte, {"0", "500", "abc", "7"}, {"1", "100", "100", "7"})
    End Sub

    ' With three planets, enters each entry into the box; the box then shows Shown(k), and the sun's box and
    ' the drawn sun show Sun(k) teeth. The last entry clears the check against the sun that the first set.
    Private Shared Sub AssertTeethAndSun(ByVal Name As String, ByVal Entries As String(), ByVal Shown As String(), ByVal Sun As String())
        ' Three planets with the defaults set the sun check first, so the final Assert shows that
        ' the last entry clears it.
        Using Window = OpenWindow()
            Enter(Window, "TextBoxNumberPlanets", "3")
            Assert.Equal("Planets interfere with sun gear!", Box(Window, "Check2").Text)
            For k = 0 To Entries.Length - 1
                Enter(Window, Name, Entries(k))
                Assert.Equal(Shown(k), Box(Window, Name).Text)
                Assert.Equal(Sun(k), Box(Window, "TextBoxSunGearTeeth").Text)
                ' The sun gear object is read after Recalculate, checking the drawn gear as well
                ' as the box.
                Click(Window, "ButtonDraw")
                Assert.Equal(CInt(Sun(k)), Gear(Window, "ZahnradSun").ZaehneZahl)
            Next
            Assert.Equal("", Box(Window, "Check2").Text)
        End Using
    End Sub

    <Fact>
    Public Sub InternalGearTeethAreClampedAndTheSunFollows()
        ' The sun always has |ring| - 2·planet teeth: 200 - 6 = 194, 10 - 6 = 4, 51 - 6 = 45. The
        ' ring count is clamped to -200 to -10, and "abc" shows 10.
        AssertTeethAndSun("TextBoxInternalGearTeeth", {"-300", "-5", "abc", "-51"}, {"-200", "-10", "10", "-51"}, {"194", "4", "4", "45"})
        ' A planet too large for a smaller ring is cut down to |ring|/2 - 2.
        Using Window = OpenWindow()
            ' Ring -20 cuts planet 23 to 20/2 - 2 = 8, which leaves the sun 20 - 16 = 4.
            Enter(Window, "TextBoxPlanetGearTeeth", "23")
            Enter(Window, "TextBoxInternalGearTeeth", "-20")
            Assert.Equal({"8", "4"}, {Box(Window, "TextBoxPlanetGearTeeth").Text, Box(Window, "TextBoxSunGearTeeth").Text})
        End Using
    End Sub

    ''' <summary>
    ''' For ring 50 the planet's upper limit is 50/2 - 2 = 23, giving sun 4; planet 1 is raised to
    ''' 3, giving sun 44; planet 5 gives sun 40.
    ''' </summary>
    <Fact>
    Public Sub PlanetGearTeethAreClampedAndTheSunFollows()
        AssertTeethAndSun("TextBoxPlanetGearTeeth", {"50", "1", "abc", "5"}, {"23", "3", "3", "5"}, {"4", "44", "44", "40"})
    End Sub

    ''' <summary>
    ''' A space or an empty name brings a box with an empty title, and the box goes back to
    ''' Gear.dxf; an accepted name brings no dialog at all.
    ''' </summary>
    <Fact>
    Public Sub FileNameTakesOnlyLettersDigitsUnderscoreAndDot()
        Using Window = OpenWindow()
            For Each Name In {"bad name", ""}
                Assert.Equal({"|Invalid File Name " & Name & " !"}, AnswerDialogs(Sub() Enter(Window, "TextBoxFileName", Name), Pressing("OK")))
                Assert.Equal("Gear.dxf", Box(Window, "TextBoxFileName").Text)
            Next
            Assert.Empty(AnswerDialogs(Sub() Enter(Window, "TextBoxFileName", "Gear_2.dxf")))
            Assert.Equal("Gear_2.dxf", Box(Window, "TextBoxFileName").Text)
        End Using
    End Sub

    ''' <summary>
    ''' The answer picks the "Personal" node below the tree's first root node and presses OK; the
    ''' box must then hold that special folder's path.
    ''' </summary>
    <Fact>
    Public Sub DirectoryButtonPutsTheChosenFolderIntoTheBox()
        Using Window = OpenWindow()
            AnswerDialogs(Sub() Click(Window, "ButtonDirectory"),
                         Sub(Dialog)
                             Dim Tree = Dialog.Controls.OfType(Of TreeView)().First()
                             Tree.SelectedNode = Tree.Nodes(0).Nodes.Cast(Of TreeNode)().First(Function(n) n.Text = "Personal")
                             Pressing("OK")(Dialog)
                         End Sub)
            Assert.Equal(Environment.GetFolderPath(Environment.SpecialFolder.Personal), Box(Window, "TextBoxDirectory").Text)
        End Using
    End Sub

    ' Point i of the gear's outline, turned by Angle from +y towards +x and moved to (X, Y).
    Private Shared Function Placed(ByVal Gear As Zahnrad, ByVal i As Integer, ByVal Angle As Double, ByVal X As Double, ByVal Y As Double) As Double()
        ' The point is turned into radius and angle, measured from +y towards +x as in Zahnrad;
        ' for example, (0, 5) turned by π/2 lands 5 along +x from (X, Y).
        Dim r = Math.Sqrt(Gear.Punkte(i, 0) ^ 2 + Gear.Punkte(i, 1) ^ 2)
        Dim Theta = Math.Atan2(Gear.Punkte(i, 0), Gear.Punkte(i, 1)) + Angle
        Return {X + r * Math.Sin(Theta), Y + r * Math.Cos(Theta)}
    End Function

    <Fact>
    Public Sub SaveWritesTheGearSetAsDxfAndAsksBeforeOverwriting()
        ' A randomly named temporary folder keeps this test's Gear.dxf apart from any other file.
        Dim Folder = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
        Directory.CreateDirectory(Folder)
        Dim DxfFile = Path.Combine(Folder, "Gear.dxf")
        Using Window = OpenWindow()
            ' Two planets of 4 teeth: the even count turns the sun (42 teeth) by half a pitch.
            Enter(Window, "TextBoxGearPoints", "10")
            Enter(Window, "TextBoxNumberPlanets", "2")
            Enter(Window, "TextBoxPlanetGearTeeth", "4")
            Click(Window, "ButtonDraw")
            Box(Window, "TextBoxDirectory").Text = Folder
            Assert.Equal({" |File successfully saved!"}, AnswerDialogs(Sub() Click(Window, "ButtonSaveDXF"), Pressing("OK")))

            Dim Lines = File.ReadAllLines(DxfFile)
            Dim Names As New List(Of String)
            Dim Polylines As New List(Of List(Of Double()))
            Dim Circles As New List(Of Double())
            ' DXF lines come in pairs, a group code and then its value. Code 0 starts an entity,
            ' and each VERTEX adds a point to the latest polyline. Code 70 marks the latest entity
            ' closed when it is 1. Codes 10, 20 and 40 fill x, y and radius, going to the latest
            ' circle if the last named entity is CIRCLE, otherwise to the latest vertex.
            For i = 0 To Lines.Length - 1 Step 2
                Dim Value = Lines(i + 1)
                Select Case Lines(i)
                    Case "0"
                        If Value = "VERTEX" Then Polylines.Last().Add(New Double(1) {}) Else Names.Add(Value)
                        If Value = "POLYLINE" Then Polylines.Add(New List(Of Double()))
                        If Value = "CIRCLE" Then Circles.Add(New Double(2) {})
                    Case "70"
                        Names(Names.Count - 1) &= If(Value = "1", " closed", " open")
                    Case "10", "20", "40"
                        Dim Target = If(Names.Last() = "CIRCLE", Circles.Last(), Polylines.Last().Last())
                        Target(Array.IndexOf({"10", "20", "40"}, Lines(i))) = CDbl(Value)
                End Select
            Next
            ' Ring, sun, then each planet's polyline followed by its axis circle; every polyline
            ' ends with SEQEND.
            Assert.Equal({"SECTION", "CIRCLE", "CIRCLE", "POLYLINE closed", "SEQEND", "POLYLINE closed", "SEQEND",
                          "POLYLINE closed", "SEQEND", "CIRCLE", "POLYLINE closed", "SEQEND", "CIRCLE", "ENDSEC", "EOF"}, Names)
            ' Centre circles of module radius and at the ring's rim; a module circle at each planet's axis (R = 230).
            Dim ExpectedCircles = {({0.0, 0, 10}), ({0.0, 0, 270}), ({0.0, 230, 10}), ({0.0, -230, 10})}
            ' 0.001 is the tolerance on the written coordinates and radii.
            For c = 0 To 3
                For k = 0 To 2
                    Assert.Equal(ExpectedCircles(c)(k), Circles(c)(k), 0.001)
                Next
            Next

            ' Reference outlines are built with the same module, teeth and 10 segments as the
            ' window.
            Dim Ring As New Zahnrad(10, -50, 10), Sun As New Zahnrad(10, 42, 10), Planet As New Zahnrad(10, 4, 10)
            Ring.GenerateInternalPoints()
            Sun.GeneratePoints()
            Planet.GeneratePoints()
            ' Each polyline with its gear, turn and axis; planet j is carried by pi·j and spins by pi·j·(1 - 50/4).
            Dim Expected = {Tuple.Create(Ring, 0.0, 0.0, 0.0), Tuple.Create(Sun, Math.PI / 42, 0.0, 0.0),
                            Tuple.Create(Planet, 0.0, 0.0, 230.0), Tuple.Create(Planet, Math.PI * (1 - 50 / 4), 0.0, -230.0)}
            ' With 10 segments a tooth takes 2·11 = 22 rows, plus the closing row: ring 1101, sun
            ' 925, planet 89. The sun's turn of π/42 is half its pitch of 2π/42.
            For p = 0 To 3
                Dim Gear = Expected(p).Item1
                Assert.Equal(2 * 11 * Math.Abs(Gear.ZaehneZahl) + 1, Polylines(p).Count)
                For i = 0 To Polylines(p).Count - 1
                    Dim Point = Placed(Gear, i, Expected(p).Item2, Expected(p).Item3, Expected(p).Item4)
                    Assert.Equal(Point(0), Polylines(p)(i)(0), 0.001)
                    Assert.Equal(Point(1), Polylines(p)(i)(1), 0.001)
                Next
            Next

            ' "kept" shows whether Cancel on the overwrite question leaves the file untouched.
            File.WriteAllText(DxfFile, "kept")
            Assert.Equal({"File does exist!|Overwrite " & Folder & "\Gear.dxf ?"}, AnswerDialogs(Sub() Click(Window, "ButtonSaveDXF"), Pressing("Cancel")))
            Assert.Equal("kept", File.ReadAllText(DxfFile))
            ' OK to overwrite, then OK to the success message: two dialogs. The rewritten file
            ' must match the first one line for line.
            Assert.Equal(2, AnswerDialogs(Sub() Click(Window, "ButtonSaveDXF"), Pressing("OK"), Pressing("OK")).Count)
            Assert.Equal(Lines, File.ReadAllLines(DxfFile))

            ' A decimal-comma locale writes the same file.
            UnderDecimalComma(Sub() AnswerDialogs(Sub() Click(Window, "ButtonSaveDXF"), Pressing("OK"), Pressing("OK")))
            Assert.Equal(Lines, File.ReadAllLines(DxfFile))

            ' A planet count entered and saved without Recalculate (and with no dialog before the
            ' writing) gives the file saved after it.
            File.Delete(DxfFile)
            Enter(Window, "TextBoxPlanetGearTeeth", "5")
            AnswerDialogs(Sub() Click(Window, "ButtonSaveDXF"), Pressing("OK"))
            Dim Unpainted = File.ReadAllLines(DxfFile)
            Click(Window, "ButtonDraw")
            AnswerDialogs(Sub() Click(Window, "ButtonSaveDXF"), Pressing("OK"), Pressing("OK"))
            Assert.Equal(File.ReadAllLines(DxfFile), Unpainted)
        End Using
        ' The folder is deleted with everything in it, including Gear.dxf.
        Directory.Delete(Folder, True)
    End Sub
End Class
