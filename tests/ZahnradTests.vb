Imports System.Math

' The rules of the gear outlines that the drawing and the DXF rest on.
Public Class ZahnradTests

    Private Shared ReadOnly Eingriffswinkel As Double = 20 * PI / 180

    Private Shared Function Evolvente(ByVal Winkel As Double) As Double
        Return Tan(Winkel) - Winkel
    End Function

    Private Shared Function Radius(ByVal Gear As Zahnrad, ByVal i As Integer) As Double
        Return Sqrt(Gear.Punkte(i, 0) ^ 2 + Gear.Punkte(i, 1) ^ 2)
    End Function

    ' Angle of row i from the +y axis, turning towards +x.
    Private Shared Function Winkel(ByVal Gear As Zahnrad, ByVal i As Integer) As Double
        Return Atan2(Gear.Punkte(i, 0), Gear.Punkte(i, 1))
    End Function

    ' Rows 0 to n, the first flank of tooth (or space) 0, run from RadiusInnen to RadiusAussen and lie on
    ' the involute whose thickness on the pitch circle is half the pitch; below the base circle the flank is radial.
    Private Shared Sub AssertInvoluteFlank(ByVal Gear As Zahnrad, ByVal RadiusInnen As Double, ByVal RadiusAussen As Double)
        Dim z = Abs(Gear.ZaehneZahl)
        Dim Grundkreis = Gear.TeilkreisDurchmesser / 2 * Cos(Eingriffswinkel)
        Assert.Equal(RadiusInnen, Radius(Gear, 0), 9)
        Assert.Equal(RadiusAussen, Radius(Gear, Gear.nPunkte), 9)
        For i = 0 To Gear.nPunkte
            Dim AlphaR = Acos(Min(1, Grundkreis / Radius(Gear, i)))
            Assert.Equal(-PI / (2 * z) - Evolvente(Eingriffswinkel), Winkel(Gear, i) - Evolvente(AlphaR), 9)
        Next
    End Sub

    <Fact>
    Public Sub ExternalTeethAreInvolutesFromRootToTipWithHalfThePitchAsThickness()
        ' Pitch radius 20, base circle 18.79 above the root circle 17.5; 18 segments put row 10 on the pitch circle.
        Dim Gear As New Zahnrad(2, 20, 18)
        Gear.GeneratePoints()
        Assert.Equal(40, Gear.TeilkreisDurchmesser)
        Assert.Equal(44, Gear.KopfkreisDurchmesser)
        AssertInvoluteFlank(Gear, 17.5, 22)
        Assert.Equal(20, Radius(Gear, 10), 9)
        Assert.Equal(PI * Gear.Modul / 2, -2 * 20 * Winkel(Gear, 10), 9)
    End Sub

    <Fact>
    Public Sub RingSpacesHaveTheShapeOfExternalTeethFromTheTipInsideToTheRootOutside()
        Dim Ring As New Zahnrad(2, -20, 18)
        Ring.GenerateInternalPoints()
        Assert.Equal(40, Ring.TeilkreisDurchmesser)
        Assert.Equal(36, Ring.KopfkreisDurchmesser)
        AssertInvoluteFlank(Ring, 18, 22.5)
    End Sub

    <Fact>
    Public Sub OutlineClosesAndToothKIsToothZeroCentredOnYTurnedByKPitches()
        Dim Ring As New Zahnrad(3, -12, 5)
        Ring.GenerateInternalPoints()
        Dim Gear As New Zahnrad(3, 7, 5)
        Gear.GeneratePoints()
        For Each g In {Gear, Ring}
            Dim z = Abs(g.ZaehneZahl), ProZahn = 2 * (g.nPunkte + 1)
            Assert.Equal(ProZahn * z, g.Punkte.GetUpperBound(0))
            Assert.Equal(g.Punkte(0, 0), g.Punkte(ProZahn * z, 0))
            Assert.Equal(g.Punkte(0, 1), g.Punkte(ProZahn * z, 1))
            For i = 0 To ProZahn - 1
                Assert.True(g.Punkte(i, 1) > 0)
                Assert.Equal(-Winkel(g, i), Winkel(g, ProZahn - 1 - i), 9)
                For k = 1 To z - 1
                    Dim Theta = Winkel(g, i) + 2 * PI * k / z
                    Assert.Equal(Radius(g, i) * Sin(Theta), g.Punkte(k * ProZahn + i, 0), 9)
                    Assert.Equal(Radius(g, i) * Cos(Theta), g.Punkte(k * ProZahn + i, 1), 9)
                Next
            Next
        Next
    End Sub
End Class
