''' <summary>
''' One fluid of the thermal fluid library (ThermalFluidLibrary.xml), as ctlBatchSep's
''' InitialiseThermalFluidSet reads it and ctlPotHTInitialization copies it into the model's
''' thermal fluid property struct. Blocks missing from the file stay Nothing.
''' </summary>
Public Class FluidProp
    Public FluidName As String
    Public MW As Double
    ''' <summary>Single-value liquid density and heat capacity (element THRSWT).</summary>
    Public THRSWT As THRSWTProp
    ''' <summary>Single-value liquid viscosity and thermal conductivity (element TRNSWT).</summary>
    Public TRNSWT As TRNSWTProp
    ''' <summary>Temperature correlations: liquid density, viscosity, conductivity, heat capacity.</summary>
    Public DNLDIP As DipprProp
    Public MULDIP As DipprProp
    Public KLDIP As DipprProp
    Public CPLDIP As DipprProp
End Class

Public Class THRSWTProp
    Public RHOL As Double
    Public CPL As Double
End Class

Public Class TRNSWTProp
    Public VISL As Double
    Public KL As Double
End Class

''' <summary>Coefficients A to E of one temperature correlation and its validity range.</summary>
Public Class DipprProp
    Public PropName As String
    Public A As Double
    Public B As Double
    Public C As Double
    Public D As Double
    Public E As Double
    Public Tlower As Double
    Public Tupper As Double
End Class
