''' <summary>
''' Evaluates a tabulated reduced Helmholtz free-energy model and several quantities built on it.
''' The residual part φr and its τ- and δ-derivatives are sums over five coefficient tables,
''' FrTable0 to FrTable4, with row counts in FrCounts; the ideal-gas part φ0 comes from
''' F0Coefficients, F0Table and F0SecondTable, with its form chosen by F0Index. All of this shared
''' state, together with Tred, Dred and GasConstant, lives in mdlPublic and must be loaded before
''' any call. The residual functions take reduced Tau = Tred/T and Del = D/Dred, while the ideal-gas
''' functions take T and D and reduce them themselves. PressureDerivativeDensity and Fgacty do that
''' reduction and then combine the residual results.
''' </summary>
Module mdlHelmFun

    '===================================================================; 
    '*** Function get reduced Residual contribution to Helmholz free energy
    '*** as a function of dimensionless temperature Tau & density Del terms of the type Ai(Tau,Density)
    Function ResidualEnergy(ByRef Tau As Double, ByRef Del As Double) As Double
        Dim i As Integer
        Dim FR1 As Double
        Dim dum As Double, dee As Double, delta As Double
        ' Sums five families of terms. Family k runs over FrCounts(k) rows of its table, and a
        ' zero count skips it. The result is φr itself, unscaled, whereas the derivative functions
        ' below return forms multiplied by powers of τ and δ.
        FR1 = 0
        ' Plain power terms n·τ^t·δ^d, taken from columns 0, 1 and 2. Example: the row (2, 1, 2)
        ' at Tau = 0.5 and Del = 0.5 gives 2·0.5·0.25 = 0.25.
        For i = 0 To mdlPublic.FrCounts(0) - 1
            FR1 = FR1 + mdlPublic.FrTable0(i, 0) * Tau ^ mdlPublic.FrTable0(i, 1) * Del ^ mdlPublic.FrTable0(i, 2)
        Next i
        ' Same power product times exp(-δ^c), with c taken from column 3.
        For i = 0 To mdlPublic.FrCounts(1) - 1
            FR1 = FR1 + mdlPublic.FrTable1(i, 0) * Tau ^ mdlPublic.FrTable1(i, 1) * Del ^ mdlPublic.FrTable1(i, 2) * Math.Exp(-Del ^ mdlPublic.FrTable1(i, 3))
        Next i
        ' Power product times two bell factors. The δ bell is exp(-col4·(δ-col8)^col3) and the τ
        ' bell is exp(-col6·(τ-col7)^col5).
        For i = 0 To mdlPublic.FrCounts(2) - 1
            FR1 = FR1 + mdlPublic.FrTable2(i, 0) * Tau ^ mdlPublic.FrTable2(i, 1) * Del ^ mdlPublic.FrTable2(i, 2) * Math.Exp(-mdlPublic.FrTable2(i, 4) * (Del - mdlPublic.FrTable2(i, 8)) ^ mdlPublic.FrTable2(i, 3)) * Math.Exp(-mdlPublic.FrTable2(i, 6) * (Tau - mdlPublic.FrTable2(i, 7)) ^ mdlPublic.FrTable2(i, 5))
        Next i
        ' Table3 rows keep the δ bell of Table2 but replace the τ bell by exp(1/delta). Here delta
        ' is col6·(τ-col7)^col5 + col9, which depends only on τ and must not be zero.
        For i = 0 To mdlPublic.FrCounts(3) - 1
            delta = mdlPublic.FrTable3(i, 6) * ((Tau - mdlPublic.FrTable3(i, 7)) ^ mdlPublic.FrTable3(i, 5)) + mdlPublic.FrTable3(i, 9)
            FR1 = FR1 + mdlPublic.FrTable3(i, 0) * Tau ^ mdlPublic.FrTable3(i, 1) * Del ^ mdlPublic.FrTable3(i, 2) * Math.Exp(-mdlPublic.FrTable3(i, 4) * (Del - mdlPublic.FrTable3(i, 8)) ^ mdlPublic.FrTable3(i, 3)) * Math.Exp(1 / delta)
        Next i
        ' Table4 rows are n·Δ^b·δ·ψ with θ = (1-τ) + A·((δ-1)²)^(1/(2β)), Δ = θ² + B·((δ-1)²)^a
        ' and ψ = exp(-C·(δ-1)² - D·(τ-1)²). Columns 0 to 7 are n, a, b, β, A, B, C, D. In this
        ' loop, delta holds Δ.
        For i = 0 To mdlPublic.FrCounts(4) - 1
            ' dum is reused: first it holds δ-1, and after the Δ line it holds ψ.
            dum = Del - 1
            dee = dum * dum
            ' Raising the square (δ-1)² to 1/(2β) gives |δ-1|^(1/β). This keeps the base
            ' non-negative when Del < 1, where a fractional power of a negative number would give
            ' NaN.
            delta = ((1 - Tau) + mdlPublic.FrTable4(i, 4) * (dee ^ (1 / (2 * mdlPublic.FrTable4(i, 3))))) ^ 2 + mdlPublic.FrTable4(i, 5) * dee ^ mdlPublic.FrTable4(i, 1)
            dum = Math.Exp(-mdlPublic.FrTable4(i, 6) * dee - mdlPublic.FrTable4(i, 7) * (Tau - 1) ^ 2)
            FR1 = FR1 + mdlPublic.FrTable4(i, 0) * delta ^ mdlPublic.FrTable4(i, 2) * Del * dum
        Next i

        ResidualEnergy = FR1
    End Function

    '===================================================================; 
    '*** 1st density derivative of Fr
    Function ResidualDerivativeDelta(ByRef Tau As Double, ByRef Del As Double) As Double
        Dim i As Integer
        Dim FR1 As Double
        Dim beta As Double, dee As Double, dum As Double, delta As Double, psi As Double
        Dim dPsi_dDel As Double, dDelta_dDel As Double, dDeltaB_dDel As Double

        ' Returns δ·∂φr/∂δ. Each term is its ResidualEnergy term multiplied by the logarithmic
        ' δ-derivative of that term. PressureDerivativeDensity and Fgacty depend on this δ
        ' scaling.
        FR1 = 0
        ' The factor is just d. Example: the row (2, 1, 2) at Tau = Del = 0.5 gives 0.25·2 = 0.5.
        For i = 0 To mdlPublic.FrCounts(0) - 1
            FR1 = FR1 + mdlPublic.FrTable0(i, 0) * Tau ^ mdlPublic.FrTable0(i, 1) * Del ^ (mdlPublic.FrTable0(i, 2)) * mdlPublic.FrTable0(i, 2)
        Next i
        ' The factor (d - c·δ^c) comes from differentiating δ^d·exp(-δ^c). Example: with d = 1, c
        ' = 1 and δ = 0.5 the factor is 1 - 0.5 = 0.5.
        For i = 0 To mdlPublic.FrCounts(1) - 1
            FR1 = FR1 + mdlPublic.FrTable1(i, 0) * Tau ^ mdlPublic.FrTable1(i, 1) * Del ^ (mdlPublic.FrTable1(i, 2)) * Math.Exp(-Del ^ (mdlPublic.FrTable1(i, 3))) * _
                (mdlPublic.FrTable1(i, 2) - mdlPublic.FrTable1(i, 3) * Del ^ (mdlPublic.FrTable1(i, 3)))
        Next i
        ' The factor d - δ·col4·col3·(δ-col8)^(col3-1) comes from the δ bell. The τ bell is
        ' constant in δ and carries over unchanged.
        For i = 0 To mdlPublic.FrCounts(2) - 1
            FR1 = FR1 + mdlPublic.FrTable2(i, 0) * Tau ^ mdlPublic.FrTable2(i, 1) * Del ^ (mdlPublic.FrTable2(i, 2)) * Math.Exp(-mdlPublic.FrTable2(i, 4) * (Del - mdlPublic.FrTable2(i, 8)) ^ mdlPublic.FrTable2(i, 3)) * Math.Exp(-mdlPublic.FrTable2(i, 6) * _
            (Tau - mdlPublic.FrTable2(i, 7)) ^ mdlPublic.FrTable2(i, 5)) * (mdlPublic.FrTable2(i, 2) - Del * mdlPublic.FrTable2(i, 4) * mdlPublic.FrTable2(i, 3) * ((Del - mdlPublic.FrTable2(i, 8)) ^ (mdlPublic.FrTable2(i, 3) - 1)))
        Next i
        ' Uses the same δ factor as Table2. exp(1/dum) depends only on τ, so it is carried over as
        ' a constant.
        For i = 0 To mdlPublic.FrCounts(3) - 1
            dum = (mdlPublic.FrTable3(i, 6) * ((Tau - mdlPublic.FrTable3(i, 7)) ^ mdlPublic.FrTable3(i, 5)) + mdlPublic.FrTable3(i, 9))
            FR1 = FR1 + mdlPublic.FrTable3(i, 0) * Tau ^ mdlPublic.FrTable3(i, 1) * Del ^ (mdlPublic.FrTable3(i, 2)) * Math.Exp(-mdlPublic.FrTable3(i, 4) * (Del - mdlPublic.FrTable3(i, 8)) ^ mdlPublic.FrTable3(i, 3)) * _
                Math.Exp(1 / dum) * (mdlPublic.FrTable3(i, 2) - Del * mdlPublic.FrTable3(i, 4) * mdlPublic.FrTable3(i, 3) * ((Del - mdlPublic.FrTable3(i, 8)) ^ (mdlPublic.FrTable3(i, 3) - 1)))
        Next i
        ' Applies the product rule to δ·Δ^b·ψ, which gives Δ^b·(ψ + δ·ψ_δ) + (Δ^b)_δ·δ·ψ. That
        ' result is multiplied by δ so this family matches the δ scaling of the others.
        For i = 0 To mdlPublic.FrCounts(4) - 1
            dum = Del - 1
            dee = dum * dum
            ' beta is θ; the exponent 0.5/β is the same as the 1/(2β) used in ResidualEnergy.
            beta = 1 - Tau + mdlPublic.FrTable4(i, 4) * (dee ^ (0.5 / mdlPublic.FrTable4(i, 3)))
            delta = beta ^ 2 + mdlPublic.FrTable4(i, 5) * (dee ^ mdlPublic.FrTable4(i, 1))
            psi = Math.Exp((-mdlPublic.FrTable4(i, 6) * dee) - mdlPublic.FrTable4(i, 7) * (Tau - 1) ^ 2)
            ' ψ_δ = -2C·(δ-1)·ψ.
            dPsi_dDel = (-2 * mdlPublic.FrTable4(i, 6) * dum * psi)
            ' Δ_δ by the chain rule. The common factor (δ-1) is pulled out, and the powers of dee
            ' are one lower than in Δ.
            dDelta_dDel = dum * (mdlPublic.FrTable4(i, 4) * beta * 2 / mdlPublic.FrTable4(i, 3) * (dee ^ ((0.5 / mdlPublic.FrTable4(i, 3)) - 1)) + 2 * mdlPublic.FrTable4(i, 5) * mdlPublic.FrTable4(i, 1) * (dee ^ (mdlPublic.FrTable4(i, 1) - 1)))
            ' When Δ is zero, the factor b·Δ^(b-1) could be infinite for b < 1. The derivative of
            ' Δ^b is therefore set to zero, which keeps the term finite.
            If delta = 0 Then
                dDeltaB_dDel = 0
            Else
                dDeltaB_dDel = (mdlPublic.FrTable4(i, 2) * (delta ^ (mdlPublic.FrTable4(i, 2) - 1))) * dDelta_dDel
            End If
            FR1 = FR1 + Del * mdlPublic.FrTable4(i, 0) * ((delta ^ mdlPublic.FrTable4(i, 2)) * (psi + Del * dPsi_dDel) + dDeltaB_dDel * Del * psi)
        Next i

        ResidualDerivativeDelta = FR1
    End Function

    '===================================================================; 
    '*** 1st Tau derivative of Fr(Tau,density)
    Function ResidualDerivativeTau(ByRef Tau As Double, ByRef Del As Double) As Double
        Dim i As Integer
        Dim FR1 As Double
        Dim beta As Double, dee As Double, dum As Double
        Dim dDeltaB_dTau As Double, dPsi_dTau As Double
        Dim dum1 As Double


        ' Returns τ·∂φr/∂τ, with each term multiplied by its logarithmic τ-derivative. For Table0
        ' and Table1 that factor is just t, because the δ parts do not depend on τ.
        FR1 = 0

        For i = 0 To mdlPublic.FrCounts(0) - 1
            ' Example: the row (2, 1, 2) at Tau = Del = 0.5 gives 0.25·1 = 0.25.
            FR1 = FR1 + mdlPublic.FrTable0(i, 0) * Tau ^ (mdlPublic.FrTable0(i, 1)) * Del ^ (mdlPublic.FrTable0(i, 2)) * mdlPublic.FrTable0(i, 1)
        Next i
        For i = 0 To mdlPublic.FrCounts(1) - 1
            FR1 = FR1 + mdlPublic.FrTable1(i, 0) * Tau ^ (mdlPublic.FrTable1(i, 1)) * Del ^ (mdlPublic.FrTable1(i, 2)) * Math.Exp(-(Del ^ mdlPublic.FrTable1(i, 3))) * (mdlPublic.FrTable1(i, 1))
        Next i
        For i = 0 To mdlPublic.FrCounts(2) - 1
            ' The factor t - τ·col6·col5·(τ-col7)^(col5-1) comes from the τ bell. The δ bell is
            ' constant in τ.
            FR1 = FR1 + mdlPublic.FrTable2(i, 0) * Tau ^ mdlPublic.FrTable2(i, 1) * Del ^ mdlPublic.FrTable2(i, 2) * Math.Exp((-mdlPublic.FrTable2(i, 4)) * (Del - mdlPublic.FrTable2(i, 8)) ^ (mdlPublic.FrTable2(i, 3))) * Math.Exp(-mdlPublic.FrTable2(i, 6) * (Tau - mdlPublic.FrTable2(i, 7)) ^ mdlPublic.FrTable2(i, 5)) * (mdlPublic.FrTable2(i, 1) - Tau * mdlPublic.FrTable2(i, 6) * mdlPublic.FrTable2(i, 5) * ((Tau - mdlPublic.FrTable2(i, 7)) ^ (mdlPublic.FrTable2(i, 5) - 1)))
        Next i
        For i = 0 To mdlPublic.FrCounts(3) - 1
            ' dum1 is the denominator inside exp(1/dum1). Differentiating it produces the
            ' -τ·col5·col6·(τ-col7)^(col5-1)/dum1² part of the factor.
            dum1 = (mdlPublic.FrTable3(i, 6) * (Tau - mdlPublic.FrTable3(i, 7)) ^ mdlPublic.FrTable3(i, 5) + mdlPublic.FrTable3(i, 9))
            FR1 = FR1 + mdlPublic.FrTable3(i, 0) * Tau ^ (mdlPublic.FrTable3(i, 1)) * Del ^ (mdlPublic.FrTable3(i, 2)) * Math.Exp(-mdlPublic.FrTable3(i, 4) * (Del - mdlPublic.FrTable3(i, 8)) ^ mdlPublic.FrTable3(i, 3)) * Math.Exp(1 / dum1) * (mdlPublic.FrTable3(i, 1) - Tau * mdlPublic.FrTable3(i, 5) * mdlPublic.FrTable3(i, 6) * ((Tau - mdlPublic.FrTable3(i, 7)) ^ (mdlPublic.FrTable3(i, 5) - 1)) / (dum1 ^ 2))
        Next i
        ' Variables are reused in this loop: after the next few lines dum holds Δ and dee holds ψ.
        ' The line order therefore matters, because beta and Δ must be computed while dee is still
        ' (δ-1)².
        For i = 0 To mdlPublic.FrCounts(4) - 1
            dum = Del - 1
            dee = dum * dum
            beta = 1 - Tau + mdlPublic.FrTable4(i, 4) * (dee ^ (0.5 / mdlPublic.FrTable4(i, 3)))
            dum = beta ^ 2 + mdlPublic.FrTable4(i, 5) * (dee ^ mdlPublic.FrTable4(i, 1))
            dee = Math.Exp(-mdlPublic.FrTable4(i, 6) * dee - mdlPublic.FrTable4(i, 7) * (Tau - 1) ^ 2)
            ' ψ_τ = -2D·(τ-1)·ψ.
            dPsi_dTau = -2 * mdlPublic.FrTable4(i, 7) * (Tau - 1) * dee
            ' When Δ is zero, the b·Δ^(b-1) factor is skipped by setting (Δ^b)_τ to zero, so it
            ' cannot become infinite for b < 1.
            If dum = 0 Then
                dDeltaB_dTau = 0
            Else
                ' (Δ^b)_τ = b·Δ^(b-1)·Δ_τ. Only θ depends on τ, and θ_τ = -1, so Δ_τ = -2θ.
                dDeltaB_dTau = -2 * beta * mdlPublic.FrTable4(i, 2) * (dum ^ (mdlPublic.FrTable4(i, 2) - 1))
            End If
            ' Product rule on Δ^b·ψ. The outer τ gives the τ·φr_τ scaling, and Del·n is the
            ' constant δ factor of the term.
            FR1 = FR1 + Tau * (mdlPublic.FrTable4(i, 0)) * Del * _
                (dDeltaB_dTau * dee + (dum ^ mdlPublic.FrTable4(i, 2)) * dPsi_dTau)
        Next i

        ResidualDerivativeTau = FR1
    End Function


    '===================================================================; 
    '*** 2nd Tau derivative of Fr
    Function ResidualSecondTauDerivative(ByRef Tau As Double, ByRef Del As Double) As Double
        Dim i As Integer
        Dim FR1 As Double
        Dim beta As Double, dee As Double, dum As Double, dDeltaB_dTau As Double, dPsi_dTau As Double, d2Psi_dTau2 As Double, A As Double


        ' Returns τ²·∂²φr/∂τ². For Table0 and Table1 the factor is t·(t-1).
        FR1 = 0

        For i = 0 To mdlPublic.FrCounts(0) - 1
            ' Example: a row with t = 1 contributes zero, while the row (2, 2, 2) at Tau = Del =
            ' 0.5 gives 2·0.25·0.25·2·1 = 0.25.
            FR1 = FR1 + mdlPublic.FrTable0(i, 0) * Tau ^ (mdlPublic.FrTable0(i, 1)) * Del ^ (mdlPublic.FrTable0(i, 2)) * mdlPublic.FrTable0(i, 1) * (mdlPublic.FrTable0(i, 1) - 1)
        Next i
        For i = 0 To mdlPublic.FrCounts(1) - 1
            FR1 = FR1 + mdlPublic.FrTable1(i, 0) * Tau ^ (mdlPublic.FrTable1(i, 1)) * Del ^ (mdlPublic.FrTable1(i, 2)) * Math.Exp(-(Del ^ mdlPublic.FrTable1(i, 3))) _
               * mdlPublic.FrTable1(i, 1) * (mdlPublic.FrTable1(i, 1) - 1)
        Next i
        For i = 0 To mdlPublic.FrCounts(2) - 1
            ' The bracket is τ²·f''/f for f = τ^t·exp(-col6·(τ-col7)^col5). It expands into the
            ' bell's second-derivative part, a cross term -2τ·t·col6·col5·(τ-col7)^(col5-1), and
            ' t·(t-1).
            FR1 = FR1 + mdlPublic.FrTable2(i, 0) * Tau ^ (mdlPublic.FrTable2(i, 1)) * Del ^ (mdlPublic.FrTable2(i, 2)) * Math.Exp((-mdlPublic.FrTable2(i, 4)) * (Del - mdlPublic.FrTable2(i, 8)) ^ (mdlPublic.FrTable2(i, 3))) _
            * Math.Exp(-mdlPublic.FrTable2(i, 6) * (Tau - mdlPublic.FrTable2(i, 7)) ^ (mdlPublic.FrTable2(i, 5))) * (Tau ^ 2 * (Tau - mdlPublic.FrTable2(i, 7)) ^ (mdlPublic.FrTable2(i, 5) - 2) _
            * ((mdlPublic.FrTable2(i, 6) ^ 2) * mdlPublic.FrTable2(i, 5) ^ 2 * (Tau - mdlPublic.FrTable2(i, 7)) ^ (mdlPublic.FrTable2(i, 5)) - mdlPublic.FrTable2(i, 6) * mdlPublic.FrTable2(i, 5) * (mdlPublic.FrTable2(i, 5) - 1)) _
            - 2 * Tau * mdlPublic.FrTable2(i, 1) * mdlPublic.FrTable2(i, 6) * mdlPublic.FrTable2(i, 5) * (Tau - mdlPublic.FrTable2(i, 7)) ^ (mdlPublic.FrTable2(i, 5) - 1) + mdlPublic.FrTable2(i, 1) * (mdlPublic.FrTable2(i, 1) - 1))
        Next i
        For i = 0 To mdlPublic.FrCounts(3) - 1
            ' dum is the denominator of exp(1/dum). The terms divided by dum², dum³ and dum⁴ come
            ' from differentiating that exponential twice together with τ^t.
            dum = (mdlPublic.FrTable3(i, 6) * (Tau - mdlPublic.FrTable3(i, 7)) ^ mdlPublic.FrTable3(i, 5) + mdlPublic.FrTable3(i, 9))
            FR1 = FR1 + mdlPublic.FrTable3(i, 0) * Tau ^ (mdlPublic.FrTable3(i, 1)) * Del ^ (mdlPublic.FrTable3(i, 2)) * Math.Exp(-mdlPublic.FrTable3(i, 4) * (Del - mdlPublic.FrTable3(i, 8)) ^ mdlPublic.FrTable3(i, 3)) * _
            Math.Exp(1 / dum) * (mdlPublic.FrTable3(i, 1) * (mdlPublic.FrTable3(i, 1) - 1) - 2 * mdlPublic.FrTable3(i, 1) * mdlPublic.FrTable3(i, 5) * mdlPublic.FrTable3(i, 6) * Tau * ((Tau - mdlPublic.FrTable3(i, 7)) ^ (mdlPublic.FrTable3(i, 5) - 1)) / dum ^ 2 _
            - mdlPublic.FrTable3(i, 5) * (mdlPublic.FrTable3(i, 5) - 1) * mdlPublic.FrTable3(i, 6) * Tau ^ 2 * (Tau - mdlPublic.FrTable3(i, 7)) ^ (mdlPublic.FrTable3(i, 5) - 2) / dum ^ 2 _
            + 2 * (mdlPublic.FrTable3(i, 5) ^ 2) * (mdlPublic.FrTable3(i, 6) ^ 2) * Tau ^ 2 * (Tau - mdlPublic.FrTable3(i, 7)) ^ (2 * mdlPublic.FrTable3(i, 5) - 2) / dum ^ 3 _
            + (mdlPublic.FrTable3(i, 5) ^ 2) * (mdlPublic.FrTable3(i, 6) ^ 2) * (Tau ^ 2) * (Tau - mdlPublic.FrTable3(i, 7)) ^ (2 * mdlPublic.FrTable3(i, 5) - 2) / dum ^ 4)
        Next i
        ' Uses the same reuse as ResidualDerivativeTau: dum becomes Δ after the beta line, and dee
        ' becomes ψ.
        For i = 0 To mdlPublic.FrCounts(4) - 1
            dum = Del - 1
            dee = dum * dum
            beta = 1 - Tau + mdlPublic.FrTable4(i, 4) * (dee ^ (0.5 / mdlPublic.FrTable4(i, 3)))
            dum = beta ^ 2 + mdlPublic.FrTable4(i, 5) * dee ^ mdlPublic.FrTable4(i, 1)
            dee = Math.Exp(-mdlPublic.FrTable4(i, 6) * dee - mdlPublic.FrTable4(i, 7) * (Tau - 1) ^ 2)
            dPsi_dTau = -2 * mdlPublic.FrTable4(i, 7) * (Tau - 1) * dee
            ' ψ_ττ = 2D·ψ·(2D·(τ-1)² - 1), obtained by differentiating ψ_τ = -2D·(τ-1)·ψ.
            d2Psi_dTau2 = (2 * mdlPublic.FrTable4(i, 7) * (Tau - 1) ^ 2 - 1) * 2 * mdlPublic.FrTable4(i, 7) * dee
            dDeltaB_dTau = -2 * beta * mdlPublic.FrTable4(i, 2) * (dum ^ (mdlPublic.FrTable4(i, 2) - 1))
            ' A is (Δ^b)_ττ. Since Δ_τ = -2θ and Δ_ττ = 2, A = 2b·Δ^(b-1) + 4θ²·b·(b-1)·Δ^(b-2).
            A = 2 * mdlPublic.FrTable4(i, 2) * (dum ^ (mdlPublic.FrTable4(i, 2) - 1)) + 4 * beta ^ 2 * mdlPublic.FrTable4(i, 2) * (mdlPublic.FrTable4(i, 2) - 1) * (dum ^ (mdlPublic.FrTable4(i, 2) - 2))
            ' Second derivative of the product Δ^b·ψ, which is A·ψ + 2·(Δ^b)_τ·ψ_τ + Δ^b·ψ_ττ. It
            ' is scaled by τ² and by the constant n·δ.
            FR1 = FR1 + (Tau ^ 2) * (mdlPublic.FrTable4(i, 0)) * Del * (A * dee + 2 * dDeltaB_dTau * dPsi_dTau + (dum ^ mdlPublic.FrTable4(i, 2)) * d2Psi_dTau2)
        Next i

        ResidualSecondTauDerivative = FR1
    End Function

    '===================================================================; 
    '*** 2nd density derivative of Fr(Tau,density)
    Function ResidualSecondDeltaDerivative(ByRef Tau As Double, ByRef Del As Double) As Double
        Dim i As Integer
        Dim FR1 As Double
        Dim beta As Double, dee As Double, dum As Double, delta As Double, psi As Double, dPsi_dDel As Double, _
            dDelta_dDel As Double, dDeltaB_dDel As Double, d2Psi_dDel2 As Double, d2Delta_dDel2 As Double, d2DeltaB_dDel2 As Double

        ' Returns δ²·∂²φr/∂δ². For Table0 the factor is d·(d-1).
        FR1 = 0

        For i = 0 To mdlPublic.FrCounts(0) - 1
            ' Example: the row (2, 1, 2) at Tau = Del = 0.5 gives 0.25·2·1 = 0.5.
            FR1 = FR1 + mdlPublic.FrTable0(i, 0) * Tau ^ mdlPublic.FrTable0(i, 1) * Del ^ mdlPublic.FrTable0(i, 2) * mdlPublic.FrTable0(i, 2) * (mdlPublic.FrTable0(i, 2) - 1)
        Next i
        For i = 0 To mdlPublic.FrCounts(1) - 1
            ' The bracket is δ²·f''/f for f = δ^d·exp(-δ^c), written as a polynomial in δ^c.
            FR1 = FR1 + mdlPublic.FrTable1(i, 0) * Tau ^ mdlPublic.FrTable1(i, 1) * Del ^ mdlPublic.FrTable1(i, 2) * Math.Exp(-Del ^ mdlPublic.FrTable1(i, 3)) * _
                (Del ^ mdlPublic.FrTable1(i, 3) * ((mdlPublic.FrTable1(i, 3) ^ 2) * Del ^ mdlPublic.FrTable1(i, 3) - mdlPublic.FrTable1(i, 3) * (mdlPublic.FrTable1(i, 3) - 1)) _
                - 2 * mdlPublic.FrTable1(i, 2) * mdlPublic.FrTable1(i, 3) * Del ^ mdlPublic.FrTable1(i, 3) + mdlPublic.FrTable1(i, 2) * (mdlPublic.FrTable1(i, 2) - 1))
        Next i
        For i = 0 To mdlPublic.FrCounts(2) - 1
            ' Same expansion for the δ bell of Table2; the τ bell is a constant factor here.
            FR1 = FR1 + mdlPublic.FrTable2(i, 0) * Tau ^ mdlPublic.FrTable2(i, 1) * Del ^ mdlPublic.FrTable2(i, 2) * Math.Exp(-mdlPublic.FrTable2(i, 4) * (Del - mdlPublic.FrTable2(i, 8)) ^ mdlPublic.FrTable2(i, 3)) * _
               Math.Exp(-mdlPublic.FrTable2(i, 6) * (Tau - mdlPublic.FrTable2(i, 7)) ^ mdlPublic.FrTable2(i, 5)) * _
               (Del ^ 2 * (Del - mdlPublic.FrTable2(i, 8)) ^ (mdlPublic.FrTable2(i, 3) - 2) * _
               ((mdlPublic.FrTable2(i, 4) ^ 2) * (mdlPublic.FrTable2(i, 3) ^ 2) * (Del - mdlPublic.FrTable2(i, 8)) ^ (mdlPublic.FrTable2(i, 3)) _
               - mdlPublic.FrTable2(i, 4) * mdlPublic.FrTable2(i, 3) * (mdlPublic.FrTable2(i, 3) - 1)) - 2 * Del * mdlPublic.FrTable2(i, 2) * mdlPublic.FrTable2(i, 4) * mdlPublic.FrTable2(i, 3) * (Del - mdlPublic.FrTable2(i, 8)) ^ (mdlPublic.FrTable2(i, 3) - 1) _
               + mdlPublic.FrTable2(i, 2) * (mdlPublic.FrTable2(i, 2) - 1))
        Next i
        For i = 0 To mdlPublic.FrCounts(3) - 1
            dum = mdlPublic.FrTable3(i, 6) * (Tau - mdlPublic.FrTable3(i, 7)) ^ mdlPublic.FrTable3(i, 5) + mdlPublic.FrTable3(i, 9)
            ' exp(1/dum) depends only on τ, so only the δ bell and δ^d are differentiated.
            FR1 = FR1 + mdlPublic.FrTable3(i, 0) * Tau ^ mdlPublic.FrTable3(i, 1) * Del ^ mdlPublic.FrTable3(i, 2) * Math.Exp(-mdlPublic.FrTable3(i, 4) * (Del - mdlPublic.FrTable3(i, 8)) ^ mdlPublic.FrTable3(i, 3)) * Math.Exp(1 / dum) * _
            (Del ^ 2 * (Del - mdlPublic.FrTable3(i, 8)) ^ (mdlPublic.FrTable3(i, 3) - 2) * _
            ((mdlPublic.FrTable3(i, 4) ^ 2) * (mdlPublic.FrTable3(i, 3) ^ 2) * (Del - mdlPublic.FrTable3(i, 8)) ^ mdlPublic.FrTable3(i, 3) - mdlPublic.FrTable3(i, 4) * mdlPublic.FrTable3(i, 3) * (mdlPublic.FrTable3(i, 3) - 1)) _
            - 2 * Del * mdlPublic.FrTable3(i, 2) * mdlPublic.FrTable3(i, 4) * mdlPublic.FrTable3(i, 3) * (Del - mdlPublic.FrTable3(i, 8)) ^ (mdlPublic.FrTable3(i, 3) - 1) _
            + mdlPublic.FrTable3(i, 2) * (mdlPublic.FrTable3(i, 2) - 1))
        Next i
        For i = 0 To mdlPublic.FrCounts(4) - 1
            ' At Del = 1 this row contributes nothing: the division by dum below would be by zero.
            If Del <> 1 Then
                dum = Del - 1
                dee = dum * dum
                beta = 1 - Tau + mdlPublic.FrTable4(i, 4) * (dee ^ (1 / (2 * mdlPublic.FrTable4(i, 3))))
                delta = beta ^ 2 + mdlPublic.FrTable4(i, 5) * (dee ^ mdlPublic.FrTable4(i, 1))
                psi = Math.Exp(-mdlPublic.FrTable4(i, 6) * dee - mdlPublic.FrTable4(i, 7) * (Tau - 1) ^ 2)
                dPsi_dDel = -2 * mdlPublic.FrTable4(i, 6) * (Del - 1) * psi
                dDelta_dDel = (Del - 1) * (mdlPublic.FrTable4(i, 4) * beta * 2 / mdlPublic.FrTable4(i, 3) * (dee ^ ((0.5 / mdlPublic.FrTable4(i, 3)) - 1)) + 2 * mdlPublic.FrTable4(i, 5) * mdlPublic.FrTable4(i, 1) * (dee ^ (mdlPublic.FrTable4(i, 1) - 1)))
                dDeltaB_dDel = mdlPublic.FrTable4(i, 2) * (delta ^ (mdlPublic.FrTable4(i, 2) - 1)) * dDelta_dDel
                d2Psi_dDel2 = (2 * mdlPublic.FrTable4(i, 6) * dee - 1) * 2 * mdlPublic.FrTable4(i, 6) * psi
                ' Δ_δδ. The first part reuses Δ_δ divided by (δ-1), which is why Del = 1 is
                ' excluded. The bracket collects the remaining second-derivative pieces of
                ' B·((δ-1)²)^a and θ².
                d2Delta_dDel2 = dDelta_dDel / dum + dee * (4 * mdlPublic.FrTable4(i, 5) * mdlPublic.FrTable4(i, 1) * (mdlPublic.FrTable4(i, 1) - 1) * (dee ^ (mdlPublic.FrTable4(i, 1) - 2)) + 2 * mdlPublic.FrTable4(i, 4) ^ 2 * 1 / mdlPublic.FrTable4(i, 3) ^ 2 * (dee ^ (0.5 / mdlPublic.FrTable4(i, 3) - 1)) ^ 2 + mdlPublic.FrTable4(i, 4) * beta * 4 / mdlPublic.FrTable4(i, 3) * (0.5 / mdlPublic.FrTable4(i, 3) - 1) * (dee ^ (0.5 / mdlPublic.FrTable4(i, 3) - 2)))
                ' (Δ^b)_δδ = b·[Δ^(b-1)·Δ_δδ + (b-1)·Δ^(b-2)·Δ_δ²].
                d2DeltaB_dDel2 = mdlPublic.FrTable4(i, 2) * ((delta ^ (mdlPublic.FrTable4(i, 2) - 1)) * d2Delta_dDel2 + (mdlPublic.FrTable4(i, 2) - 1) * (delta ^ (mdlPublic.FrTable4(i, 2) - 2)) * (dDelta_dDel ^ 2))
                ' Second derivative of δ·Δ^b·ψ by the product rule, multiplied by δ².
                FR1 = FR1 + Del ^ 2 * mdlPublic.FrTable4(i, 0) * ((delta ^ mdlPublic.FrTable4(i, 2)) * (2 * dPsi_dDel + Del * d2Psi_dDel2) + 2 * dDeltaB_dDel * (psi + Del * dPsi_dDel) + _
                   d2DeltaB_dDel2 * Del * psi)
            End If
        Next i

        ResidualSecondDeltaDerivative = FR1
    End Function

    '===================================================================; 
    '***3rd density derivative of Fr(Tau,density)
    Function ResidualThirdDeltaDerivative(ByRef tau As Double, ByRef del As Double) As Double
        Dim i As Integer
        Dim Sum As Double
        Dim dum As Double, dumobDel As Double, bofdel As Double, dumdel As Double, eexp As Double
        Dim beta As Double, delta As Double, psi As Double, dPsi_dDel As Double, dBeta_dDel As Double, _
            dDelta_dDel As Double, dDeltaB_dDel As Double, d2Psi_dDel2 As Double, d3Psi_dDel3 As Double, _
            partA As Double, partB As Double, partC As Double, dPartA As Double, dPartB As Double, dPartC As Double, _
            d2Delta_dDel2 As Double, d3Delta_dDel3 As Double, d2DeltaB_dDel2 As Double, d3DeltaB_dDel3 As Double
        ' Returns ∂³φr/∂δ³ without scaling. Table0 to Table3 use δ^(d-3) in place of δ^d, and
        ' Table4 is not multiplied by δ³. ResidualThirdDeltaScaled computes δ³ times this value.
        Sum = 0
        For i = 0 To FrCounts(0) - 1
            ' The factor is d·(d-1)·(d-2). Example: d = 3 gives 6, and d = 1 or d = 2 gives 0.
            Sum = Sum + FrTable0(i, 0) * tau ^ (FrTable0(i, 1)) * del ^ (FrTable0(i, 2) - 3) * FrTable0(i, 2) * (FrTable0(i, 2) - 1) * (FrTable0(i, 2) - 2)
        Next i
        For i = 0 To FrCounts(1) - 1
            ' dum is the term with δ lowered to δ^(d-3). dumobDel is the polynomial in δ^c that
            ' makes dum·dumobDel the third derivative.
            dum = FrTable1(i, 0) * del ^ (FrTable1(i, 2) - 3) * tau ^ (FrTable1(i, 1)) * Math.Exp(-del ^ FrTable1(i, 3))
            dumobDel = FrTable1(i, 2) * (FrTable1(i, 2) - 1) * (FrTable1(i, 2) - 2) + FrTable1(i, 3) * del ^ FrTable1(i, 3) * (-2 + 6 * FrTable1(i, 2) - 3 * FrTable1(i, 2) ^ 2 _
            - 3 * FrTable1(i, 3) * FrTable1(i, 2) + 3 * FrTable1(i, 3) - FrTable1(i, 3) ^ 2) + 3 * FrTable1(i, 3) ^ 2 * del ^ (2 * FrTable1(i, 3)) * (FrTable1(i, 2) - 1 + FrTable1(i, 3)) _
            - FrTable1(i, 3) ^ 3 * del ^ (3 * FrTable1(i, 3))

            Sum = Sum + dum * dumobDel
        Next i
        For i = 0 To FrCounts(2) - 1
            ' Both bells are merged into a single Math.Exp.
            dum = FrTable2(i, 0) * tau ^ (FrTable2(i, 1)) * del ^ (FrTable2(i, 2) - 3) * Math.Exp(-FrTable2(i, 4) * (del - FrTable2(i, 8)) ^ (FrTable2(i, 3)) - FrTable2(i, 6) * (tau - FrTable2(i, 7)) ^ (FrTable2(i, 5)))
            dumobDel = (FrTable2(i, 2) - 2 * FrTable2(i, 4) * del * (del - FrTable2(i, 8))) ^ 3 - 3 * FrTable2(i, 2) ^ 2 + 2 * FrTable2(i, 2) - 6 * FrTable2(i, 2) * FrTable2(i, 4) * del ^ 2 _
            + 6 * FrTable2(i, 4) * del * (del - FrTable2(i, 8)) * (FrTable2(i, 2) + 2 * FrTable2(i, 4) * del ^ 2)
            Sum = Sum + dum * dumobDel
        Next i
        For i = 0 To FrCounts(3) - 1
            ' bofdel depends only on τ, so exp(1/bofdel) is a constant in δ.
            bofdel = FrTable3(i, 6) * (tau - FrTable3(i, 7)) ^ (FrTable3(i, 5)) + FrTable3(i, 9)
            dum = FrTable3(i, 0) * tau ^ (FrTable3(i, 1)) * del ^ (FrTable3(i, 2) - 3) * Math.Exp(-FrTable3(i, 4) * (del - FrTable3(i, 8)) ^ (FrTable3(i, 3))) * Math.Exp(1 / (bofdel))
            dumobDel = (FrTable3(i, 2) - 2 * FrTable3(i, 4) * del * (del - FrTable3(i, 8))) ^ 3 - 3 * FrTable3(i, 2) ^ 2 + 2 * FrTable3(i, 2) - 6 * FrTable3(i, 2) * FrTable3(i, 4) * del ^ 2 _
            + 6 * FrTable3(i, 4) * del * (del - FrTable3(i, 8)) * (FrTable3(i, 2) + 2 * FrTable3(i, 4) * del ^ 2)
            Sum = Sum + dum * dumobDel
        Next i
        For i = 0 To FrCounts(4) - 1
            dumdel = del - 1
            eexp = dumdel * dumdel
            ' Del = 1 is skipped, because several steps below divide by dumdel or eexp.
            If dumdel <> 0 Then
                beta = 1 - tau + FrTable4(i, 4) * eexp ^ (1 / (2 * FrTable4(i, 3)))
                delta = beta ^ 2 + FrTable4(i, 5) * eexp ^ FrTable4(i, 1)
                psi = Math.Exp(-FrTable4(i, 6) * eexp - FrTable4(i, 7) * (tau - 1) ^ 2)
                dPsi_dDel = -2 * FrTable4(i, 6) * (del - 1) * psi
                ' dBeta_dDel is θ_δ; it is used only in dPartC.
                dBeta_dDel = 2 * FrTable4(i, 4) * dumdel * 1 / (2 * FrTable4(i, 3)) * eexp ^ (1 / (2 * FrTable4(i, 3)) - 1)
                dDelta_dDel = (del - 1) * (FrTable4(i, 4) * beta * 2 / FrTable4(i, 3) * eexp ^ (0.5 / FrTable4(i, 3) - 1) + _
                           2 * FrTable4(i, 5) * FrTable4(i, 1) * eexp ^ (FrTable4(i, 1) - 1))
                dDeltaB_dDel = FrTable4(i, 2) * delta ^ (FrTable4(i, 2) - 1) * dDelta_dDel

                d2Psi_dDel2 = (2 * FrTable4(i, 6) * eexp - 1) * 2 * FrTable4(i, 6) * psi
                ' Δ-independent ψ_δδδ, obtained by differentiating ψ_δδ = (2C·eexp - 1)·2C·ψ by
                ' the product rule.
                d3Psi_dDel3 = 4 * FrTable4(i, 6) * dumdel * 2 * FrTable4(i, 6) * psi + (2 * FrTable4(i, 6) * eexp - 1) * 2 * FrTable4(i, 6) * dPsi_dDel
                ' partA, partB and partC are the three pieces in the bracket of Δ_δδ. Each is a
                ' power of eexp, so its δ-derivative (dPartA to dPartC) is twice the exponent
                ' times the part, divided by dumdel. partC also carries beta, which adds a θ_δ
                ' term.
                partA = 4 * FrTable4(i, 5) * FrTable4(i, 1) * (FrTable4(i, 1) - 1) * eexp ^ (FrTable4(i, 1) - 2)
                dPartA = 2 * (FrTable4(i, 1) - 2) * partA / dumdel
                partB = 2 * FrTable4(i, 4) ^ 2 * 1 / FrTable4(i, 3) ^ 2 * (eexp ^ (0.5 / FrTable4(i, 3) - 1)) ^ 2
                dPartB = 2 * (1 / FrTable4(i, 3) - 2) * partB / dumdel
                partC = FrTable4(i, 4) * 4 / FrTable4(i, 3) * (1 / (2 * FrTable4(i, 3)) - 1) * eexp ^ (0.5 / FrTable4(i, 3) - 2) * beta
                dPartC = partC / beta * dBeta_dDel + 2 * partC * (1 / (2 * FrTable4(i, 3)) - 2) / dumdel
                ' Same Δ_δδ formula as in ResidualSecondDeltaDerivative.
                d2Delta_dDel2 = dDelta_dDel / dumdel + eexp * (partA + partB + partC)
                ' Δ_δδδ, obtained by differentiating Δ_δ/(δ-1) + (δ-1)²·(partA+partB+partC).
                d3Delta_dDel3 = -1 / eexp * dDelta_dDel + 1 / dumdel * d2Delta_dDel2 + _
                   2 * dumdel * (partA + partB + partC) + eexp * (dPartA + dPartB + dPartC)
                d2DeltaB_dDel2 = FrTable4(i, 2) * (delta ^ (FrTable4(i, 2) - 1) * d2Delta_dDel2 + (FrTable4(i, 2) - 1) * delta ^ (FrTable4(i, 2) - 2) * dDelta_dDel ^ 2)

                ' (Δ^b)_δδδ by the chain rule. The two middle lines together give the
                ' 3·(b-1)·Δ^(b-2)·Δ_δ·Δ_δδ term.
                d3DeltaB_dDel3 = FrTable4(i, 2) * ((FrTable4(i, 2) - 1) * (FrTable4(i, 2) - 2) * delta ^ (FrTable4(i, 2) - 3) * (dDelta_dDel) ^ 3 + _
                   2 * (FrTable4(i, 2) - 1) * delta ^ (FrTable4(i, 2) - 2) * dDelta_dDel * d2Delta_dDel2 + _
                   (FrTable4(i, 2) - 1) * delta ^ (FrTable4(i, 2) - 2) * dDelta_dDel * d2Delta_dDel2 + _
                   delta ^ (FrTable4(i, 2) - 1) * d3Delta_dDel3)
                ' Third derivative of δ·F with F = Δ^b·ψ, which is 3F'' + δ·F'''. F'' and F''' are
                ' expanded by Leibniz's rule with coefficients 1, 3, 3, 1.
                Sum = Sum + FrTable4(i, 0) * (delta ^ FrTable4(i, 2) * (3 * d2Psi_dDel2 + del * d3Psi_dDel3) + 3 * dDeltaB_dDel * _
                   (2 * dPsi_dDel + del * d2Psi_dDel2) + 3 * d2DeltaB_dDel2 * (psi + del * dPsi_dDel) + _
                   del * psi * d3DeltaB_dDel3)
            End If
        Next i
        ResidualThirdDeltaDerivative = Sum
    End Function

    '===================================================================; 
    '*** 3rd density derivative of Fr(Tau,density)
    Function ResidualThirdDeltaScaled(ByRef Tau As Double, ByRef Del As Double) As Double
        Dim i As Integer
        Dim Sum As Double
        Dim dum As Double, dumobDel As Double, bofdel As Double, dumdel As Double, eexp As Double
        Dim beta As Double, delta As Double, psi As Double, dPsi_dDel As Double, dBeta_dDel As Double, _
            dDelta_dDel As Double, dDeltaB_dDel As Double, d2Psi_dDel2 As Double, d3Psi_dDel3 As Double, _
            partA As Double, partB As Double, partC As Double, dPartA As Double, dPartB As Double, dPartC As Double, _
            d2Delta_dDel2 As Double, d3Delta_dDel3 As Double, d2DeltaB_dDel2 As Double, d3DeltaB_dDel3 As Double
        ' Computes the same quantity as ResidualThirdDeltaDerivative multiplied by δ³. Table0 to
        ' Table3 use δ^d, and Table4 is multiplied by Del^3, so a change to one function must be
        ' mirrored in the other.
        Sum = 0
        For i = 0 To FrCounts(0) - 1
            ' Example: the row (2, 1, 3) at Tau = 0.5 and Del = 0.5 gives 2·0.5·0.125·6 = 0.75.
            Sum = Sum + FrTable0(i, 0) * Tau ^ (FrTable0(i, 1)) * Del ^ (FrTable0(i, 2)) * FrTable0(i, 2) * (FrTable0(i, 2) - 1) * (FrTable0(i, 2) - 2)
        Next i
        For i = 0 To FrCounts(1) - 1
            dum = FrTable1(i, 0) * Del ^ (FrTable1(i, 2)) * Tau ^ (FrTable1(i, 1)) * Math.Exp(-Del ^ FrTable1(i, 3))
            dumobDel = FrTable1(i, 2) * (FrTable1(i, 2) - 1) * (FrTable1(i, 2) - 2) + FrTable1(i, 3) * Del ^ FrTable1(i, 3) * (-2 + 6 * FrTable1(i, 2) - 3 * FrTable1(i, 2) ^ 2 _
            - 3 * FrTable1(i, 3) * FrTable1(i, 2) + 3 * FrTable1(i, 3) - FrTable1(i, 3) ^ 2) + 3 * FrTable1(i, 3) ^ 2 * Del ^ (2 * FrTable1(i, 3)) * (FrTable1(i, 2) - 1 + FrTable1(i, 3)) _
            - FrTable1(i, 3) ^ 3 * Del ^ (3 * FrTable1(i, 3))

            Sum = Sum + dum * dumobDel
        Next i
        For i = 0 To FrCounts(2) - 1
            dum = FrTable2(i, 0) * Tau ^ (FrTable2(i, 1)) * Del ^ (FrTable2(i, 2)) * Math.Exp(-FrTable2(i, 4) * (Del - FrTable2(i, 8)) ^ (FrTable2(i, 3)) - FrTable2(i, 6) * (Tau - FrTable2(i, 7)) ^ (FrTable2(i, 5)))
            dumobDel = (FrTable2(i, 2) - 2 * FrTable2(i, 4) * Del * (Del - FrTable2(i, 8))) ^ 3 - 3 * FrTable2(i, 2) ^ 2 + 2 * FrTable2(i, 2) - 6 * FrTable2(i, 2) * FrTable2(i, 4) * Del ^ 2 _
            + 6 * FrTable2(i, 4) * Del * (Del - FrTable2(i, 8)) * (FrTable2(i, 2) + 2 * FrTable2(i, 4) * Del ^ 2)
            Sum = Sum + dum * dumobDel
        Next i
        For i = 0 To FrCounts(3) - 1
            bofdel = FrTable3(i, 6) * (Tau - FrTable3(i, 7)) ^ (FrTable3(i, 5)) + FrTable3(i, 9)
            dum = FrTable3(i, 0) * Tau ^ (FrTable3(i, 1)) * Del ^ (FrTable3(i, 2)) * Math.Exp(-FrTable3(i, 4) * (Del - FrTable3(i, 8)) ^ (FrTable3(i, 3))) * Math.Exp(1 / (bofdel))
            dumobDel = (FrTable3(i, 2) - 2 * FrTable3(i, 4) * Del * (Del - FrTable3(i, 8))) ^ 3 - 3 * FrTable3(i, 2) ^ 2 + 2 * FrTable3(i, 2) - 6 * FrTable3(i, 2) * FrTable3(i, 4) * Del ^ 2 _
            + 6 * FrTable3(i, 4) * Del * (Del - FrTable3(i, 8)) * (FrTable3(i, 2) + 2 * FrTable3(i, 4) * Del ^ 2)
            Sum = Sum + dum * dumobDel
        Next i
        For i = 0 To FrCounts(4) - 1
            dumdel = Del - 1
            eexp = dumdel * dumdel
            ' As in the unscaled version, Del = 1 contributes nothing from Table4, because of the
            ' divisions by dumdel and eexp.
            If dumdel <> 0 Then
                beta = 1 - Tau + FrTable4(i, 4) * eexp ^ (1 / (2 * FrTable4(i, 3)))
                delta = beta ^ 2 + FrTable4(i, 5) * eexp ^ FrTable4(i, 1)
                psi = Math.Exp(-FrTable4(i, 6) * eexp - FrTable4(i, 7) * (Tau - 1) ^ 2)
                dPsi_dDel = -2 * FrTable4(i, 6) * (Del - 1) * psi
                dBeta_dDel = 2 * FrTable4(i, 4) * dumdel * 1 / (2 * FrTable4(i, 3)) * eexp ^ (1 / (2 * FrTable4(i, 3)) - 1)
                dDelta_dDel = (Del - 1) * (FrTable4(i, 4) * beta * 2 / FrTable4(i, 3) * eexp ^ (0.5 / FrTable4(i, 3) - 1) + _
                           2 * FrTable4(i, 5) * FrTable4(i, 1) * eexp ^ (FrTable4(i, 1) - 1))
                dDeltaB_dDel = FrTable4(i, 2) * delta ^ (FrTable4(i, 2) - 1) * dDelta_dDel

                d2Psi_dDel2 = (2 * FrTable4(i, 6) * eexp - 1) * 2 * FrTable4(i, 6) * psi
                d3Psi_dDel3 = 4 * FrTable4(i, 6) * dumdel * 2 * FrTable4(i, 6) * psi + (2 * FrTable4(i, 6) * eexp - 1) * 2 * FrTable4(i, 6) * dPsi_dDel
                partA = 4 * FrTable4(i, 5) * FrTable4(i, 1) * (FrTable4(i, 1) - 1) * eexp ^ (FrTable4(i, 1) - 2)
                dPartA = 2 * (FrTable4(i, 1) - 2) * partA / dumdel
                partB = 2 * FrTable4(i, 4) ^ 2 * 1 / FrTable4(i, 3) ^ 2 * (eexp ^ (0.5 / FrTable4(i, 3) - 1)) ^ 2
                dPartB = 2 * (1 / FrTable4(i, 3) - 2) * partB / dumdel
                partC = FrTable4(i, 4) * 4 / FrTable4(i, 3) * (1 / (2 * FrTable4(i, 3)) - 1) * eexp ^ (0.5 / FrTable4(i, 3) - 2) * beta

                dPartC = partC / beta * dBeta_dDel + 2 * partC * (1 / (2 * FrTable4(i, 3)) - 2) / dumdel
                d2Delta_dDel2 = dDelta_dDel / dumdel + eexp * (partA + partB + partC)
                d3Delta_dDel3 = -1 / eexp * dDelta_dDel + 1 / dumdel * d2Delta_dDel2 + _
                   2 * dumdel * (partA + partB + partC) + eexp * (dPartA + dPartB + dPartC)
                d2DeltaB_dDel2 = FrTable4(i, 2) * (delta ^ (FrTable4(i, 2) - 1) * d2Delta_dDel2 + (FrTable4(i, 2) - 1) * delta ^ (FrTable4(i, 2) - 2) * dDelta_dDel ^ 2)

                d3DeltaB_dDel3 = FrTable4(i, 2) * ((FrTable4(i, 2) - 1) * (FrTable4(i, 2) - 2) * delta ^ (FrTable4(i, 2) - 3) * (dDelta_dDel) ^ 3 + _
                   2 * (FrTable4(i, 2) - 1) * delta ^ (FrTable4(i, 2) - 2) * dDelta_dDel * d2Delta_dDel2 + _
                   (FrTable4(i, 2) - 1) * delta ^ (FrTable4(i, 2) - 2) * dDelta_dDel * d2Delta_dDel2 + _
                   delta ^ (FrTable4(i, 2) - 1) * d3Delta_dDel3)
                ' The trailing Del^3 gives this family the same δ³ scaling that the other families
                ' get from using δ^d.
                Sum = Sum + FrTable4(i, 0) * (delta ^ FrTable4(i, 2) * (3 * d2Psi_dDel2 + Del * d3Psi_dDel3) + 3 * dDeltaB_dDel * _
                   (2 * dPsi_dDel + Del * d2Psi_dDel2) + 3 * d2DeltaB_dDel2 * (psi + Del * dPsi_dDel) + _
                   Del * psi * d3DeltaB_dDel3) * Del ^ 3
            End If
        Next i
        ResidualThirdDeltaScaled = Sum

    End Function

    '===================================================================; 
    '*** 2nd mixed derivative of Fr(Tau,density)
    '*** for calculation of specific heat, speed of sound & Jt
    Function ResidualMixedDerivative(ByRef Tau As Double, ByRef Del As Double) As Double
        Dim i As Integer
        Dim FR1 As Double
        Dim beta As Double, dee As Double, dum As Double, delta As Double, psi As Double, dPsi_dDel As Double, dDelta_dDel As Double, dDeltaB_dDel As Double, _
            dPsi_dTau As Double, dDeltaB_dTau As Double, d2Psi_dDelTau As Double, d2DeltaB_dDelTau As Double, _
            dum10 As Double

        ' Returns τ·δ·∂²φr/∂δ∂τ. Each family's factor is the product of its δ factor from
        ' ResidualDerivativeDelta and its τ factor from ResidualDerivativeTau.
        FR1 = 0
        For i = 0 To mdlPublic.FrCounts(0) - 1
            ' Example: the row (2, 1, 2) at Tau = Del = 0.5 gives 0.25·1·2 = 0.5.
            FR1 = FR1 + mdlPublic.FrTable0(i, 0) * Tau ^ (mdlPublic.FrTable0(i, 1)) * Del ^ (mdlPublic.FrTable0(i, 2)) * mdlPublic.FrTable0(i, 1) * mdlPublic.FrTable0(i, 2)
        Next i
        For i = 0 To mdlPublic.FrCounts(1) - 1
            FR1 = FR1 + mdlPublic.FrTable1(i, 0) * Tau ^ (mdlPublic.FrTable1(i, 1)) * Del ^ (mdlPublic.FrTable1(i, 2)) * Math.Exp(-(Del ^ mdlPublic.FrTable1(i, 3))) _
            * (mdlPublic.FrTable1(i, 1)) * (mdlPublic.FrTable1(i, 2) - mdlPublic.FrTable1(i, 3) * (Del ^ mdlPublic.FrTable1(i, 3)))
        Next i
        For i = 0 To mdlPublic.FrCounts(2) - 1
            FR1 = FR1 + mdlPublic.FrTable2(i, 0) * Tau ^ mdlPublic.FrTable2(i, 1) * Del ^ mdlPublic.FrTable2(i, 2) * Math.Exp((-mdlPublic.FrTable2(i, 4)) * (Del - mdlPublic.FrTable2(i, 8)) ^ (mdlPublic.FrTable2(i, 3))) _
            * Math.Exp(-mdlPublic.FrTable2(i, 6) * (Tau - mdlPublic.FrTable2(i, 7)) ^ (mdlPublic.FrTable2(i, 5))) * (mdlPublic.FrTable2(i, 2) - Del * mdlPublic.FrTable2(i, 4) * mdlPublic.FrTable2(i, 3) * ((Del - mdlPublic.FrTable2(i, 8)) ^ (mdlPublic.FrTable2(i, 3) - 1))) _
            * (mdlPublic.FrTable2(i, 1) - Tau * mdlPublic.FrTable2(i, 6) * mdlPublic.FrTable2(i, 5) * ((Tau - mdlPublic.FrTable2(i, 7)) ^ (mdlPublic.FrTable2(i, 5) - 1)))
        Next i

        For i = 0 To mdlPublic.FrCounts(3) - 1
            ' dum10 is the τ-only denominator of exp(1/dum10). Its derivative supplies the /dum10²
            ' part of the τ factor.
            dum10 = mdlPublic.FrTable3(i, 6) * (Tau - mdlPublic.FrTable3(i, 7)) ^ mdlPublic.FrTable3(i, 5) + mdlPublic.FrTable3(i, 9)
            FR1 = FR1 + mdlPublic.FrTable3(i, 0) * Tau ^ (mdlPublic.FrTable3(i, 1)) * Del ^ (mdlPublic.FrTable3(i, 2)) * Math.Exp(-mdlPublic.FrTable3(i, 4) * (Del - mdlPublic.FrTable3(i, 8)) ^ mdlPublic.FrTable3(i, 3)) _
            * Math.Exp(1 / dum10) * (mdlPublic.FrTable3(i, 2) - Del * mdlPublic.FrTable3(i, 4) * mdlPublic.FrTable3(i, 3) * ((Del - mdlPublic.FrTable3(i, 8)) ^ (mdlPublic.FrTable3(i, 3) - 1))) _
            * (mdlPublic.FrTable3(i, 1) - Tau * mdlPublic.FrTable3(i, 5) * mdlPublic.FrTable3(i, 6) * ((Tau - mdlPublic.FrTable3(i, 7)) ^ (mdlPublic.FrTable3(i, 5) - 1)) / (dum10 ^ 2))
        Next i
        For i = 0 To mdlPublic.FrCounts(4) - 1
            dum = Del - 1
            dee = dum * dum
            beta = 1 - Tau + mdlPublic.FrTable4(i, 4) * dee ^ (1 / (2 * mdlPublic.FrTable4(i, 3)))
            delta = beta ^ 2 + mdlPublic.FrTable4(i, 5) * dee ^ mdlPublic.FrTable4(i, 1)
            psi = Math.Exp(-mdlPublic.FrTable4(i, 6) * dee - mdlPublic.FrTable4(i, 7) * (Tau - 1) ^ 2)
            dPsi_dDel = -2 * mdlPublic.FrTable4(i, 6) * dum * psi
            dDelta_dDel = dum * (mdlPublic.FrTable4(i, 4) * beta * 2 / mdlPublic.FrTable4(i, 3) * (dee ^ (0.5 / mdlPublic.FrTable4(i, 3) - 1)) + 2 * mdlPublic.FrTable4(i, 5) * mdlPublic.FrTable4(i, 1) * (dee ^ (mdlPublic.FrTable4(i, 1) - 1)))
            dDeltaB_dDel = (mdlPublic.FrTable4(i, 2) * (delta ^ (mdlPublic.FrTable4(i, 2) - 1))) * dDelta_dDel
            dPsi_dTau = -2 * mdlPublic.FrTable4(i, 7) * (Tau - 1) * psi
            ' (Δ^b)_τ = -2θ·b·Δ^(b-1).
            dDeltaB_dTau = -2 * beta * mdlPublic.FrTable4(i, 2) * (delta ^ (mdlPublic.FrTable4(i, 2) - 1))
            ' ψ_δτ = 4C·D·(δ-1)·(τ-1)·ψ.
            d2Psi_dDelTau = 4 * mdlPublic.FrTable4(i, 6) * mdlPublic.FrTable4(i, 7) * dum * (Tau - 1) * psi
            ' Derivative of (Δ^b)_τ with respect to δ. The first part comes from θ_δ, and the
            ' second from Δ^(b-1) through Δ_δ.
            d2DeltaB_dDelTau = -mdlPublic.FrTable4(i, 4) * mdlPublic.FrTable4(i, 2) * 2 / mdlPublic.FrTable4(i, 3) * (delta ^ (mdlPublic.FrTable4(i, 2) - 1)) * dum * (dee ^ (0.5 / mdlPublic.FrTable4(i, 3) - 1)) _
                - 2 * beta * mdlPublic.FrTable4(i, 2) * (mdlPublic.FrTable4(i, 2) - 1) * (delta ^ (mdlPublic.FrTable4(i, 2) - 2)) * dDelta_dDel
            ' Mixed derivative of δ·Δ^b·ψ by the product rule, then multiplied by τ·δ.
            FR1 = FR1 + Tau * Del * mdlPublic.FrTable4(i, 0) * ((delta ^ mdlPublic.FrTable4(i, 2)) * (dPsi_dTau + Del * d2Psi_dDelTau) + Del * dDeltaB_dDel * dPsi_dTau + _
                dDeltaB_dTau * (psi + Del * dPsi_dDel) + d2DeltaB_dDelTau * Del * psi)
        Next i

        ResidualMixedDerivative = FR1
    End Function


    '********************************************************************************   
    '*** Function get reduced Ideal gas contribution to the specific Helmholz free energy
    Function IdealEnergy(ByRef T As Double, ByRef D As Double) As Double
        Dim i As Integer
        Dim r As Double, THetaS As Double
        ' THetaS is τ = Tred/T. T must be non-zero, and D/Dred must be positive for the first log.
        THetaS = mdlPublic.Tred / T
        ' ln δ + a0 + a1·τ + a2·ln τ, using the first three entries of F0Coefficients.
        r = Math.Log(D / mdlPublic.Dred) + mdlPublic.F0Coefficients(0) + mdlPublic.F0Coefficients(1) * THetaS + mdlPublic.F0Coefficients(2) * Math.Log(THetaS)
        For i = 0 To mdlPublic.F0Counts(0) - 1
            ' Power terms n·τ^t from F0Table columns 0 and 1.
            r = r + mdlPublic.F0Table(i, 0) * (THetaS ^ mdlPublic.F0Table(i, 1))
        Next i
        For i = 0 To mdlPublic.F0Counts(1) - 1
            ' F0Index chooses the form of the F0SecondTable rows. Values other than 1, 2 and 3 add
            ' nothing from this table.
            Select Case mdlPublic.F0Index
                Case 1, 2
                    ' Adds n·ln(1 - exp(-γτ)) with γ from column 1. γτ must be positive for the
                    ' log argument to be positive.
                    r = r + mdlPublic.F0SecondTable(i, 0) * Math.Log(1 - Math.Exp(-mdlPublic.F0SecondTable(i, 1) * THetaS))
                Case 3
                    ' With F0Index 3, only rows 0 to 3 have a case. Even rows add n·ln|sinh(γτ)|,
                    ' odd rows subtract n·ln|cosh(γτ)|, and rows 4 and above add nothing.
                    Select Case i
                        Case 0, 2
                            Dim ShA As Double
                            ' sinh is built from exponentials; the Abs below keeps the log defined
                            ' when γτ < 0.
                            ShA = (Math.Exp(mdlPublic.F0SecondTable(i, 1) * THetaS) - Math.Exp(-mdlPublic.F0SecondTable(i, 1) * THetaS)) / 2
                            r = r + mdlPublic.F0SecondTable(i, 0) * Math.Log(Math.Abs(ShA))
                        Case 1, 3
                            Dim ChA As Double
                            ChA = (Math.Exp(mdlPublic.F0SecondTable(i, 1) * THetaS) + Math.Exp(-mdlPublic.F0SecondTable(i, 1) * THetaS)) / 2
                            r = r - mdlPublic.F0SecondTable(i, 0) * Math.Log(Math.Abs(ChA))
                    End Select
            End Select
        Next i
        IdealEnergy = r
    End Function

    '*** 1st temperature derivative of F0
    Function IdealDerivativeTau(ByRef T As Double) As Double
        Dim r As Double
        Dim ThetaPrime As Double
        Dim exps As Double
        Dim ChA As Double 'Help variables
        Dim ShA As Double
        Dim i As Integer
        ' Returns τ·∂φ0/∂τ. The ln δ term has no τ dependence, so no density is needed.
        ThetaPrime = mdlPublic.Tred / T
        ' a1·τ comes from a1·τ, and a2 comes from a2·ln τ.
        r = mdlPublic.F0Coefficients(1) * ThetaPrime + mdlPublic.F0Coefficients(2)
        For i = 0 To mdlPublic.F0Counts(0) - 1
            ' Each power term contributes t·n·τ^t.
            r = r + mdlPublic.F0Table(i, 0) * mdlPublic.F0Table(i, 1) * (ThetaPrime ^ mdlPublic.F0Table(i, 1))
        Next i
        For i = 0 To mdlPublic.F0Counts(1) - 1
            Select Case mdlPublic.F0Index
                Case 1, 2
                    exps = Math.Exp(mdlPublic.F0SecondTable(i, 1) * ThetaPrime)
                    ' The τ-derivative of n·ln(1 - e^(-γτ)) is n·γ/(e^(γτ) - 1), which is then
                    ' multiplied by τ.
                    r = r + ThetaPrime * mdlPublic.F0SecondTable(i, 0) * mdlPublic.F0SecondTable(i, 1) / (exps - 1)
                Case 3
                    Select Case i
                        Case 0, 2
                            ' ShA holds tanh(γτ), so this adds n·γ·τ·coth(γτ), which is τ times
                            ' the derivative of n·ln sinh(γτ).
                            ShA = (Math.Exp(mdlPublic.F0SecondTable(i, 1) * ThetaPrime) - Math.Exp(-mdlPublic.F0SecondTable(i, 1) * ThetaPrime)) / (Math.Exp(mdlPublic.F0SecondTable(i, 1) * ThetaPrime) + Math.Exp(-mdlPublic.F0SecondTable(i, 1) * ThetaPrime))
                            r = r + ThetaPrime * mdlPublic.F0SecondTable(i, 0) * mdlPublic.F0SecondTable(i, 1) / ShA
                        Case 1, 3
                            ' ChA also holds tanh(γτ). Subtracting n·γ·τ·tanh(γτ) matches the
                            ' subtracted n·ln cosh(γτ) term.
                            ChA = (Math.Exp(mdlPublic.F0SecondTable(i, 1) * ThetaPrime) - Math.Exp(-mdlPublic.F0SecondTable(i, 1) * ThetaPrime)) / (Math.Exp(mdlPublic.F0SecondTable(i, 1) * ThetaPrime) + Math.Exp(-mdlPublic.F0SecondTable(i, 1) * ThetaPrime))
                            r = r - ThetaPrime * mdlPublic.F0SecondTable(i, 0) * mdlPublic.F0SecondTable(i, 1) * ChA
                    End Select
            End Select
        Next i
        IdealDerivativeTau = r
    End Function


    '*** 2nd temperature derivative of F0
    Function IdealSecondTauDerivative(ByRef T As Double) As Double
        Dim r As Double
        Dim ThetaPrime As Double
        Dim exps As Double
        Dim ChA As Double
        Dim ShA As Double
        Dim i As Integer

        ThetaPrime = mdlPublic.Tred / T
        ' Returns τ²·∂²φ0/∂τ². The a2·ln τ term gives -a2, and the linear a1·τ term gives nothing.
        r = -mdlPublic.F0Coefficients(2)
        For i = 0 To mdlPublic.F0Counts(0) - 1
            ' Each power term contributes t·(t-1)·n·τ^t.
            r = r + mdlPublic.F0Table(i, 0) * mdlPublic.F0Table(i, 1) * (mdlPublic.F0Table(i, 1) - 1) * ThetaPrime ^ mdlPublic.F0Table(i, 1)
        Next i
        For i = 0 To mdlPublic.F0Counts(1) - 1
            Select Case mdlPublic.F0Index
                Case 1, 2
                    exps = Math.Exp(mdlPublic.F0SecondTable(i, 1) * ThetaPrime)
                    ' τ² times the second derivative of n·ln(1 - e^(-γτ)), which is
                    ' -n·γ²·e^(γτ)/(e^(γτ) - 1)².
                    r = r - ThetaPrime ^ 2 * mdlPublic.F0SecondTable(i, 0) * mdlPublic.F0SecondTable(i, 1) ^ 2 * exps / (exps - 1) ^ 2
                Case 3
                    Select Case i
                        Case 0, 2
                            ShA = (Math.Exp(mdlPublic.F0SecondTable(i, 1) * ThetaPrime) - Math.Exp((-mdlPublic.F0SecondTable(i, 1) * ThetaPrime))) / 2
                            ' The second derivative of n·ln sinh(γτ) is -n·γ²/sinh², and of -n·ln
                            ' cosh(γτ) it is -n·γ²/cosh², each multiplied by τ².
                            r = r - (ThetaPrime ^ 2 * mdlPublic.F0SecondTable(i, 0) * mdlPublic.F0SecondTable(i, 1) ^ 2) / ShA ^ 2
                        Case 1, 3
                            ChA = (Math.Exp(mdlPublic.F0SecondTable(i, 1) * ThetaPrime) + Math.Exp(-mdlPublic.F0SecondTable(i, 1) * ThetaPrime)) / 2
                            r = r - ThetaPrime ^ 2 * mdlPublic.F0SecondTable(i, 0) * mdlPublic.F0SecondTable(i, 1) ^ 2 / ChA ^ 2
                    End Select
            End Select
        Next i
        IdealSecondTauDerivative = r
    End Function

    '===================================================================; 
    '** 1st density derivative of P (MPa)
    Function PressureDerivativeDensity(ByRef T As Double, ByRef D As Double) As Double
        Dim r As Double
        Dim Tau As Double, Del As Double
        Dim dum1 As Double, dum2 As Double
        ' Reduces T and D with the same Tred and Dred used elsewhere, so the residual functions
        ' receive τ and δ.
        Tau = mdlPublic.Tred / T
        Del = D / mdlPublic.Dred
        dum1 = ResidualDerivativeDelta(Tau, Del)
        dum2 = ResidualSecondDeltaDerivative(Tau, Del)
        ' This equals GasConstant·T·(1 + 2·dum1 + dum2), since dum1 is δ·φr_δ and dum2 is
        ' δ²·φr_δδ. With all residual sums zero it reduces to GasConstant·T.
        r = mdlPublic.GasConstant * T * (1 + dum1) + mdlPublic.GasConstant * T * (dum1 + dum2)
        PressureDerivativeDensity = r
    End Function

    '===================================================================; 
    '*** Simple Lagrange Interpolation Scheme
    Sub LAGINTER(ByRef N As Integer, ByRef X1 As Double(), ByRef F As Double(), ByRef X As Double, ByRef F0 As Double)
        ' C has eleven slots, so N must not exceed 11. With N = 0 the result F0 is 0.
        Dim C(0 To 10) As Double
        Dim I As Integer, J As Integer

        For I = 0 To N - 1
            C(I) = 1
            For J = 0 To N - 1
                If (J <> I) Then
                    C(I) = C(I) * (X - X1(J)) / (X1(I) - X1(J))
                End If
            Next J
        Next I
        ' Example: N = 2, X1 = {0, 1}, F = {2, 4} and X = 0.5 give C = {0.5, 0.5}, so F0 = 3. The
        ' result is returned through the ByRef F0.
        F0 = 0
        For J = 0 To N - 1
            F0 = F0 + C(J) * F(J)
        Next J
    End Sub

    '===================================================================; 
    '*** Function gets fugacity(MPa) given p(MPa), t(K), D(kg/m3)
    Sub Fgacty(ByRef P As Double, ByRef T As Double, ByRef D As Double, ByRef Fug As Double)
        Dim Del As Double
        Dim Tau As Double
        Dim dum1 As Double
        Dim GRT As Double
        ' Reduces D and T to δ and τ for the residual functions.
        Del = D / mdlPublic.Dred
        Tau = mdlPublic.Tred / T
        dum1 = ResidualDerivativeDelta(Tau, Del)
        ' ln(Fug/P) = φr + δ·φr_δ - ln(P/(D·GasConstant·T)), and dum1 is already δ·φr_δ. P and
        ' D must be positive for the log. Example: with zero residual sums and P =
        ' D·GasConstant·T, GRT = 0 and Fug = P.
        GRT = -Math.Log(P / D / mdlPublic.GasConstant / T) + ResidualEnergy(Tau, Del) + dum1
        ' Fug is returned through the ByRef argument in the same units as P.
        Fug = Math.Exp(GRT) * P
    End Sub

End Module
