''' <summary>
''' Units: conversions within each family and the two lookups.
''' </summary>
Public Class UnitsTests

    <Fact>
    Public Sub ConvertsWithinEachFamily()
        ' 212 °F is 100 °C; the third argument compares both values rounded to six decimal places.
        Assert.Equal(100.0, Units.Fahrenheit.ConvertTo(212, Units.Celsius), 6)
        Assert.Equal(14.504, Units.bar.ConvertTo(1, Units.PSI), 6)
    End Sub

    <Fact>
    Public Sub PairThatDoesNotConvertReturnsTheInput()
        ' Celsius and PSI are in different families, so the 25 comes back unchanged rather than
        ' failing.
        Assert.Equal(25.0, Units.Celsius.ConvertTo(25, Units.PSI))
    End Sub

    <Fact>
    Public Sub LookupByDisplayNameIsExactAndCaseSensitive()
        Assert.Same(Units.Celsius, Units.LookupByDisplayName("°C"))
        Assert.Same(Units.Humidity, Units.LookupByDisplayName("%RH"))
        ' A lowercase or partial name misses, and a miss gives Units.None rather than an error.
        Assert.Same(Units.None, Units.LookupByDisplayName("°c"))
        Assert.Same(Units.None, Units.LookupByDisplayName("psi"))
        Assert.Same(Units.None, Units.LookupByDisplayName("RH"))
    End Sub

    <Fact>
    Public Sub LookupLooseIgnoresCaseAndTakesTheFirstMatch()
        Assert.Same(Units.PSI, Units.LookupLoose("psi"))
        ' The unit name may sit anywhere inside the text, in any case.
        Assert.Same(Units.kPa, Units.LookupLoose("Reading in KPA"))
        ' "mbar" holds both "bar" and "mb"; bar is registered first
        Assert.Same(Units.bar, Units.LookupLoose("mbar"))
        Assert.Same(Units.None, Units.LookupLoose("lb"))
    End Sub

    <Fact>
    Public Sub NullInputGivesNone()
        ' Nothing gives None instead of throwing.
        Assert.Same(Units.None, Units.LookupByDisplayName(Nothing))
        Assert.Same(Units.None, Units.LookupLoose(Nothing))
    End Sub

End Class
