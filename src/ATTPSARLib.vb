''' <summary>
''' Declarations for the native catalogue library. Every structure passed below is marshaled by
''' field order, so its layout must keep matching the native definition exactly.
''' </summary>
Module ATTPSARLib

    ''' <summary>
    ''' Passed ByRef to the native getters, which fill the code and text in place.
    ''' </summary>
    Public Structure CodeDesc          ' PSAR codes and short descriptions
        Dim code As Integer
        ''' <summary>
        ''' MarshalAs sets the fixed inline buffer used across the native call, while VBFixedString
        ''' only affects VB file I/O. Text longer than the buffer is cut when marshaled.
        ''' </summary>
        <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.ByValTStr, sizeconst:=ATTPSR_MAX_DESC_SIZE), VBFixedString(ATTPSR_MAX_DESC_SIZE)> _
        Public desc As String
    End Structure

    Public Structure CodeName        ' PSAR code & identifier (no blanks allowed)
        Dim code As Integer
        ''' <summary>
        ''' Same fixed-buffer rule as desc, sized by ATTPSR_MAX_NAME_SIZE.
        ''' </summary>
        <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.ByValTStr, sizeconst:=ATTPSR_MAX_NAME_SIZE), VBFixedString(ATTPSR_MAX_NAME_SIZE)> _
        Public name As String
    End Structure

    ''' <summary>
    ''' Field order code, name, desc must not change, because the native side reads them at fixed
    ''' offsets.
    ''' </summary>
    Public Structure CodeNameDesc    ' PSAR code, identifier, and short description
        Dim code As Integer
        <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.ByValTStr, sizeconst:=ATTPSR_MAX_NAME_SIZE), VBFixedString(ATTPSR_MAX_NAME_SIZE)> _
        Dim name As String
        <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.ByValTStr, sizeconst:=ATTPSR_MAX_DESC_SIZE), VBFixedString(ATTPSR_MAX_DESC_SIZE)> _
        Public desc As String
    End Structure

    ' buffer sizes
    Public Const ATTPSR_MAX_NAME_SIZE As Integer = 20          ' Naming convention
    ''' <summary>
    ''' Changing this or ATTPSR_MAX_NAME_SIZE resizes the inline buffers in the code structures.
    ''' That breaks the layout the native library expects.
    ''' </summary>
    Public Const ATTPSR_MAX_DESC_SIZE As Integer = 100         ' description or message
    Public Const ATTPSR_MAX_MSG_SIZE As Integer = 100          ' error message
    Public Const ATTPSR_MAX_APMSG_SIZE As Integer = 80         ' property method appended message

    ' message levels
    Public Const TPSR_FATAL As Integer = 9
    ''' <summary>
    ''' Levels rise with severity, so a test such as level &gt;= TPSR_ERROR catches error, severe
    ''' and fatal together.
    ''' </summary>
    Public Const TPSR_SEVERE As Integer = 8
    Public Const TPSR_ERROR As Integer = 7
    Public Const TPSR_WARNING As Integer = 6
    Public Const TPSR_INFO As Integer = 5
    Public Const TPSR_INFO2 As Integer = 4
    Public Const TPSR_INFO3 As Integer = 3
    Public Const TPSR_INFO4 As Integer = 2
    Public Const TPSR_INFO5 As Integer = 1
    Public Const TPSR_OK As Integer = 0 ' no error

    ''' <summary>
    ''' Integer missing-value marker, which fits inside Integer range. Check for it before using a
    ''' count or code.
    ''' </summary>
    Public Const TPSR_IMISS As Integer = 99999999
    Public Const TPSR_IDUMMY As Integer = 0
    ''' <summary>
    ''' Check for these real markers before any arithmetic. Adding 1.0E+35 to any realistic value
    ''' swamps it, and the hidden marker has the same magnitude with a negative sign.
    ''' </summary>
    Public Const TPSR_RMISS As Double = 1.0E+35
    Public Const TPSR_HIDDEN As Double = -1.0E+35
    Public Const TPSR_RMIN As Double = 0.000000000000001

    ''' <summary>
    ''' Passed as bInitParams. Boolean parameters are marshaled as a 4-byte Win32 BOOL by default.
    ''' </summary>
    Public Const PackingInitParams = True            ' default values
    ''' <summary>
    ''' Passed as bInitCodes, alongside PackingInitParams.
    ''' </summary>
    Public Const PackingInitCodes = False        ' code previously selected by user
    ''' <summary>
    ''' Filled in place by FillPackingParamsC. It holds twenty-seven Doubles in sequence, 216 bytes,
    ''' so inserting, removing or reordering a field shifts every later value.
    ''' </summary>
    Public Structure PackingParam    ' user selected packing type values
        ' general packing parameters
        Dim NominalDiameter As Double        'Nominal diameter
        Dim VoidFraction As Double           'Void fraction
        Dim SpecificSurfaceArea As Double    'Specific surface area
        Dim PackingFactor As Double          'Packing_factor

        ' Packing regression parameters
        Dim StichlmairC1 As Double           'Stichlmair C1
        Dim StichlmairC2 As Double           'Stichlmair C2
        Dim StichlmairC3 As Double           'Stichlmair C3
        Dim CL As Double                     'Packing regression slope
        Dim CV As Double                     'Packing regression constant
        Dim CFL As Double                    'Packing regression flooding constant
        Dim CH As Double                     'Hydraulic Flooding parameter (HTFS)
        Dim CP0 As Double                    'Packing pressure drop regression slope
        Dim CPL As Double                    'Packing pressure drop regression constant
        Dim CS As Double                     'Packing pressure drop regression flooding constant

        Dim Theta As Double          'BXOTHE - Effective catalyst particle diameter Theta
        Dim BaseWidth As Double      'BXODP1 - Effective catalyst particle base width
        Dim SideDimension As Double  'BXODP2 - Effective catalyst particle side dimension
        Dim Height As Double         'BXODP3 - Effective catalyst particle height

        'Nominal characteristic (representative) size.
        Dim C1W As Double       '  Surface Area Factor
        Dim M1W As Double
        Dim A1W As Double
        Dim A2W As Double
        Dim A3W As Double
        Dim A4W As Double
        Dim A5W As Double
        Dim POWC As Double      '  PSAR specified exponent
        Dim POWM As Double      '  Reciprocal PSAR specified exponent
    End Structure

    ' DLL name
    Private Const ATTPSARDDLName As String = "attpsr.dll"

    ' tpsr methods to determine counts of various structures managed by TPSR 
    ' and retrieval of data elements from these structures

    '----------------- Packing types ------------------
    Declare Unicode Function getNumberOfPackTypes Lib "attpsr.dll" Alias "ATTPSR_getNumberOfPackTypes" () As Integer

    ''' <summary>
    ''' PackIndex ranges over the count from getNumberOfPackTypes, and lpPackInfo is filled by the
    ''' call.
    ''' </summary>
    Declare Unicode Function getPackTypeByIndex Lib "attpsr.dll" Alias "ATTPSR_getPackTypeByIndex" (ByVal PackIndex As Integer, ByRef lpPackInfo As CodeNameDesc) As Integer


    '----------------- Packing Vendors ------------------
    Declare Unicode Function getNumberOfVendors Lib "attpsr.dll" Alias "ATTPSR_getNumberOfVendors" (ByRef lpPackInfo As CodeNameDesc, ByRef nVendors As Integer) As Integer

    ''' <summary>
    ''' Vendors depend on the packing type. lpPackInfo must be the entry chosen from
    ''' getPackTypeByIndex, and VendorIndex ranges over the count from getNumberOfVendors for that
    ''' same type.
    ''' </summary>
    Declare Unicode Function getVendorByIndex Lib "attpsr.dll" Alias "ATTPSR_getVendorByIndex" (ByRef lpPackInfo As CodeNameDesc, ByVal VendorIndex As Integer, ByRef lpVendorInfo As CodeNameDesc) As Integer


    '----------------- Packing materials ------------------
    Declare Unicode Function getNumberOfMaterialsC Lib "attpsr.dll" Alias "ATTPSR_getNumberOfMaterialsC" (ByRef lpPackInfo As CodeNameDesc, ByRef lpVendorInfo As CodeNameDesc, ByRef nMaterials As Integer) As Integer

    ''' <summary>
    ''' Materials narrow the chain further: the type and vendor must be the same pair given to
    ''' getNumberOfMaterialsC.
    ''' </summary>
    Declare Unicode Function getMaterialByIndexC Lib "attpsr.dll" Alias "ATTPSR_getMaterialByIndexC" (ByRef lpPackInfo As CodeNameDesc, ByRef lpVendorInfo As CodeNameDesc, ByVal MaterialIndex As Integer, ByRef lpMaterialInfo As CodeName) As Integer


    '----------------- Nominal sizes ------------------
    Declare Unicode Function getNumberOfPackSizesC Lib "attpsr.dll" Alias "ATTPSR_getNumberOfPackSizesC" (ByRef lpPackInfo As CodeNameDesc, ByRef lpVendorInfo As CodeNameDesc, ByRef lpMaterialInfo As CodeName, ByRef nSizes As Integer) As Integer

    ''' <summary>
    ''' Sizes need the full type, vendor and material selection. SizeIndex ranges over the count
    ''' from getNumberOfPackSizesC with the same three structures.
    ''' </summary>
    Declare Unicode Function getPackSizeByIndexC Lib "attpsr.dll" Alias "ATTPSR_getPackSizeByIndexC" (ByRef lpPackInfo As CodeNameDesc, ByRef lpVendorInfo As CodeNameDesc, ByRef lpMaterialInfo As CodeName, ByVal SizeIndex As Integer, ByRef lpSizeInfo As CodeName) As Integer


    '----------------- Packing methods -------------------
    Declare Unicode Function FillPackingParamsC Lib "attpsr.dll" Alias "ATTPSR_FillPackingParamsC" (ByVal bInitParams As Boolean, ByVal bInitCodes As Boolean, ByRef lpPackData As PackingParam, ByRef lpPackInfo As CodeNameDesc, ByRef lpVendorInfo As CodeNameDesc, ByRef lpMaterialInfo As CodeName, ByRef lpSizeInfo As CodeName) As Integer


    '----------------- Packing Delta P methods ------------------
    Declare Unicode Function getNumberOfDPMethodForPacking Lib "attpsr.dll" Alias "ATTPSR_getNumberOfDPMethodForPacking" () As Integer

    ''' <summary>
    ''' Pressure-drop methods take no packing selection, so this list does not change with the
    ''' chosen packing.
    ''' </summary>
    Declare Unicode Function getPackDPMethodByIndex Lib "attpsr.dll" Alias "ATTPSR_getPackDPMethodByIndex" (ByVal DPIndex As Integer, ByRef lpDPMethod As CodeNameDesc) As Integer


    ' ----- TRAY
    ' ----- Tray Types
    ' get number of tray types in TPSR memory
    Declare Unicode Function getNumberOfTrayTypes Lib "attpsr.dll" Alias "ATTPSR_getNumberOfTrayTypes" () As Integer

    ''' <summary>
    ''' TrayIndex ranges over the count from getNumberOfTrayTypes.
    ''' </summary>
    Declare Unicode Function getTrayTypeByIndex Lib "attpsr.dll" Alias "ATTPSR_getTrayTypeByIndex" (ByVal TrayIndex As Integer, ByRef lpTrayType As CodeNameDesc) As Integer

    ' ----- Rating Flooding Methods
    ' get number of flooding methods associated with a tray  type in TPSR memory
    Declare Unicode Function getNumberOfTrayRatingFloodingMethod Lib "attpsr.dll" Alias "ATTPSR_getNumberOfTrayRatingFloodingMethod" (ByVal TrayTypeIndex As Integer) As Integer

    ' Get specified flooding methods 
    Declare Unicode Function getTrayRatingFloodingMethodByIndex Lib "attpsr.dll" Alias "ATTPSR_getTrayRatingFloodingMethodByIndex" (ByVal TrayTypeIndex As Integer, ByVal FloodIndex As Integer, ByRef lpFloodMethod As CodeNameDesc) As Integer

    ' ----- Sizing Flooding Methods
    Declare Unicode Function getNumberOfTraySizingFloodingMethod Lib "attpsr.dll" Alias "ATTPSR_getNumberOfTraySizingFloodingMethod" (ByVal TrayTypeIndex As Integer) As Integer
    ''' <summary>
    ''' FloodIndex ranges over getNumberOfTraySizingFloodingMethod for the same TrayTypeIndex.
    ''' Rating and sizing lists are counted separately.
    ''' </summary>
    Declare Unicode Function getTraySizingFloodingMethodByIndex Lib "attpsr.dll" Alias "ATTPSR_getTraySizingFloodingMethodByIndex" (ByVal TrayTypeIndex As Integer, ByVal FloodIndex As Integer, ByRef lpFloodMethod As CodeNameDesc) As Integer

    ' get number of deck thicknesses in TPSR memory
    Declare Unicode Function getNumberOfDeckThicknesses Lib "attpsr.dll" Alias "ATTPSR_getNumberOfDeckThicknesses" () As Integer

    ' get specified deck thickness by index
    Declare Unicode Function getDeckThicknessByIndex Lib "attpsr.dll" Alias "ATTPSR_getDeckThicknessByIndex" (ByVal DeckIndex As Integer, ByRef lpDeckThick As CodeNameDesc) As Integer

    ' ----- VALVE
    ' get number of valve types in TPSR memory
    Declare Unicode Function getNumberOfValveTypes Lib "attpsr.dll" Alias "ATTPSR_getNumberOfValveTypes" () As Integer

    ' get specified valve type by index
    Declare Unicode Function getValveTypeByIndex Lib "attpsr.dll" Alias "ATTPSR_getValveTypeByIndex" (ByVal ValveTypeIndex As Integer, ByRef lpValveType As CodeNameDesc) As Integer

    ' get number of valve thicknesses in TPSR memory
    Declare Unicode Function getNumberOfValveThicknesses Lib "attpsr.dll" Alias "ATTPSR_getNumberOfValveThicknesses" () As Integer

    ' get specified valve thickness by index
    Declare Unicode Function getValveThicknessByIndex Lib "attpsr.dll" Alias "ATTPSR_getValveThicknessByIndex" (ByVal ValveThickIndex As Integer, ByRef lpValveThick As CodeNameDesc) As Integer

    ' get number of valve material in TPSR memory
    Declare Unicode Function getNumberOfValveMaterials Lib "attpsr.dll" Alias "ATTPSR_getNumberOfValveMaterials" () As Integer

    ' get specified valve material by index
    Declare Unicode Function getValveMaterialByIndex Lib "attpsr.dll" Alias "ATTPSR_getValveMaterialByIndex" (ByVal ValveMatIndex As Integer, ByRef lpValveMaterial As CodeNameDesc) As Integer

    ' get number of valve lifts in TPSR memory
    Declare Unicode Function getNumberOfValveLifts Lib "attpsr.dll" Alias "ATTPSR_getNumberOfValveLifts" () As Integer

    ' get specified valve lift by index
    Declare Unicode Function getValveLiftByIndex Lib "attpsr.dll" Alias "ATTPSR_getValveLiftByIndex" (ByVal ValveLiftIndex As Integer, ByRef lpValveLift As CodeNameDesc) As Integer

    ' ----- HEIGHT AND DIAMETER
    ' get number of skirt heights in TPSR memory
    Declare Unicode Function getNumberOfSkirtHeights Lib "attpsr.dll" Alias "ATTPSR_getNumberOfSkirtHeights" () As Integer

    ' get specified skirt height by index 
    Declare Unicode Function getSkirtHeightByIndex Lib "attpsr.dll" Alias "ATTPSR_getSkirtHeightByIndex" (ByVal SkirtHeightIndex As Integer, ByRef lpSkirtHeight As CodeNameDesc) As Integer

    ' get number of cap diameters in TPSR memory
    Declare Unicode Function getNumberOfCapDiameters Lib "attpsr.dll" Alias "ATTPSR_getNumberOfCapDiameters" () As Integer

    ' get specified cap diameter by index
    Declare Unicode Function getCapDiameterByIndex Lib "attpsr.dll" Alias "ATTPSR_getCapDiameterByIndex" (ByVal CapDiaIndex As Integer, ByRef lpCapDia As CodeNameDesc) As Integer

    ' ----- OTHER
    ' get number of edge types in TPSR memory
    Declare Unicode Function getNumberOfEdgeTypes Lib "attpsr.dll" Alias "ATTPSR_getNumberOfEdgeTypes" () As Integer

    ' get specified edge type by index
    Declare Unicode Function getEdgeTypeByIndex Lib "attpsr.dll" Alias "ATTPSR_getEdgeTypeByIndex" (ByVal EdgeTypeIndex As Integer, ByRef lpEdgeType As CodeNameDesc) As Integer

    ' get number of nutter fittings in TPSR memory
    Declare Unicode Function getNumberOfNutterFittings Lib "attpsr.dll" Alias "ATTPSR_getNumberOfNutterFittings" () As Integer

    ' get specified nutter fittings by index 
    Declare Unicode Function getNutterFittingByIndex Lib "attpsr.dll" Alias "ATTPSR_getNutterFittingByIndex" (ByVal NutFitIndex As Integer, ByRef lpNutterFitting As CodeNameDesc) As Integer


End Module
