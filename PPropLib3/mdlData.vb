' Loads one fluid's property data from an Access database table into module-level globals that the
' rest of the program reads. GetData (or GetData0) opens the database through late-bound ADO,
' copies every record of the named table into a 1-based string grid and closes the connection.
' getFData walks that grid by section tags and fills the constants, coefficient tables and
' saturation tables, while getFData0 reads the first sections from fixed row positions and only
' then scans by tag. Both loaders end by deriving SecondaryCriticalTemperature and
' SecondaryCriticalPressure, which depend on tables filled earlier in the same call.
' DBGetTableName lists the table names in the database.
Option Explicit On

Module mdlData

    ''' <summary>
    ''' Fills the fluid globals from table RName by scanning for section header rows. Each handler
    ''' reads its data rows and leaves i on the last row it consumed, so the next loop pass starts
    ''' on the following row. Sections can appear in any order, except that the closing R407C step
    ''' needs both the ◆EO and ◆Ps data.
    ''' </summary>
    Sub getFData(ByRef RName As String)

        Dim i As Integer
        Dim j As Integer
        Dim k As Integer
        Dim nRec As Integer
        ' GetData writes from index 1, so row 0 and column 0 stay unused and row n of the table is
        ' RecData(n, ...).
        Dim RecData(300, 16) As String
        Dim strSP As String
        Dim wk1 As Double

        Call GetData(RName, nRec, RecData)

        ' Only these three counts are cleared, so they stay zero when their sections are missing
        ' from the table. The other counts keep whatever value an earlier call left in them.
        BubblePointPressureCount = 0 : BubbleDensityCount = 0 : nDdew = 0

        ' Looks one row ahead and stops before a row whose first field is "◆End", or after the
        ' last record nRec. Rows after the end marker are never read.
        Do While nRec >= i + 1 AndAlso RecData(i + 1, 1) <> "◆End"
            i = i + 1

            ' The section tag is the first three characters of column 1. Rows that match no Case
            ' are skipped, including the unused trailing text of a header.
            strSP = Left(RecData(i, 1), 3)

            Select Case strSP

                ' The header is followed by a single data row holding text identifiers in columns
                ' 1–4 and numbers in columns 5–11. Double.Parse follows the current culture's
                ' number format and throws on the "-999"-free but malformed text.
                Case "◆Bd"
                    i = i + 1
                    CasNumber = RecData(i, 1)
                    Component = RecData(i, 2)
                    ChmiEqu = RecData(i, 3)
                    Name2 = RecData(i, 4)
                    MolecularWeight = Double.Parse(RecData(i, 5))
                    Ttrip = Double.Parse(RecData(i, 6))
                    NormalBoilingTemperature = Double.Parse(RecData(i, 7))
                    CriticalTemperature = Double.Parse(RecData(i, 8))
                    CriticalPressure = Double.Parse(RecData(i, 9))
                    CriticalDensity = Double.Parse(RecData(i, 10))
                    Omega = Double.Parse(RecData(i, 11))

                ' Column 12 of this row is read only when Name2 equals "R407C". Name2 is set by
                ' the ◆Bd section, so ◆Bd must come before ◆EO in the table.
                Case "◆EO"
                    i = i + 1
                    EquationOfStateName = RecData(i, 1)
                    Tred = Double.Parse(RecData(i, 2))
                    Dred = Double.Parse(RecData(i, 3))
                    GasConstant = Double.Parse(RecData(i, 4))
                    Trnmin = Double.Parse(RecData(i, 5))
                    Trnmax = Double.Parse(RecData(i, 6))
                    Prnmax = Double.Parse(RecData(i, 7))
                    Drnmax = Double.Parse(RecData(i, 8))
                    Tceos = Double.Parse(RecData(i, 9))
                    Dceos = Double.Parse(RecData(i, 10))
                    Pceos = Double.Parse(RecData(i, 11))
                    If Name2 = "R407C" Then
                        SecondaryCriticalTemperature = Double.Parse(RecData(i, 12))
                    End If

                ' The header row itself carries F0Index in column 2 and the two table lengths in
                ' columns 4 and 5. Three single-coefficient rows follow, then F0Counts(0) rows for
                ' F0Table and F0Counts(1) rows for F0SecondTable. Example: counts 3 and 2 use 3 +
                ' 3 + 2 = 8 rows after the header.
                Case "◆α0"
                    F0Index = CInt(RecData(i, 2))
                    F0Counts(0) = CInt(RecData(i, 4))
                    F0Counts(1) = CInt(RecData(i, 5))
                    i = i + 1
                    F0Coefficients(0) = CDbl(RecData(i, 2))
                    i = i + 1
                    F0Coefficients(1) = CDbl(RecData(i, 2))
                    i = i + 1
                    F0Coefficients(2) = CDbl(RecData(i, 2))
                    For j = 0 To F0Counts(0) - 1
                        i = i + 1
                        F0Table(j, 0) = CDbl(RecData(i, 2))
                        F0Table(j, 1) = CDbl(RecData(i, 3))
                    Next j
                    For j = 0 To F0Counts(1) - 1
                        i = i + 1
                        F0SecondTable(j, 0) = CDbl(RecData(i, 2))
                        F0SecondTable(j, 1) = CDbl(RecData(i, 3))
                    Next j

                ' The five table lengths sit in header columns 3–7. The data rows for each table
                ' follow in order, and every row's values start at column 2. Tables 0 to 4 are 3,
                ' 4, 9, 10 and 8 columns wide, so FrTable2 reads columns 2–10 of each of its rows.
                Case "◆αr"
                    FrCounts(0) = CInt(RecData(i, 3))
                    FrCounts(1) = CInt(RecData(i, 4))
                    FrCounts(2) = CInt(RecData(i, 5))
                    FrCounts(3) = CInt(RecData(i, 6))
                    FrCounts(4) = CInt(RecData(i, 7))

                    For j = 0 To FrCounts(0) - 1
                        i = i + 1
                        For k = 0 To 2
                            FrTable0(j, k) = CDbl(RecData(i, k + 2))
                        Next k
                    Next j
                    For j = 0 To FrCounts(1) - 1
                        i = i + 1
                        For k = 0 To 3
                            FrTable1(j, k) = CDbl(RecData(i, k + 2))
                        Next k
                    Next j
                    For j = 0 To FrCounts(2) - 1
                        i = i + 1
                        For k = 0 To 8
                            FrTable2(j, k) = CDbl(RecData(i, k + 2))
                        Next k
                    Next j
                    For j = 0 To FrCounts(3) - 1
                        i = i + 1
                        For k = 0 To 9
                            FrTable3(j, k) = CDbl(RecData(i, k + 2))
                        Next k
                    Next j
                    For j = 0 To FrCounts(4) - 1
                        i = i + 1
                        For k = 0 To 7
                            FrTable4(j, k) = CDbl(RecData(i, k + 2))
                        Next k
                    Next j

                ' For a fluid whose CasNumber is "MIX", each row holds bubble values in columns
                ' 2–3 and dew values in columns 4–5. For any other fluid the dew table is a copy
                ' of the bubble table, and nPdew always equals the bubble count.
                Case "◆Ps"
                    BubblePointPressureCount = CInt(RecData(i, 2))
                    nPdew = BubblePointPressureCount
                    For j = 0 To BubblePointPressureCount - 1
                        i = i + 1
                        BubblePressureTable(j, 0) = CDbl(RecData(i, 2))
                        BubblePressureTable(j, 1) = CDbl(RecData(i, 3))
                        If CasNumber = "MIX" Then
                            DewPressureTable(j, 0) = CDbl(RecData(i, 4))
                            DewPressureTable(j, 1) = CDbl(RecData(i, 5))
                        Else
                            DewPressureTable(j, 0) = CDbl(RecData(i, 2))
                            DewPressureTable(j, 1) = CDbl(RecData(i, 3))
                        End If
                    Next j

                ' This and the following count-prefixed sections share one layout: the count is in
                ' header column 2, followed by that many rows with values from column 2 onward.
                Case "◆Db"
                    BubbleDensityCount = CInt(RecData(i, 2))
                    For j = 0 To BubbleDensityCount - 1
                        i = i + 1
                        BubbleDensityTable(j, 0) = CDbl(RecData(i, 2))
                        BubbleDensityTable(j, 1) = CDbl(RecData(i, 3))
                    Next j

                Case "◆Dd"
                    nDdew = CInt(RecData(i, 2))
                    For j = 0 To nDdew - 1
                        i = i + 1
                        cDdew(j, 0) = CDbl(RecData(i, 2))
                        cDdew(j, 1) = CDbl(RecData(i, 3))
                    Next j

                ' Three-value rows use columns 2–4. ◆Hl, ◆Hv, ◆Sl, ◆Sv, ◆Cl and ◆Cv below have the
                ' same shape.
                Case "◆Qu"
                    QualityCount = CInt(RecData(i, 2))
                    For j = 0 To QualityCount - 1
                        i = i + 1
                        QualityTable(j, 0) = CDbl(RecData(i, 2))
                        QualityTable(j, 1) = CDbl(RecData(i, 3))
                        QualityTable(j, 2) = CDbl(RecData(i, 4))
                    Next j

                Case "◆Hl"
                    LiquidEnthalpyCount = CInt(RecData(i, 2))
                    For j = 0 To LiquidEnthalpyCount - 1
                        i = i + 1
                        LiquidEnthalpyTable(j, 0) = CDbl(RecData(i, 2))
                        LiquidEnthalpyTable(j, 1) = CDbl(RecData(i, 3))
                        LiquidEnthalpyTable(j, 2) = CDbl(RecData(i, 4))
                    Next j

                Case "◆Hv"
                    VaporEnthalpyCount = CInt(RecData(i, 2))
                    For j = 0 To VaporEnthalpyCount - 1
                        i = i + 1
                        VaporEnthalpyTable(j, 0) = CDbl(RecData(i, 2))
                        VaporEnthalpyTable(j, 1) = CDbl(RecData(i, 3))
                        VaporEnthalpyTable(j, 2) = CDbl(RecData(i, 4))
                    Next j

                Case "◆Sl"
                    nSsl = CInt(RecData(i, 2))
                    For j = 0 To nSsl - 1
                        i = i + 1
                        cSsl(j, 0) = CDbl(RecData(i, 2))
                        cSsl(j, 1) = CDbl(RecData(i, 3))
                        cSsl(j, 2) = CDbl(RecData(i, 4))
                    Next j

                Case "◆Sv"
                    VaporEntropyCount = CInt(RecData(i, 2))
                    For j = 0 To VaporEntropyCount - 1
                        i = i + 1
                        VaporEntropyTable(j, 0) = CDbl(RecData(i, 2))
                        VaporEntropyTable(j, 1) = CDbl(RecData(i, 3))
                        VaporEntropyTable(j, 2) = CDbl(RecData(i, 4))
                    Next j

                Case "◆Cl"
                    LiquidHeatCapacityCount = CInt(RecData(i, 2))
                    For j = 0 To LiquidHeatCapacityCount - 1
                        i = i + 1
                        LiquidHeatCapacityTable(j, 0) = CDbl(RecData(i, 2))
                        LiquidHeatCapacityTable(j, 1) = CDbl(RecData(i, 3))
                        LiquidHeatCapacityTable(j, 2) = CDbl(RecData(i, 4))
                    Next j

                Case "◆Cv"
                    VaporHeatCapacityCount = CInt(RecData(i, 2))
                    For j = 0 To VaporHeatCapacityCount - 1
                        i = i + 1
                        VaporHeatCapacityTable(j, 0) = CDbl(RecData(i, 2))
                        VaporHeatCapacityTable(j, 1) = CDbl(RecData(i, 3))
                        VaporHeatCapacityTable(j, 2) = CDbl(RecData(i, 4))
                    Next j

                ' The header gives kViscp in column 2 and the table length in column 3. It is
                ' followed by one reducing-parameter row, one row of four values for
                ' ViscosityReciprocal (columns 2–5) and then the three-column table rows.
                Case "◆Vi"
                    kViscp = CInt(RecData(i, 2))
                    ViscosityCount = CInt(RecData(i, 3))
                    i = i + 1
                    Tredvis = CDbl(RecData(i, 2))
                    Dredvis = CDbl(RecData(i, 3))
                    i = i + 1
                    ViscosityReciprocal(0) = CDbl(RecData(i, 2)) : ViscosityReciprocal(1) = CDbl(RecData(i, 3))
                    ViscosityReciprocal(2) = CDbl(RecData(i, 4)) : ViscosityReciprocal(3) = CDbl(RecData(i, 5))
                    For j = 0 To ViscosityCount - 1
                        i = i + 1
                        ViscosityTable(j, 0) = CDbl(RecData(i, 2))
                        ViscosityTable(j, 1) = CDbl(RecData(i, 3))
                        ViscosityTable(j, 2) = CDbl(RecData(i, 4))
                    Next j

                ' The header gives only the table length. A reducing row comes before the table
                ' and seven single-value rows come after it, read in the fixed order cqD, cNu,
                ' cGanmaL, cXi0, cganmas, cR0, tTRef. Reordering these rows in the database would
                ' assign values to the wrong globals.
                Case "◆Th"
                    ThermalConductivityCount = CInt(RecData(i, 2))
                    i = i + 1
                    Tredthc = CDbl(RecData(i, 2))
                    Dredthc = CDbl(RecData(i, 3))
                    For j = 0 To ThermalConductivityCount - 1
                        i = i + 1
                        ThermalConductivityTable(j, 0) = CDbl(RecData(i, 2))
                        ThermalConductivityTable(j, 1) = CDbl(RecData(i, 3))
                        ThermalConductivityTable(j, 2) = CDbl(RecData(i, 4))
                    Next j
                    i = i + 1
                    cqD = CDbl(RecData(i, 2))
                    i = i + 1
                    cNu = CDbl(RecData(i, 2))
                    i = i + 1
                    cGanmaL = CDbl(RecData(i, 2))
                    i = i + 1
                    cXi0 = CDbl(RecData(i, 2))
                    i = i + 1
                    cganmas = CDbl(RecData(i, 2))
                    i = i + 1
                    cR0 = CDbl(RecData(i, 2))
                    i = i + 1
                    tTRef = CDbl(RecData(i, 2))
                ' The single row after the header supplies four text fields from columns 2–5 to
                ' sEnv(0..3).
                Case "◆En"
                    i = i + 1
                    For j = 2 To 5
                        sEnv(j - 2) = RecData(i, j)
                    Next j

                ' These rows are kept as text with no numeric conversion, four columns per row.
                Case "◆re"
                    nRefer = CInt(RecData(i, 2))
                    For j = 0 To nRefer - 1
                        i = i + 1
                        Refer(j, 0) = RecData(i, 2)
                        Refer(j, 1) = RecData(i, 3)
                        Refer(j, 2) = RecData(i, 4)
                        Refer(j, 3) = RecData(i, 5)
                    Next j
            End Select
        Loop

        ' For R407C the secondary critical pressure is evaluated from the bubble-point pressure
        ' coefficients as ln(P/Pceos) = (1/Tr)·Σ a_j·h^t_j, with h = 1 − Tr. Example:
        ' SecondaryCriticalTemperature/Tceos = 0.9 gives h = 0.1; a single term a = −7, t = 1
        ' gives −0.7 / 0.9 ≈ −0.778, and exp gives P ≈ 0.459·Pceos.
        If Name2 = "R407C" Then
            Dim h As Double, Tr As Double
            Tr = SecondaryCriticalTemperature / Tceos : h = 1 - Tr
            wk1 = 0
            For j = 0 To BubblePointPressureCount - 1
                wk1 = wk1 + BubblePressureTable(j, 0) * (h ^ BubblePressureTable(j, 1))
            Next j

            wk1 = wk1 / Tr
            SecondaryCriticalPressure = Math.Exp(wk1) * Pceos


        Else
            ' For every other fluid the secondary point equals the equation-of-state critical
            ' point, so callers can use the Secondary* values without checking the fluid.
            SecondaryCriticalPressure = Pceos
            SecondaryCriticalTemperature = Tceos
        End If
    End Sub
    ''' <summary>
    ''' Same result as getFData for a table with a fixed layout. The ◆Bd data row must be row 2, the
    ''' ◆EO data row row 4 and the α0 header row 5, and the αr header follows directly after the
    ''' last α0 row. Rows 1 and 3 are not read. Only the remaining sections are located by tag.
    ''' </summary>
    Sub getFData0(ByRef RName As String)

        Dim i As Integer
        Dim j As Integer
        Dim k As Integer
        Dim nRec As Integer
        Dim RecData(300, 16) As String
        Dim strSP As String
        Dim wk1 As Double

        Call GetData(RName, nRec, RecData)

        i = 2
        CasNumber = RecData(i, 1)
        Component = RecData(i, 2)
        ChmiEqu = RecData(i, 3)
        Name2 = RecData(i, 4)
        MolecularWeight = Double.Parse(RecData(i, 5))
        Ttrip = Double.Parse(RecData(i, 6))
        NormalBoilingTemperature = Double.Parse(RecData(i, 7))
        CriticalTemperature = Double.Parse(RecData(i, 8))
        CriticalPressure = Double.Parse(RecData(i, 9))
        CriticalDensity = Double.Parse(RecData(i, 10))
        Omega = Double.Parse(RecData(i, 11))

        i = 4
        EquationOfStateName = RecData(i, 1)
        Tred = Double.Parse(RecData(i, 2))
        Dred = Double.Parse(RecData(i, 3))
        GasConstant = Double.Parse(RecData(i, 4))
        Trnmin = Double.Parse(RecData(i, 5))
        Trnmax = Double.Parse(RecData(i, 6))
        Prnmax = Double.Parse(RecData(i, 7))
        Drnmax = Double.Parse(RecData(i, 8))
        Tceos = Double.Parse(RecData(i, 9))
        Dceos = Double.Parse(RecData(i, 10))
        Pceos = Double.Parse(RecData(i, 11))
        If Name2 = "R407C" Then
            SecondaryCriticalTemperature = Double.Parse(RecData(i, 12))
        End If

        i = 5
        F0Index = CInt(RecData(i, 2))
        F0Counts(0) = CInt(RecData(i, 4))
        F0Counts(1) = CInt(RecData(i, 5))
        i = i + 1
        F0Coefficients(0) = CDbl(RecData(i, 2))
        i = i + 1
        F0Coefficients(1) = CDbl(RecData(i, 2))
        i = i + 1
        F0Coefficients(2) = CDbl(RecData(i, 2))
        For j = 0 To F0Counts(0) - 1
            i = i + 1
            F0Table(j, 0) = CDbl(RecData(i, 2))
            F0Table(j, 1) = CDbl(RecData(i, 3))
        Next j
        For j = 0 To F0Counts(1) - 1
            i = i + 1
            F0SecondTable(j, 0) = CDbl(RecData(i, 2))
            F0SecondTable(j, 1) = CDbl(RecData(i, 3))
        Next j

        ' The αr header is taken as the row right after the F0SecondTable rows, so the α0 counts
        ' must match the rows actually present. Otherwise every later read shifts.
        i = i + 1
        FrCounts(0) = CInt(RecData(i, 3))
        FrCounts(1) = CInt(RecData(i, 4))
        FrCounts(2) = CInt(RecData(i, 5))
        FrCounts(3) = CInt(RecData(i, 6))
        FrCounts(4) = CInt(RecData(i, 7))

        For j = 0 To FrCounts(0) - 1
            i = i + 1
            For k = 0 To 2
                FrTable0(j, k) = CDbl(RecData(i, k + 2))
            Next k
        Next j
        For j = 0 To FrCounts(1) - 1
            i = i + 1
            For k = 0 To 3
                FrTable1(j, k) = CDbl(RecData(i, k + 2))
            Next k
        Next j
        For j = 0 To FrCounts(2) - 1
            i = i + 1
            For k = 0 To 8
                FrTable2(j, k) = CDbl(RecData(i, k + 2))
            Next k
        Next j
        For j = 0 To FrCounts(3) - 1
            i = i + 1
            For k = 0 To 9
                FrTable3(j, k) = CDbl(RecData(i, k + 2))
            Next k
        Next j
        For j = 0 To FrCounts(4) - 1
            i = i + 1
            For k = 0 To 7
                FrTable4(j, k) = CDbl(RecData(i, k + 2))
            Next k
        Next j
        ' The counts are reset only after the fixed part is read, so sections missing from the
        ' tagged part leave these at zero.
        BubblePointPressureCount = 0 : BubbleDensityCount = 0 : nDdew = 0

        ' There is no "◆End" check here; the scan runs to the last record, and rows that carry no
        ' known tag are passed over.
        Do While nRec >= i + 1
            i = i + 1

            strSP = Left(RecData(i, 1), 3)

            Select Case strSP

                Case "◆Ps"
                    BubblePointPressureCount = CInt(RecData(i, 2))
                    nPdew = BubblePointPressureCount
                    For j = 0 To BubblePointPressureCount - 1
                        i = i + 1
                        BubblePressureTable(j, 0) = CDbl(RecData(i, 2))
                        BubblePressureTable(j, 1) = CDbl(RecData(i, 3))
                        If CasNumber = "MIX" Then
                            DewPressureTable(j, 0) = CDbl(RecData(i, 4))
                            DewPressureTable(j, 1) = CDbl(RecData(i, 5))
                        Else
                            DewPressureTable(j, 0) = CDbl(RecData(i, 2))
                            DewPressureTable(j, 1) = CDbl(RecData(i, 3))
                        End If
                    Next j

                Case "◆Db"
                    BubbleDensityCount = CInt(RecData(i, 2))
                    For j = 0 To BubbleDensityCount - 1
                        i = i + 1
                        BubbleDensityTable(j, 0) = CDbl(RecData(i, 2))
                        BubbleDensityTable(j, 1) = CDbl(RecData(i, 3))
                    Next j

                Case "◆Dd"
                    nDdew = CInt(RecData(i, 2))
                    For j = 0 To nDdew - 1
                        i = i + 1
                        cDdew(j, 0) = CDbl(RecData(i, 2))
                        cDdew(j, 1) = CDbl(RecData(i, 3))
                    Next j

                Case "◆Qu"
                    QualityCount = CInt(RecData(i, 2))
                    For j = 0 To QualityCount - 1
                        i = i + 1
                        QualityTable(j, 0) = CDbl(RecData(i, 2))
                        QualityTable(j, 1) = CDbl(RecData(i, 3))
                        QualityTable(j, 2) = CDbl(RecData(i, 4))
                    Next j

                Case "◆Hl"
                    LiquidEnthalpyCount = CInt(RecData(i, 2))
                    For j = 0 To LiquidEnthalpyCount - 1
                        i = i + 1
                        LiquidEnthalpyTable(j, 0) = CDbl(RecData(i, 2))
                        LiquidEnthalpyTable(j, 1) = CDbl(RecData(i, 3))
                        LiquidEnthalpyTable(j, 2) = CDbl(RecData(i, 4))
                    Next j

                Case "◆Hv"
                    VaporEnthalpyCount = CInt(RecData(i, 2))
                    For j = 0 To VaporEnthalpyCount - 1
                        i = i + 1
                        VaporEnthalpyTable(j, 0) = CDbl(RecData(i, 2))
                        VaporEnthalpyTable(j, 1) = CDbl(RecData(i, 3))
                        VaporEnthalpyTable(j, 2) = CDbl(RecData(i, 4))
                    Next j

                Case "◆Sl"
                    nSsl = CInt(RecData(i, 2))
                    For j = 0 To nSsl - 1
                        i = i + 1
                        cSsl(j, 0) = CDbl(RecData(i, 2))
                        cSsl(j, 1) = CDbl(RecData(i, 3))
                        cSsl(j, 2) = CDbl(RecData(i, 4))
                    Next j

                Case "◆Sv"
                    VaporEntropyCount = CInt(RecData(i, 2))
                    For j = 0 To VaporEntropyCount - 1
                        i = i + 1
                        VaporEntropyTable(j, 0) = CDbl(RecData(i, 2))
                        VaporEntropyTable(j, 1) = CDbl(RecData(i, 3))
                        VaporEntropyTable(j, 2) = CDbl(RecData(i, 4))
                    Next j

                Case "◆Cl"
                    LiquidHeatCapacityCount = CInt(RecData(i, 2))
                    For j = 0 To LiquidHeatCapacityCount - 1
                        i = i + 1
                        LiquidHeatCapacityTable(j, 0) = CDbl(RecData(i, 2))
                        LiquidHeatCapacityTable(j, 1) = CDbl(RecData(i, 3))
                        LiquidHeatCapacityTable(j, 2) = CDbl(RecData(i, 4))
                    Next j

                Case "◆Cv"
                    VaporHeatCapacityCount = CInt(RecData(i, 2))
                    For j = 0 To VaporHeatCapacityCount - 1
                        i = i + 1
                        VaporHeatCapacityTable(j, 0) = CDbl(RecData(i, 2))
                        VaporHeatCapacityTable(j, 1) = CDbl(RecData(i, 3))
                        VaporHeatCapacityTable(j, 2) = CDbl(RecData(i, 4))
                    Next j

                Case "◆Vi"
                    kViscp = CInt(RecData(i, 2))
                    ViscosityCount = CInt(RecData(i, 3))
                    i = i + 1
                    Tredvis = CDbl(RecData(i, 2))
                    Dredvis = CDbl(RecData(i, 3))
                    i = i + 1
                    ViscosityReciprocal(0) = CDbl(RecData(i, 2)) : ViscosityReciprocal(1) = CDbl(RecData(i, 3))
                    ViscosityReciprocal(2) = CDbl(RecData(i, 4)) : ViscosityReciprocal(3) = CDbl(RecData(i, 5))
                    For j = 0 To ViscosityCount - 1
                        i = i + 1
                        ViscosityTable(j, 0) = CDbl(RecData(i, 2))
                        ViscosityTable(j, 1) = CDbl(RecData(i, 3))
                        ViscosityTable(j, 2) = CDbl(RecData(i, 4))
                    Next j

                Case "◆Th"
                    ThermalConductivityCount = CInt(RecData(i, 2))
                    i = i + 1
                    Tredthc = CDbl(RecData(i, 2))
                    Dredthc = CDbl(RecData(i, 3))
                    For j = 0 To ThermalConductivityCount - 1
                        i = i + 1
                        ThermalConductivityTable(j, 0) = CDbl(RecData(i, 2))
                        ThermalConductivityTable(j, 1) = CDbl(RecData(i, 3))
                        ThermalConductivityTable(j, 2) = CDbl(RecData(i, 4))
                    Next j
                    i = i + 1
                    cqD = CDbl(RecData(i, 2))
                    i = i + 1
                    cNu = CDbl(RecData(i, 2))
                    i = i + 1
                    cGanmaL = CDbl(RecData(i, 2))
                    i = i + 1
                    cXi0 = CDbl(RecData(i, 2))
                    i = i + 1
                    cganmas = CDbl(RecData(i, 2))
                    i = i + 1
                    cR0 = CDbl(RecData(i, 2))
                    i = i + 1
                    tTRef = CDbl(RecData(i, 2))
                Case "◆En"
                    i = i + 1
                    For j = 2 To 5
                        sEnv(j - 2) = RecData(i, j)
                    Next j

                Case "◆re"
                    nRefer = CInt(RecData(i, 2))
                    For j = 0 To nRefer - 1
                        i = i + 1
                        Refer(j, 0) = RecData(i, 2)
                        Refer(j, 1) = RecData(i, 3)
                        Refer(j, 2) = RecData(i, 4)
                        Refer(j, 3) = RecData(i, 5)
                    Next j
            End Select
        Loop

        ' Same derivation as in getFData; it runs after the scan so the ◆Ps coefficients are
        ' available.
        If Name2 = "R407C" Then
            Dim h As Double, Tr As Double
            Tr = SecondaryCriticalTemperature / Tceos : h = 1 - Tr
            wk1 = 0
            For j = 0 To BubblePointPressureCount - 1
                wk1 = wk1 + BubblePressureTable(j, 0) * (h ^ BubblePressureTable(j, 1))
            Next j

            wk1 = wk1 / Tr
            SecondaryCriticalPressure = Math.Exp(wk1) * Pceos


        Else
            SecondaryCriticalPressure = Pceos
            SecondaryCriticalTemperature = Tceos
        End If
    End Sub
    ''' <summary>
    ''' Same copy routine as GetData, but the database file name and password are literals. The file
    ''' name "Dbr3.fld" is relative, so it resolves against the process's current directory.
    ''' </summary>
    Sub GetData0(ByRef TableName As String, ByRef nRec As Integer, ByRef RData(,) As String)

        Dim adoConn3, adoRS3
        Dim nField As Object, nTRec As Object

        Dim sql As String, strCn As String, strPWord As String

        Dim i As Object, j As Object

        strPWord = "DATABASE_PASSWORD_PLACEHOLDER"
        ' The password is inserted into the connection string as-is. The ";" at the end of
        ' strFName ends the Data source term before these options.
        strCn = ";Persist Security Info=True;Jet OLEDB:Database Password=" & strPWord & "; "
        Dim strFName As String = "Dbr3.fld;"
        adoConn3 = CreateObject("ADODB.Connection")
        adoConn3.Open("Provider=Microsoft.ACE.OLEDB.12.0; Data source=" & strFName & strCn)
        Try
            adoRS3 = CreateObject("ADODB.Recordset")
            ' 3 is adUseClient. A client-side cursor makes RecordCount return the real row count,
            ' while a server cursor can report −1.
            adoRS3.CursorLocation = 3
            ' The table name is wrapped in brackets with any "]" doubled, so a bracket inside the
            ' name stays part of the identifier.
            sql = "SELECT * FROM [" & Replace(TableName, "]", "]]") & "]"
            adoRS3.Open(sql, adoConn3)

            nField = adoRS3.Fields.Count
            nTRec = adoRS3.RecordCount
            nRec = CInt(nTRec)

            ' When the table is empty, RData is left untouched and nRec is 0, so callers' scan
            ' loops do not run.
            If nTRec > 0 Then
                Dim Record
                ' GetRows returns a two-dimensional array indexed (field, record), which is why it
                ' is read as Record(j, i) and stored transposed as RData(row, column).
                Record = adoRS3.GetRows

                For i = 0 To nTRec - 1
                    For j = 0 To nField - 1
                        ' A Null field cannot be converted to String, so that cell gets "-999"
                        ' instead. Later CDbl calls read such a cell as −999 rather than failing.
                        Try
                            RData(i + 1, j + 1) = Record(j, i)
                        Catch ex As Exception
                            RData(i + 1, j + 1) = "-999"
                        End Try

                    Next j
                Next i

            End If
        Finally
            ' Finally closes the connection even when opening or reading the recordset throws.
            ' Open itself is outside the Try, so a failed open raises without reaching Close.
            adoConn3.Close()
        End Try

        ' Releases the late-bound COM objects after the connection is closed.
        adoRS3 = Nothing
        adoConn3 = Nothing
    End Sub
    ''' <summary>
    ''' Copies every record of TableName into RData, starting at RData(1, 1) with one row per record
    ''' and one column per field, and reports the record count through nRec. The database path and
    ''' password come from My.Settings, and RData must already be sized for the table (the callers
    ''' use 300 × 16).
    ''' </summary>
    Sub GetData(
        ByRef TableName As String, ByRef nRec As Integer, ByRef RData(,) As String)

        Dim adoConn3, adoRS3
        Dim nField As Object, nTRec As Object

        Dim sql As String, strCn As String, strPWord As String

        Dim i As Object, j As Object

        strPWord = My.Settings.strPWord
        strCn = ";Persist Security Info=True;Jet OLEDB:Database Password=" & strPWord & "; "

        Dim strFName As String = My.Settings.strFName
        Dim strCn1 As String = "Provider=Microsoft.ACE.OLEDB.12.0; Data source=" & strFName & strCn

        adoConn3 = CreateObject("ADODB.Connection")
        adoConn3.Open(strCn1)
        Try
            adoRS3 = CreateObject("ADODB.Recordset")
            adoRS3.CursorLocation = 3
            sql = "SELECT * FROM [" & Replace(TableName, "]", "]]") & "]"
            adoRS3.Open(sql, adoConn3)

            nField = adoRS3.Fields.Count
            nTRec = adoRS3.RecordCount
            nRec = CInt(nTRec)

            If nTRec > 0 Then
                Dim Record
                Record = adoRS3.GetRows

                For i = 0 To nTRec - 1
                    For j = 0 To nField - 1
                        Try
                            RData(i + 1, j + 1) = Record(j, i)
                        Catch ex As Exception
                            RData(i + 1, j + 1) = "-999"
                        End Try

                    Next j
                Next i

            End If
        Finally
            adoConn3.Close()
        End Try

        adoRS3 = Nothing
        adoConn3 = Nothing
    End Sub


    ''' <summary>
    ''' Writes the name of each user table into tRefNos starting at index 0, in the order the
    ''' provider returns them. The caller must size the array to hold every table, and entries
    ''' beyond the table count are left unchanged.
    ''' </summary>
    Public Sub DBGetTableName(ByRef tRefNos() As String)
        Dim dt As New DataTable
        Dim cm As New OleDb.OleDbCommand
        Dim da As New OleDb.OleDbDataAdapter
        Dim Cn As OleDb.OleDbConnection = New OleDb.OleDbConnection
        Dim drow As DataRow

        Dim i As Short

        Cn.ConnectionString = My.Settings.AccesCn
        Cn.Open()
        Try
            i = 0

            ' The restriction array filters on catalog, schema, table name and table type. Only
            ' the type is set, to "Table", which leaves out views and system tables, and column 2
            ' of each schema row is TABLE_NAME.
            dt = Cn.GetOleDbSchemaTable(OleDb.OleDbSchemaGuid.Tables, New Object() {Nothing, Nothing, Nothing, "Table"})

            For Each drow In dt.Rows
                tRefNos(i) = CStr(drow(2))
                i = CShort(i + 1)
            Next drow
        Finally
            Cn.Close()
        End Try
    End Sub


End Module
