Imports System.Math

''' <summary>
''' A spur gear with involute teeth (pressure angle 20°). A negative ZaehneZahl marks an internal gear (ring).
''' </summary>
Public Class Zahnrad
    Public Modul As Double
    Public ZaehneZahl As Integer
    Public nPunkte As Integer
    Public VerschiebungsFaktor As Double
    ' Outline in gear units: x in column 0, y in column 1; the last row repeats row 0.
    Public Punkte(,) As Double

    Public Sub New(ByVal Modul As Double, ByVal ZaehneZahl As Integer, ByVal nPunkte As Integer)
        Me.Modul = Modul
        Me.ZaehneZahl = ZaehneZahl
        Me.nPunkte = nPunkte
    End Sub

    Public ReadOnly Property TeilkreisDurchmesser() As Double
        Get
            Return Modul * Abs(ZaehneZahl)
        End Get
    End Property

    ' The ring's teeth point inward, so its tip circle lies inside the pitch circle.
    Public ReadOnly Property KopfkreisDurchmesser() As Double
        Get
            If ZaehneZahl < 0 Then Return Modul * (Abs(ZaehneZahl) - 2)
            Return Modul * (ZaehneZahl + 2)
        End Get
    End Property

    ' Teeth from the root circle (pitch radius - 1.25·m) out to the tip circle (pitch radius + m).
    Public Sub GeneratePoints()
        GenerateOutline(0.5 * TeilkreisDurchmesser - 1.25 * Modul, 0.5 * TeilkreisDurchmesser + Modul)
    End Sub

    ' The ring's tooth spaces have the shape of the external teeth: from its tip circle inside
    ' (pitch radius - m) out to its root circle (pitch radius + 1.25·m).
    Public Sub GenerateInternalPoints()
        GenerateOutline(0.5 * TeilkreisDurchmesser - Modul, 0.5 * TeilkreisDurchmesser + 1.25 * Modul)
    End Sub

    ' Tooth (or space) k is centred 2πk/|z| from the +y axis, turning towards +x. One flank runs from
    ' RadiusInnen out to RadiusAussen, the other back. At radius r a flank lies HalbWinkel from the
    ' centre line: π/(2|z|) (half the pitch as thickness on the pitch circle) + inv(20°) - inv(alpha_r),
    ' with cos alpha_r = base radius / r; below the base circle alpha_r is 0 and the flank is radial.
    Private Sub GenerateOutline(ByVal RadiusInnen As Double, ByVal RadiusAussen As Double)
        Dim z As Integer = Abs(ZaehneZahl)
        Dim Eingriffswinkel As Double = 20 * PI / 180
        Dim GrundkreisRadius As Double = 0.5 * TeilkreisDurchmesser * Cos(Eingriffswinkel)
        ' HalbWinkel on the base circle, where inv(alpha_r) is 0.
        Dim HalbWinkelGrundkreis As Double = PI / (2 * z) + Tan(Eingriffswinkel) - Eingriffswinkel
        Dim ZeilenProZahn As Integer = 2 * (nPunkte + 1)
        Dim Radius, AlphaR, HalbWinkel, MittenWinkel As Double
        Dim i, k, Zeile As Integer
        ReDim Punkte(ZeilenProZahn * z, 1)
        For k = 0 To z - 1
            MittenWinkel = 2 * PI * k / z
            Zeile = ZeilenProZahn * k
            For i = 0 To nPunkte
                Radius = RadiusInnen + (RadiusAussen - RadiusInnen) * i / nPunkte
                AlphaR = If(Radius < GrundkreisRadius, 0, Acos(GrundkreisRadius / Radius))
                HalbWinkel = HalbWinkelGrundkreis - (Tan(AlphaR) - AlphaR)
                Punkte(Zeile + i, 0) = Radius * Sin(MittenWinkel - HalbWinkel)
                Punkte(Zeile + i, 1) = Radius * Cos(MittenWinkel - HalbWinkel)
                Punkte(Zeile + ZeilenProZahn - 1 - i, 0) = Radius * Sin(MittenWinkel + HalbWinkel)
                Punkte(Zeile + ZeilenProZahn - 1 - i, 1) = Radius * Cos(MittenWinkel + HalbWinkel)
            Next
        Next
        Punkte(ZeilenProZahn * z, 0) = Punkte(0, 0)
        Punkte(ZeilenProZahn * z, 1) = Punkte(0, 1)
    End Sub
End Class
