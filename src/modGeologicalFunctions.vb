''' <summary>
''' Turns a sample given as amounts of thirty named minerals into the mass percentage of one chosen
''' element, with every atom count and atomic mass written as a literal inside a single function. A
''' Select Case on the element symbol picks one row of counts for the numerator, while the
''' denominator always adds all fourteen rows whatever the symbol is. Both sides are linear in the
''' amounts, so only the proportions between amounts matter. No state is kept between calls, and any
''' exception raised inside the calculation is handed to ErrorHandling.FormatError.
''' </summary>
Module modGeologicalFunctions
    ''' <summary>
    ''' Returns the mass percentage of Element in a sample described by thirty mineral amounts. Each
    ''' amount is multiplied by atom counts per formula unit, so it acts as a number of formula
    ''' units rather than a mass. The result is a mass percentage only under that reading. The
    ''' amounts are not range checked, and the result stays within 0 to 100 only when none of them
    ''' is negative.
    ''' </summary>
    Public Function Stochiometry(ByVal Flourite As Double, ByVal Haematite As Double, ByVal Maghemite As Double, ByVal Magnetite As Double, ByVal Ilmenite As Double, ByVal Goethite As Double, ByVal Siderite As Double, ByVal Marcasite As Double, ByVal Pyrite As Double, ByVal Pyrrhotite As Double, ByVal Silica As Double, ByVal Albite As Double, ByVal Anhydrite As Double, ByVal Anorthite As Double, ByVal Brucite As Double, ByVal Calcite As Double, ByVal Chlorite As Double, ByVal Dolomite As Double, ByVal Epidote As Double, ByVal Fayalite As Double, ByVal Kaolinite As Double, ByVal Lizardite As Double, ByVal Monazite As Double, ByVal Muscovite As Double, ByVal Orthoclase As Double, ByVal Phlogopite As Double, ByVal Xenotine As Double, ByVal Amesite As Double, ByVal Plagioclase As Double, ByVal Lepidocrocite As Double, ByVal Element As String) As Double
        ' Numerator and atomic start at 0, and that value is what the unmatched-element path and
        ' the exception path return.
        Dim Numerator, Denumerator, atomic As Double
        ' Everything inside is Double arithmetic, which reports overflow, division by zero and
        ' invalid operations as Infinity or NaN rather than as exceptions, so odd inputs reach the
        ' result. An infinite amount for any mineral meets the zero coefficients (Infinity * 0 is
        ' NaN), which makes the denominator NaN and the result NaN for every element. Mixed-sign
        ' amounts whose masses cancel to exactly zero give Infinity, negative Infinity or NaN, and
        ' never reach the Catch.
        Try
            ' Each atomic mass appears both in its own case row and in the denominator. Editing
            ' one value therefore shifts every element's percentage, not just its own.
            Dim Atomic_O As Double = 15.9994
            ' All masses share one unit, and each mass appears in both the numerator and the
            ' denominator, so the unit cancels in the ratio. Multiplying every mass by the same
            ' factor leaves every result unchanged, and only the sizes of the masses relative to
            ' each other reach the result.
            Dim Atomic_Ca As Double = 40.08
            Dim Atomic_F As Double = 18.9984
            Dim Atomic_Fe As Double = 55.847
            Dim Atomic_Ti As Double = 47.9
            Dim Atomic_H As Double = 1.00797
            Dim Atomic_C As Double = 12.01115
            Dim Atomic_S As Double = 32.064
            Dim Atomic_Si As Double = 28.086
            Dim Atomic_Na As Double = 22.9898
            Dim Atomic_Al As Double = 26.9815
            Dim Atomic_Mg As Double = 24.312
            Dim Atomic_P As Double = 30.9738
            Dim Atomic_K As Double = 39.102
            ' Only the exact symbol strings below are matched. Any other value, including Nothing,
            ' matches no case and leaves Numerator at 0, so the result is 0 whenever the total is
            ' nonzero.
            Select Case Element
                ' Each row lists all thirty minerals in the same order with the element's atom
                ' count per formula unit, zeros included. This lets a row be checked column by
                ' column against its twin in the denominator.
                Case "O"
                    ' This numerator is identical to the first term of the denominator.
                    Numerator = Atomic_O * (Flourite * 0 + Haematite * 3 + Maghemite * 3 + Magnetite * 4 + Ilmenite * 3 + Goethite * 2 + Siderite * 3 + Marcasite * 0 + Pyrite * 0 + Pyrrhotite * 0 + Silica * 2 + Albite * 8 + Anhydrite * 4 + Anorthite * 8 + Brucite * 2 + Calcite * 3 + Chlorite * 18 + Dolomite * 6 + Epidote * 13 + Fayalite * 4 + Kaolinite * 9 + Lizardite * 9 + Monazite * 4 + Muscovite * 12 + Orthoclase * 8 + Phlogopite * 12 + Xenotine * 4 + Amesite * 9 + Plagioclase * 16 + Lepidocrocite * 2)
                Case "Ca"
                    ' Amounts add across minerals on both sides of the ratio. Calcite = 1 alone
                    ' gives 40.08 / (40.08 + 12.01115 + 47.9982) = 40.08 / 100.08935, about 40.04.
                    ' Adding Dolomite = 1 gives 80.16 / (100.08935 + 184.4107) = 80.16 /
                    ' 284.50005, about 28.18. That is not the plain average of the two
                    ' single-mineral results, because each mineral is weighted by its formula
                    ' mass.
                    Numerator = Atomic_Ca * (Flourite * 1 + Haematite * 0 + Maghemite * 0 + Magnetite * 0 + Ilmenite * 0 + Goethite * 0 + Siderite * 0 + Marcasite * 0 + Pyrite * 0 + Pyrrhotite * 0 + Silica * 0 + Albite * 0 + Anhydrite * 1 + Anorthite * 1 + Brucite * 0 + Calcite * 1 + Chlorite * 0 + Dolomite * 1 + Epidote * 2 + Fayalite * 0 + Kaolinite * 0 + Lizardite * 0 + Monazite * 0 + Muscovite * 0 + Orthoclase * 0 + Phlogopite * 0 + Xenotine * 0 + Amesite * 0 + Plagioclase * 1 + Lepidocrocite * 0)
                Case "F"
                    ' Fluorine comes only from Flourite, Muscovite and Phlogopite, with two atoms
                    ' each. Flourite = 1 alone gives 2 * 18.9984 = 37.9968 over 37.9968 + 40.08 =
                    ' 78.0768, about 48.67.
                    Numerator = Atomic_F * (Flourite * 2 + Haematite * 0 + Maghemite * 0 + Magnetite * 0 + Ilmenite * 0 + Goethite * 0 + Siderite * 0 + Marcasite * 0 + Pyrite * 0 + Pyrrhotite * 0 + Silica * 0 + Albite * 0 + Anhydrite * 0 + Anorthite * 0 + Brucite * 0 + Calcite * 0 + Chlorite * 0 + Dolomite * 0 + Epidote * 0 + Fayalite * 0 + Kaolinite * 0 + Lizardite * 0 + Monazite * 0 + Muscovite * 2 + Orthoclase * 0 + Phlogopite * 2 + Xenotine * 0 + Amesite * 0 + Plagioclase * 0 + Lepidocrocite * 0)
                Case "Fe"
                    ' Scaling every amount by the same factor changes nothing. Haematite = 2
                    ' doubles both 111.694 and 159.6922 and still gives about 69.94. Magnetite = 1
                    ' alone gives 3 * 55.847 = 167.541 over 167.541 + 4 * 15.9994 = 231.5386,
                    ' about 72.36.
                    Numerator = Atomic_Fe * (Flourite * 0 + Haematite * 2 + Maghemite * 2 + Magnetite * 3 + Ilmenite * 1 + Goethite * 1 + Siderite * 1 + Marcasite * 1 + Pyrite * 1 + Pyrrhotite * 1 + Silica * 0 + Albite * 0 + Anhydrite * 0 + Anorthite * 0 + Brucite * 0 + Calcite * 0 + Chlorite * 5 + Dolomite * 0 + Epidote * 1 + Fayalite * 2 + Kaolinite * 0 + Lizardite * 0 + Monazite * 0 + Muscovite * 0 + Orthoclase * 0 + Phlogopite * 0 + Xenotine * 0 + Amesite * 0 + Plagioclase * 0 + Lepidocrocite * 1)
                Case "Ti"
                    ' Ilmenite is the only mineral with a nonzero Ti count, so this result is 0
                    ' whenever Ilmenite is 0 and the total is nonzero. Ilmenite = 1 alone gives
                    ' 47.9 over 47.9 + 55.847 + 47.9982 = 151.7452, about 31.57.
                    Numerator = Atomic_Ti * (Flourite * 0 + Haematite * 0 + Maghemite * 0 + Magnetite * 0 + Ilmenite * 1 + Goethite * 0 + Siderite * 0 + Marcasite * 0 + Pyrite * 0 + Pyrrhotite * 0 + Silica * 0 + Albite * 0 + Anhydrite * 0 + Anorthite * 0 + Brucite * 0 + Calcite * 0 + Chlorite * 0 + Dolomite * 0 + Epidote * 0 + Fayalite * 0 + Kaolinite * 0 + Lizardite * 0 + Monazite * 0 + Muscovite * 0 + Orthoclase * 0 + Phlogopite * 0 + Xenotine * 0 + Amesite * 0 + Plagioclase * 0 + Lepidocrocite * 0)
                Case "H"
                    ' Brucite = 1 alone gives 2 * 1.00797 = 2.01594 over 31.9988 (O) + 24.312 (Mg)
                    ' + 2.01594 = 58.32674, about 3.46. The small hydrogen mass keeps H
                    ' percentages low even where the count is high, as with Chlorite's 8.
                    Numerator = Atomic_H * (Flourite * 0 + Haematite * 0 + Maghemite * 0 + Magnetite * 0 + Ilmenite * 0 + Goethite * 1 + Siderite * 0 + Marcasite * 0 + Pyrite * 0 + Pyrrhotite * 0 + Silica * 0 + Albite * 0 + Anhydrite * 0 + Anorthite * 0 + Brucite * 2 + Calcite * 0 + Chlorite * 8 + Dolomite * 0 + Epidote * 1 + Fayalite * 0 + Kaolinite * 4 + Lizardite * 4 + Monazite * 0 + Muscovite * 2 + Orthoclase * 0 + Phlogopite * 2 + Xenotine * 0 + Amesite * 4 + Plagioclase * 0 + Lepidocrocite * 1)
                Case "C"
                    ' Carbon comes only from Siderite, Calcite and Dolomite. Dolomite = 1 alone
                    ' gives 2 * 12.01115 = 24.0223 over 24.0223 + 40.08 + 24.312 + 6 * 15.9994 =
                    ' 184.4107, about 13.03.
                    Numerator = Atomic_C * (Flourite * 0 + Haematite * 0 + Maghemite * 0 + Magnetite * 0 + Ilmenite * 0 + Goethite * 0 + Siderite * 1 + Marcasite * 0 + Pyrite * 0 + Pyrrhotite * 0 + Silica * 0 + Albite * 0 + Anhydrite * 0 + Anorthite * 0 + Brucite * 0 + Calcite * 1 + Chlorite * 0 + Dolomite * 2 + Epidote * 0 + Fayalite * 0 + Kaolinite * 0 + Lizardite * 0 + Monazite * 0 + Muscovite * 0 + Orthoclase * 0 + Phlogopite * 0 + Xenotine * 0 + Amesite * 0 + Plagioclase * 0 + Lepidocrocite * 0)
                ' Marcasite, Pyrite and Pyrrhotite have O counts of 0, so their share of the
                ' denominator is Fe plus S alone. Pyrrhotite = 1 alone gives 32.064 over 32.064 +
                ' 55.847 = 87.911, about 36.47.
                Case "S"
                    ' Pyrite = 1 alone gives 2 * 32.064 = 64.128 over 64.128 + 55.847 = 119.975,
                    ' about 53.45. Marcasite has the same Fe and S counts as Pyrite and no others,
                    ' so swapping one for the other leaves every result unchanged.
                    Numerator = Atomic_S * (Flourite * 0 + Haematite * 0 + Maghemite * 0 + Magnetite * 0 + Ilmenite * 0 + Goethite * 0 + Siderite * 0 + Marcasite * 2 + Pyrite * 2 + Pyrrhotite * 1 + Silica * 0 + Albite * 0 + Anhydrite * 1 + Anorthite * 0 + Brucite * 0 + Calcite * 0 + Chlorite * 0 + Dolomite * 0 + Epidote * 0 + Fayalite * 0 + Kaolinite * 0 + Lizardite * 0 + Monazite * 0 + Muscovite * 0 + Orthoclase * 0 + Phlogopite * 0 + Xenotine * 0 + Amesite * 0 + Plagioclase * 0 + Lepidocrocite * 0)
                Case "Si"
                    ' Silica = 1 alone gives 28.086 over 28.086 + 2 * 15.9994 = 60.0848, about
                    ' 46.74.
                    Numerator = Atomic_Si * (Flourite * 0 + Haematite * 0 + Maghemite * 0 + Magnetite * 0 + Ilmenite * 0 + Goethite * 0 + Siderite * 0 + Marcasite * 0 + Pyrite * 0 + Pyrrhotite * 0 + Silica * 1 + Albite * 3 + Anhydrite * 0 + Anorthite * 2 + Brucite * 0 + Calcite * 0 + Chlorite * 3 + Dolomite * 0 + Epidote * 3 + Fayalite * 1 + Kaolinite * 2 + Lizardite * 2 + Monazite * 0 + Muscovite * 3 + Orthoclase * 3 + Phlogopite * 3 + Xenotine * 0 + Amesite * 1 + Plagioclase * 5 + Lepidocrocite * 0)
                Case "Na"
                    ' Sodium comes only from Albite and Plagioclase. Albite = 1 alone gives
                    ' 22.9898 over 22.9898 + 26.9815 + 3 * 28.086 + 8 * 15.9994 = 262.2245, about
                    ' 8.77.
                    Numerator = Atomic_Na * (Flourite * 0 + Haematite * 0 + Maghemite * 0 + Magnetite * 0 + Ilmenite * 0 + Goethite * 0 + Siderite * 0 + Marcasite * 0 + Pyrite * 0 + Pyrrhotite * 0 + Silica * 0 + Albite * 1 + Anhydrite * 0 + Anorthite * 0 + Brucite * 0 + Calcite * 0 + Chlorite * 0 + Dolomite * 0 + Epidote * 0 + Fayalite * 0 + Kaolinite * 0 + Lizardite * 0 + Monazite * 0 + Muscovite * 0 + Orthoclase * 0 + Phlogopite * 0 + Xenotine * 0 + Amesite * 0 + Plagioclase * 1 + Lepidocrocite * 0)
                Case "Al"
                    ' Kaolinite = 1 alone gives 2 * 26.9815 = 53.963 over 53.963 + 56.172 (Si) +
                    ' 143.9946 (O) + 4.03188 (H) = 258.16148, about 20.90. Lizardite has the same
                    ' O, Si and H counts as Kaolinite but 0 here and 3 in the Mg row, so those two
                    ' columns differ only in Al and Mg.
                    Numerator = Atomic_Al * (Flourite * 0 + Haematite * 0 + Maghemite * 0 + Magnetite * 0 + Ilmenite * 0 + Goethite * 0 + Siderite * 0 + Marcasite * 0 + Pyrite * 0 + Pyrrhotite * 0 + Silica * 0 + Albite * 1 + Anhydrite * 0 + Anorthite * 2 + Brucite * 0 + Calcite * 0 + Chlorite * 2 + Dolomite * 0 + Epidote * 2 + Fayalite * 0 + Kaolinite * 2 + Lizardite * 0 + Monazite * 0 + Muscovite * 3 + Orthoclase * 1 + Phlogopite * 1 + Xenotine * 0 + Amesite * 2 + Plagioclase * 3 + Lepidocrocite * 0)
                Case "Mg"
                    ' Brucite = 1 alone gives 24.312 over 58.32674, about 41.68. This is the same
                    ' denominator as in the H example, because the denominator never depends on
                    ' the chosen element.
                    Numerator = Atomic_Mg * (Flourite * 0 + Haematite * 0 + Maghemite * 0 + Magnetite * 0 + Ilmenite * 0 + Goethite * 0 + Siderite * 0 + Marcasite * 0 + Pyrite * 0 + Pyrrhotite * 0 + Silica * 0 + Albite * 0 + Anhydrite * 0 + Anorthite * 0 + Brucite * 1 + Calcite * 0 + Chlorite * 0 + Dolomite * 1 + Epidote * 0 + Fayalite * 0 + Kaolinite * 0 + Lizardite * 3 + Monazite * 0 + Muscovite * 0 + Orthoclase * 0 + Phlogopite * 3 + Xenotine * 0 + Amesite * 2 + Plagioclase * 0 + Lepidocrocite * 0)
                Case "P"
                    ' Monazite and Xenotine have identical columns in every row (4 O and 1 P), so
                    ' they are interchangeable in every result. Either one alone gives 30.9738
                    ' over 30.9738 + 63.9976 = 94.9714, about 32.61.
                    Numerator = Atomic_P * (Flourite * 0 + Haematite * 0 + Maghemite * 0 + Magnetite * 0 + Ilmenite * 0 + Goethite * 0 + Siderite * 0 + Marcasite * 0 + Pyrite * 0 + Pyrrhotite * 0 + Silica * 0 + Albite * 0 + Anhydrite * 0 + Anorthite * 0 + Brucite * 0 + Calcite * 0 + Chlorite * 0 + Dolomite * 0 + Epidote * 0 + Fayalite * 0 + Kaolinite * 0 + Lizardite * 0 + Monazite * 1 + Muscovite * 0 + Orthoclase * 0 + Phlogopite * 0 + Xenotine * 1 + Amesite * 0 + Plagioclase * 0 + Lepidocrocite * 0)
                ' Potassium comes only from Muscovite, Orthoclase and Phlogopite, with one atom
                ' each.
                Case "K"
                    ' Orthoclase = 1 alone gives 39.102 over 39.102 + 26.9815 + 84.258 (Si) +
                    ' 127.9952 (O) = 278.3367, about 14.05.
                    Numerator = Atomic_K * (Flourite * 0 + Haematite * 0 + Maghemite * 0 + Magnetite * 0 + Ilmenite * 0 + Goethite * 0 + Siderite * 0 + Marcasite * 0 + Pyrite * 0 + Pyrrhotite * 0 + Silica * 0 + Albite * 0 + Anhydrite * 0 + Anorthite * 0 + Brucite * 0 + Calcite * 0 + Chlorite * 0 + Dolomite * 0 + Epidote * 0 + Fayalite * 0 + Kaolinite * 0 + Lizardite * 0 + Monazite * 0 + Muscovite * 1 + Orthoclase * 1 + Phlogopite * 1 + Xenotine * 0 + Amesite * 0 + Plagioclase * 0 + Lepidocrocite * 0)
            End Select
            ' The denominator repeats every element row from the Select Case above, each weighted
            ' by its atomic mass, so it is the combined mass of the fourteen listed elements only.
            ' Any coefficient changed in a case row must be changed in the matching row here as
            ' well. Otherwise the fourteen percentages no longer sum to 100.
            Denumerator = Atomic_O * (Flourite * 0 + Haematite * 3 + Maghemite * 3 + Magnetite * 4 + Ilmenite * 3 + Goethite * 2 + Siderite * 3 + Marcasite * 0 + Pyrite * 0 + Pyrrhotite * 0 + Silica * 2 + Albite * 8 + Anhydrite * 4 + Anorthite * 8 + Brucite * 2 + Calcite * 3 + Chlorite * 18 + Dolomite * 6 + Epidote * 13 + Fayalite * 4 + Kaolinite * 9 + Lizardite * 9 + Monazite * 4 + Muscovite * 12 + Orthoclase * 8 + Phlogopite * 12 + Xenotine * 4 + Amesite * 9 + Plagioclase * 16 + Lepidocrocite * 2) + _
                                 Atomic_Ca * (Flourite * 1 + Haematite * 0 + Maghemite * 0 + Magnetite * 0 + Ilmenite * 0 + Goethite * 0 + Siderite * 0 + Marcasite * 0 + Pyrite * 0 + Pyrrhotite * 0 + Silica * 0 + Albite * 0 + Anhydrite * 1 + Anorthite * 1 + Brucite * 0 + Calcite * 1 + Chlorite * 0 + Dolomite * 1 + Epidote * 2 + Fayalite * 0 + Kaolinite * 0 + Lizardite * 0 + Monazite * 0 + Muscovite * 0 + Orthoclase * 0 + Phlogopite * 0 + Xenotine * 0 + Amesite * 0 + Plagioclase * 1 + Lepidocrocite * 0) + _
                                 Atomic_F * (Flourite * 2 + Haematite * 0 + Maghemite * 0 + Magnetite * 0 + Ilmenite * 0 + Goethite * 0 + Siderite * 0 + Marcasite * 0 + Pyrite * 0 + Pyrrhotite * 0 + Silica * 0 + Albite * 0 + Anhydrite * 0 + Anorthite * 0 + Brucite * 0 + Calcite * 0 + Chlorite * 0 + Dolomite * 0 + Epidote * 0 + Fayalite * 0 + Kaolinite * 0 + Lizardite * 0 + Monazite * 0 + Muscovite * 2 + Orthoclase * 0 + Phlogopite * 2 + Xenotine * 0 + Amesite * 0 + Plagioclase * 0 + Lepidocrocite * 0) + _
                                 Atomic_Fe * (Flourite * 0 + Haematite * 2 + Maghemite * 2 + Magnetite * 3 + Ilmenite * 1 + Goethite * 1 + Siderite * 1 + Marcasite * 1 + Pyrite * 1 + Pyrrhotite * 1 + Silica * 0 + Albite * 0 + Anhydrite * 0 + Anorthite * 0 + Brucite * 0 + Calcite * 0 + Chlorite * 5 + Dolomite * 0 + Epidote * 1 + Fayalite * 2 + Kaolinite * 0 + Lizardite * 0 + Monazite * 0 + Muscovite * 0 + Orthoclase * 0 + Phlogopite * 0 + Xenotine * 0 + Amesite * 0 + Plagioclase * 0 + Lepidocrocite * 1) + _
                                 Atomic_Ti * (Flourite * 0 + Haematite * 0 + Maghemite * 0 + Magnetite * 0 + Ilmenite * 1 + Goethite * 0 + Siderite * 0 + Marcasite * 0 + Pyrite * 0 + Pyrrhotite * 0 + Silica * 0 + Albite * 0 + Anhydrite * 0 + Anorthite * 0 + Brucite * 0 + Calcite * 0 + Chlorite * 0 + Dolomite * 0 + Epidote * 0 + Fayalite * 0 + Kaolinite * 0 + Lizardite * 0 + Monazite * 0 + Muscovite * 0 + Orthoclase * 0 + Phlogopite * 0 + Xenotine * 0 + Amesite * 0 + Plagioclase * 0 + Lepidocrocite * 0) + _
                                 Atomic_H * (Flourite * 0 + Haematite * 0 + Maghemite * 0 + Magnetite * 0 + Ilmenite * 0 + Goethite * 1 + Siderite * 0 + Marcasite * 0 + Pyrite * 0 + Pyrrhotite * 0 + Silica * 0 + Albite * 0 + Anhydrite * 0 + Anorthite * 0 + Brucite * 2 + Calcite * 0 + Chlorite * 8 + Dolomite * 0 + Epidote * 1 + Fayalite * 0 + Kaolinite * 4 + Lizardite * 4 + Monazite * 0 + Muscovite * 2 + Orthoclase * 0 + Phlogopite * 2 + Xenotine * 0 + Amesite * 4 + Plagioclase * 0 + Lepidocrocite * 1) + _
                                 Atomic_C * (Flourite * 0 + Haematite * 0 + Maghemite * 0 + Magnetite * 0 + Ilmenite * 0 + Goethite * 0 + Siderite * 1 + Marcasite * 0 + Pyrite * 0 + Pyrrhotite * 0 + Silica * 0 + Albite * 0 + Anhydrite * 0 + Anorthite * 0 + Brucite * 0 + Calcite * 1 + Chlorite * 0 + Dolomite * 2 + Epidote * 0 + Fayalite * 0 + Kaolinite * 0 + Lizardite * 0 + Monazite * 0 + Muscovite * 0 + Orthoclase * 0 + Phlogopite * 0 + Xenotine * 0 + Amesite * 0 + Plagioclase * 0 + Lepidocrocite * 0) + _
                                 Atomic_S * (Flourite * 0 + Haematite * 0 + Maghemite * 0 + Magnetite * 0 + Ilmenite * 0 + Goethite * 0 + Siderite * 0 + Marcasite * 2 + Pyrite * 2 + Pyrrhotite * 1 + Silica * 0 + Albite * 0 + Anhydrite * 1 + Anorthite * 0 + Brucite * 0 + Calcite * 0 + Chlorite * 0 + Dolomite * 0 + Epidote * 0 + Fayalite * 0 + Kaolinite * 0 + Lizardite * 0 + Monazite * 0 + Muscovite * 0 + Orthoclase * 0 + Phlogopite * 0 + Xenotine * 0 + Amesite * 0 + Plagioclase * 0 + Lepidocrocite * 0) + _
                                 Atomic_Si * (Flourite * 0 + Haematite * 0 + Maghemite * 0 + Magnetite * 0 + Ilmenite * 0 + Goethite * 0 + Siderite * 0 + Marcasite * 0 + Pyrite * 0 + Pyrrhotite * 0 + Silica * 1 + Albite * 3 + Anhydrite * 0 + Anorthite * 2 + Brucite * 0 + Calcite * 0 + Chlorite * 3 + Dolomite * 0 + Epidote * 3 + Fayalite * 1 + Kaolinite * 2 + Lizardite * 2 + Monazite * 0 + Muscovite * 3 + Orthoclase * 3 + Phlogopite * 3 + Xenotine * 0 + Amesite * 1 + Plagioclase * 5 + Lepidocrocite * 0) + _
                                 Atomic_Na * (Flourite * 0 + Haematite * 0 + Maghemite * 0 + Magnetite * 0 + Ilmenite * 0 + Goethite * 0 + Siderite * 0 + Marcasite * 0 + Pyrite * 0 + Pyrrhotite * 0 + Silica * 0 + Albite * 1 + Anhydrite * 0 + Anorthite * 0 + Brucite * 0 + Calcite * 0 + Chlorite * 0 + Dolomite * 0 + Epidote * 0 + Fayalite * 0 + Kaolinite * 0 + Lizardite * 0 + Monazite * 0 + Muscovite * 0 + Orthoclase * 0 + Phlogopite * 0 + Xenotine * 0 + Amesite * 0 + Plagioclase * 1 + Lepidocrocite * 0) + _
                                 Atomic_Al * (Flourite * 0 + Haematite * 0 + Maghemite * 0 + Magnetite * 0 + Ilmenite * 0 + Goethite * 0 + Siderite * 0 + Marcasite * 0 + Pyrite * 0 + Pyrrhotite * 0 + Silica * 0 + Albite * 1 + Anhydrite * 0 + Anorthite * 2 + Brucite * 0 + Calcite * 0 + Chlorite * 2 + Dolomite * 0 + Epidote * 2 + Fayalite * 0 + Kaolinite * 2 + Lizardite * 0 + Monazite * 0 + Muscovite * 3 + Orthoclase * 1 + Phlogopite * 1 + Xenotine * 0 + Amesite * 2 + Plagioclase * 3 + Lepidocrocite * 0) + _
                                 Atomic_Mg * (Flourite * 0 + Haematite * 0 + Maghemite * 0 + Magnetite * 0 + Ilmenite * 0 + Goethite * 0 + Siderite * 0 + Marcasite * 0 + Pyrite * 0 + Pyrrhotite * 0 + Silica * 0 + Albite * 0 + Anhydrite * 0 + Anorthite * 0 + Brucite * 1 + Calcite * 0 + Chlorite * 0 + Dolomite * 1 + Epidote * 0 + Fayalite * 0 + Kaolinite * 0 + Lizardite * 3 + Monazite * 0 + Muscovite * 0 + Orthoclase * 0 + Phlogopite * 3 + Xenotine * 0 + Amesite * 2 + Plagioclase * 0 + Lepidocrocite * 0) + _
                                 Atomic_P * (Flourite * 0 + Haematite * 0 + Maghemite * 0 + Magnetite * 0 + Ilmenite * 0 + Goethite * 0 + Siderite * 0 + Marcasite * 0 + Pyrite * 0 + Pyrrhotite * 0 + Silica * 0 + Albite * 0 + Anhydrite * 0 + Anorthite * 0 + Brucite * 0 + Calcite * 0 + Chlorite * 0 + Dolomite * 0 + Epidote * 0 + Fayalite * 0 + Kaolinite * 0 + Lizardite * 0 + Monazite * 1 + Muscovite * 0 + Orthoclase * 0 + Phlogopite * 0 + Xenotine * 1 + Amesite * 0 + Plagioclase * 0 + Lepidocrocite * 0) + _
                                 Atomic_K * (Flourite * 0 + Haematite * 0 + Maghemite * 0 + Magnetite * 0 + Ilmenite * 0 + Goethite * 0 + Siderite * 0 + Marcasite * 0 + Pyrite * 0 + Pyrrhotite * 0 + Silica * 0 + Albite * 0 + Anhydrite * 0 + Anorthite * 0 + Brucite * 0 + Calcite * 0 + Chlorite * 0 + Dolomite * 0 + Epidote * 0 + Fayalite * 0 + Kaolinite * 0 + Lizardite * 0 + Monazite * 0 + Muscovite * 1 + Orthoclase * 1 + Phlogopite * 1 + Xenotine * 0 + Amesite * 0 + Plagioclase * 0 + Lepidocrocite * 0)
            ' Worked example: with Haematite = 1, every other amount 0 and Element "Fe", the
            ' numerator is 55.847 * 2 = 111.694. The denominator is 111.694 + 15.9994 * 3 =
            ' 159.6922, giving about 69.94. Double division raises no exception, so when every
            ' amount is zero this yields NaN (0 / 0) and never reaches the Catch.
            atomic = Numerator / Denumerator * 100
        Catch ex As Exception
            ' This is reached only when something in the Try throws, and the Double arithmetic
            ' there does not. Once this call returns, execution continues past End Try to the
            ' Return.
            ErrorHandling.FormatError(ex, "", False, 0)
        End Try
        ' atomic is assigned only as the last step of the Try. If anything throws before that, the
        ' function returns 0, the same value as for an element that no mineral contains.
        Return atomic
    End Function
End Module
