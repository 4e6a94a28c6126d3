' Stand-in for the formula-slot constants of the Crystal Reports 8.5 OCX type library (namespace Crystal)
' and of the maker's shared Crystal helper library Crystal_ShareFunction (not available). The numbers
' only have to name distinct slots of AxCrystalReport.Formulas, apart from the literal slots the
' program uses (0 to 254).

Namespace Crystal
    Public Enum FormulaIndexConstants
        crFormulaManualSort1 = 300
        crFormulaManualSort10 = 309
    End Enum
End Namespace

Namespace Crystal_ShareFunction
    Public Module Rptfun
        Public Enum CRPE_FORMULA_INDEX
            crFmlaIndexGroup = 320
            crFmlaIndexGroup1
            crFmlaIndexGroup2
            crFmlaIndexGroup3
            crFmlaIndexGroup4
            crFmlaIndexGroup5
            crFmlaIndexGroup6
            crFmlaIndexGroup7
            crFmlaIndexGroup8
        End Enum
    End Module
End Namespace
