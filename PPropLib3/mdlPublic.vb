''' <summary>
''' Holds the program's shared state as module-level fields: text descriptors, Double and Integer
''' scalars, and fixed-size two-dimensional Double and String arrays. Members of a Visual Basic
''' Module are implicitly Shared, so every reader and writer in the project sees one copy and can
''' name it without qualification. No field has an initializer, so each value stays at its default
''' until other code assigns it.
''' </summary>
Module mdlPublic
#Region "Declare"
    ''' <summary>
    ''' String fields here start as Nothing rather than as text, so code reading them before
    ''' assignment must allow for Nothing.
    ''' </summary>
    Public CasNumber As String
    Public Name2 As String
    Public Component As String
    Public ChmiEqu As String
    Public TwaLimit As String
    Public GlobalWarmingPotential As String
    Public sFlam As String
    ''' <summary>
    ''' Declared Friend rather than Public, so only code in the same assembly can read or set it.
    ''' </summary>
    Friend MolecularWeight As Double
    Public Ttrip As Double
    Public NormalBoilingTemperature As Double
    Public CriticalTemperature As Double
    Public Tceos As Double
    Public CriticalPressure As Double
    Public Pceos As Double
    Public CriticalDensity As Double
    Public Dceos As Double
    Public SecondaryCriticalTemperature As Double
    Public SecondaryCriticalPressure As Double
    Public Hceos As Double
    Public Sceos As Double
    Public Omega As Double
    Public DipoleMoment As Double
    Public FPoint As String
    Public IPoint As String
    Public EquationOfStateName As String
    Public Dred As Double
    Public Tred As Double
    Public GasConstant As Double
    Public F0Index As Integer
    Public FrtCount As Integer
    Public BubblePointPressureCount As Integer
    Public nPdew As Integer
    Public nDdew As Integer
    Public BubbleDensityCount As Integer
    Public QualityCount As Integer
    Public LiquidDensitySegmentCount As Integer
    Public VaporDensitySegmentCount As Integer
    Public LiquidEnthalpyCount As Integer
    Public VaporEnthalpyCount As Integer
    Public nSsl As Integer
    Public VaporEntropyCount As Integer
    Public LiquidHeatCapacityCount As Integer
    Public VaporHeatCapacityCount As Integer
    Public Tredthc As Double
    Public Dredthc As Double
    Public ThermalConductivityCount As Integer
    Public cqD As Double
    Public cNu As Double
    Public cGanmaL As Double
    Public cXi0 As Double
    Public cganmas As Double
    Public cR0 As Double
    Public tTRef As Double
    Public Tredvis As Double
    Public Dredvis As Double
    Public kViscp As Integer
    Public ViscosityCount As Integer
    Public kTUnit As String
    Public cTUnit As Double
    Public kPUnit As String
    Public cPUnit As Double
    Public kAUnit As String
    Public cAUnit As Double
    Public kCalc As Integer
    Public nRefer As Integer
    ''' <summary>
    ''' A Visual Basic array bound is the upper index, not the length, so F0Counts holds two
    ''' integers, at indices 0 and 1.
    ''' </summary>
    Public F0Counts(1) As Integer
    Public F0Coefficients(2) As Double
    ''' <summary>
    ''' Indices run from 0 to 7 by 0 to 1, giving 8 rows of 2 Doubles, all zero until filled.
    ''' </summary>
    Public F0Table(7, 1) As Double
    Public F0SecondTable(11, 1) As Double
    Public FrCounts(4) As Integer
    ''' <summary>
    ''' With both bounds counted from zero this is 23 rows by 4 columns, 92 Doubles in all.
    ''' </summary>
    Public FrTable0(22, 3) As Double
    Public FrTable1(45, 3) As Double
    Public FrTable2(10, 8) As Double
    Public FrTable3(10, 9) As Double
    Public FrTable4(10, 8) As Double
    Public BubblePressureTable(10, 1) As Double
    Public DewPressureTable(10, 1) As Double
    Public cDdew(10, 1) As Double
    Public BubbleDensityTable(10, 1) As Double
    Public QualityTable(7, 2) As Double
    Public LiquidDensityTable(7, 2) As Double
    Public VaporDensityTable(7, 2) As Double
    Public LiquidEnthalpyTable(7, 2) As Double
    Public VaporEnthalpyTable(7, 2) As Double
    Public cSsl(7, 2) As Double
    Public VaporEntropyTable(7, 2) As Double
    Public LiquidHeatCapacityTable(7, 2) As Double
    Public VaporHeatCapacityTable(7, 2) As Double
    ''' <summary>
    ''' Holds 27 rows by 3 columns.
    ''' </summary>
    Public ThermalConductivityTable(26, 2) As Double
    Public ViscosityTable(25, 2) As Double
    Public ViscosityReciprocal(4) As Double
    ''' <summary>
    ''' Holds 11 by 4 Strings, each Nothing until assigned.
    ''' </summary>
    Public Refer(10, 3) As String
    Public sEnv(4) As String
    ''' <summary>
    ''' These six Doubles start at zero, since the module gives them no value.
    ''' </summary>
    Public Trnmax As Double
    Public Trnmin As Double
    Public Drnmax As Double
    Public Drnmin As Double
    Public Prnmax As Double
    Public Prnmin As Double
#End Region
End Module
