''' <summary>
''' Provides various input units (such as temperature and pressure) for instruments
''' </summary>
Public NotInheritable Class Units
    ''' <summary>
    ''' Text shown for the unit and used as its key in _Lookup. ToString returns it, and LookupLoose
    ''' matches against it, so changing it changes which names find this unit.
    ''' </summary>
    Private _displayName As String
    ''' <summary>
    ''' Conversion routine for this instance as the source unit. Each shared instance is given the
    ''' conversion function named after its own unit, and ConvertTo calls it.
    ''' </summary>
    Private _convertTo As ConvertToDelegate
    ''' <summary>
    ''' Private, so the only instances are the shared fields declared at the end of the class. That
    ''' is why the conversion functions can compare units by reference with Is instead of comparing
    ''' names.
    ''' </summary>
    Private Sub New(ByVal displayName As String, ByVal convertTo As ConvertToDelegate)
        _displayName = displayName
        _convertTo = convertTo

        ' Each instance registers itself as it is built. Dictionary.Add throws on a duplicate key,
        ' so two units with the same display name would make the shared initialization of the
        ' class fail.
        _Lookup.Add(displayName, Me)
    End Sub
    ''' <summary>
    ''' Must stay above the shared unit fields. VB runs shared field initializers in textual order,
    ''' so if this were declared after them, the constructor would call Add on Nothing while
    ''' building the first unit.
    ''' </summary>
    Private Shared _Lookup As New Dictionary(Of String, Units)
    ''' <summary>
    ''' Converts this instance's value to another Unit type
    ''' </summary>
    ''' <param name="value">Value to try to convert</param>
    ''' <param name="toUnits">Unit type to convert to</param>
    ''' <returns>Converted value, if possible. Otherwise, the original value</returns>
    Public Function ConvertTo(ByVal value As Double, ByVal toUnits As Units) As Double
        ' Written only when the conversion function returns True; on the False path it is never
        ' read.
        Dim result As Double = 0.0R

        ' The delegate reports whether it knows the target unit. For example,
        ' Celsius.ConvertTo(100, Fahrenheit) gives (100 * 1.8) + 32 = 212.
        If _convertTo(value, toUnits, result) Then
            Return result
        Else
            ' An unsupported pair, such as Celsius to PSI, returns the input unchanged, so callers
            ' cannot tell from the result alone whether a conversion happened. A Nothing target
            ' also ends here, because every Is test fails; the exception is None, whose routine
            ' always succeeds.
            Return value
        End If
    End Function

    ''' <summary>
    ''' Searches the dictionary for a unit type with the given DisplayName value
    ''' </summary>
    ''' <param name="displayName">the DisplayName to find</param>
    ''' <returns>The corresponding unit type, if found. If not, returns Unit-less</returns>
    Public Shared Function LookupByDisplayName(ByVal displayName As String) As Units
        ' Handles Nothing before it reaches the dictionary, because ContainsKey(Nothing) throws
        ' ArgumentNullException.
        If String.IsNullOrEmpty(displayName) Then
            Return None
        End If

        ' Exact match using the dictionary's default string comparer, which is case-sensitive, so
        ' "psi" does not find PSI. LookupLoose is the case-insensitive alternative.
        If _Lookup.ContainsKey(displayName) Then Return _Lookup(displayName)
        Return None
    End Function

    ''' <summary>
    ''' Attempts to find a known unit type by looking for a known unit type with the same (or similar)
    ''' DisplayName contained in the passed in parameter
    ''' </summary>
    ''' <param name="name">The string to search in for the display name</param>
    ''' <returns>The corresponding unit type, if found. If not, returns Unit-less</returns>
    Public Shared Function LookupLoose(ByVal name As String) As Units
        ' Without this check, name.ToUpper below would throw on Nothing.
        If String.IsNullOrEmpty(name) Then
            Return None
        End If

        ' Returns the first unit in dictionary order whose display name appears in name. If name
        ' contains several display names, for example "mbar" holds both "mb" and "bar", the unit
        ' returned depends on which one the dictionary yields first.
        For Each unit As Units In _Lookup.Values
            ' Both sides are upper-cased, so "Pressure (kpa)" becomes "PRESSURE (KPA)" and matches
            ' kPa through "KPA". ToUpper uses the current culture.
            If name.ToUpper.Contains(unit.ToString.ToUpper) Then
                Return unit
            End If
        Next

        Return None
    End Function

    ''' <summary>
    ''' Returns the display name, which LookupLoose reads when it matches units.
    ''' </summary>
    Public Overrides Function ToString() As String
        Return _displayName
    End Function

    'Handle conversions at this point
    Private Delegate Function ConvertToDelegate(ByVal value As Double, ByVal toUnits As Units, ByRef result As Double) As Boolean
    ''' <summary>
    ''' Each conversion function is chosen by source unit and tests the target by reference. It
    ''' writes result and returns True only for the targets it lists; any other target returns
    ''' False, so ConvertTo gives back the original value.
    ''' </summary>
    Private Shared Function FahrenheitConversions(ByVal value As Double, _
                                                  ByVal toUnits As Units, _
                                                  ByRef result As Double) As Boolean
        If toUnits Is Celsius Then
            ' Example: 212 °F gives (212 - 32) * (1 / 1.8) = 100 °C.
            result = (value - 32) * (1 / 1.8)
            Return True
        ElseIf toUnits Is Fahrenheit Then
            ' Converting to the same unit copies the value, so a same-unit call counts as a
            ' success.
            result = value
            Return True
        End If

        Return False
    End Function
    ''' <summary>
    ''' Inverse of FahrenheitConversions. The only targets are the two temperature units.
    ''' </summary>
    Private Shared Function CelsiusConversions(ByVal value As Double, _
                                               ByVal toUnits As Units, _
                                               ByRef result As Double) As Boolean
        If toUnits Is Fahrenheit Then
            ' Example: 37 °C gives 37 * 1.8 + 32 = 98.6 °F.
            result = (value * 1.8) + 32
            Return True
        ElseIf toUnits Is Celsius Then
            result = value
            Return True
        End If

        Return False
    End Function
    ''' <summary>
    ''' Every pressure function covers the same ten pressure targets, including its own unit at
    ''' factor 1.0. A temperature target or Humidity falls through to False.
    ''' </summary>
    Private Shared Function PSIConversions(ByVal value As Double, _
                                           ByVal toUnits As Units, _
                                           ByRef result As Double) As Boolean
        If toUnits Is PSI Then
            result = value * 1.0
            Return True
        ElseIf toUnits Is inH2O Then
            result = value * 27.681
            Return True
        ElseIf toUnits Is inHg Then
            result = value * 2.0418
            Return True
        ElseIf toUnits Is hPa Then
            ' hPa and mb share the same factor, because the hPa and mb conversion functions treat
            ' the two units as equal.
            result = value * 68.948
            Return True
        ElseIf toUnits Is bar Then
            result = value * 0.068948
            Return True
        ElseIf toUnits Is mb Then
            result = value * 68.948
            Return True
        ElseIf toUnits Is torr Then
            ' torr and mmHg use the same factor here, so the two are interchangeable when
            ' converting from PSI.
            result = value * 51.714933
            Return True
        ElseIf toUnits Is ftH2O Then
            ' Derived from the inH2O factor by dividing by 12 inches per foot. For example, 1 PSI
            ' gives 27.681 / 12 = 2.30675 ft-H2O.
            result = value * 27.681 / 12.0
            Return True
        ElseIf toUnits Is mmHg Then
            result = value * 51.714933
            Return True
        ElseIf toUnits Is kPa Then
            ' Example: 2 PSI gives 2 * 6.8948 = 13.7896 kPa.
            result = value * 6.8948
            Return True
        End If

        Return False
    End Function
    Private Shared Function inH2OConversions(ByVal value As Double, _
                                             ByVal toUnits As Units, _
                                             ByRef result As Double) As Boolean
        If toUnits Is PSI Then
            result = value * 0.036126
            Return True
        ElseIf toUnits Is inH2O Then
            result = value * 1.0
            Return True
        ElseIf toUnits Is inHg Then
            result = value * 0.073762
            Return True
        ElseIf toUnits Is hPa Then
            result = value * 2.4908
            Return True
        ElseIf toUnits Is bar Then
            result = value * 0.0024908
            Return True
        ElseIf toUnits Is mb Then
            result = value * 2.4908
            Return True
        ElseIf toUnits Is torr Then
            result = value * 1.868268
            Return True
        ElseIf toUnits Is ftH2O Then
            ' Inches to feet is a straight division by 12; for example, 24 in-H2O gives 2 ft-H2O.
            result = value * 1.0 / 12.0
            Return True
        ElseIf toUnits Is mmHg Then
            result = value * 1.868268
            Return True
        ElseIf toUnits Is kPa Then
            result = value * 0.24908
            Return True
        End If

        Return False
    End Function
    Private Shared Function inHgConversions(ByVal value As Double, _
                                            ByVal toUnits As Units, _
                                            ByRef result As Double) As Boolean
        If toUnits Is PSI Then
            result = value * 0.48977
            Return True
        ElseIf toUnits Is inH2O Then
            result = value * 13.557
            Return True
        ElseIf toUnits Is inHg Then
            result = value * 1.0
            Return True
        ElseIf toUnits Is hPa Then
            result = value * 33.769
            Return True
        ElseIf toUnits Is bar Then
            result = value * 0.033769
            Return True
        ElseIf toUnits Is mb Then
            result = value * 33.769
            Return True
        ElseIf toUnits Is torr Then
            result = value * 25.328458
            Return True
        ElseIf toUnits Is ftH2O Then
            ' Same derivation as for PSI: the inH2O factor is divided by 12, so 1 in-Hg gives
            ' 13.557 / 12 = 1.12975 ft-H2O.
            result = value * 13.557 / 12.0
            Return True
        ElseIf toUnits Is mmHg Then
            result = value * 25.328458
            Return True
        ElseIf toUnits Is kPa Then
            result = value * 3.3769
            Return True
        End If

        Return False
    End Function
    ''' <summary>
    ''' Identical factor for factor to mbConversions, so a value in hPa and the same number in mb
    ''' convert to the same result.
    ''' </summary>
    Private Shared Function hPaConversions(ByVal value As Double, _
                                           ByVal toUnits As Units, _
                                           ByRef result As Double) As Boolean
        If toUnits Is PSI Then
            result = value * 0.014504
            Return True
        ElseIf toUnits Is inH2O Then
            result = value * 0.40147
            Return True
        ElseIf toUnits Is inHg Then
            result = value * 0.029613
            Return True
        ElseIf toUnits Is hPa Then
            result = value * 1.0
            Return True
        ElseIf toUnits Is bar Then
            ' Example: 1013.25 hPa gives 1.01325 bar.
            result = value * (1.0 / 1000.0)
            Return True
        ElseIf toUnits Is mb Then
            result = value * 1.0
            Return True
        ElseIf toUnits Is torr Then
            result = value * 0.750062
            Return True
        ElseIf toUnits Is ftH2O Then
            result = value * 0.40147 / 12.0
            Return True
        ElseIf toUnits Is mmHg Then
            result = value * 0.750062
            Return True
        ElseIf toUnits Is kPa Then
            ' Example: 1013.25 hPa gives 101.325 kPa.
            result = value * (1.0 / 10.0)
            Return True
        End If

        Return False
    End Function
    Private Shared Function barConversions(ByVal value As Double, _
                                           ByVal toUnits As Units, _
                                           ByRef result As Double) As Boolean
        If toUnits Is PSI Then
            result = value * 14.504
            Return True
        ElseIf toUnits Is inH2O Then
            result = value * 401.47
            Return True
        ElseIf toUnits Is inHg Then
            result = value * 29.613
            Return True
        ElseIf toUnits Is hPa Then
            ' bar to hPa and bar to mb both multiply by 1000, the inverse of the 1/1000 used in
            ' hPaConversions.
            result = value * 1000.0
            Return True
        ElseIf toUnits Is bar Then
            result = value * 1.0
            Return True
        ElseIf toUnits Is mb Then
            result = value * 1000.0
            Return True
        ElseIf toUnits Is torr Then
            result = value * 750.061683
            Return True
        ElseIf toUnits Is ftH2O Then
            ' The ft-H2O result again comes from the inH2O factor divided by 12.
            result = value * 401.47 / 12.0
            Return True
        ElseIf toUnits Is mmHg Then
            result = value * 750.061683
            Return True
        ElseIf toUnits Is kPa Then
            result = value * 100.0
            Return True
        End If

        Return False
    End Function
    ''' <summary>
    ''' Same table as hPaConversions, because the code treats mb and hPa as one scale under two
    ''' names.
    ''' </summary>
    Private Shared Function mbConversions(ByVal value As Double, _
                                          ByVal toUnits As Units, _
                                          ByRef result As Double) As Boolean
        If toUnits Is PSI Then
            result = value * 0.014504
            Return True
        ElseIf toUnits Is inH2O Then
            result = value * 0.40147
            Return True
        ElseIf toUnits Is inHg Then
            result = value * 0.029613
            Return True
        ElseIf toUnits Is hPa Then
            result = value * 1.0
            Return True
        ElseIf toUnits Is bar Then
            result = value * (1.0 / 1000.0)
            Return True
        ElseIf toUnits Is mb Then
            result = value * 1.0
            Return True
        ElseIf toUnits Is torr Then
            result = value * 0.750062
            Return True
        ElseIf toUnits Is ftH2O Then
            result = value * 0.40147 / 12.0
            Return True
        ElseIf toUnits Is mmHg Then
            result = value * 0.750062
            Return True
        ElseIf toUnits Is kPa Then
            result = value * (1.0 / 10.0)
            Return True
        End If

        Return False
    End Function
    ''' <summary>
    ''' Same factors as mmHgConversions except for the inHg, bar and ftH2O targets, where the two
    ''' functions use slightly different constants.
    ''' </summary>
    Private Shared Function torrConversions(ByVal value As Double, _
                                            ByVal toUnits As Units, _
                                            ByRef result As Double) As Boolean
        If toUnits Is PSI Then
            result = value * 0.019337
            Return True
        ElseIf toUnits Is inH2O Then
            result = value * 0.535255
            Return True
        ElseIf toUnits Is inHg Then
            result = value * 0.039481
            Return True
        ElseIf toUnits Is hPa Then
            result = value * 1.333224
            Return True
        ElseIf toUnits Is bar Then
            result = value * 0.001333
            Return True
        ElseIf toUnits Is mb Then
            result = value * 1.333224
            Return True
        ElseIf toUnits Is torr Then
            result = value * 1.0
            Return True
        ElseIf toUnits Is ftH2O Then
            ' The ft-H2O result comes from the inH2O factor divided by 12.
            result = value * 0.535255 / 12.0
            Return True
        ElseIf toUnits Is mmHg Then
            result = value * 1.0
            Return True
        ElseIf toUnits Is kPa Then
            result = value * 0.1333224
            Return True
        End If

        Return False
    End Function
    Private Shared Function ftH2OConversions(ByVal value As Double, _
                                              ByVal toUnits As Units, _
                                              ByRef result As Double) As Boolean
        If toUnits Is PSI Then
            result = value * 0.433515
            Return True
        ElseIf toUnits Is inH2O Then
            ' Feet to inches multiplies by 12, the inverse of inH2OConversions to ftH2O.
            result = value * 12.0
            Return True
        ElseIf toUnits Is inHg Then
            result = value * 0.88264
            Return True
        ElseIf toUnits Is hPa Then
            result = value * 29.8898
            Return True
        ElseIf toUnits Is bar Then
            result = value * 0.0298898
            Return True
        ElseIf toUnits Is mb Then
            result = value * 29.8898
            Return True
        ElseIf toUnits Is torr Then
            result = value * 22.4193
            Return True
        ElseIf toUnits Is ftH2O Then
            result = value * 1.0
            Return True
        ElseIf toUnits Is mmHg Then
            result = value * 22.4193
            Return True
        ElseIf toUnits Is kPa Then
            result = value * 2.98898
            Return True
        End If

        Return False
    End Function
    Private Shared Function mmHgConversions(ByVal value As Double, _
                                             ByVal toUnits As Units, _
                                             ByRef result As Double) As Boolean
        If toUnits Is PSI Then
            result = value * 0.019337
            Return True
        ElseIf toUnits Is inH2O Then
            result = value * 0.535255
            Return True
        ElseIf toUnits Is inHg Then
            result = value * 0.03937
            Return True
        ElseIf toUnits Is hPa Then
            result = value * 1.333224
            Return True
        ElseIf toUnits Is bar Then
            result = value * 0.0013332
            Return True
        ElseIf toUnits Is mb Then
            result = value * 1.333224
            Return True
        ElseIf toUnits Is torr Then
            result = value * 1.0
            Return True
        ElseIf toUnits Is ftH2O Then
            ' Uses a single direct constant instead of deriving the ft-H2O value from the inH2O
            ' factor divided by 12, as the other pressure functions do.
            result = value * 0.044605
            Return True
        ElseIf toUnits Is mmHg Then
            result = value * 1.0
            Return True
        ElseIf toUnits Is kPa Then
            result = value * 0.1333224
            Return True
        End If

        Return False
    End Function
    ''' <summary>
    ''' The bar and hPa factors are fixed powers of ten: 1 kPa gives 0.01 bar and 10 hPa.
    ''' </summary>
    Private Shared Function kPaConversions(ByVal value As Double, _
                                           ByVal toUnits As Units, _
                                           ByRef result As Double) As Boolean
        If toUnits Is PSI Then
            result = value * 0.14504
            Return True
        ElseIf toUnits Is inH2O Then
            result = value * 4.0148
            Return True
        ElseIf toUnits Is inHg Then
            result = value * 0.2953
            Return True
        ElseIf toUnits Is hPa Then
            result = value * 10.0
            Return True
        ElseIf toUnits Is bar Then
            result = value * 0.01
            Return True
        ElseIf toUnits Is mb Then
            result = value * 10.0
            Return True
        ElseIf toUnits Is torr Then
            result = value * 7.50062
            Return True
        ElseIf toUnits Is ftH2O Then
            result = value * 0.33456
            Return True
        ElseIf toUnits Is mmHg Then
            result = value * 7.50062
            Return True
        ElseIf toUnits Is kPa Then
            result = value * 1.0
            Return True
        End If

        Return False
    End Function
    ''' <summary>
    ''' Relative humidity has no other scale here, so only Humidity to Humidity succeeds. Any other
    ''' target makes ConvertTo return the value unchanged.
    ''' </summary>
    Private Shared Function HumidityConversions(ByVal value As Double, _
                                                ByVal toUnits As Units, _
                                                ByRef result As Double) As Boolean
        If toUnits Is Humidity Then
            result = value
            Return True
        End If

        Return False
    End Function
    ''' <summary>
    ''' Always reports success and copies the value, whatever the target is, even Nothing.
    ''' Converting from None therefore never changes a number.
    ''' </summary>
    Private Shared Function NoneConversions(ByVal value As Double, _
                                                               ByVal toUnits As Units, _
                                                               ByRef result As Double) As Boolean
        ' Unlike the other functions, this one never tests toUnits.
        result = value
        Return True
    End Function

    'Public enumeration references
    Public Shared Fahrenheit As New Units("°F", New ConvertToDelegate(AddressOf FahrenheitConversions))
    ''' <summary>
    ''' Each shared unit is built once as the class initializes, and its constructor registers it in
    ''' _Lookup. The conversion functions read these fields only when called, so the order among the
    ''' units does not matter; only _Lookup has to come first.
    ''' </summary>
    Public Shared Celsius As New Units("°C", New ConvertToDelegate(AddressOf CelsiusConversions))

    ''' <summary>
    ''' Pressure units. Each is paired with the conversion function for its own scale; all ten can
    ''' convert to one another.
    ''' </summary>
    Public Shared PSI As New Units("PSI", New ConvertToDelegate(AddressOf PSIConversions))
    Public Shared inH2O As New Units("in-H2O", New ConvertToDelegate(AddressOf inH2OConversions))
    Public Shared inHg As New Units("in-Hg", New ConvertToDelegate(AddressOf inHgConversions))
    Public Shared hPa As New Units("hPa", New ConvertToDelegate(AddressOf hPaConversions))
    Public Shared bar As New Units("bar", New ConvertToDelegate(AddressOf barConversions))
    Public Shared mb As New Units("mb", New ConvertToDelegate(AddressOf mbConversions))
    Public Shared torr As New Units("torr", New ConvertToDelegate(AddressOf torrConversions))
    Public Shared ftH2O As New Units("ft-H2O", New ConvertToDelegate(AddressOf ftH2OConversions))
    Public Shared mmHg As New Units("mm-Hg", New ConvertToDelegate(AddressOf mmHgConversions))
    Public Shared kPa As New Units("kPa", New ConvertToDelegate(AddressOf kPaConversions))

    ''' <summary>
    ''' Humidity forms a group of its own: it converts only to itself, and no other function lists
    ''' it as a target.
    ''' </summary>
    Public Shared Humidity As New Units("%RH", New ConvertToDelegate(AddressOf HumidityConversions))
    ''' <summary>
    ''' Fallback returned by both lookup functions when nothing matches. Its conversion passes
    ''' values through unchanged.
    ''' </summary>
    Public Shared None As New Units("", New ConvertToDelegate(AddressOf NoneConversions))

End Class
