''' <summary>
''' Units: conversions within each family and the two lookups.
''' </summary>
Public Class UnitsTests

    <Fact>
    Public Sub ConvertsWithinEachFamily()
        ' Temperature
        Assert.Equal(100.0, Units.Fahrenheit.ConvertTo(212, Units.Celsius), 6)
        Assert.Equal(98.6, Units.Celsius.ConvertTo(37, Units.Fahrenheit), 6)
        ' Pressure
        Assert.Equal(14.504, Units.bar.ConvertTo(1, Units.PSI), 6)
        Assert.Equal(1.01325, Units.hPa.ConvertTo(1013.25, Units.bar), 6)
        Assert.Equal(2.0, Units.inH20.ConvertTo(24, Units.ftH2O), 6)
        Assert.Equal(24.0, Units.ftH2O.ConvertTo(2, Units.inH20), 6)
        ' Humidity and None
        Assert.Equal(55.5, Units.Humidity.ConvertTo(55.5, Units.Humidity))
        Assert.Equal(7.0, Units.None.ConvertTo(7, Units.Celsius))
        Assert.Equal(7.0, Units.None.ConvertTo(7, Nothing))
    End Sub

    <Fact>
    Public Sub PairThatDoesNotConvertReturnsTheInput()
        Assert.Equal(25.0, Units.Celsius.ConvertTo(25, Units.PSI))
        Assert.Equal(30.0, Units.PSI.ConvertTo(30, Units.Fahrenheit))
        Assert.Equal(40.0, Units.Humidity.ConvertTo(40, Units.Celsius))
        Assert.Equal(12.0, Units.kPa.ConvertTo(12, Units.None))
        Assert.Equal(5.0, Units.Fahrenheit.ConvertTo(5, Nothing))
    End Sub

    <Fact>
    Public Sub LookupByDisplayNameIsExactAndCaseSensitive()
        Assert.Same(Units.Celsius, Units.LookupByDisplayName("°C"))
        Assert.Same(Units.Humidity, Units.LookupByDisplayName("%RH"))
        Assert.Same(Units.None, Units.LookupByDisplayName("°c"))
        Assert.Same(Units.None, Units.LookupByDisplayName("psi"))
        Assert.Same(Units.None, Units.LookupByDisplayName("RH"))
    End Sub

    <Fact>
    Public Sub LookupLooseIgnoresCaseAndTakesTheFirstMatch()
        Assert.Same(Units.PSI, Units.LookupLoose("psi"))
        Assert.Same(Units.kPa, Units.LookupLoose("Reading in KPA"))
        ' "mbar" holds both "bar" and "mb"; bar is registered first
        Assert.Same(Units.bar, Units.LookupLoose("mbar"))
        Assert.Same(Units.None, Units.LookupLoose("lb"))
    End Sub

    <Fact>
    Public Sub EmptyAndNullInputGiveNone()
        Assert.Same(Units.None, Units.LookupByDisplayName(""))
        Assert.Same(Units.None, Units.LookupByDisplayName(Nothing))
        Assert.Same(Units.None, Units.LookupLoose(""))
        Assert.Same(Units.None, Units.LookupLoose(Nothing))
    End Sub

End Class
