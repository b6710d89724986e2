' Models a planetary gear set: one ring (ZahnradInternal), one planet shape repeated nPlaneten
' times, and one sun, all sharing one module. It draws the set on the form and writes it as a DXF
' file. Load builds the three Zahnrad objects from the text boxes. Each box's Leave handler clamps
' its entry and writes the clamped value back; the tooth handlers also recompute the sun as |ring|
' minus twice the planet, and the tooth and planet-count handlers refresh two warning labels.
' Painting and saving both regenerate the gear points first, then place the planets with the same
' angle and offset formulas, on screen scaled by Zoom and in the file in model units.
Imports System.Math
Imports System.IO

Public Class MainWindow
    ''' <summary>
    ''' The ring's tooth count is held as a negative number (numeric entries are clamped to
    ''' -200..-10), which is why every size, zoom and check formula below takes Abs of it.
    ''' </summary>
    Dim ZahnradInternal As Zahnrad
    Dim ZahnradPlanet As Zahnrad
    ''' <summary>
    ''' Planet count: 1 after Load and 1..100 after its box is left. It divides the planet spacing
    ''' angle and both interference checks, so it must never reach 0.
    ''' </summary>
    Dim nPlaneten As Integer
    Dim ZahnradSun As Zahnrad

    ''' <summary>
    ''' Set by the save button (and the directory button) and read by WriteDXF3, which builds its
    ''' output path from them without checking them again.
    ''' </summary>
    Dim FileName As String
    Dim DirectoryName As String

    ''' <summary>
    ''' Builds the three gears from the box texts. CDbl throws on non-numeric text here, because the
    ''' Leave handlers' clamping only runs later.
    ''' </summary>
    Private Sub MainWindow_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ZahnradInternal = New Zahnrad(CDbl(TextBoxModule.Text), CDbl(TextBoxInternalGearTeeth.Text), 100)
        ZahnradPlanet = New Zahnrad(CDbl(TextBoxModule.Text), CDbl(TextBoxPlanetGearTeeth.Text), 100)
        ' The sun's count is -ring - 2 * planet, which equals |ring| - 2 * planet for a negative
        ' ring: ring -60 and planet 20 give a sun of 20.
        ZahnradSun = New Zahnrad(CDbl(TextBoxModule.Text), -CDbl(TextBoxInternalGearTeeth.Text) - 2 * CDbl(TextBoxPlanetGearTeeth.Text), 100)
        ' The planet-count box is not read here, so drawing starts with one planet until that box
        ' is left.
        nPlaneten = 1
    End Sub

    Private Sub ButtonDraw_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonDraw.Click
        ' Refresh raises Paint, which regenerates the gear points before drawing them.
        Refresh()
    End Sub

    Private Sub MainWindow_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint

        ' All three point sets are rebuilt on every paint so they match the current nPunkte and
        ' tooth counts that DrawZahnrad indexes by; the ring uses its own internal-gear generator.
        ZahnradInternal.GenerateInternalPoints()
        ZahnradPlanet.GeneratePoints()
        ' Sun teeth are rebuilt before GeneratePoints so the sun always matches the current ring
        ' and planet counts, with the same Abs(zI) as the Leave handlers.
        ZahnradSun.ZaehneZahl = Abs(ZahnradInternal.ZaehneZahl) - 2 * ZahnradPlanet.ZaehneZahl
        ZahnradSun.GeneratePoints()

        Dim Center(1) As Integer
        'Mittelpunkt der Pictbox
        Dim Width As Integer = sender.Width
        ' Width and Height are read late-bound from sender, which is the form raising Paint.
        Dim Height As Integer = sender.Height
        Dim Zoom As Double
        Dim Zoom1, Zoom2 As Double
        ' Each zoom fits a gear of |z| * Modul + 2 * Modul into 70% of the height, and the smaller
        ' zoom wins. Height 500, ring -60, planet 20 and module 1 give 350/62 ≈ 5.65 and 350/22 ≈
        ' 15.9, so Zoom ≈ 5.65 pixels per unit.
        Zoom1 = (0.7 * Height) / (Abs(ZahnradInternal.ZaehneZahl) * ZahnradInternal.Modul + 2 * ZahnradInternal.Modul)
        Zoom2 = (0.7 * Height) / (Abs(ZahnradPlanet.ZaehneZahl) * ZahnradPlanet.Modul + 2 * ZahnradPlanet.Modul)
        Zoom = Min(Zoom1, Zoom2)
        ' Center is the pixel origin shared by the ring, the sun, the outline circle and every
        ' planet offset.
        Center(0) = CInt(Width / 2)
        Center(1) = CInt(Height / 2)

        ' Planet axes sit on a circle of half the difference of the two TeilkreisDurchmesser
        ' values; WriteDXF3 uses the same expression as MidRadius.
        Dim RadiusPlanetenBahn As Double = (ZahnradInternal.TeilkreisDurchmesser - ZahnradPlanet.TeilkreisDurchmesser) * 0.5
        Dim i As Integer
        Dim alpha, beta, AnfangsWinkel As Double
        DrawZahnrad(e, ZahnradInternal, Center, 0, 0, 0, Zoom)
        DrawAxis(e, Center, 0, 0, Zoom)
        ' The outer circle lies 3 modules beyond half the ring's KopfkreisDurchmesser; WriteDXF3
        ' writes a circle with the same radius.
        DrawCircle(e, Center, 0.5 * ZahnradInternal.KopfkreisDurchmesser + 3 * ZahnradInternal.Modul, Zoom)

        ' With an odd planet tooth count the sun is drawn unrotated; with an even count it is
        ' turned by half a sun tooth pitch. WriteDXF3 tests the same parity through (planet + 1)
        ' Mod 2, so screen and file agree.
        If ZahnradPlanet.ZaehneZahl Mod 2 <> 0 Then
            DrawZahnrad(e, ZahnradSun, Center, 0, 0, 0, Zoom)
        Else
            ' Half a pitch is 0.5 / zS * 2π, so a 20-tooth sun turns by about 0.157 rad.
            AnfangsWinkel = 0.5 / ZahnradSun.ZaehneZahl * 2 * 3.1415926
            DrawZahnrad(e, ZahnradSun, Center, 0, 0, AnfangsWinkel, Zoom)
        End If

        For i = 0 To nPlaneten - 1
            ' Planets are spaced evenly. VB's / is floating division, so i / nPlaneten is not
            ' truncated: with 3 planets, planet 1 sits at about 2.094 rad.
            alpha = i / nPlaneten * 2 * 3.1415926
            ' Each planet also turns about its own axis by alpha minus the diameter ratio times
            ' alpha: diameters 60 and 20 at alpha 2.094 give beta = 2.094 - 3 * 2.094 ≈ -4.189
            ' rad.
            beta = alpha - ZahnradInternal.TeilkreisDurchmesser / ZahnradPlanet.TeilkreisDurchmesser * alpha

            DrawZahnrad(e, ZahnradPlanet, Center, RadiusPlanetenBahn, alpha, beta, Zoom)
            DrawAxis(e, Center, RadiusPlanetenBahn, alpha, Zoom)
        Next

    End Sub

    ''' <summary>
    ''' Draws one gear outline. Every stored point is rotated by Beta around the gear centre,
    ''' shifted by Radius along the direction Alpha (Sin for x, Cos for y), scaled by Zoom and
    ''' offset to Center. Ring and sun pass Radius 0, so only the rotation applies to them.
    ''' </summary>
    Private Sub DrawZahnrad(ByVal e As PaintEventArgs, ByVal Zahnr As Zahnrad, ByVal Center() As Integer, ByVal Radius As Double, ByVal Alpha As Double, ByVal Beta As Double, ByVal Zoom As Double)
        Dim pen1 As New Pen(Color.Black, 1)
        ' VB arrays are declared by upper bound, so this holds 2 * (nPunkte + 1) * |z| + 1 points,
        ' exactly the range the loop fills. Punkte must have been generated for the same nPunkte
        ' and tooth count, or the indexing fails.
        Dim Points(2 * (Zahnr.nPunkte + 1) * Abs(Zahnr.ZaehneZahl)) As Point
        Dim TopLeftX, TopLeftY, Height, Width As Integer
        Dim CosAlpha, CosBeta, SinAlpha, SinBeta As Double
        ' A small circle of radius Modul, scaled by Zoom, is drawn around Center before the
        ' outline.
        TopLeftX = Center(0) - Zoom * Zahnr.Modul
        TopLeftY = Center(1) - Zoom * Zahnr.Modul
        Height = 2 * Zoom * Zahnr.Modul
        Width = 2 * Zoom * Zahnr.Modul

        SinAlpha = Sin(Alpha)
        CosAlpha = Cos(Alpha)
        SinBeta = Sin(Beta)
        CosBeta = Cos(Beta)

        e.Graphics.DrawEllipse(pen1, TopLeftX, TopLeftY, Height, Width)
        Dim i As Integer
        For i = 0 To 2 * (Zahnr.nPunkte + 1) * Abs(Zahnr.ZaehneZahl)
            ' The rotated offset is floored with Int, while the planet shift is added as a Double
            ' and the sum is converted to Integer on assignment.
            Points(i).X = Center(0) + Zoom * Radius * SinAlpha + Int(Zoom * (CosBeta * Zahnr.Punkte(i, 0) + SinBeta * Zahnr.Punkte(i, 1)))
            Points(i).Y = Center(1) + Zoom * Radius * CosAlpha + Int(Zoom * (-SinBeta * Zahnr.Punkte(i, 0) + CosBeta * Zahnr.Punkte(i, 1)))
        Next

        ' DrawPolygon closes the outline by joining the last point back to the first.
        e.Graphics.DrawPolygon(pen1, Points)
        pen1.Dispose()
    End Sub

    ''' <summary>
    ''' Marks a gear axis with a red 20-pixel cross, placed by the same Radius/Alpha offset as
    ''' DrawZahnrad so it lands on the planet's centre.
    ''' </summary>
    Private Sub DrawAxis(ByVal e As PaintEventArgs, ByVal CenterGear() As Integer, ByVal Radius As Double, ByVal Alpha As Double, ByVal Zoom As Double)

        Dim CenterAxis() As Integer
        Dim pen1 As New Pen(Color.Red, 1)
        ReDim CenterAxis(1)
        CenterAxis(0) = CenterGear(0) + Zoom * Radius * Sin(Alpha)
        CenterAxis(1) = CenterGear(1) + Zoom * Radius * Cos(Alpha)
        e.Graphics.DrawLine(pen1, CenterAxis(0) - 10, CenterAxis(1), CenterAxis(0) + 10, CenterAxis(1))
        e.Graphics.DrawLine(pen1, CenterAxis(0), CenterAxis(1) - 10, CenterAxis(0), CenterAxis(1) + 10)
        pen1.Dispose()
    End Sub

    ''' <summary>
    ''' Radius is an Integer parameter, so a Double argument is rounded to whole model units (round
    ''' half to even: 32.5 becomes 32) before Zoom scales it.
    ''' </summary>
    Private Sub DrawCircle(ByVal e As PaintEventArgs, ByVal CenterGear() As Integer, ByVal Radius As Integer, ByVal Zoom As Double)

        Dim pen1 As New Pen(Color.Black, 1)
        Dim TopLeftX, TopLeftY, Height, Width As Integer
        TopLeftX = CenterGear(0) - Zoom * Radius
        TopLeftY = CenterGear(1) - Zoom * Radius
        Height = 2 * Zoom * Radius
        Width = 2 * Zoom * Radius
        e.Graphics.DrawEllipse(pen1, TopLeftX, TopLeftY, Height, Width)
        pen1.Dispose()
    End Sub

    ''' <summary>
    ''' Builds a 12-point green polygon from three four-point groups: a centre group around
    ''' ±PointOffset and two copies shifted one Modul * 3.1415 step left and right. Each group
    ''' alternates between the heights AreaHeight and AreaHalfTroughWidth above CenterGear.
    ''' </summary>
    Private Sub DrawZahnstange(ByVal e As PaintEventArgs, ByVal Zahnr As Zahnrad, ByVal CenterGear() As Integer, ByVal Zoom As Double)

        Dim pen1 As New Pen(Color.Green, 2)
        Dim Points(11) As Point
        Dim PointOffset, HalfLength As Integer
        Dim AreaHalfTroughWidth As Integer
        Dim AreaHeight As Integer

        HalfLength = Zoom * Zahnr.TeilkreisDurchmesser / 2
        AreaHeight = Zoom * (Zahnr.KopfkreisDurchmesser / 2)
        AreaHalfTroughWidth = Zoom * (Zahnr.TeilkreisDurchmesser / 2 - Zahnr.Modul + Zahnr.VerschiebungsFaktor * ZahnradInternal.Modul)
        ' PointOffset is a quarter of Modul * π, in pixels and stored as an Integer; the point
        ' formulas divide it by Zoom again so it can be mixed with model units before rescaling.
        PointOffset = Zoom * Zahnr.Modul * 3.1415926 / 4
        'Punkte links unten
        Points(0).X = CenterGear(0) + Zoom * ((-PointOffset / Zoom) - 0.364 * Zahnr.Modul)
        Points(0).Y = CenterGear(1) - AreaHeight
        Points(1).X = CenterGear(0) + Zoom * ((-PointOffset / Zoom) + 0.364 * Zahnr.Modul)
        Points(1).Y = CenterGear(1) - AreaHalfTroughWidth
        'Punkte rechts unten
        Points(3).X = CenterGear(0) + Zoom * ((PointOffset / Zoom) + 0.364 * Zahnr.Modul)
        Points(3).Y = CenterGear(1) - AreaHeight
        Points(2).X = CenterGear(0) + Zoom * ((PointOffset / Zoom) - 0.364 * Zahnr.Modul)
        Points(2).Y = CenterGear(1) - AreaHalfTroughWidth
        'punkte links über
        Points(4).X = CenterGear(0) + Zoom * ((-PointOffset / Zoom) - 0.364 * Zahnr.Modul - Zahnr.Modul * 3.1415)
        Points(4).Y = CenterGear(1) - AreaHeight
        Points(5).X = CenterGear(0) + Zoom * ((-PointOffset / Zoom) + 0.364 * Zahnr.Modul - Zahnr.Modul * 3.1415)
        Points(5).Y = CenterGear(1) - AreaHalfTroughWidth
        'punkte rechts über
        Points(7).X = CenterGear(0) + Zoom * ((PointOffset / Zoom) + 0.364 * Zahnr.Modul - Zahnr.Modul * 3.1415)
        Points(7).Y = CenterGear(1) - AreaHeight
        Points(6).X = CenterGear(0) + Zoom * ((PointOffset / Zoom) - 0.364 * Zahnr.Modul - Zahnr.Modul * 3.1415)
        Points(6).Y = CenterGear(1) - AreaHalfTroughWidth
        'punkte links über2
        Points(8).X = CenterGear(0) + Zoom * ((-PointOffset / Zoom) - 0.364 * ZahnradInternal.Modul + ZahnradInternal.Modul * 3.1415)
        Points(8).Y = CenterGear(1) - AreaHeight
        Points(9).X = CenterGear(0) + Zoom * ((-PointOffset / Zoom) + 0.364 * ZahnradInternal.Modul + ZahnradInternal.Modul * 3.1415)
        Points(9).Y = CenterGear(1) - AreaHalfTroughWidth
        'punkte rechts über2
        Points(11).X = CenterGear(0) + Zoom * ((PointOffset / Zoom) + 0.364 * ZahnradInternal.Modul + ZahnradInternal.Modul * 3.1415)
        Points(11).Y = CenterGear(1) - AreaHeight
        Points(10).X = CenterGear(0) + Zoom * ((PointOffset / Zoom) - 0.364 * ZahnradInternal.Modul + ZahnradInternal.Modul * 3.1415)
        Points(10).Y = CenterGear(1) - AreaHalfTroughWidth

        e.Graphics.DrawPolygon(pen1, Points)
        pen1.Dispose()
    End Sub

    ''' <summary>
    ''' Applies a new ring tooth count, then restores the dependent values in order: cap the planet,
    ''' recompute the sun, and re-run both interference checks. It does nothing until Load has
    ''' created the gears.
    ''' </summary>
    Private Sub TextBoxInternalGearTeeth_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxInternalGearTeeth.Leave
        If Not IsNothing(ZahnradInternal) Then
            If IsNumeric(TextBoxInternalGearTeeth.Text) Then
                ' Entries below -200 or above -10 are clamped and written back: -250 becomes -200
                ' and -5 becomes -10.
                If CDbl(TextBoxInternalGearTeeth.Text) < -200 Then
                    ZahnradInternal.ZaehneZahl = -200
                    TextBoxInternalGearTeeth.Text = "-200"
                ElseIf CDbl(TextBoxInternalGearTeeth.Text) > -10 Then
                    ZahnradInternal.ZaehneZahl = -10
                    TextBoxInternalGearTeeth.Text = "-10"
                Else
                    ZahnradInternal.ZaehneZahl = CDbl(TextBoxInternalGearTeeth.Text)
                End If
            Else
                ZahnradInternal.ZaehneZahl = 10
                TextBoxInternalGearTeeth.Text = "10"
            End If
            ' The planet is cut to the bound of its own handler, |zI|/2 - 2, so the sun keeps its teeth.
            If ZahnradPlanet.ZaehneZahl > (Abs(ZahnradInternal.ZaehneZahl) / 2 - 2) Then
                ZahnradPlanet.ZaehneZahl = Abs(ZahnradInternal.ZaehneZahl / 2) - 2
                TextBoxPlanetGearTeeth.Text = CStr(ZahnradPlanet.ZaehneZahl)
            End If
            ' Ring -60 with planet 20 gives a sun of 60 - 40 = 20, and the sun box is rewritten
            ' from the result.
            ZahnradSun.ZaehneZahl = Abs(ZahnradInternal.ZaehneZahl) - 2 * ZahnradPlanet.ZaehneZahl
            TextBoxSunGearTeeth.Text = CStr(ZahnradSun.ZaehneZahl)
            ' Warns when |ring| + sun is not a multiple of the planet count. Ring 60 and sun 20
            ' give 80, which fails for 3 planets (remainder 2) and passes for 4. Clearing resets
            ' only the text and leaves ForeColor red.
            If (Abs(ZahnradInternal.ZaehneZahl) + ZahnradSun.ZaehneZahl) Mod nPlaneten <> 0 Then
                Check2.Text = "Planets interfere with sun gear!"
                Check2.ForeColor = Color.Red
            Else
                Check2.Text = ""
            End If

            ' Clears the neighbour warning when planet + 2 < (planet + sun) * sin(π / n) or when n
            ' is 1. Planet 20 and sun 20 pass with 3 planets (22 < 34.6) and fail with 6 (22 < 20
            ' is false).
            If (ZahnradPlanet.ZaehneZahl + 2 < (ZahnradPlanet.ZaehneZahl + ZahnradSun.ZaehneZahl) * Sin(3.1415926 / nPlaneten)) Or nPlaneten = 1 Then
                Check3.Text = ""
            Else
                Check3.Text = "Planets interfere with each other!"
                Check3.ForeColor = Color.Red
            End If
        End If

    End Sub

    ''' <summary>
    ''' Follows the same flow as the ring handler, starting from the planet count.
    ''' </summary>
    Private Sub TextBoxPlanetGearTeeth_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxPlanetGearTeeth.Leave
        If Not IsNothing(ZahnradPlanet) Then
            If IsNumeric(TextBoxPlanetGearTeeth.Text) Then
                ' Planet entries are clamped to 3..100, and non-numeric text resets to 3.
                If CDbl(TextBoxPlanetGearTeeth.Text) > 100 Then
                    ZahnradPlanet.ZaehneZahl = 100
                    TextBoxPlanetGearTeeth.Text = "100"
                ElseIf CDbl(TextBoxPlanetGearTeeth.Text) < 3 Then
                    ZahnradPlanet.ZaehneZahl = 3
                    TextBoxPlanetGearTeeth.Text = "3"
                Else
                    ZahnradPlanet.ZaehneZahl = CDbl(TextBoxPlanetGearTeeth.Text)
                End If
            Else
                ZahnradPlanet.ZaehneZahl = 3
                TextBoxPlanetGearTeeth.Text = "3"
            End If
            ' The ring still limits the planet to |ring| / 2 - 2 whatever was entered: ring -60
            ' caps the planet at 28, which leaves a sun of 4.
            If ZahnradPlanet.ZaehneZahl > (Abs(ZahnradInternal.ZaehneZahl) / 2 - 2) Then
                ZahnradPlanet.ZaehneZahl = Abs(ZahnradInternal.ZaehneZahl / 2) - 2
                TextBoxPlanetGearTeeth.Text = CStr(ZahnradPlanet.ZaehneZahl)
            End If
            ZahnradSun.ZaehneZahl = Abs(ZahnradInternal.ZaehneZahl) - 2 * ZahnradPlanet.ZaehneZahl
            TextBoxSunGearTeeth.Text = CStr(ZahnradSun.ZaehneZahl)
            ' These two checks repeat those in the ring handler and the planet-count handler word
            ' for word, so a change to either condition must be made in all three places.
            If (Abs(ZahnradInternal.ZaehneZahl) + ZahnradSun.ZaehneZahl) Mod nPlaneten <> 0 Then
                Check2.Text = "Planets interfere with sun gear!"
                Check2.ForeColor = Color.Red
            Else
                Check2.Text = ""
            End If

            If (ZahnradPlanet.ZaehneZahl + 2 < (ZahnradPlanet.ZaehneZahl + ZahnradSun.ZaehneZahl) * Sin(3.1415926 / nPlaneten)) Or nPlaneten = 1 Then
                Check3.Text = ""
            Else
                Check3.Text = "Planets interfere with each other!"
                Check3.ForeColor = Color.Red
            End If
        End If
    End Sub

    ''' <summary>
    ''' Non-positive entries become 0.01, entries above 100 become 100, and non-numeric text falls
    ''' back to 1, each written back to the box.
    ''' </summary>
    Private Sub TextBoxGearModule_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxModule.Leave

        If Not IsNothing(ZahnradInternal) Then
            If IsNumeric(TextBoxModule.Text) Then
                ' Ring, planet and sun always share one module. The checks need no rerun here
                ' because the module cancels out of both. A clamped module is shown in the locale's
                ' number format, as CDbl reads it back when the box is left again.
                If CDbl(TextBoxModule.Text) <= 0 Then
                    ZahnradInternal.Modul = 0.01
                    ZahnradPlanet.Modul = 0.01
                    ZahnradSun.Modul = 0.01
                    TextBoxModule.Text = Format(0.01, "0.00")
                ElseIf CDbl(TextBoxModule.Text) > 100 Then
                    ZahnradInternal.Modul = 100
                    ZahnradPlanet.Modul = 100
                    ZahnradSun.Modul = 100
                    TextBoxModule.Text = Format(100, "0.0")
                Else
                    ZahnradInternal.Modul = CDbl(TextBoxModule.Text)
                    ZahnradPlanet.Modul = CDbl(TextBoxModule.Text)
                    ZahnradSun.Modul = CDbl(TextBoxModule.Text)
                End If
            Else
                ZahnradInternal.Modul = 1
                ZahnradPlanet.Modul = 1
                ZahnradSun.Modul = 1
                TextBoxModule.Text = Format(1, "0.0")
            End If
        End If
    End Sub

    Private Sub TextBoxGearPoints_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxGearPoints.Leave

        If Not IsNothing(ZahnradInternal) Then
            If IsNumeric(TextBoxGearPoints.Text) Then
                ' Flank resolution is clamped to 1..100 on all three gears; new point counts take
                ' effect at the next paint or save.
                If CDbl(TextBoxGearPoints.Text) < 1 Then
                    ZahnradInternal.nPunkte = 1
                    ZahnradPlanet.nPunkte = 1
                    ZahnradSun.nPunkte = 1
                    TextBoxGearPoints.Text = "1"
                ElseIf CDbl(TextBoxGearPoints.Text) > 100 Then
                    ZahnradInternal.nPunkte = 100
                    ZahnradPlanet.nPunkte = 100
                    ZahnradSun.nPunkte = 100
                    TextBoxGearPoints.Text = "100"
                Else
                    ZahnradInternal.nPunkte = CDbl(TextBoxGearPoints.Text)
                    ZahnradPlanet.nPunkte = CDbl(TextBoxGearPoints.Text)
                    ZahnradSun.nPunkte = CDbl(TextBoxGearPoints.Text)
                End If
            Else
                ' Non-numeric text falls back to the upper bound of 100, unlike the module box,
                ' which falls back to 1.
                ZahnradInternal.nPunkte = 100
                ZahnradPlanet.nPunkte = 100
                ZahnradSun.nPunkte = 100
                TextBoxGearPoints.Text = "100"
            End If
        End If

    End Sub

    Private Sub SaveFileDialog1_FileOk(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs)

    End Sub

    ''' <summary>
    ''' Reads the path parts from the boxes into the shared fields before WriteDXF3 uses them, so a
    ''' typed directory overrides the one picked in the dialog. An exception from creating the file
    ''' leaves the handler before the success message is shown.
    ''' </summary>
    Private Sub ButtonSaveDXF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonSaveDXF.Click
        Dim FullPath As String
        FileName = TextBoxFileName.Text
        DirectoryName = TextBoxDirectory.Text
        FullPath = DirectoryName & "\" & FileName
        ' Dir returns the file name when the file exists and an empty string otherwise; answering
        ' Cancel to the prompt writes nothing.
        If Dir(FullPath) <> "" Then
            If MsgBox("Overwrite " & FullPath & " ?", MsgBoxStyle.OkCancel, "File does exist!") = MsgBoxResult.Ok Then
                WriteDXF3()
                MessageBox.Show("File successfully saved!", " ")
            End If
        Else
            WriteDXF3()
            MessageBox.Show("File successfully saved!", " ")
        End If

    End Sub

    Private Sub CheckFileName()

    End Sub

    ''' <summary>
    ''' Stores the chosen folder in both DirectoryName and its box. The save button reads the box
    ''' again, so the box text is what counts.
    ''' </summary>
    Private Sub ButtonDirectory_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonDirectory.Click
        Dim DirDialog As New System.Windows.Forms.FolderBrowserDialog()

        With DirDialog
            .RootFolder = Environment.SpecialFolder.Desktop
            .SelectedPath = "c:\"
            .Description = "Select the destination directory"
            If (.ShowDialog() = Windows.Forms.DialogResult.OK) Then
                DirectoryName = .SelectedPath
                TextBoxDirectory.Text = DirectoryName

            End If
        End With

    End Sub

    ''' <summary>
    ''' Writes an ASCII DXF with one ENTITIES section in model units: a small centre circle, the
    ''' outline circle, the ring polyline, the sun polyline, then a polyline and a centre circle for
    ''' each planet. Numbers use the invariant culture, so decimals are written with a point
    ''' whatever the locale. The StreamWriter replaces an existing file, and the function always
    ''' returns 1.
    ''' </summary>
    Function WriteDXF3() As Integer
        Dim sw As StreamWriter
        sw = New StreamWriter(DirectoryName & "\" & FileName)
        Dim i, j As Integer
        Dim XPos1, XPos2, YPos1, YPos2 As Double
        Dim AlphaSun As Double
        Dim AlphaPlanet, BetaPlanet As Double
        Dim SinAlpha, CosAlpha, SinBeta, CosBeta As Double
        Dim MidRadius As Double

        ' DXF pairs a group-code line with a value line: 0 starts an entity, 2 names a section, 10
        ' and 20 are x and y, 40 is a radius and 70 holds flags.
        sw.WriteLine("0")
        sw.WriteLine("SECTION")
        sw.WriteLine("2")
        sw.WriteLine("ENTITIES")

        ' The first circle sits at the origin with radius Modul, matching the small circle
        ' DrawZahnrad draws around a gear centre.
        sw.WriteLine("0")
        sw.WriteLine("CIRCLE")
        sw.WriteLine("10")
        sw.WriteLine("0")
        sw.WriteLine("20")
        sw.WriteLine("0")
        sw.WriteLine("40")
        sw.WriteLine(ZahnradInternal.Modul.ToString(Globalization.CultureInfo.InvariantCulture))

        sw.WriteLine("0")
        sw.WriteLine("CIRCLE")
        sw.WriteLine("10")
        sw.WriteLine("0")
        sw.WriteLine("20")
        sw.WriteLine("0")
        sw.WriteLine("40")
        sw.WriteLine((0.5 * ZahnradInternal.KopfkreisDurchmesser + 3 * ZahnradInternal.Modul).ToString(Globalization.CultureInfo.InvariantCulture))

        ' Flag 70 = 1 marks a closed polyline. The trailing 0 is the group code for the first
        ' VERTEX, and each vertex block ends with the 0 that introduces the next VERTEX or SEQEND,
        ' so this order must be kept.
        sw.WriteLine("0")
        sw.WriteLine("POLYLINE")
        sw.WriteLine("70")
        sw.WriteLine("1")
        sw.WriteLine("0")

        ' Points are generated from the current nPunkte and tooth counts, so the file holds what
        ' Recalculate draws even when it was not pressed after an entry.
        ZahnradInternal.GenerateInternalPoints()
        ZahnradPlanet.GeneratePoints()
        ZahnradSun.GeneratePoints()
        ' Writes 2 * (nPunkte + 1) * |ring| + 1 unrotated vertices: nPunkte 100 and ring -60 give
        ' 12121.
        For i = 0 To 2 * (ZahnradInternal.nPunkte + 1) * Abs(ZahnradInternal.ZaehneZahl)
            sw.WriteLine("VERTEX")
            sw.WriteLine("10")
            sw.WriteLine(ZahnradInternal.Punkte(i, 0).ToString(Globalization.CultureInfo.InvariantCulture))
            sw.WriteLine("20")
            sw.WriteLine(ZahnradInternal.Punkte(i, 1).ToString(Globalization.CultureInfo.InvariantCulture))
            sw.WriteLine("0")
        Next

        sw.WriteLine("SEQEND")

        sw.WriteLine("0")
        sw.WriteLine("POLYLINE")
        sw.WriteLine("70")
        sw.WriteLine("1")
        sw.WriteLine("0")

        For i = 0 To 2 * (ZahnradSun.nPunkte + 1) * Abs(ZahnradSun.ZaehneZahl)
            AlphaSun = 0
            ' (planet + 1) Mod 2 <> 0 holds for an even planet count, the same case in which Paint
            ' turns the sun by half a pitch.
            If (ZahnradPlanet.ZaehneZahl + 1) Mod 2 <> 0 Then
                AlphaSun = 0.5 / ZahnradSun.ZaehneZahl * 2 * 3.1415926
            End If
            SinAlpha = Sin(AlphaSun)
            CosAlpha = Cos(AlphaSun)
            ' Uses the same rotation formula as DrawZahnrad, without Zoom or offset.
            XPos1 = CosAlpha * ZahnradSun.Punkte(i, 0) + SinAlpha * ZahnradSun.Punkte(i, 1)
            YPos1 = -SinAlpha * ZahnradSun.Punkte(i, 0) + CosAlpha * ZahnradSun.Punkte(i, 1)
            sw.WriteLine("VERTEX")
            sw.WriteLine("10")
            sw.WriteLine(XPos1.ToString(Globalization.CultureInfo.InvariantCulture))
            sw.WriteLine("20")
            sw.WriteLine(YPos1.ToString(Globalization.CultureInfo.InvariantCulture))
            sw.WriteLine("0")
        Next

        sw.WriteLine("SEQEND")

        ' Each planet repeats Paint's spacing angle, self-rotation and orbit radius, so the file
        ' matches the screen layout in unscaled units.
        For j = 0 To nPlaneten - 1
            MidRadius = (ZahnradInternal.TeilkreisDurchmesser - ZahnradPlanet.TeilkreisDurchmesser) * 0.5
            AlphaPlanet = j / nPlaneten * 2 * 3.1415926
            BetaPlanet = AlphaPlanet - ZahnradInternal.TeilkreisDurchmesser / ZahnradPlanet.TeilkreisDurchmesser * AlphaPlanet
            SinAlpha = Sin(AlphaPlanet)
            CosAlpha = Cos(AlphaPlanet)
            SinBeta = Sin(BetaPlanet)
            CosBeta = Cos(BetaPlanet)
            sw.WriteLine("0")
            sw.WriteLine("POLYLINE")
            sw.WriteLine("70")
            sw.WriteLine("1")
            sw.WriteLine("0")
            'Drawing all points of the gear flanks
            For i = 0 To 2 * (ZahnradPlanet.nPunkte + 1) * Abs(ZahnradPlanet.ZaehneZahl)
                XPos1 = MidRadius * SinAlpha + (CosBeta * ZahnradPlanet.Punkte(i, 0) + SinBeta * ZahnradPlanet.Punkte(i, 1))
                YPos1 = MidRadius * CosAlpha + (-SinBeta * ZahnradPlanet.Punkte(i, 0) + CosBeta * ZahnradPlanet.Punkte(i, 1))
                sw.WriteLine("VERTEX")
                sw.WriteLine("10")
                sw.WriteLine(XPos1.ToString(Globalization.CultureInfo.InvariantCulture))
                sw.WriteLine("20")
                sw.WriteLine(YPos1.ToString(Globalization.CultureInfo.InvariantCulture))
                sw.WriteLine("0")
            Next
            sw.WriteLine("SEQEND")

            ' A circle of radius Modul marks each planet's centre; the radius is taken from the
            ' ring because all gears share the module.
            sw.WriteLine("0")
            sw.WriteLine("CIRCLE")
            sw.WriteLine("10")
            sw.WriteLine((MidRadius * SinAlpha).ToString(Globalization.CultureInfo.InvariantCulture))
            sw.WriteLine("20")
            sw.WriteLine((MidRadius * CosAlpha).ToString(Globalization.CultureInfo.InvariantCulture))
            sw.WriteLine("40")
            sw.WriteLine(ZahnradInternal.Modul.ToString(Globalization.CultureInfo.InvariantCulture))

        Next


        ' Closes the ENTITIES section and ends the file; Close flushes the writer.
        sw.WriteLine("0")
        sw.WriteLine("ENDSEC")
        sw.WriteLine("0")
        sw.WriteLine("EOF")
        sw.Close()
        Return 1
    End Function

    ''' <summary>
    ''' Sets the planet count and re-runs only the two interference checks; tooth counts are left
    ''' unchanged.
    ''' </summary>
    Private Sub TextBoxNumberPlanets_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxNumberPlanets.Leave
        If Not IsNothing(nPlaneten) Then
            If IsNumeric(TextBoxNumberPlanets.Text) Then
                If CDbl(TextBoxNumberPlanets.Text) < 1 Then
                    nPlaneten = 1
                    TextBoxNumberPlanets.Text = "1"
                ElseIf CDbl(TextBoxNumberPlanets.Text) > 100 Then
                    nPlaneten = 100
                    TextBoxNumberPlanets.Text = "100"
                Else
                    ' nPlaneten is an Integer, so a fractional entry is rounded on assignment,
                    ' half to even: 2.5 becomes 2 and 3.5 becomes 4.
                    nPlaneten = CDbl(TextBoxNumberPlanets.Text)
                End If
            Else
                nPlaneten = 1
                TextBoxNumberPlanets.Text = "1"
            End If
        End If
        If (Abs(ZahnradInternal.ZaehneZahl) + ZahnradSun.ZaehneZahl) Mod nPlaneten <> 0 Then
            Check2.Text = "Planets interfere with sun gear!"
            Check2.ForeColor = Color.Red
        Else
            Check2.Text = ""
        End If

        If (ZahnradPlanet.ZaehneZahl + 2 < (ZahnradPlanet.ZaehneZahl + ZahnradSun.ZaehneZahl) * Sin(3.1415926 / nPlaneten)) Or nPlaneten = 1 Then
            Check3.Text = ""
        Else
            Check3.Text = "Planets interfere with each other!"
            Check3.ForeColor = Color.Red
        End If
    End Sub

    ''' <summary>
    ''' Accepts only ASCII letters, digits, underscore and period. An empty name or any other
    ''' character shows a message and resets the box to Gear.dxf.
    ''' </summary>
    Private Sub TextBoxFileName_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxFileName.Leave
        Dim j As Integer

        If TextBoxFileName.Text = "" Then
            System.Windows.Forms.MessageBox.Show("Invalid File Name " & TextBoxFileName.Text & " !")
            TextBoxFileName.Text = "Gear.dxf"
            Exit Sub
        End If
        Dim TestChar As String
        Dim TestCode As Integer

        For j = 0 To TextBoxFileName.TextLength - 1
            TestChar = TextBoxFileName.Text(j)
            TestCode = Asc(TestChar)
            ' Select Case True runs the first case whose expression is True. The empty accepting
            ' cases let the loop continue, and only Case Else stops it: "my gear.dxf" fails on the
            ' space.
            Select Case True
                Case TestChar = "_"
                Case TestChar = "."
                Case TestCode >= 65 And TestCode <= 90
                Case TestCode >= 97 And TestCode <= 122
                Case TestCode >= 48 And TestCode <= 57
                Case Else
                    System.Windows.Forms.MessageBox.Show("Invalid File Name " & TextBoxFileName.Text & " !")
                    TextBoxFileName.Text = "Gear.dxf"
                    Exit Sub
            End Select

        Next

    End Sub
End Class
