''' <summary>
''' The run kinds (CAP) that interactive design recomputes: a flow analysis or design run (CAP 1),
''' or a capacity run (CAP 4), which computes inlet capacities first.
''' </summary>
Public Enum PrimaryCAPACITYCalcType
    FlowCapacity = 1
    InletCapture = 4
End Enum
