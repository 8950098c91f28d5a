Public Class HoroscopeTests
    Inherits ProgramStart

    <Fact>
    Public Sub DateGivesSignFromItsFirstDay()
        Dim h As New Horoscope
        Assert.Equal({"Piscis", "Agua", "Júpiter"}, h.Sign(#3/20/2024#))
        Assert.Equal({"Aries", "Fuego", "Marte"}, h.Sign(#3/21/2024#))
        ' Early January lies before the year's first sign start and still belongs to Capricornio.
        Assert.Equal("Capricornio", h.Sign(#1/19/2024#)(0))
        Assert.Equal("Acuario", h.Sign(#1/20/2024#)(0))
    End Sub

    <Fact>
    Public Sub MajorArcanumGivesSignOrPlanet()
        Dim h As New Horoscope
        Assert.Equal({"Aries"}, h.Sign(4))
        Assert.Empty(h.PlanetOrElement(4))
        Assert.Empty(h.Sign(1))
        Assert.Equal({"Mercurio"}, h.PlanetOrElement(1))
        ' The back of the deck has none.
        Assert.Empty(h.Sign(-1))
        Assert.Empty(h.PlanetOrElement(-1))
    End Sub

End Class
