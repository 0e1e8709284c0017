' Stand-in for the host's model objects: one real member per name the code reaches late-bound
' (the late binder finds only real members). Generated from the names in BlockModel.txt; each one
' returns the member of that name, with up to three keys: Pot, Charge("S1"), RxnCls(r, 1). ReInit
' is also written directly (ControlContext.ReInit = True), which writes its value.
Namespace AspenCustomModelerLibrary
    Partial Public Class ModelObject
        Public Function [A](ByVal ParamArray keys As Object()) As Object
            Return Member("A", keys)
        End Function
        Public Function [AbsResiduals](ByVal ParamArray keys As Object()) As Object
            Return Member("AbsResiduals", keys)
        End Function
        Public Function [AbsResidualsDuty](ByVal ParamArray keys As Object()) As Object
            Return Member("AbsResidualsDuty", keys)
        End Function
        Public Function [AbsResidualsMassConc](ByVal ParamArray keys As Object()) As Object
            Return Member("AbsResidualsMassConc", keys)
        End Function
        Public Function [AbsResidualsMassHoldup](ByVal ParamArray keys As Object()) As Object
            Return Member("AbsResidualsMassHoldup", keys)
        End Function
        Public Function [AbsResidualsMolarConc](ByVal ParamArray keys As Object()) As Object
            Return Member("AbsResidualsMolarConc", keys)
        End Function
        Public Function [AbsResidualsMolarHoldup](ByVal ParamArray keys As Object()) As Object
            Return Member("AbsResidualsMolarHoldup", keys)
        End Function
        Public Function [AbsResidualsPressure](ByVal ParamArray keys As Object()) As Object
            Return Member("AbsResidualsPressure", keys)
        End Function
        Public Function [AbsResidualsTemperature](ByVal ParamArray keys As Object()) As Object
            Return Member("AbsResidualsTemperature", keys)
        End Function
        Public Function [ABSRunMode](ByVal ParamArray keys As Object()) As Object
            Return Member("ABSRunMode", keys)
        End Function
        Public Function [AbsTol](ByVal ParamArray keys As Object()) As Object
            Return Member("AbsTol", keys)
        End Function
        Public Function [ACoils](ByVal ParamArray keys As Object()) As Object
            Return Member("ACoils", keys)
        End Function
        Public Function [ACoilsAct](ByVal ParamArray keys As Object()) As Object
            Return Member("ACoilsAct", keys)
        End Function
        Public Function [Act_Energy](ByVal ParamArray keys As Object()) As Object
            Return Member("Act_Energy", keys)
        End Function
        Public Function [Action](ByVal ParamArray keys As Object()) As Object
            Return Member("Action", keys)
        End Function
        Public Function [Active](ByVal ParamArray keys As Object()) As Object
            Return Member("Active", keys)
        End Function
        Public Function [ActiveAct](ByVal ParamArray keys As Object()) As Object
            Return Member("ActiveAct", keys)
        End Function
        Public Function [ActiveCls](ByVal ParamArray keys As Object()) As Object
            Return Member("ActiveCls", keys)
        End Function
        Public Function [ActiveComps](ByVal ParamArray keys As Object()) As Object
            Return Member("ActiveComps", keys)
        End Function
        Public Function [ActiveCompsRev](ByVal ParamArray keys As Object()) As Object
            Return Member("ActiveCompsRev", keys)
        End Function
        Public Function [ActiveConcType](ByVal ParamArray keys As Object()) As Object
            Return Member("ActiveConcType", keys)
        End Function
        Public Function [ActiveExperimentsSet](ByVal ParamArray keys As Object()) As Object
            Return Member("ActiveExperimentsSet", keys)
        End Function
        Public Function [ActivePhase](ByVal ParamArray keys As Object()) As Object
            Return Member("ActivePhase", keys)
        End Function
        Public Function [ActiveRxn](ByVal ParamArray keys As Object()) As Object
            Return Member("ActiveRxn", keys)
        End Function
        Public Function [AddChargeFlowBasis](ByVal ParamArray keys As Object()) As Object
            Return Member("AddChargeFlowBasis", keys)
        End Function
        Public Function [AddToNextBatchIniCharge](ByVal ParamArray keys As Object()) As Object
            Return Member("AddToNextBatchIniCharge", keys)
        End Function
        Public Function [Ads_Power](ByVal ParamArray keys As Object()) As Object
            Return Member("Ads_Power", keys)
        End Function
        Public Function [AdsParam](ByVal ParamArray keys As Object()) As Object
            Return Member("AdsParam", keys)
        End Function
        Public Function [AEnv](ByVal ParamArray keys As Object()) As Object
            Return Member("AEnv", keys)
        End Function
        Public Function [AExtHX](ByVal ParamArray keys As Object()) As Object
            Return Member("AExtHX", keys)
        End Function
        Public Function [Af](ByVal ParamArray keys As Object()) As Object
            Return Member("Af", keys)
        End Function
        Public Function [AgitatorCondition](ByVal ParamArray keys As Object()) As Object
            Return Member("AgitatorCondition", keys)
        End Function
        Public Function [AgitatorDia](ByVal ParamArray keys As Object()) As Object
            Return Member("AgitatorDia", keys)
        End Function
        Public Function [AgitatorSpeed](ByVal ParamArray keys As Object()) As Object
            Return Member("AgitatorSpeed", keys)
        End Function
        Public Function [AgitatorType](ByVal ParamArray keys As Object()) As Object
            Return Member("AgitatorType", keys)
        End Function
        Public Function [AJacket](ByVal ParamArray keys As Object()) As Object
            Return Member("AJacket", keys)
        End Function
        Public Function [AJacketAct](ByVal ParamArray keys As Object()) As Object
            Return Member("AJacketAct", keys)
        End Function
        Public Function [AllChargeStreams](ByVal ParamArray keys As Object()) As Object
            Return Member("AllChargeStreams", keys)
        End Function
        Public Function [Ar](ByVal ParamArray keys As Object()) As Object
            Return Member("Ar", keys)
        End Function
        Public Function [aReCoolCoils](ByVal ParamArray keys As Object()) As Object
            Return Member("aReCoolCoils", keys)
        End Function
        Public Function [aReCoolJacket](ByVal ParamArray keys As Object()) As Object
            Return Member("aReCoolJacket", keys)
        End Function
        Public Function [aReHeatCoils](ByVal ParamArray keys As Object()) As Object
            Return Member("aReHeatCoils", keys)
        End Function
        Public Function [aReHeatJacket](ByVal ParamArray keys As Object()) As Object
            Return Member("aReHeatJacket", keys)
        End Function
        Public Function [aRePot](ByVal ParamArray keys As Object()) As Object
            Return Member("aRePot", keys)
        End Function
        Public Function [ArrheniusSet](ByVal ParamArray keys As Object()) As Object
            Return Member("ArrheniusSet", keys)
        End Function
        Public Function [AvailableVars](ByVal ParamArray keys As Object()) As Object
            Return Member("AvailableVars", keys)
        End Function
        Public Function [AvailableVarsSet](ByVal ParamArray keys As Object()) As Object
            Return Member("AvailableVarsSet", keys)
        End Function
        Public Function [BaseParameter](ByVal ParamArray keys As Object()) As Object
            Return Member("BaseParameter", keys)
        End Function
        Public Function [BaseParametersSet](ByVal ParamArray keys As Object()) As Object
            Return Member("BaseParametersSet", keys)
        End Function
        Public Function [BatchNumber](ByVal ParamArray keys As Object()) As Object
            Return Member("BatchNumber", keys)
        End Function
        Public Function [beta](ByVal ParamArray keys As Object()) As Object
            Return Member("beta", keys)
        End Function
        Public Function [Bf](ByVal ParamArray keys As Object()) As Object
            Return Member("Bf", keys)
        End Function
        Public Function [BottomHead](ByVal ParamArray keys As Object()) As Object
            Return Member("BottomHead", keys)
        End Function
        Public Function [bPrCoolCoils](ByVal ParamArray keys As Object()) As Object
            Return Member("bPrCoolCoils", keys)
        End Function
        Public Function [bPrCoolJacket](ByVal ParamArray keys As Object()) As Object
            Return Member("bPrCoolJacket", keys)
        End Function
        Public Function [bPrHeatCoils](ByVal ParamArray keys As Object()) As Object
            Return Member("bPrHeatCoils", keys)
        End Function
        Public Function [bPrHeatJacket](ByVal ParamArray keys As Object()) As Object
            Return Member("bPrHeatJacket", keys)
        End Function
        Public Function [bPrPot](ByVal ParamArray keys As Object()) As Object
            Return Member("bPrPot", keys)
        End Function
        Public Function [Br](ByVal ParamArray keys As Object()) As Object
            Return Member("Br", keys)
        End Function
        Public Function [C](ByVal ParamArray keys As Object()) As Object
            Return Member("C", keys)
        End Function
        Public Function [C1](ByVal ParamArray keys As Object()) As Object
            Return Member("C1", keys)
        End Function
        Public Function [C2](ByVal ParamArray keys As Object()) As Object
            Return Member("C2", keys)
        End Function
        Public Function [C2_Leva](ByVal ParamArray keys As Object()) As Object
            Return Member("C2_Leva", keys)
        End Function
        Public Function [C2Liq1Dist](ByVal ParamArray keys As Object()) As Object
            Return Member("C2Liq1Dist", keys)
        End Function
        Public Function [C2Liq2Dist](ByVal ParamArray keys As Object()) As Object
            Return Member("C2Liq2Dist", keys)
        End Function
        Public Function [C2LiqDist](ByVal ParamArray keys As Object()) As Object
            Return Member("C2LiqDist", keys)
        End Function
        Public Function [C2Liquid1Recv](ByVal ParamArray keys As Object()) As Object
            Return Member("C2Liquid1Recv", keys)
        End Function
        Public Function [C2Liquid1Recv_calc](ByVal ParamArray keys As Object()) As Object
            Return Member("C2Liquid1Recv_calc", keys)
        End Function
        Public Function [C2Liquid2Recv](ByVal ParamArray keys As Object()) As Object
            Return Member("C2Liquid2Recv", keys)
        End Function
        Public Function [C2Liquid2Recv_calc](ByVal ParamArray keys As Object()) As Object
            Return Member("C2Liquid2Recv_calc", keys)
        End Function
        Public Function [C2LiquidRecv](ByVal ParamArray keys As Object()) As Object
            Return Member("C2LiquidRecv", keys)
        End Function
        Public Function [C2LiquidRecv_calc](ByVal ParamArray keys As Object()) As Object
            Return Member("C2LiquidRecv_calc", keys)
        End Function
        Public Function [C2VapDist](ByVal ParamArray keys As Object()) As Object
            Return Member("C2VapDist", keys)
        End Function
        Public Function [C2VaporRecv](ByVal ParamArray keys As Object()) As Object
            Return Member("C2VaporRecv", keys)
        End Function
        Public Function [C2VaporRecv_calc](ByVal ParamArray keys As Object()) As Object
            Return Member("C2VaporRecv_calc", keys)
        End Function
        Public Function [C3](ByVal ParamArray keys As Object()) As Object
            Return Member("C3", keys)
        End Function
        Public Function [C3_Leva](ByVal ParamArray keys As Object()) As Object
            Return Member("C3_Leva", keys)
        End Function
        Public Function [CalcProps](ByVal ParamArray keys As Object()) As Object
            Return Member("CalcProps", keys)
        End Function
        Public Function [CapDia](ByVal ParamArray keys As Object()) As Object
            Return Member("CapDia", keys)
        End Function
        Public Function [CapFac](ByVal ParamArray keys As Object()) As Object
            Return Member("CapFac", keys)
        End Function
        Public Function [CapSpace](ByVal ParamArray keys As Object()) As Object
            Return Member("CapSpace", keys)
        End Function
        Public Function [CapSpec](ByVal ParamArray keys As Object()) As Object
            Return Member("CapSpec", keys)
        End Function
        Public Function [Cascade](ByVal ParamArray keys As Object()) As Object
            Return Member("Cascade", keys)
        End Function
        Public Function [CatDensity](ByVal ParamArray keys As Object()) As Object
            Return Member("CatDensity", keys)
        End Function
        Public Function [CatPresent](ByVal ParamArray keys As Object()) As Object
            Return Member("CatPresent", keys)
        End Function
        Public Function [CatVolSpec](ByVal ParamArray keys As Object()) As Object
            Return Member("CatVolSpec", keys)
        End Function
        Public Function [CatWt](ByVal ParamArray keys As Object()) As Object
            Return Member("CatWt", keys)
        End Function
        Public Function [CBasis](ByVal ParamArray keys As Object()) As Object
            Return Member("CBasis", keys)
        End Function
        Public Function [Cd](ByVal ParamArray keys As Object()) As Object
            Return Member("Cd", keys)
        End Function
        Public Function [Cf](ByVal ParamArray keys As Object()) As Object
            Return Member("Cf", keys)
        End Function
        Public Function [Change](ByVal ParamArray keys As Object()) As Object
            Return Member("Change", keys)
        End Function
        Public Function [Charge](ByVal ParamArray keys As Object()) As Object
            Return Member("Charge", keys)
        End Function
        Public Function [ChargeBasis](ByVal ParamArray keys As Object()) As Object
            Return Member("ChargeBasis", keys)
        End Function
        Public Function [ChargeConv](ByVal ParamArray keys As Object()) As Object
            Return Member("ChargeConv", keys)
        End Function
        Public Function [ChargeStage](ByVal ParamArray keys As Object()) As Object
            Return Member("ChargeStage", keys)
        End Function
        Public Function [ChargeStreams](ByVal ParamArray keys As Object()) As Object
            Return Member("ChargeStreams", keys)
        End Function
        Public Function [ChargeStreamsValid](ByVal ParamArray keys As Object()) As Object
            Return Member("ChargeStreamsValid", keys)
        End Function
        Public Function [ChargeType](ByVal ParamArray keys As Object()) As Object
            Return Member("ChargeType", keys)
        End Function
        Public Function [ChargeValidPhases](ByVal ParamArray keys As Object()) As Object
            Return Member("ChargeValidPhases", keys)
        End Function
        Public Function [ClsParam](ByVal ParamArray keys As Object()) As Object
            Return Member("ClsParam", keys)
        End Function
        Public Function [Cm](ByVal ParamArray keys As Object()) As Object
            Return Member("Cm", keys)
        End Function
        Public Function [coef](ByVal ParamArray keys As Object()) As Object
            Return Member("coef", keys)
        End Function
        Public Function [CoilsCooling](ByVal ParamArray keys As Object()) As Object
            Return Member("CoilsCooling", keys)
        End Function
        Public Function [CoilsCoolingValid](ByVal ParamArray keys As Object()) As Object
            Return Member("CoilsCoolingValid", keys)
        End Function
        Public Function [CoilsCoolOpt](ByVal ParamArray keys As Object()) As Object
            Return Member("CoilsCoolOpt", keys)
        End Function
        Public Function [CoilsHeating](ByVal ParamArray keys As Object()) As Object
            Return Member("CoilsHeating", keys)
        End Function
        Public Function [CoilsHeatingValid](ByVal ParamArray keys As Object()) As Object
            Return Member("CoilsHeatingValid", keys)
        End Function
        Public Function [CoilsHeatOpt](ByVal ParamArray keys As Object()) As Object
            Return Member("CoilsHeatOpt", keys)
        End Function
        Public Function [CoilsSteamLatentHeat](ByVal ParamArray keys As Object()) As Object
            Return Member("CoilsSteamLatentHeat", keys)
        End Function
        Public Function [CoilsSteamLimit](ByVal ParamArray keys As Object()) As Object
            Return Member("CoilsSteamLimit", keys)
        End Function
        Public Function [CoilsSteamSpec](ByVal ParamArray keys As Object()) As Object
            Return Member("CoilsSteamSpec", keys)
        End Function
        Public Function [ComIntervalWithUOM](ByVal ParamArray keys As Object()) As Object
            Return Member("ComIntervalWithUOM", keys)
        End Function
        Public Function [CompBasis](ByVal ParamArray keys As Object()) As Object
            Return Member("CompBasis", keys)
        End Function
        Public Function [CompChargeBasis](ByVal ParamArray keys As Object()) As Object
            Return Member("CompChargeBasis", keys)
        End Function
        Public Function [CompEffSec](ByVal ParamArray keys As Object()) As Object
            Return Member("CompEffSec", keys)
        End Function
        Public Function [CompEffSections](ByVal ParamArray keys As Object()) As Object
            Return Member("CompEffSections", keys)
        End Function
        Public Function [ComponentID](ByVal ParamArray keys As Object()) As Object
            Return Member("ComponentID", keys)
        End Function
        Public Function [ComponentIDType](ByVal ParamArray keys As Object()) As Object
            Return Member("ComponentIDType", keys)
        End Function
        Public Function [ComponentList](ByVal ParamArray keys As Object()) As Object
            Return Member("ComponentList", keys)
        End Function
        Public Function [Components](ByVal ParamArray keys As Object()) As Object
            Return Member("Components", keys)
        End Function
        Public Function [Condenser](ByVal ParamArray keys As Object()) As Object
            Return Member("Condenser", keys)
        End Function
        Public Function [Condenser2](ByVal ParamArray keys As Object()) As Object
            Return Member("Condenser2", keys)
        End Function
        Public Function [CondenserType](ByVal ParamArray keys As Object()) As Object
            Return Member("CondenserType", keys)
        End Function
        Public Function [CondType](ByVal ParamArray keys As Object()) As Object
            Return Member("CondType", keys)
        End Function
        Public Function [ConeHeight](ByVal ParamArray keys As Object()) As Object
            Return Member("ConeHeight", keys)
        End Function
        Public Function [ConfigSwitchMsg](ByVal ParamArray keys As Object()) As Object
            Return Member("ConfigSwitchMsg", keys)
        End Function
        Public Function [ConfigSwitchOK](ByVal ParamArray keys As Object()) As Object
            Return Member("ConfigSwitchOK", keys)
        End Function
        Public Function [Configuration](ByVal ParamArray keys As Object()) As Object
            Return Member("Configuration", keys)
        End Function
        Public Function [Connection](ByVal ParamArray keys As Object()) As Object
            Return Member("Connection", keys)
        End Function
        Public Function [ConnectionSet](ByVal ParamArray keys As Object()) As Object
            Return Member("ConnectionSet", keys)
        End Function
        Public Function [Cont](ByVal ParamArray keys As Object()) As Object
            Return Member("Cont", keys)
        End Function
        Public Function [ContParam](ByVal ParamArray keys As Object()) As Object
            Return Member("ContParam", keys)
        End Function
        Public Function [Controller](ByVal ParamArray keys As Object()) As Object
            Return Member("Controller", keys)
        End Function
        Public Function [Controllers](ByVal ParamArray keys As Object()) As Object
            Return Member("Controllers", keys)
        End Function
        Public Function [ControllersValid](ByVal ParamArray keys As Object()) As Object
            Return Member("ControllersValid", keys)
        End Function
        Public Function [Converged](ByVal ParamArray keys As Object()) As Object
            Return Member("Converged", keys)
        End Function
        Public Function [Correlation](ByVal ParamArray keys As Object()) As Object
            Return Member("Correlation", keys)
        End Function
        Public Function [Cp](ByVal ParamArray keys As Object()) As Object
            Return Member("Cp", keys)
        End Function
        Public Function [Cp_mass](ByVal ParamArray keys As Object()) As Object
            Return Member("Cp_mass", keys)
        End Function
        Public Function [CpCool](ByVal ParamArray keys As Object()) As Object
            Return Member("CpCool", keys)
        End Function
        Public Function [CPLDIP_A](ByVal ParamArray keys As Object()) As Object
            Return Member("CPLDIP_A", keys)
        End Function
        Public Function [CPLDIP_B](ByVal ParamArray keys As Object()) As Object
            Return Member("CPLDIP_B", keys)
        End Function
        Public Function [CPLDIP_C](ByVal ParamArray keys As Object()) As Object
            Return Member("CPLDIP_C", keys)
        End Function
        Public Function [CPLDIP_D](ByVal ParamArray keys As Object()) As Object
            Return Member("CPLDIP_D", keys)
        End Function
        Public Function [CPLDIP_E](ByVal ParamArray keys As Object()) As Object
            Return Member("CPLDIP_E", keys)
        End Function
        Public Function [CPLDIP_Tlower](ByVal ParamArray keys As Object()) As Object
            Return Member("CPLDIP_Tlower", keys)
        End Function
        Public Function [CPLDIP_Tupper](ByVal ParamArray keys As Object()) As Object
            Return Member("CPLDIP_Tupper", keys)
        End Function
        Public Function [CpMedCoolCoils](ByVal ParamArray keys As Object()) As Object
            Return Member("CpMedCoolCoils", keys)
        End Function
        Public Function [CpMedCoolExtHX](ByVal ParamArray keys As Object()) As Object
            Return Member("CpMedCoolExtHX", keys)
        End Function
        Public Function [CpMedCoolJacket](ByVal ParamArray keys As Object()) As Object
            Return Member("CpMedCoolJacket", keys)
        End Function
        Public Function [CpMedHeatCoils](ByVal ParamArray keys As Object()) As Object
            Return Member("CpMedHeatCoils", keys)
        End Function
        Public Function [CpMedHeatExtHX](ByVal ParamArray keys As Object()) As Object
            Return Member("CpMedHeatExtHX", keys)
        End Function
        Public Function [CpMedHeatJacket](ByVal ParamArray keys As Object()) As Object
            Return Member("CpMedHeatJacket", keys)
        End Function
        Public Function [Cr](ByVal ParamArray keys As Object()) As Object
            Return Member("Cr", keys)
        End Function
        Public Function [CStoich](ByVal ParamArray keys As Object()) As Object
            Return Member("CStoich", keys)
        End Function
        Public Function [CurrentExperiment](ByVal ParamArray keys As Object()) As Object
            Return Member("CurrentExperiment", keys)
        End Function
        Public Function [CurrentFittingCase](ByVal ParamArray keys As Object()) As Object
            Return Member("CurrentFittingCase", keys)
        End Function
        Public Function [CurrentTime](ByVal ParamArray keys As Object()) As Object
            Return Member("CurrentTime", keys)
        End Function
        Public Function [Custom](ByVal ParamArray keys As Object()) As Object
            Return Member("Custom", keys)
        End Function
        Public Function [CustomPlotDesc](ByVal ParamArray keys As Object()) As Object
            Return Member("CustomPlotDesc", keys)
        End Function
        Public Function [CustomPlotNames](ByVal ParamArray keys As Object()) As Object
            Return Member("CustomPlotNames", keys)
        End Function
        Public Function [CustomSet](ByVal ParamArray keys As Object()) As Object
            Return Member("CustomSet", keys)
        End Function
        Public Function [CustomVars](ByVal ParamArray keys As Object()) As Object
            Return Member("CustomVars", keys)
        End Function
        Public Function [D](ByVal ParamArray keys As Object()) As Object
            Return Member("D", keys)
        End Function
        Public Function [DCEAreaPct](ByVal ParamArray keys As Object()) As Object
            Return Member("DCEAreaPct", keys)
        End Function
        Public Function [DeckThck](ByVal ParamArray keys As Object()) As Object
            Return Member("DeckThck", keys)
        End Function
        Public Function [DefaultControllers](ByVal ParamArray keys As Object()) As Object
            Return Member("DefaultControllers", keys)
        End Function
        Public Function [DefaultLower](ByVal ParamArray keys As Object()) As Object
            Return Member("DefaultLower", keys)
        End Function
        Public Function [DefaultUOM](ByVal ParamArray keys As Object()) As Object
            Return Member("DefaultUOM", keys)
        End Function
        Public Function [DefaultUpper](ByVal ParamArray keys As Object()) As Object
            Return Member("DefaultUpper", keys)
        End Function
        Public Function [DefaultVal](ByVal ParamArray keys As Object()) As Object
            Return Member("DefaultVal", keys)
        End Function
        Public Function [DerivTime](ByVal ParamArray keys As Object()) As Object
            Return Member("DerivTime", keys)
        End Function
        Public Function [Df](ByVal ParamArray keys As Object()) As Object
            Return Member("Df", keys)
        End Function
        Public Function [dHOpt](ByVal ParamArray keys As Object()) As Object
            Return Member("dHOpt", keys)
        End Function
        Public Function [dHRxnRef](ByVal ParamArray keys As Object()) As Object
            Return Member("dHRxnRef", keys)
        End Function
        Public Function [DHRxnSet](ByVal ParamArray keys As Object()) As Object
            Return Member("DHRxnSet", keys)
        End Function
        Public Function [DHydCoolCoils](ByVal ParamArray keys As Object()) As Object
            Return Member("DHydCoolCoils", keys)
        End Function
        Public Function [DHydCoolJacket](ByVal ParamArray keys As Object()) As Object
            Return Member("DHydCoolJacket", keys)
        End Function
        Public Function [DHydHeatCoils](ByVal ParamArray keys As Object()) As Object
            Return Member("DHydHeatCoils", keys)
        End Function
        Public Function [DHydHeatJacket](ByVal ParamArray keys As Object()) As Object
            Return Member("DHydHeatJacket", keys)
        End Function
        Public Function [Diameter](ByVal ParamArray keys As Object()) As Object
            Return Member("Diameter", keys)
        End Function
        Public Function [Din](ByVal ParamArray keys As Object()) As Object
            Return Member("Din", keys)
        End Function
        Public Function [Direct](ByVal ParamArray keys As Object()) As Object
            Return Member("Direct", keys)
        End Function
        Public Function [DistRecCompBasis](ByVal ParamArray keys As Object()) As Object
            Return Member("DistRecCompBasis", keys)
        End Function
        Public Function [DistRecRecycle](ByVal ParamArray keys As Object()) As Object
            Return Member("DistRecRecycle", keys)
        End Function
        Public Function [DistRecv](ByVal ParamArray keys As Object()) As Object
            Return Member("DistRecv", keys)
        End Function
        Public Function [DistRecvs](ByVal ParamArray keys As Object()) As Object
            Return Member("DistRecvs", keys)
        End Function
        Public Function [DistRecvStream](ByVal ParamArray keys As Object()) As Object
            Return Member("DistRecvStream", keys)
        End Function
        Public Function [DNLDIP_A](ByVal ParamArray keys As Object()) As Object
            Return Member("DNLDIP_A", keys)
        End Function
        Public Function [DNLDIP_B](ByVal ParamArray keys As Object()) As Object
            Return Member("DNLDIP_B", keys)
        End Function
        Public Function [DNLDIP_C](ByVal ParamArray keys As Object()) As Object
            Return Member("DNLDIP_C", keys)
        End Function
        Public Function [DNLDIP_D](ByVal ParamArray keys As Object()) As Object
            Return Member("DNLDIP_D", keys)
        End Function
        Public Function [DNLDIP_E](ByVal ParamArray keys As Object()) As Object
            Return Member("DNLDIP_E", keys)
        End Function
        Public Function [DNLDIP_Tlower](ByVal ParamArray keys As Object()) As Object
            Return Member("DNLDIP_Tlower", keys)
        End Function
        Public Function [DNLDIP_Tupper](ByVal ParamArray keys As Object()) As Object
            Return Member("DNLDIP_Tupper", keys)
        End Function
        Public Function [DNussCoolCoils](ByVal ParamArray keys As Object()) As Object
            Return Member("DNussCoolCoils", keys)
        End Function
        Public Function [DNussCoolJacket](ByVal ParamArray keys As Object()) As Object
            Return Member("DNussCoolJacket", keys)
        End Function
        Public Function [DNussHeatCoils](ByVal ParamArray keys As Object()) As Object
            Return Member("DNussHeatCoils", keys)
        End Function
        Public Function [DNussHeatJacket](ByVal ParamArray keys As Object()) As Object
            Return Member("DNussHeatJacket", keys)
        End Function
        Public Function [DNussPot](ByVal ParamArray keys As Object()) As Object
            Return Member("DNussPot", keys)
        End Function
        Public Function [DosageAmount](ByVal ParamArray keys As Object()) As Object
            Return Member("DosageAmount", keys)
        End Function
        Public Function [DosageInterval](ByVal ParamArray keys As Object()) As Object
            Return Member("DosageInterval", keys)
        End Function
        Public Function [DosageTime](ByVal ParamArray keys As Object()) As Object
            Return Member("DosageTime", keys)
        End Function
        Public Function [DosageUnits](ByVal ParamArray keys As Object()) As Object
            Return Member("DosageUnits", keys)
        End Function
        Public Function [DosesBS](ByVal ParamArray keys As Object()) As Object
            Return Member("DosesBS", keys)
        End Function
        Public Function [DPCol](ByVal ParamArray keys As Object()) As Object
            Return Member("DPCol", keys)
        End Function
        Public Function [DPStage](ByVal ParamArray keys As Object()) As Object
            Return Member("DPStage", keys)
        End Function
        Public Function [Dr](ByVal ParamArray keys As Object()) As Object
            Return Member("Dr", keys)
        End Function
        Public Function [Drum](ByVal ParamArray keys As Object()) As Object
            Return Member("Drum", keys)
        End Function
        Public Function [DrumDumpL1Recv](ByVal ParamArray keys As Object()) As Object
            Return Member("DrumDumpL1Recv", keys)
        End Function
        Public Function [DrumDumpL2Recv](ByVal ParamArray keys As Object()) As Object
            Return Member("DrumDumpL2Recv", keys)
        End Function
        Public Function [DrumDumpLRecv](ByVal ParamArray keys As Object()) As Object
            Return Member("DrumDumpLRecv", keys)
        End Function
        Public Function [DrumFinalCond](ByVal ParamArray keys As Object()) As Object
            Return Member("DrumFinalCond", keys)
        End Function
        Public Function [DrumFinalCondRec](ByVal ParamArray keys As Object()) As Object
            Return Member("DrumFinalCondRec", keys)
        End Function
        Public Function [DrumKLLSpec](ByVal ParamArray keys As Object()) As Object
            Return Member("DrumKLLSpec", keys)
        End Function
        Public Function [DrumLiq1Out](ByVal ParamArray keys As Object()) As Object
            Return Member("DrumLiq1Out", keys)
        End Function
        Public Function [DrumLiqOut](ByVal ParamArray keys As Object()) As Object
            Return Member("DrumLiqOut", keys)
        End Function
        Public Function [DrumVolFracInitial](ByVal ParamArray keys As Object()) As Object
            Return Member("DrumVolFracInitial", keys)
        End Function
        Public Function [DTEq](ByVal ParamArray keys As Object()) As Object
            Return Member("DTEq", keys)
        End Function
        Public Function [DummyCustomVar](ByVal ParamArray keys As Object()) As Object
            Return Member("DummyCustomVar", keys)
        End Function
        Public Function [DummyDose](ByVal ParamArray keys As Object()) As Object
            Return Member("DummyDose", keys)
        End Function
        Public Function [Duration](ByVal ParamArray keys As Object()) As Object
            Return Member("Duration", keys)
        End Function
        Public Function [Duty](ByVal ParamArray keys As Object()) As Object
            Return Member("Duty", keys)
        End Function
        Public Function [DutyCoolCoils](ByVal ParamArray keys As Object()) As Object
            Return Member("DutyCoolCoils", keys)
        End Function
        Public Function [DutyCoolExtHX](ByVal ParamArray keys As Object()) As Object
            Return Member("DutyCoolExtHX", keys)
        End Function
        Public Function [DutyCoolJacket](ByVal ParamArray keys As Object()) As Object
            Return Member("DutyCoolJacket", keys)
        End Function
        Public Function [DutyHeatCoils](ByVal ParamArray keys As Object()) As Object
            Return Member("DutyHeatCoils", keys)
        End Function
        Public Function [DutyHeatExtHX](ByVal ParamArray keys As Object()) As Object
            Return Member("DutyHeatExtHX", keys)
        End Function
        Public Function [DutyHeatJacket](ByVal ParamArray keys As Object()) As Object
            Return Member("DutyHeatJacket", keys)
        End Function
        Public Function [DutyValues](ByVal ParamArray keys As Object()) As Object
            Return Member("DutyValues", keys)
        End Function
        Public Function [DutyValuesCalc](ByVal ParamArray keys As Object()) As Object
            Return Member("DutyValuesCalc", keys)
        End Function
        Public Function [Eff](ByVal ParamArray keys As Object()) As Object
            Return Member("Eff", keys)
        End Function
        Public Function [Effc](ByVal ParamArray keys As Object()) As Object
            Return Member("Effc", keys)
        End Function
        Public Function [EfficienciesValid](ByVal ParamArray keys As Object()) As Object
            Return Member("EfficienciesValid", keys)
        End Function
        Public Function [EffMethod](ByVal ParamArray keys As Object()) As Object
            Return Member("EffMethod", keys)
        End Function
        Public Function [EffType](ByVal ParamArray keys As Object()) As Object
            Return Member("EffType", keys)
        End Function
        Public Function [EndCondition](ByVal ParamArray keys As Object()) As Object
            Return Member("EndCondition", keys)
        End Function
        Public Function [EndStage](ByVal ParamArray keys As Object()) As Object
            Return Member("EndStage", keys)
        End Function
        Public Function [EndTime](ByVal ParamArray keys As Object()) As Object
            Return Member("EndTime", keys)
        End Function
        Public Function [EqnTol](ByVal ParamArray keys As Object()) As Object
            Return Member("EqnTol", keys)
        End Function
        Public Function [EstimatedVal](ByVal ParamArray keys As Object()) As Object
            Return Member("EstimatedVal", keys)
        End Function
        Public Function [EstimatedVarsSet](ByVal ParamArray keys As Object()) As Object
            Return Member("EstimatedVarsSet", keys)
        End Function
        Public Function [Estimation_Solver](ByVal ParamArray keys As Object()) As Object
            Return Member("Estimation_Solver", keys)
        End Function
        Public Function [EstimationPrintLevel](ByVal ParamArray keys As Object()) As Object
            Return Member("EstimationPrintLevel", keys)
        End Function
        Public Function [ExcludeFromExperiment](ByVal ParamArray keys As Object()) As Object
            Return Member("ExcludeFromExperiment", keys)
        End Function
        Public Function [ExperimentActive](ByVal ParamArray keys As Object()) As Object
            Return Member("ExperimentActive", keys)
        End Function
        Public Function [ExperimentDesc](ByVal ParamArray keys As Object()) As Object
            Return Member("ExperimentDesc", keys)
        End Function
        Public Function [ExperimentResults](ByVal ParamArray keys As Object()) As Object
            Return Member("ExperimentResults", keys)
        End Function
        Public Function [Experiments](ByVal ParamArray keys As Object()) As Object
            Return Member("Experiments", keys)
        End Function
        Public Function [ExperimentSpec](ByVal ParamArray keys As Object()) As Object
            Return Member("ExperimentSpec", keys)
        End Function
        Public Function [ExperimentsSet](ByVal ParamArray keys As Object()) As Object
            Return Member("ExperimentsSet", keys)
        End Function
        Public Function [ExperimentsValid](ByVal ParamArray keys As Object()) As Object
            Return Member("ExperimentsValid", keys)
        End Function
        Public Function [ExperimentWeight](ByVal ParamArray keys As Object()) As Object
            Return Member("ExperimentWeight", keys)
        End Function
        Public Function [Exponent](ByVal ParamArray keys As Object()) As Object
            Return Member("Exponent", keys)
        End Function
        Public Function [ExponentRev](ByVal ParamArray keys As Object()) As Object
            Return Member("ExponentRev", keys)
        End Function
        Public Function [ExternalChargeStreams](ByVal ParamArray keys As Object()) As Object
            Return Member("ExternalChargeStreams", keys)
        End Function
        Public Function [ExternalChargeStreamsValid](ByVal ParamArray keys As Object()) As Object
            Return Member("ExternalChargeStreamsValid", keys)
        End Function
        Public Function [ExtHXCooling](ByVal ParamArray keys As Object()) As Object
            Return Member("ExtHXCooling", keys)
        End Function
        Public Function [ExtHXCoolingValid](ByVal ParamArray keys As Object()) As Object
            Return Member("ExtHXCoolingValid", keys)
        End Function
        Public Function [ExtHXCoolOpt](ByVal ParamArray keys As Object()) As Object
            Return Member("ExtHXCoolOpt", keys)
        End Function
        Public Function [ExtHXHeating](ByVal ParamArray keys As Object()) As Object
            Return Member("ExtHXHeating", keys)
        End Function
        Public Function [ExtHXHeatingValid](ByVal ParamArray keys As Object()) As Object
            Return Member("ExtHXHeatingValid", keys)
        End Function
        Public Function [ExtHXHeatOpt](ByVal ParamArray keys As Object()) As Object
            Return Member("ExtHXHeatOpt", keys)
        End Function
        Public Function [ExtHXSteamLatentHeat](ByVal ParamArray keys As Object()) As Object
            Return Member("ExtHXSteamLatentHeat", keys)
        End Function
        Public Function [ExtHXSteamLimit](ByVal ParamArray keys As Object()) As Object
            Return Member("ExtHXSteamLimit", keys)
        End Function
        Public Function [ExtHXSteamSpec](ByVal ParamArray keys As Object()) As Object
            Return Member("ExtHXSteamSpec", keys)
        End Function
        Public Function [F](ByVal ParamArray keys As Object()) As Object
            Return Member("F", keys)
        End Function
        Public Function [False](ByVal ParamArray keys As Object()) As Object
            Return Member("False", keys)
        End Function
        Public Function [FBoilupHeatCoils](ByVal ParamArray keys As Object()) As Object
            Return Member("FBoilupHeatCoils", keys)
        End Function
        Public Function [FBoilupHeatExtHX](ByVal ParamArray keys As Object()) As Object
            Return Member("FBoilupHeatExtHX", keys)
        End Function
        Public Function [FBoilupHeatJacket](ByVal ParamArray keys As Object()) As Object
            Return Member("FBoilupHeatJacket", keys)
        End Function
        Public Function [FCool](ByVal ParamArray keys As Object()) As Object
            Return Member("FCool", keys)
        End Function
        Public Function [fCoolCoils](ByVal ParamArray keys As Object()) As Object
            Return Member("fCoolCoils", keys)
        End Function
        Public Function [fCoolJacket](ByVal ParamArray keys As Object()) As Object
            Return Member("fCoolJacket", keys)
        End Function
        Public Function [fD](ByVal ParamArray keys As Object()) As Object
            Return Member("fD", keys)
        End Function
        Public Function [fHeatCoils](ByVal ParamArray keys As Object()) As Object
            Return Member("fHeatCoils", keys)
        End Function
        Public Function [fHeatJacket](ByVal ParamArray keys As Object()) As Object
            Return Member("fHeatJacket", keys)
        End Function
        Public Function [FilmHTCOptCoolCoils](ByVal ParamArray keys As Object()) As Object
            Return Member("FilmHTCOptCoolCoils", keys)
        End Function
        Public Function [FilmHTCOptCoolJacket](ByVal ParamArray keys As Object()) As Object
            Return Member("FilmHTCOptCoolJacket", keys)
        End Function
        Public Function [FilmHTCOptHeatCoils](ByVal ParamArray keys As Object()) As Object
            Return Member("FilmHTCOptHeatCoils", keys)
        End Function
        Public Function [FilmHTCOptHeatJacket](ByVal ParamArray keys As Object()) As Object
            Return Member("FilmHTCOptHeatJacket", keys)
        End Function
        Public Function [FilmHTCOptPot](ByVal ParamArray keys As Object()) As Object
            Return Member("FilmHTCOptPot", keys)
        End Function
        Public Function [Fin](ByVal ParamArray keys As Object()) As Object
            Return Member("Fin", keys)
        End Function
        Public Function [FinalConditionsValid](ByVal ParamArray keys As Object()) As Object
            Return Member("FinalConditionsValid", keys)
        End Function
        Public Function [FittingCases](ByVal ParamArray keys As Object()) As Object
            Return Member("FittingCases", keys)
        End Function
        Public Function [FittingCasesSet](ByVal ParamArray keys As Object()) As Object
            Return Member("FittingCasesSet", keys)
        End Function
        Public Function [FittingCasesValid](ByVal ParamArray keys As Object()) As Object
            Return Member("FittingCasesValid", keys)
        End Function
        Public Function [FittingInProgress](ByVal ParamArray keys As Object()) As Object
            Return Member("FittingInProgress", keys)
        End Function
        Public Function [FittingOption](ByVal ParamArray keys As Object()) As Object
            Return Member("FittingOption", keys)
        End Function
        Public Function [FittingResultsPresent](ByVal ParamArray keys As Object()) As Object
            Return Member("FittingResultsPresent", keys)
        End Function
        Public Function [FixedPHoldupFlowMeth](ByVal ParamArray keys As Object()) As Object
            Return Member("FixedPHoldupFlowMeth", keys)
        End Function
        Public Function [Fl1out](ByVal ParamArray keys As Object()) As Object
            Return Member("Fl1out", keys)
        End Function
        Public Function [Fl1out_OP](ByVal ParamArray keys As Object()) As Object
            Return Member("Fl1out_OP", keys)
        End Function
        Public Function [Fl2out](ByVal ParamArray keys As Object()) As Object
            Return Member("Fl2out", keys)
        End Function
        Public Function [Fl2out_OP](ByVal ParamArray keys As Object()) As Object
            Return Member("Fl2out_OP", keys)
        End Function
        Public Function [FldClcMth](ByVal ParamArray keys As Object()) As Object
            Return Member("FldClcMth", keys)
        End Function
        Public Function [Flood_Calc](ByVal ParamArray keys As Object()) As Object
            Return Member("Flood_Calc", keys)
        End Function
        Public Function [FloodFrac](ByVal ParamArray keys As Object()) As Object
            Return Member("FloodFrac", keys)
        End Function
        Public Function [FloodFrac_OP](ByVal ParamArray keys As Object()) As Object
            Return Member("FloodFrac_OP", keys)
        End Function
        Public Function [Flout](ByVal ParamArray keys As Object()) As Object
            Return Member("Flout", keys)
        End Function
        Public Function [Flout_OP](ByVal ParamArray keys As Object()) As Object
            Return Member("Flout_OP", keys)
        End Function
        Public Function [FlowBasis](ByVal ParamArray keys As Object()) As Object
            Return Member("FlowBasis", keys)
        End Function
        Public Function [Fm](ByVal ParamArray keys As Object()) As Object
            Return Member("Fm", keys)
        End Function
        Public Function [FmBoilupHeatCoils](ByVal ParamArray keys As Object()) As Object
            Return Member("FmBoilupHeatCoils", keys)
        End Function
        Public Function [FmBoilupHeatExtHX](ByVal ParamArray keys As Object()) As Object
            Return Member("FmBoilupHeatExtHX", keys)
        End Function
        Public Function [FmBoilupHeatJacket](ByVal ParamArray keys As Object()) As Object
            Return Member("FmBoilupHeatJacket", keys)
        End Function
        Public Function [FMExtHX](ByVal ParamArray keys As Object()) As Object
            Return Member("FMExtHX", keys)
        End Function
        Public Function [FmExtHX_calc](ByVal ParamArray keys As Object()) As Object
            Return Member("FmExtHX_calc", keys)
        End Function
        Public Function [Fmin](ByVal ParamArray keys As Object()) As Object
            Return Member("Fmin", keys)
        End Function
        Public Function [Fml1out](ByVal ParamArray keys As Object()) As Object
            Return Member("Fml1out", keys)
        End Function
        Public Function [Fml1out_OP](ByVal ParamArray keys As Object()) As Object
            Return Member("Fml1out_OP", keys)
        End Function
        Public Function [Fml2out](ByVal ParamArray keys As Object()) As Object
            Return Member("Fml2out", keys)
        End Function
        Public Function [Fml2out_OP](ByVal ParamArray keys As Object()) As Object
            Return Member("Fml2out_OP", keys)
        End Function
        Public Function [Fmlout](ByVal ParamArray keys As Object()) As Object
            Return Member("Fmlout", keys)
        End Function
        Public Function [Fmlout_OP](ByVal ParamArray keys As Object()) As Object
            Return Member("Fmlout_OP", keys)
        End Function
        Public Function [FmMedCoolCoils](ByVal ParamArray keys As Object()) As Object
            Return Member("FmMedCoolCoils", keys)
        End Function
        Public Function [FmMedCoolCoils_calc](ByVal ParamArray keys As Object()) As Object
            Return Member("FmMedCoolCoils_calc", keys)
        End Function
        Public Function [FmMedCoolExtHX](ByVal ParamArray keys As Object()) As Object
            Return Member("FmMedCoolExtHX", keys)
        End Function
        Public Function [FmMedCoolExtHX_calc](ByVal ParamArray keys As Object()) As Object
            Return Member("FmMedCoolExtHX_calc", keys)
        End Function
        Public Function [FmMedCoolJacket](ByVal ParamArray keys As Object()) As Object
            Return Member("FmMedCoolJacket", keys)
        End Function
        Public Function [FmMedCoolJacket_calc](ByVal ParamArray keys As Object()) As Object
            Return Member("FmMedCoolJacket_calc", keys)
        End Function
        Public Function [FmMedHeatCoils](ByVal ParamArray keys As Object()) As Object
            Return Member("FmMedHeatCoils", keys)
        End Function
        Public Function [FmMedHeatCoils_calc](ByVal ParamArray keys As Object()) As Object
            Return Member("FmMedHeatCoils_calc", keys)
        End Function
        Public Function [FmMedHeatExtHX](ByVal ParamArray keys As Object()) As Object
            Return Member("FmMedHeatExtHX", keys)
        End Function
        Public Function [FmMedHeatExtHX_calc](ByVal ParamArray keys As Object()) As Object
            Return Member("FmMedHeatExtHX_calc", keys)
        End Function
        Public Function [FmMedHeatJacket](ByVal ParamArray keys As Object()) As Object
            Return Member("FmMedHeatJacket", keys)
        End Function
        Public Function [FmMedHeatJacket_calc](ByVal ParamArray keys As Object()) As Object
            Return Member("FmMedHeatJacket_calc", keys)
        End Function
        Public Function [FmR](ByVal ParamArray keys As Object()) As Object
            Return Member("FmR", keys)
        End Function
        Public Function [FmRDist](ByVal ParamArray keys As Object()) As Object
            Return Member("FmRDist", keys)
        End Function
        Public Function [FmRDist1](ByVal ParamArray keys As Object()) As Object
            Return Member("FmRDist1", keys)
        End Function
        Public Function [FmRDist2](ByVal ParamArray keys As Object()) As Object
            Return Member("FmRDist2", keys)
        End Function
        Public Function [FmRReflux](ByVal ParamArray keys As Object()) As Object
            Return Member("FmRReflux", keys)
        End Function
        Public Function [FmRReflux1](ByVal ParamArray keys As Object()) As Object
            Return Member("FmRReflux1", keys)
        End Function
        Public Function [FmRReflux2](ByVal ParamArray keys As Object()) As Object
            Return Member("FmRReflux2", keys)
        End Function
        Public Function [FmSteamHeatCoils](ByVal ParamArray keys As Object()) As Object
            Return Member("FmSteamHeatCoils", keys)
        End Function
        Public Function [FmSteamHeatCoils_calc](ByVal ParamArray keys As Object()) As Object
            Return Member("FmSteamHeatCoils_calc", keys)
        End Function
        Public Function [FmSteamHeatExtHX](ByVal ParamArray keys As Object()) As Object
            Return Member("FmSteamHeatExtHX", keys)
        End Function
        Public Function [FmSteamHeatExtHX_calc](ByVal ParamArray keys As Object()) As Object
            Return Member("FmSteamHeatExtHX_calc", keys)
        End Function
        Public Function [FmSteamHeatJacket](ByVal ParamArray keys As Object()) As Object
            Return Member("FmSteamHeatJacket", keys)
        End Function
        Public Function [FmSteamHeatJacket_calc](ByVal ParamArray keys As Object()) As Object
            Return Member("FmSteamHeatJacket_calc", keys)
        End Function
        Public Function [Fmv_out](ByVal ParamArray keys As Object()) As Object
            Return Member("Fmv_out", keys)
        End Function
        Public Function [Fmvout](ByVal ParamArray keys As Object()) As Object
            Return Member("Fmvout", keys)
        End Function
        Public Function [Fmvout_OP](ByVal ParamArray keys As Object()) As Object
            Return Member("Fmvout_OP", keys)
        End Function
        Public Function [FoamFac](ByVal ParamArray keys As Object()) As Object
            Return Member("FoamFac", keys)
        End Function
        Public Function [fPot](ByVal ParamArray keys As Object()) As Object
            Return Member("fPot", keys)
        End Function
        Public Function [FracVapHeatExtHX](ByVal ParamArray keys As Object()) As Object
            Return Member("FracVapHeatExtHX", keys)
        End Function
        Public Function [FRDist](ByVal ParamArray keys As Object()) As Object
            Return Member("FRDist", keys)
        End Function
        Public Function [FRDist1](ByVal ParamArray keys As Object()) As Object
            Return Member("FRDist1", keys)
        End Function
        Public Function [FRDist2](ByVal ParamArray keys As Object()) As Object
            Return Member("FRDist2", keys)
        End Function
        Public Function [FRReflux](ByVal ParamArray keys As Object()) As Object
            Return Member("FRReflux", keys)
        End Function
        Public Function [FRReflux1](ByVal ParamArray keys As Object()) As Object
            Return Member("FRReflux1", keys)
        End Function
        Public Function [FRReflux2](ByVal ParamArray keys As Object()) As Object
            Return Member("FRReflux2", keys)
        End Function
        Public Function [Fv](ByVal ParamArray keys As Object()) As Object
            Return Member("Fv", keys)
        End Function
        Public Function [Fv_out](ByVal ParamArray keys As Object()) As Object
            Return Member("Fv_out", keys)
        End Function
        Public Function [Fvout](ByVal ParamArray keys As Object()) As Object
            Return Member("Fvout", keys)
        End Function
        Public Function [Fvout_OP](ByVal ParamArray keys As Object()) As Object
            Return Member("Fvout_OP", keys)
        End Function
        Public Function [Gain](ByVal ParamArray keys As Object()) As Object
            Return Member("Gain", keys)
        End Function
        Public Function [GeometrySpec](ByVal ParamArray keys As Object()) As Object
            Return Member("GeometrySpec", keys)
        End Function
        Public Function [GLHHW](ByVal ParamArray keys As Object()) As Object
            Return Member("GLHHW", keys)
        End Function
        Public Function [Global](ByVal ParamArray keys As Object()) As Object
            Return Member("Global", keys)
        End Function
        Public Function [H](ByVal ParamArray keys As Object()) As Object
            Return Member("H", keys)
        End Function
        Public Function [HaveRefluxDumpRecv](ByVal ParamArray keys As Object()) As Object
            Return Member("HaveRefluxDumpRecv", keys)
        End Function
        Public Function [HeadType](ByVal ParamArray keys As Object()) As Object
            Return Member("HeadType", keys)
        End Function
        Public Function [HeatCap](ByVal ParamArray keys As Object()) As Object
            Return Member("HeatCap", keys)
        End Function
        Public Function [HeatCapSec](ByVal ParamArray keys As Object()) As Object
            Return Member("HeatCapSec", keys)
        End Function
        Public Function [HeatCapSections](ByVal ParamArray keys As Object()) As Object
            Return Member("HeatCapSections", keys)
        End Function
        Public Function [HeatLoss](ByVal ParamArray keys As Object()) As Object
            Return Member("HeatLoss", keys)
        End Function
        Public Function [HeatTransfer](ByVal ParamArray keys As Object()) As Object
            Return Member("HeatTransfer", keys)
        End Function
        Public Function [HeatTransferValid](ByVal ParamArray keys As Object()) As Object
            Return Member("HeatTransferValid", keys)
        End Function
        Public Function [HETP](ByVal ParamArray keys As Object()) As Object
            Return Member("HETP", keys)
        End Function
        Public Function [HFilmFixCoolCoils](ByVal ParamArray keys As Object()) As Object
            Return Member("HFilmFixCoolCoils", keys)
        End Function
        Public Function [HFilmFixCoolJacket](ByVal ParamArray keys As Object()) As Object
            Return Member("HFilmFixCoolJacket", keys)
        End Function
        Public Function [HFilmFixHeatCoils](ByVal ParamArray keys As Object()) As Object
            Return Member("HFilmFixHeatCoils", keys)
        End Function
        Public Function [HFilmFixHeatJacket](ByVal ParamArray keys As Object()) As Object
            Return Member("HFilmFixHeatJacket", keys)
        End Function
        Public Function [HFilmFixPot](ByVal ParamArray keys As Object()) As Object
            Return Member("HFilmFixPot", keys)
        End Function
        Public Function [HiErrors](ByVal ParamArray keys As Object()) As Object
            Return Member("HiErrors", keys)
        End Function
        Public Function [HlActAr](ByVal ParamArray keys As Object()) As Object
            Return Member("HlActAr", keys)
        End Function
        Public Function [HlDia](ByVal ParamArray keys As Object()) As Object
            Return Member("HlDia", keys)
        End Function
        Public Function [HoldupBasis](ByVal ParamArray keys As Object()) As Object
            Return Member("HoldupBasis", keys)
        End Function
        Public Function [HoldupMass](ByVal ParamArray keys As Object()) As Object
            Return Member("HoldupMass", keys)
        End Function
        Public Function [HoldupMole](ByVal ParamArray keys As Object()) As Object
            Return Member("HoldupMole", keys)
        End Function
        Public Function [HoldupSec](ByVal ParamArray keys As Object()) As Object
            Return Member("HoldupSec", keys)
        End Function
        Public Function [HoldupSections](ByVal ParamArray keys As Object()) As Object
            Return Member("HoldupSections", keys)
        End Function
        Public Function [HoldupVol](ByVal ParamArray keys As Object()) As Object
            Return Member("HoldupVol", keys)
        End Function
        Public Function [Hp](ByVal ParamArray keys As Object()) As Object
            Return Member("Hp", keys)
        End Function
        Public Function [HpOption](ByVal ParamArray keys As Object()) As Object
            Return Member("HpOption", keys)
        End Function
        Public Function [HT](ByVal ParamArray keys As Object()) As Object
            Return Member("HT", keys)
        End Function
        Public Function [HTCCoolCoils](ByVal ParamArray keys As Object()) As Object
            Return Member("HTCCoolCoils", keys)
        End Function
        Public Function [HTCCoolJacket](ByVal ParamArray keys As Object()) As Object
            Return Member("HTCCoolJacket", keys)
        End Function
        Public Function [HTCHeatCoils](ByVal ParamArray keys As Object()) As Object
            Return Member("HTCHeatCoils", keys)
        End Function
        Public Function [HTCHeatJacket](ByVal ParamArray keys As Object()) As Object
            Return Member("HTCHeatJacket", keys)
        End Function
        Public Function [HTMode](ByVal ParamArray keys As Object()) As Object
            Return Member("HTMode", keys)
        End Function
        Public Function [HTModeCoils](ByVal ParamArray keys As Object()) As Object
            Return Member("HTModeCoils", keys)
        End Function
        Public Function [HTModeExtHX](ByVal ParamArray keys As Object()) As Object
            Return Member("HTModeExtHX", keys)
        End Function
        Public Function [HTModeJacket](ByVal ParamArray keys As Object()) As Object
            Return Member("HTModeJacket", keys)
        End Function
        Public Function [HUnits](ByVal ParamArray keys As Object()) As Object
            Return Member("HUnits", keys)
        End Function
        Public Function [Hw](ByVal ParamArray keys As Object()) As Object
            Return Member("Hw", keys)
        End Function
        Public Function [HYP_MaxIter](ByVal ParamArray keys As Object()) As Object
            Return Member("HYP_MaxIter", keys)
        End Function
        Public Function [HYP_MaxLineSearches](ByVal ParamArray keys As Object()) As Object
            Return Member("HYP_MaxLineSearches", keys)
        End Function
        Public Function [HYP_OptTol](ByVal ParamArray keys As Object()) As Object
            Return Member("HYP_OptTol", keys)
        End Function
        Public Function [HYP_PrintLevel](ByVal ParamArray keys As Object()) As Object
            Return Member("HYP_PrintLevel", keys)
        End Function
        Public Function [HYP_QPMode](ByVal ParamArray keys As Object()) As Object
            Return Member("HYP_QPMode", keys)
        End Function
        Public Function [HYP_StepSize](ByVal ParamArray keys As Object()) As Object
            Return Member("HYP_StepSize", keys)
        End Function
        Public Function [ID](ByVal ParamArray keys As Object()) As Object
            Return Member("ID", keys)
        End Function
        Public Function [IgnoreCatVol](ByVal ParamArray keys As Object()) As Object
            Return Member("IgnoreCatVol", keys)
        End Function
        Public Function [In_Charge](ByVal ParamArray keys As Object()) As Object
            Return Member("In_Charge", keys)
        End Function
        Public Function [Index](ByVal ParamArray keys As Object()) As Object
            Return Member("Index", keys)
        End Function
        Public Function [Inert](ByVal ParamArray keys As Object()) As Object
            Return Member("Inert", keys)
        End Function
        Public Function [InitAbsTol](ByVal ParamArray keys As Object()) As Object
            Return Member("InitAbsTol", keys)
        End Function
        Public Function [InitialChargeSpec](ByVal ParamArray keys As Object()) As Object
            Return Member("InitialChargeSpec", keys)
        End Function
        Public Function [InitialChargeTime](ByVal ParamArray keys As Object()) As Object
            Return Member("InitialChargeTime", keys)
        End Function
        Public Function [InitialChargeType](ByVal ParamArray keys As Object()) As Object
            Return Member("InitialChargeType", keys)
        End Function
        Public Function [InitialCond](ByVal ParamArray keys As Object()) As Object
            Return Member("InitialCond", keys)
        End Function
        Public Function [InitialConditionsValid](ByVal ParamArray keys As Object()) As Object
            Return Member("InitialConditionsValid", keys)
        End Function
        Public Function [InitialVal](ByVal ParamArray keys As Object()) As Object
            Return Member("InitialVal", keys)
        End Function
        Public Function [InitMode](ByVal ParamArray keys As Object()) As Object
            Return Member("InitMode", keys)
        End Function
        Public Function [InitRelTol](ByVal ParamArray keys As Object()) As Object
            Return Member("InitRelTol", keys)
        End Function
        Public Function [INT_AbsErrorTol](ByVal ParamArray keys As Object()) As Object
            Return Member("INT_AbsErrorTol", keys)
        End Function
        Public Function [INT_InitStepSize](ByVal ParamArray keys As Object()) As Object
            Return Member("INT_InitStepSize", keys)
        End Function
        Public Function [Int_ItplToComTime](ByVal ParamArray keys As Object()) As Object
            Return Member("Int_ItplToComTime", keys)
        End Function
        Public Function [INT_MaxStepSize](ByVal ParamArray keys As Object()) As Object
            Return Member("INT_MaxStepSize", keys)
        End Function
        Public Function [INT_MinStepSize](ByVal ParamArray keys As Object()) As Object
            Return Member("INT_MinStepSize", keys)
        End Function
        Public Function [INT_RelErrorTol](ByVal ParamArray keys As Object()) As Object
            Return Member("INT_RelErrorTol", keys)
        End Function
        Public Function [Int_ShowHiErrors](ByVal ParamArray keys As Object()) As Object
            Return Member("Int_ShowHiErrors", keys)
        End Function
        Public Function [IntegralTime](ByVal ParamArray keys As Object()) As Object
            Return Member("IntegralTime", keys)
        End Function
        Public Function [Integrator](ByVal ParamArray keys As Object()) As Object
            Return Member("Integrator", keys)
        End Function
        Public Function [Internals](ByVal ParamArray keys As Object()) As Object
            Return Member("Internals", keys)
        End Function
        Public Function [InternalsFinalCond](ByVal ParamArray keys As Object()) As Object
            Return Member("InternalsFinalCond", keys)
        End Function
        Public Function [InternalsFinalCondRec](ByVal ParamArray keys As Object()) As Object
            Return Member("InternalsFinalCondRec", keys)
        End Function
        Public Function [InternalsSec](ByVal ParamArray keys As Object()) As Object
            Return Member("InternalsSec", keys)
        End Function
        Public Function [InternalsSections](ByVal ParamArray keys As Object()) As Object
            Return Member("InternalsSections", keys)
        End Function
        Public Function [InternalsSecValid](ByVal ParamArray keys As Object()) As Object
            Return Member("InternalsSecValid", keys)
        End Function
        Public Function [Interrupt](ByVal ParamArray keys As Object()) As Object
            Return Member("Interrupt", keys)
        End Function
        Public Function [InTotalReflux](ByVal ParamArray keys As Object()) As Object
            Return Member("InTotalReflux", keys)
        End Function
        Public Function [IsDose](ByVal ParamArray keys As Object()) As Object
            Return Member("IsDose", keys)
        End Function
        Public Function [IsExternalStream](ByVal ParamArray keys As Object()) As Object
            Return Member("IsExternalStream", keys)
        End Function
        Public Function [IsReactorVar](ByVal ParamArray keys As Object()) As Object
            Return Member("IsReactorVar", keys)
        End Function
        Public Function [JacketCooling](ByVal ParamArray keys As Object()) As Object
            Return Member("JacketCooling", keys)
        End Function
        Public Function [JacketCoolingValid](ByVal ParamArray keys As Object()) As Object
            Return Member("JacketCoolingValid", keys)
        End Function
        Public Function [JacketCoolOpt](ByVal ParamArray keys As Object()) As Object
            Return Member("JacketCoolOpt", keys)
        End Function
        Public Function [JacketCoversHead](ByVal ParamArray keys As Object()) As Object
            Return Member("JacketCoversHead", keys)
        End Function
        Public Function [JacketHeating](ByVal ParamArray keys As Object()) As Object
            Return Member("JacketHeating", keys)
        End Function
        Public Function [JacketHeatingValid](ByVal ParamArray keys As Object()) As Object
            Return Member("JacketHeatingValid", keys)
        End Function
        Public Function [JacketHeatOpt](ByVal ParamArray keys As Object()) As Object
            Return Member("JacketHeatOpt", keys)
        End Function
        Public Function [JacketSteamLatentHeat](ByVal ParamArray keys As Object()) As Object
            Return Member("JacketSteamLatentHeat", keys)
        End Function
        Public Function [JacketSteamLimit](ByVal ParamArray keys As Object()) As Object
            Return Member("JacketSteamLimit", keys)
        End Function
        Public Function [JacketSteamSpec](ByVal ParamArray keys As Object()) As Object
            Return Member("JacketSteamSpec", keys)
        End Function
        Public Function [KAdsCoef](ByVal ParamArray keys As Object()) As Object
            Return Member("KAdsCoef", keys)
        End Function
        Public Function [kD](ByVal ParamArray keys As Object()) As Object
            Return Member("kD", keys)
        End Function
        Public Function [KeqCoef](ByVal ParamArray keys As Object()) As Object
            Return Member("KeqCoef", keys)
        End Function
        Public Function [KeqMethod](ByVal ParamArray keys As Object()) As Object
            Return Member("KeqMethod", keys)
        End Function
        Public Function [KeyComps](ByVal ParamArray keys As Object()) As Object
            Return Member("KeyComps", keys)
        End Function
        Public Function [KLA](ByVal ParamArray keys As Object()) As Object
            Return Member("KLA", keys)
        End Function
        Public Function [KLA_solid](ByVal ParamArray keys As Object()) As Object
            Return Member("KLA_solid", keys)
        End Function
        Public Function [KLDIP_A](ByVal ParamArray keys As Object()) As Object
            Return Member("KLDIP_A", keys)
        End Function
        Public Function [KLDIP_B](ByVal ParamArray keys As Object()) As Object
            Return Member("KLDIP_B", keys)
        End Function
        Public Function [KLDIP_C](ByVal ParamArray keys As Object()) As Object
            Return Member("KLDIP_C", keys)
        End Function
        Public Function [KLDIP_D](ByVal ParamArray keys As Object()) As Object
            Return Member("KLDIP_D", keys)
        End Function
        Public Function [KLDIP_E](ByVal ParamArray keys As Object()) As Object
            Return Member("KLDIP_E", keys)
        End Function
        Public Function [KLDIP_Tlower](ByVal ParamArray keys As Object()) As Object
            Return Member("KLDIP_Tlower", keys)
        End Function
        Public Function [KLDIP_Tupper](ByVal ParamArray keys As Object()) As Object
            Return Member("KLDIP_Tupper", keys)
        End Function
        Public Function [KMedCoolCoils](ByVal ParamArray keys As Object()) As Object
            Return Member("KMedCoolCoils", keys)
        End Function
        Public Function [KMedCoolJacket](ByVal ParamArray keys As Object()) As Object
            Return Member("KMedCoolJacket", keys)
        End Function
        Public Function [KMedHeatCoils](ByVal ParamArray keys As Object()) As Object
            Return Member("KMedHeatCoils", keys)
        End Function
        Public Function [KMedHeatJacket](ByVal ParamArray keys As Object()) As Object
            Return Member("KMedHeatJacket", keys)
        End Function
        Public Function [KMethod](ByVal ParamArray keys As Object()) As Object
            Return Member("KMethod", keys)
        End Function
        Public Function [KpA](ByVal ParamArray keys As Object()) As Object
            Return Member("KpA", keys)
        End Function
        Public Function [KpB](ByVal ParamArray keys As Object()) As Object
            Return Member("KpB", keys)
        End Function
        Public Function [KpC](ByVal ParamArray keys As Object()) As Object
            Return Member("KpC", keys)
        End Function
        Public Function [KpD](ByVal ParamArray keys As Object()) As Object
            Return Member("KpD", keys)
        End Function
        Public Function [KVesselWall](ByVal ParamArray keys As Object()) As Object
            Return Member("KVesselWall", keys)
        End Function
        Public Function [L](ByVal ParamArray keys As Object()) As Object
            Return Member("L", keys)
        End Function
        Public Function [L95](ByVal ParamArray keys As Object()) As Object
            Return Member("L95", keys)
        End Function
        Public Function [Lambda](ByVal ParamArray keys As Object()) As Object
            Return Member("Lambda", keys)
        End Function
        Public Function [LegalityMessage](ByVal ParamArray keys As Object()) As Object
            Return Member("LegalityMessage", keys)
        End Function
        Public Function [Length](ByVal ParamArray keys As Object()) As Object
            Return Member("Length", keys)
        End Function
        Public Function [Level](ByVal ParamArray keys As Object()) As Object
            Return Member("Level", keys)
        End Function
        Public Function [Level_L2](ByVal ParamArray keys As Object()) As Object
            Return Member("Level_L2", keys)
        End Function
        Public Function [LevelL2](ByVal ParamArray keys As Object()) As Object
            Return Member("LevelL2", keys)
        End Function
        Public Function [lf](ByVal ParamArray keys As Object()) As Object
            Return Member("lf", keys)
        End Function
        Public Function [lf1](ByVal ParamArray keys As Object()) As Object
            Return Member("lf1", keys)
        End Function
        Public Function [lf2](ByVal ParamArray keys As Object()) As Object
            Return Member("lf2", keys)
        End Function
        Public Function [LHHW](ByVal ParamArray keys As Object()) As Object
            Return Member("LHHW", keys)
        End Function
        Public Function [LHighCoils](ByVal ParamArray keys As Object()) As Object
            Return Member("LHighCoils", keys)
        End Function
        Public Function [LHighJacket](ByVal ParamArray keys As Object()) As Object
            Return Member("LHighJacket", keys)
        End Function
        Public Function [Liq1Dist](ByVal ParamArray keys As Object()) As Object
            Return Member("Liq1Dist", keys)
        End Function
        Public Function [Liq2Dist](ByVal ParamArray keys As Object()) As Object
            Return Member("Liq2Dist", keys)
        End Function
        Public Function [LiqDist](ByVal ParamArray keys As Object()) As Object
            Return Member("LiqDist", keys)
        End Function
        Public Function [Liquid1Recv](ByVal ParamArray keys As Object()) As Object
            Return Member("Liquid1Recv", keys)
        End Function
        Public Function [Liquid1Recv_calc](ByVal ParamArray keys As Object()) As Object
            Return Member("Liquid1Recv_calc", keys)
        End Function
        Public Function [Liquid2Recv](ByVal ParamArray keys As Object()) As Object
            Return Member("Liquid2Recv", keys)
        End Function
        Public Function [Liquid2Recv_calc](ByVal ParamArray keys As Object()) As Object
            Return Member("Liquid2Recv_calc", keys)
        End Function
        Public Function [LiquidRecv](ByVal ParamArray keys As Object()) As Object
            Return Member("LiquidRecv", keys)
        End Function
        Public Function [LiquidRecv_calc](ByVal ParamArray keys As Object()) As Object
            Return Member("LiquidRecv_calc", keys)
        End Function
        Public Function [LLowCoils](ByVal ParamArray keys As Object()) As Object
            Return Member("LLowCoils", keys)
        End Function
        Public Function [LLowJacket](ByVal ParamArray keys As Object()) As Object
            Return Member("LLowJacket", keys)
        End Function
        Public Function [LMTDCoolCoils](ByVal ParamArray keys As Object()) As Object
            Return Member("LMTDCoolCoils", keys)
        End Function
        Public Function [LMTDCoolExtHX](ByVal ParamArray keys As Object()) As Object
            Return Member("LMTDCoolExtHX", keys)
        End Function
        Public Function [LMTDCoolJacket](ByVal ParamArray keys As Object()) As Object
            Return Member("LMTDCoolJacket", keys)
        End Function
        Public Function [LMTDHeatCoils](ByVal ParamArray keys As Object()) As Object
            Return Member("LMTDHeatCoils", keys)
        End Function
        Public Function [LMTDHeatExtHX](ByVal ParamArray keys As Object()) As Object
            Return Member("LMTDHeatExtHX", keys)
        End Function
        Public Function [LMTDHeatJacket](ByVal ParamArray keys As Object()) As Object
            Return Member("LMTDHeatJacket", keys)
        End Function
        Public Function [Loc](ByVal ParamArray keys As Object()) As Object
            Return Member("Loc", keys)
        End Function
        Public Function [LowerBound](ByVal ParamArray keys As Object()) As Object
            Return Member("LowerBound", keys)
        End Function
        Public Function [LwD](ByVal ParamArray keys As Object()) As Object
            Return Member("LwD", keys)
        End Function
        Public Function [M](ByVal ParamArray keys As Object()) As Object
            Return Member("M", keys)
        End Function
        Public Function [Mass](ByVal ParamArray keys As Object()) As Object
            Return Member("Mass", keys)
        End Function
        Public Function [MassConcValues](ByVal ParamArray keys As Object()) As Object
            Return Member("MassConcValues", keys)
        End Function
        Public Function [MassConcValuesCalc](ByVal ParamArray keys As Object()) As Object
            Return Member("MassConcValuesCalc", keys)
        End Function
        Public Function [MassDosage](ByVal ParamArray keys As Object()) As Object
            Return Member("MassDosage", keys)
        End Function
        Public Function [MassFlowValues](ByVal ParamArray keys As Object()) As Object
            Return Member("MassFlowValues", keys)
        End Function
        Public Function [MassFracValues](ByVal ParamArray keys As Object()) As Object
            Return Member("MassFracValues", keys)
        End Function
        Public Function [MassFracValuesCalc](ByVal ParamArray keys As Object()) As Object
            Return Member("MassFracValuesCalc", keys)
        End Function
        Public Function [MassHoldupValues](ByVal ParamArray keys As Object()) As Object
            Return Member("MassHoldupValues", keys)
        End Function
        Public Function [MassHoldupValuesCalc](ByVal ParamArray keys As Object()) As Object
            Return Member("MassHoldupValuesCalc", keys)
        End Function
        Public Function [Material](ByVal ParamArray keys As Object()) As Object
            Return Member("Material", keys)
        End Function
        Public Function [MaxDuration](ByVal ParamArray keys As Object()) As Object
            Return Member("MaxDuration", keys)
        End Function
        Public Function [MaxDutyHeatCoils](ByVal ParamArray keys As Object()) As Object
            Return Member("MaxDutyHeatCoils", keys)
        End Function
        Public Function [MaxDutyHeatExtHX](ByVal ParamArray keys As Object()) As Object
            Return Member("MaxDutyHeatExtHX", keys)
        End Function
        Public Function [MaxDutyHeatJacket](ByVal ParamArray keys As Object()) As Object
            Return Member("MaxDutyHeatJacket", keys)
        End Function
        Public Function [MaxNumberOfBatches](ByVal ParamArray keys As Object()) As Object
            Return Member("MaxNumberOfBatches", keys)
        End Function
        Public Function [Mc](ByVal ParamArray keys As Object()) As Object
            Return Member("Mc", keys)
        End Function
        Public Function [McFresh](ByVal ParamArray keys As Object()) As Object
            Return Member("McFresh", keys)
        End Function
        Public Function [McInitial](ByVal ParamArray keys As Object()) As Object
            Return Member("McInitial", keys)
        End Function
        Public Function [McSol](ByVal ParamArray keys As Object()) As Object
            Return Member("McSol", keys)
        End Function
        Public Function [McTotal](ByVal ParamArray keys As Object()) As Object
            Return Member("McTotal", keys)
        End Function
        Public Function [MCumCharge](ByVal ParamArray keys As Object()) As Object
            Return Member("MCumCharge", keys)
        End Function
        Public Function [Measurement](ByVal ParamArray keys As Object()) As Object
            Return Member("Measurement", keys)
        End Function
        Public Function [MeasurementDescriptionSet](ByVal ParamArray keys As Object()) As Object
            Return Member("MeasurementDescriptionSet", keys)
        End Function
        Public Function [MeasurementName](ByVal ParamArray keys As Object()) As Object
            Return Member("MeasurementName", keys)
        End Function
        Public Function [Measurements](ByVal ParamArray keys As Object()) As Object
            Return Member("Measurements", keys)
        End Function
        Public Function [measurementset](ByVal ParamArray keys As Object()) As Object
            Return Member("measurementset", keys)
        End Function
        Public Function [MeasurementType](ByVal ParamArray keys As Object()) As Object
            Return Member("MeasurementType", keys)
        End Function
        Public Function [MFresh](ByVal ParamArray keys As Object()) As Object
            Return Member("MFresh", keys)
        End Function
        Public Function [MInitial](ByVal ParamArray keys As Object()) As Object
            Return Member("MInitial", keys)
        End Function
        Public Function [Ml](ByVal ParamArray keys As Object()) As Object
            Return Member("Ml", keys)
        End Function
        Public Function [Ml1](ByVal ParamArray keys As Object()) As Object
            Return Member("Ml1", keys)
        End Function
        Public Function [Ml1_OP](ByVal ParamArray keys As Object()) As Object
            Return Member("Ml1_OP", keys)
        End Function
        Public Function [Ml1c](ByVal ParamArray keys As Object()) As Object
            Return Member("Ml1c", keys)
        End Function
        Public Function [Ml2](ByVal ParamArray keys As Object()) As Object
            Return Member("Ml2", keys)
        End Function
        Public Function [Ml2_OP](ByVal ParamArray keys As Object()) As Object
            Return Member("Ml2_OP", keys)
        End Function
        Public Function [Ml2c](ByVal ParamArray keys As Object()) As Object
            Return Member("Ml2c", keys)
        End Function
        Public Function [Ml_OP](ByVal ParamArray keys As Object()) As Object
            Return Member("Ml_OP", keys)
        End Function
        Public Function [Mlc](ByVal ParamArray keys As Object()) As Object
            Return Member("Mlc", keys)
        End Function
        Public Function [MlcStages](ByVal ParamArray keys As Object()) As Object
            Return Member("MlcStages", keys)
        End Function
        Public Function [MlR](ByVal ParamArray keys As Object()) As Object
            Return Member("MlR", keys)
        End Function
        Public Function [MlStages](ByVal ParamArray keys As Object()) As Object
            Return Member("MlStages", keys)
        End Function
        Public Function [Mm](ByVal ParamArray keys As Object()) As Object
            Return Member("Mm", keys)
        End Function
        Public Function [Mm0](ByVal ParamArray keys As Object()) As Object
            Return Member("Mm0", keys)
        End Function
        Public Function [Mmc](ByVal ParamArray keys As Object()) As Object
            Return Member("Mmc", keys)
        End Function
        Public Function [MmcFresh](ByVal ParamArray keys As Object()) As Object
            Return Member("MmcFresh", keys)
        End Function
        Public Function [MmcInitial](ByVal ParamArray keys As Object()) As Object
            Return Member("MmcInitial", keys)
        End Function
        Public Function [MmcSol](ByVal ParamArray keys As Object()) As Object
            Return Member("MmcSol", keys)
        End Function
        Public Function [MmcTotal](ByVal ParamArray keys As Object()) As Object
            Return Member("MmcTotal", keys)
        End Function
        Public Function [MmCumCharge](ByVal ParamArray keys As Object()) As Object
            Return Member("MmCumCharge", keys)
        End Function
        Public Function [MmFresh](ByVal ParamArray keys As Object()) As Object
            Return Member("MmFresh", keys)
        End Function
        Public Function [MmInitial](ByVal ParamArray keys As Object()) As Object
            Return Member("MmInitial", keys)
        End Function
        Public Function [Mml](ByVal ParamArray keys As Object()) As Object
            Return Member("Mml", keys)
        End Function
        Public Function [Mml1](ByVal ParamArray keys As Object()) As Object
            Return Member("Mml1", keys)
        End Function
        Public Function [Mml1_OP](ByVal ParamArray keys As Object()) As Object
            Return Member("Mml1_OP", keys)
        End Function
        Public Function [Mml1c](ByVal ParamArray keys As Object()) As Object
            Return Member("Mml1c", keys)
        End Function
        Public Function [Mml2](ByVal ParamArray keys As Object()) As Object
            Return Member("Mml2", keys)
        End Function
        Public Function [Mml2_OP](ByVal ParamArray keys As Object()) As Object
            Return Member("Mml2_OP", keys)
        End Function
        Public Function [Mml2c](ByVal ParamArray keys As Object()) As Object
            Return Member("Mml2c", keys)
        End Function
        Public Function [Mml_OP](ByVal ParamArray keys As Object()) As Object
            Return Member("Mml_OP", keys)
        End Function
        Public Function [Mmlc](ByVal ParamArray keys As Object()) As Object
            Return Member("Mmlc", keys)
        End Function
        Public Function [MmlcStages](ByVal ParamArray keys As Object()) As Object
            Return Member("MmlcStages", keys)
        End Function
        Public Function [MmlR](ByVal ParamArray keys As Object()) As Object
            Return Member("MmlR", keys)
        End Function
        Public Function [MmlStages](ByVal ParamArray keys As Object()) As Object
            Return Member("MmlStages", keys)
        End Function
        Public Function [MmSol](ByVal ParamArray keys As Object()) As Object
            Return Member("MmSol", keys)
        End Function
        Public Function [MmTotal](ByVal ParamArray keys As Object()) As Object
            Return Member("MmTotal", keys)
        End Function
        Public Function [Mmv](ByVal ParamArray keys As Object()) As Object
            Return Member("Mmv", keys)
        End Function
        Public Function [Mmv_OP](ByVal ParamArray keys As Object()) As Object
            Return Member("Mmv_OP", keys)
        End Function
        Public Function [Mmvc](ByVal ParamArray keys As Object()) As Object
            Return Member("Mmvc", keys)
        End Function
        Public Function [MmvcStages](ByVal ParamArray keys As Object()) As Object
            Return Member("MmvcStages", keys)
        End Function
        Public Function [MmvStages](ByVal ParamArray keys As Object()) As Object
            Return Member("MmvStages", keys)
        End Function
        Public Function [ModelDetail](ByVal ParamArray keys As Object()) As Object
            Return Member("ModelDetail", keys)
        End Function
        Public Function [ModifiedSinceLastFit](ByVal ParamArray keys As Object()) As Object
            Return Member("ModifiedSinceLastFit", keys)
        End Function
        Public Function [MolarConcValues](ByVal ParamArray keys As Object()) As Object
            Return Member("MolarConcValues", keys)
        End Function
        Public Function [MolarConcValuesCalc](ByVal ParamArray keys As Object()) As Object
            Return Member("MolarConcValuesCalc", keys)
        End Function
        Public Function [MolarHoldupValues](ByVal ParamArray keys As Object()) As Object
            Return Member("MolarHoldupValues", keys)
        End Function
        Public Function [MolarHoldupValuesCalc](ByVal ParamArray keys As Object()) As Object
            Return Member("MolarHoldupValuesCalc", keys)
        End Function
        Public Function [MoleDosage](ByVal ParamArray keys As Object()) As Object
            Return Member("MoleDosage", keys)
        End Function
        Public Function [MoleFlowValues](ByVal ParamArray keys As Object()) As Object
            Return Member("MoleFlowValues", keys)
        End Function
        Public Function [MoleFracValues](ByVal ParamArray keys As Object()) As Object
            Return Member("MoleFracValues", keys)
        End Function
        Public Function [MoleFracValuesCalc](ByVal ParamArray keys As Object()) As Object
            Return Member("MoleFracValuesCalc", keys)
        End Function
        Public Function [MSol](ByVal ParamArray keys As Object()) As Object
            Return Member("MSol", keys)
        End Function
        Public Function [MTotal](ByVal ParamArray keys As Object()) As Object
            Return Member("MTotal", keys)
        End Function
        Public Function [MucCoolCoils](ByVal ParamArray keys As Object()) As Object
            Return Member("MucCoolCoils", keys)
        End Function
        Public Function [MucCoolJacket](ByVal ParamArray keys As Object()) As Object
            Return Member("MucCoolJacket", keys)
        End Function
        Public Function [MucHeatCoils](ByVal ParamArray keys As Object()) As Object
            Return Member("MucHeatCoils", keys)
        End Function
        Public Function [MucHeatJacket](ByVal ParamArray keys As Object()) As Object
            Return Member("MucHeatJacket", keys)
        End Function
        Public Function [MucPot](ByVal ParamArray keys As Object()) As Object
            Return Member("MucPot", keys)
        End Function
        Public Function [mul](ByVal ParamArray keys As Object()) As Object
            Return Member("mul", keys)
        End Function
        Public Function [mul_OP](ByVal ParamArray keys As Object()) As Object
            Return Member("mul_OP", keys)
        End Function
        Public Function [MULDIP_A](ByVal ParamArray keys As Object()) As Object
            Return Member("MULDIP_A", keys)
        End Function
        Public Function [MULDIP_B](ByVal ParamArray keys As Object()) As Object
            Return Member("MULDIP_B", keys)
        End Function
        Public Function [MULDIP_C](ByVal ParamArray keys As Object()) As Object
            Return Member("MULDIP_C", keys)
        End Function
        Public Function [MULDIP_D](ByVal ParamArray keys As Object()) As Object
            Return Member("MULDIP_D", keys)
        End Function
        Public Function [MULDIP_E](ByVal ParamArray keys As Object()) As Object
            Return Member("MULDIP_E", keys)
        End Function
        Public Function [MULDIP_Tlower](ByVal ParamArray keys As Object()) As Object
            Return Member("MULDIP_Tlower", keys)
        End Function
        Public Function [MULDIP_Tupper](ByVal ParamArray keys As Object()) As Object
            Return Member("MULDIP_Tupper", keys)
        End Function
        Public Function [Multiplier](ByVal ParamArray keys As Object()) As Object
            Return Member("Multiplier", keys)
        End Function
        Public Function [muv](ByVal ParamArray keys As Object()) As Object
            Return Member("muv", keys)
        End Function
        Public Function [muv_OP](ByVal ParamArray keys As Object()) As Object
            Return Member("muv_OP", keys)
        End Function
        Public Function [Mv](ByVal ParamArray keys As Object()) As Object
            Return Member("Mv", keys)
        End Function
        Public Function [Mv_OP](ByVal ParamArray keys As Object()) As Object
            Return Member("Mv_OP", keys)
        End Function
        Public Function [Mvc](ByVal ParamArray keys As Object()) As Object
            Return Member("Mvc", keys)
        End Function
        Public Function [MvcStages](ByVal ParamArray keys As Object()) As Object
            Return Member("MvcStages", keys)
        End Function
        Public Function [MvStages](ByVal ParamArray keys As Object()) As Object
            Return Member("MvStages", keys)
        End Function
        Public Function [MW](ByVal ParamArray keys As Object()) As Object
            Return Member("MW", keys)
        End Function
        Public Function [NAdsTerm](ByVal ParamArray keys As Object()) As Object
            Return Member("NAdsTerm", keys)
        End Function
        Public Function [NCls](ByVal ParamArray keys As Object()) As Object
            Return Member("NCls", keys)
        End Function
        Public Function [NConcType](ByVal ParamArray keys As Object()) As Object
            Return Member("NConcType", keys)
        End Function
        Public Function [NDistRecv](ByVal ParamArray keys As Object()) As Object
            Return Member("NDistRecv", keys)
        End Function
        Public Function [NDoses](ByVal ParamArray keys As Object()) As Object
            Return Member("NDoses", keys)
        End Function
        Public Function [NewBoilupMassFlow](ByVal ParamArray keys As Object()) As Object
            Return Member("NewBoilupMassFlow", keys)
        End Function
        Public Function [NewBoilupMoleFlow](ByVal ParamArray keys As Object()) As Object
            Return Member("NewBoilupMoleFlow", keys)
        End Function
        Public Function [NewConfiguration](ByVal ParamArray keys As Object()) As Object
            Return Member("NewConfiguration", keys)
        End Function
        Public Function [NewCoolMassFlow](ByVal ParamArray keys As Object()) As Object
            Return Member("NewCoolMassFlow", keys)
        End Function
        Public Function [NewDistMassFlow](ByVal ParamArray keys As Object()) As Object
            Return Member("NewDistMassFlow", keys)
        End Function
        Public Function [NewDistMoleFlow](ByVal ParamArray keys As Object()) As Object
            Return Member("NewDistMoleFlow", keys)
        End Function
        Public Function [NewDoseMass](ByVal ParamArray keys As Object()) As Object
            Return Member("NewDoseMass", keys)
        End Function
        Public Function [NewDoseMole](ByVal ParamArray keys As Object()) As Object
            Return Member("NewDoseMole", keys)
        End Function
        Public Function [NewDPCol](ByVal ParamArray keys As Object()) As Object
            Return Member("NewDPCol", keys)
        End Function
        Public Function [NewDPStage](ByVal ParamArray keys As Object()) As Object
            Return Member("NewDPStage", keys)
        End Function
        Public Function [NewDumptoReceiver](ByVal ParamArray keys As Object()) As Object
            Return Member("NewDumptoReceiver", keys)
        End Function
        Public Function [NewFracVap](ByVal ParamArray keys As Object()) As Object
            Return Member("NewFracVap", keys)
        End Function
        Public Function [NewHTMode](ByVal ParamArray keys As Object()) As Object
            Return Member("NewHTMode", keys)
        End Function
        Public Function [NewLevel](ByVal ParamArray keys As Object()) As Object
            Return Member("NewLevel", keys)
        End Function
        Public Function [NewLiquid1Rec](ByVal ParamArray keys As Object()) As Object
            Return Member("NewLiquid1Rec", keys)
        End Function
        Public Function [NewLiquid2Rec](ByVal ParamArray keys As Object()) As Object
            Return Member("NewLiquid2Rec", keys)
        End Function
        Public Function [NewLiquidRec](ByVal ParamArray keys As Object()) As Object
            Return Member("NewLiquidRec", keys)
        End Function
        Public Function [NewMassFlow](ByVal ParamArray keys As Object()) As Object
            Return Member("NewMassFlow", keys)
        End Function
        Public Function [NewMassFraction](ByVal ParamArray keys As Object()) As Object
            Return Member("NewMassFraction", keys)
        End Function
        Public Function [NewMassHoldup](ByVal ParamArray keys As Object()) As Object
            Return Member("NewMassHoldup", keys)
        End Function
        Public Function [NewMode](ByVal ParamArray keys As Object()) As Object
            Return Member("NewMode", keys)
        End Function
        Public Function [NewMoleFlow](ByVal ParamArray keys As Object()) As Object
            Return Member("NewMoleFlow", keys)
        End Function
        Public Function [NewMoleFraction](ByVal ParamArray keys As Object()) As Object
            Return Member("NewMoleFraction", keys)
        End Function
        Public Function [NewMoleHoldup](ByVal ParamArray keys As Object()) As Object
            Return Member("NewMoleHoldup", keys)
        End Function
        Public Function [NewOutput](ByVal ParamArray keys As Object()) As Object
            Return Member("NewOutput", keys)
        End Function
        Public Function [NewOutputType](ByVal ParamArray keys As Object()) As Object
            Return Member("NewOutputType", keys)
        End Function
        Public Function [NewPotDuty](ByVal ParamArray keys As Object()) As Object
            Return Member("NewPotDuty", keys)
        End Function
        Public Function [NewPotFmMed](ByVal ParamArray keys As Object()) As Object
            Return Member("NewPotFmMed", keys)
        End Function
        Public Function [NewPotFmSteam](ByVal ParamArray keys As Object()) As Object
            Return Member("NewPotFmSteam", keys)
        End Function
        Public Function [NewPotHTC](ByVal ParamArray keys As Object()) As Object
            Return Member("NewPotHTC", keys)
        End Function
        Public Function [NewPotPSteam](ByVal ParamArray keys As Object()) As Object
            Return Member("NewPotPSteam", keys)
        End Function
        Public Function [NewPotTemperature](ByVal ParamArray keys As Object()) As Object
            Return Member("NewPotTemperature", keys)
        End Function
        Public Function [NewPotTMed](ByVal ParamArray keys As Object()) As Object
            Return Member("NewPotTMed", keys)
        End Function
        Public Function [NewPotTMedIn](ByVal ParamArray keys As Object()) As Object
            Return Member("NewPotTMedIn", keys)
        End Function
        Public Function [NewPotTSteam](ByVal ParamArray keys As Object()) As Object
            Return Member("NewPotTSteam", keys)
        End Function
        Public Function [NewPressure](ByVal ParamArray keys As Object()) As Object
            Return Member("NewPressure", keys)
        End Function
        Public Function [NewRefDumpL1Rec](ByVal ParamArray keys As Object()) As Object
            Return Member("NewRefDumpL1Rec", keys)
        End Function
        Public Function [NewRefDumpL2Rec](ByVal ParamArray keys As Object()) As Object
            Return Member("NewRefDumpL2Rec", keys)
        End Function
        Public Function [NewRefDumpLRec](ByVal ParamArray keys As Object()) As Object
            Return Member("NewRefDumpLRec", keys)
        End Function
        Public Function [NewRefluxMassFlow](ByVal ParamArray keys As Object()) As Object
            Return Member("NewRefluxMassFlow", keys)
        End Function
        Public Function [NewRefluxMoleFlow](ByVal ParamArray keys As Object()) As Object
            Return Member("NewRefluxMoleFlow", keys)
        End Function
        Public Function [NewRefluxRatio](ByVal ParamArray keys As Object()) As Object
            Return Member("NewRefluxRatio", keys)
        End Function
        Public Function [NewSetPoint](ByVal ParamArray keys As Object()) As Object
            Return Member("NewSetPoint", keys)
        End Function
        Public Function [NewSetPointType](ByVal ParamArray keys As Object()) As Object
            Return Member("NewSetPointType", keys)
        End Function
        Public Function [NewSim](ByVal ParamArray keys As Object()) As Object
            Return Member("NewSim", keys)
        End Function
        Public Function [NewStageDuty](ByVal ParamArray keys As Object()) As Object
            Return Member("NewStageDuty", keys)
        End Function
        Public Function [NewSubcooledT](ByVal ParamArray keys As Object()) As Object
            Return Member("NewSubcooledT", keys)
        End Function
        Public Function [NewSubcooling](ByVal ParamArray keys As Object()) As Object
            Return Member("NewSubcooling", keys)
        End Function
        Public Function [NewTDiff](ByVal ParamArray keys As Object()) As Object
            Return Member("NewTDiff", keys)
        End Function
        Public Function [NewTemperature](ByVal ParamArray keys As Object()) As Object
            Return Member("NewTemperature", keys)
        End Function
        Public Function [NewVaporFraction](ByVal ParamArray keys As Object()) As Object
            Return Member("NewVaporFraction", keys)
        End Function
        Public Function [NewVaporRec](ByVal ParamArray keys As Object()) As Object
            Return Member("NewVaporRec", keys)
        End Function
        Public Function [NewVentPressure](ByVal ParamArray keys As Object()) As Object
            Return Member("NewVentPressure", keys)
        End Function
        Public Function [NewVolumeFlow](ByVal ParamArray keys As Object()) As Object
            Return Member("NewVolumeFlow", keys)
        End Function
        Public Function [NewVolumeHoldup](ByVal ParamArray keys As Object()) As Object
            Return Member("NewVolumeHoldup", keys)
        End Function
        Public Function [NL2S_ABSFUNCTOL](ByVal ParamArray keys As Object()) As Object
            Return Member("NL2S_ABSFUNCTOL", keys)
        End Function
        Public Function [NL2S_FALSECONVTOL](ByVal ParamArray keys As Object()) As Object
            Return Member("NL2S_FALSECONVTOL", keys)
        End Function
        Public Function [NL2S_MaxIter](ByVal ParamArray keys As Object()) As Object
            Return Member("NL2S_MaxIter", keys)
        End Function
        Public Function [NL2S_RELFUNCTOL](ByVal ParamArray keys As Object()) As Object
            Return Member("NL2S_RELFUNCTOL", keys)
        End Function
        Public Function [NL2S_SOLTOL](ByVal ParamArray keys As Object()) As Object
            Return Member("NL2S_SOLTOL", keys)
        End Function
        Public Function [NL_HiResidual](ByVal ParamArray keys As Object()) As Object
            Return Member("NL_HiResidual", keys)
        End Function
        Public Function [NL_HiVarSteps](ByVal ParamArray keys As Object()) As Object
            Return Member("NL_HiVarSteps", keys)
        End Function
        Public Function [NL_MaxIter](ByVal ParamArray keys As Object()) As Object
            Return Member("NL_MaxIter", keys)
        End Function
        Public Function [NLA_HiVarSteps](ByVal ParamArray keys As Object()) As Object
            Return Member("NLA_HiVarSteps", keys)
        End Function
        Public Function [NM_Initial_Simplex](ByVal ParamArray keys As Object()) As Object
            Return Member("NM_Initial_Simplex", keys)
        End Function
        Public Function [NM_MaxIter](ByVal ParamArray keys As Object()) As Object
            Return Member("NM_MaxIter", keys)
        End Function
        Public Function [NM_NRestarts](ByVal ParamArray keys As Object()) As Object
            Return Member("NM_NRestarts", keys)
        End Function
        Public Function [NM_OptTol](ByVal ParamArray keys As Object()) As Object
            Return Member("NM_OptTol", keys)
        End Function
        Public Function [NM_PenaltyParam](ByVal ParamArray keys As Object()) As Object
            Return Member("NM_PenaltyParam", keys)
        End Function
        Public Function [Npts](ByVal ParamArray keys As Object()) As Object
            Return Member("Npts", keys)
        End Function
        Public Function [NRxn](ByVal ParamArray keys As Object()) As Object
            Return Member("NRxn", keys)
        End Function
        Public Function [NStage](ByVal ParamArray keys As Object()) As Object
            Return Member("NStage", keys)
        End Function
        Public Function [NStageAct](ByVal ParamArray keys As Object()) As Object
            Return Member("NStageAct", keys)
        End Function
        Public Function [NSubCls](ByVal ParamArray keys As Object()) As Object
            Return Member("NSubCls", keys)
        End Function
        Public Function [NumberOfBatches](ByVal ParamArray keys As Object()) As Object
            Return Member("NumberOfBatches", keys)
        End Function
        Public Function [NumCaps](ByVal ParamArray keys As Object()) As Object
            Return Member("NumCaps", keys)
        End Function
        Public Function [NumRows](ByVal ParamArray keys As Object()) As Object
            Return Member("NumRows", keys)
        End Function
        Public Function [OP](ByVal ParamArray keys As Object()) As Object
            Return Member("OP", keys)
        End Function
        Public Function [OPCharge](ByVal ParamArray keys As Object()) As Object
            Return Member("OPCharge", keys)
        End Function
        Public Function [OPHTMode](ByVal ParamArray keys As Object()) As Object
            Return Member("OPHTMode", keys)
        End Function
        Public Function [OPLoc](ByVal ParamArray keys As Object()) As Object
            Return Member("OPLoc", keys)
        End Function
        Public Function [OPMax](ByVal ParamArray keys As Object()) As Object
            Return Member("OPMax", keys)
        End Function
        Public Function [OPMin](ByVal ParamArray keys As Object()) As Object
            Return Member("OPMin", keys)
        End Function
        Public Function [OPPhase](ByVal ParamArray keys As Object()) As Object
            Return Member("OPPhase", keys)
        End Function
        Public Function [OPSDraw](ByVal ParamArray keys As Object()) As Object
            Return Member("OPSDraw", keys)
        End Function
        Public Function [OpStep](ByVal ParamArray keys As Object()) As Object
            Return Member("OpStep", keys)
        End Function
        Public Function [OpSteps](ByVal ParamArray keys As Object()) As Object
            Return Member("OpSteps", keys)
        End Function
        Public Function [OpStepsValid](ByVal ParamArray keys As Object()) As Object
            Return Member("OpStepsValid", keys)
        End Function
        Public Function [OPType](ByVal ParamArray keys As Object()) As Object
            Return Member("OPType", keys)
        End Function
        Public Function [OPVarUnit](ByVal ParamArray keys As Object()) As Object
            Return Member("OPVarUnit", keys)
        End Function
        Public Function [OrdersSet](ByVal ParamArray keys As Object()) As Object
            Return Member("OrdersSet", keys)
        End Function
        Public Function [Orientation](ByVal ParamArray keys As Object()) As Object
            Return Member("Orientation", keys)
        End Function
        Public Function [OSecEff](ByVal ParamArray keys As Object()) As Object
            Return Member("OSecEff", keys)
        End Function
        Public Function [Out_D](ByVal ParamArray keys As Object()) As Object
            Return Member("Out_D", keys)
        End Function
        Public Function [Out_SD](ByVal ParamArray keys As Object()) As Object
            Return Member("Out_SD", keys)
        End Function
        Public Function [OverHeadValid](ByVal ParamArray keys As Object()) As Object
            Return Member("OverHeadValid", keys)
        End Function
        Public Function [P](ByVal ParamArray keys As Object()) As Object
            Return Member("P", keys)
        End Function
        Public Function [P_calc](ByVal ParamArray keys As Object()) As Object
            Return Member("P_calc", keys)
        End Function
        Public Function [P_OP](ByVal ParamArray keys As Object()) As Object
            Return Member("P_OP", keys)
        End Function
        Public Function [P_vent](ByVal ParamArray keys As Object()) As Object
            Return Member("P_vent", keys)
        End Function
        Public Function [Pack_flood_calc_meth](ByVal ParamArray keys As Object()) As Object
            Return Member("Pack_flood_calc_meth", keys)
        End Function
        Public Function [PackDim](ByVal ParamArray keys As Object()) As Object
            Return Member("PackDim", keys)
        End Function
        Public Function [PackFac](ByVal ParamArray keys As Object()) As Object
            Return Member("PackFac", keys)
        End Function
        Public Function [PackingFac](ByVal ParamArray keys As Object()) As Object
            Return Member("PackingFac", keys)
        End Function
        Public Function [PackMtrl](ByVal ParamArray keys As Object()) As Object
            Return Member("PackMtrl", keys)
        End Function
        Public Function [PackShtThk](ByVal ParamArray keys As Object()) As Object
            Return Member("PackShtThk", keys)
        End Function
        Public Function [PackSize](ByVal ParamArray keys As Object()) As Object
            Return Member("PackSize", keys)
        End Function
        Public Function [PackSpSurf](ByVal ParamArray keys As Object()) As Object
            Return Member("PackSpSurf", keys)
        End Function
        Public Function [PackType](ByVal ParamArray keys As Object()) As Object
            Return Member("PackType", keys)
        End Function
        Public Function [PackVndr](ByVal ParamArray keys As Object()) As Object
            Return Member("PackVndr", keys)
        End Function
        Public Function [PanelHW](ByVal ParamArray keys As Object()) As Object
            Return Member("PanelHW", keys)
        End Function
        Public Function [ParameterName](ByVal ParamArray keys As Object()) As Object
            Return Member("ParameterName", keys)
        End Function
        Public Function [PartialSpec](ByVal ParamArray keys As Object()) As Object
            Return Member("PartialSpec", keys)
        End Function
        Public Function [Passes](ByVal ParamArray keys As Object()) As Object
            Return Member("Passes", keys)
        End Function
        Public Function [PctActive](ByVal ParamArray keys As Object()) As Object
            Return Member("PctActive", keys)
        End Function
        Public Function [PctHole](ByVal ParamArray keys As Object()) As Object
            Return Member("PctHole", keys)
        End Function
        Public Function [PDropMeth](ByVal ParamArray keys As Object()) As Object
            Return Member("PDropMeth", keys)
        End Function
        Public Function [PDropSpec](ByVal ParamArray keys As Object()) As Object
            Return Member("PDropSpec", keys)
        End Function
        Public Function [PercentError](ByVal ParamArray keys As Object()) As Object
            Return Member("PercentError", keys)
        End Function
        Public Function [Phase](ByVal ParamArray keys As Object()) As Object
            Return Member("Phase", keys)
        End Function
        Public Function [Phase_dH](ByVal ParamArray keys As Object()) As Object
            Return Member("Phase_dH", keys)
        End Function
        Public Function [PhaseEquilibrium](ByVal ParamArray keys As Object()) As Object
            Return Member("PhaseEquilibrium", keys)
        End Function
        Public Function [PhaseEquilibriumModified](ByVal ParamArray keys As Object()) As Object
            Return Member("PhaseEquilibriumModified", keys)
        End Function
        Public Function [PhaseType](ByVal ParamArray keys As Object()) As Object
            Return Member("PhaseType", keys)
        End Function
        Public Function [PInitial1](ByVal ParamArray keys As Object()) As Object
            Return Member("PInitial1", keys)
        End Function
        Public Function [Pot](ByVal ParamArray keys As Object()) As Object
            Return Member("Pot", keys)
        End Function
        Public Function [PotFinalCond](ByVal ParamArray keys As Object()) As Object
            Return Member("PotFinalCond", keys)
        End Function
        Public Function [PotFinalCondRec](ByVal ParamArray keys As Object()) As Object
            Return Member("PotFinalCondRec", keys)
        End Function
        Public Function [PotGeometryValid](ByVal ParamArray keys As Object()) As Object
            Return Member("PotGeometryValid", keys)
        End Function
        Public Function [PotHoldupCheck](ByVal ParamArray keys As Object()) As Object
            Return Member("PotHoldupCheck", keys)
        End Function
        Public Function [PotHoldupCheckPct](ByVal ParamArray keys As Object()) As Object
            Return Member("PotHoldupCheckPct", keys)
        End Function
        Public Function [PotPressure](ByVal ParamArray keys As Object()) As Object
            Return Member("PotPressure", keys)
        End Function
        Public Function [PowerLaw](ByVal ParamArray keys As Object()) As Object
            Return Member("PowerLaw", keys)
        End Function
        Public Function [Pre_exp](ByVal ParamArray keys As Object()) As Object
            Return Member("Pre_exp", keys)
        End Function
        Public Function [PrecipitatedSolid](ByVal ParamArray keys As Object()) As Object
            Return Member("PrecipitatedSolid", keys)
        End Function
        Public Function [PrecipitatingComps](ByVal ParamArray keys As Object()) As Object
            Return Member("PrecipitatingComps", keys)
        End Function
        Public Function [PressureHoldups](ByVal ParamArray keys As Object()) As Object
            Return Member("PressureHoldups", keys)
        End Function
        Public Function [PressureHoldupsValid](ByVal ParamArray keys As Object()) As Object
            Return Member("PressureHoldupsValid", keys)
        End Function
        Public Function [PressureValues](ByVal ParamArray keys As Object()) As Object
            Return Member("PressureValues", keys)
        End Function
        Public Function [PressureValuesCalc](ByVal ParamArray keys As Object()) As Object
            Return Member("PressureValuesCalc", keys)
        End Function
        Public Function [PresUnit](ByVal ParamArray keys As Object()) As Object
            Return Member("PresUnit", keys)
        End Function
        Public Function [PrimaryChargeFlowBasis](ByVal ParamArray keys As Object()) As Object
            Return Member("PrimaryChargeFlowBasis", keys)
        End Function
        Public Function [PrimaryChargeStream](ByVal ParamArray keys As Object()) As Object
            Return Member("PrimaryChargeStream", keys)
        End Function
        Public Function [PrimaryPhase](ByVal ParamArray keys As Object()) As Object
            Return Member("PrimaryPhase", keys)
        End Function
        Public Function [ProdStream](ByVal ParamArray keys As Object()) As Object
            Return Member("ProdStream", keys)
        End Function
        Public Function [Products](ByVal ParamArray keys As Object()) As Object
            Return Member("Products", keys)
        End Function
        Public Function [Prop](ByVal ParamArray keys As Object()) As Object
            Return Member("Prop", keys)
        End Function
        Public Function [PropertyMode](ByVal ParamArray keys As Object()) As Object
            Return Member("PropertyMode", keys)
        End Function
        Public Function [PropOptCoolCoils](ByVal ParamArray keys As Object()) As Object
            Return Member("PropOptCoolCoils", keys)
        End Function
        Public Function [PropOptCoolExtHX](ByVal ParamArray keys As Object()) As Object
            Return Member("PropOptCoolExtHX", keys)
        End Function
        Public Function [PropOptCoolJacket](ByVal ParamArray keys As Object()) As Object
            Return Member("PropOptCoolJacket", keys)
        End Function
        Public Function [PropOptHeatCoils](ByVal ParamArray keys As Object()) As Object
            Return Member("PropOptHeatCoils", keys)
        End Function
        Public Function [PropOptHeatExtHX](ByVal ParamArray keys As Object()) As Object
            Return Member("PropOptHeatExtHX", keys)
        End Function
        Public Function [PropOptHeatJacket](ByVal ParamArray keys As Object()) As Object
            Return Member("PropOptHeatJacket", keys)
        End Function
        Public Function [PropOption](ByVal ParamArray keys As Object()) As Object
            Return Member("PropOption", keys)
        End Function
        Public Function [PSteamHeatCoils](ByVal ParamArray keys As Object()) As Object
            Return Member("PSteamHeatCoils", keys)
        End Function
        Public Function [PSteamHeatCoils_calc](ByVal ParamArray keys As Object()) As Object
            Return Member("PSteamHeatCoils_calc", keys)
        End Function
        Public Function [PSteamHeatExtHX](ByVal ParamArray keys As Object()) As Object
            Return Member("PSteamHeatExtHX", keys)
        End Function
        Public Function [PSteamHeatExtHX_calc](ByVal ParamArray keys As Object()) As Object
            Return Member("PSteamHeatExtHX_calc", keys)
        End Function
        Public Function [PSteamHeatJacket](ByVal ParamArray keys As Object()) As Object
            Return Member("PSteamHeatJacket", keys)
        End Function
        Public Function [PSteamHeatJacket_calc](ByVal ParamArray keys As Object()) As Object
            Return Member("PSteamHeatJacket_calc", keys)
        End Function
        Public Function [PV](ByVal ParamArray keys As Object()) As Object
            Return Member("PV", keys)
        End Function
        Public Function [PVComp](ByVal ParamArray keys As Object()) As Object
            Return Member("PVComp", keys)
        End Function
        Public Function [PVFilter](ByVal ParamArray keys As Object()) As Object
            Return Member("PVFilter", keys)
        End Function
        Public Function [PVMax](ByVal ParamArray keys As Object()) As Object
            Return Member("PVMax", keys)
        End Function
        Public Function [PVMin](ByVal ParamArray keys As Object()) As Object
            Return Member("PVMin", keys)
        End Function
        Public Function [PVPhase](ByVal ParamArray keys As Object()) As Object
            Return Member("PVPhase", keys)
        End Function
        Public Function [PVStage](ByVal ParamArray keys As Object()) As Object
            Return Member("PVStage", keys)
        End Function
        Public Function [PVTrack](ByVal ParamArray keys As Object()) As Object
            Return Member("PVTrack", keys)
        End Function
        Public Function [PVType](ByVal ParamArray keys As Object()) As Object
            Return Member("PVType", keys)
        End Function
        Public Function [PVVarUnit](ByVal ParamArray keys As Object()) As Object
            Return Member("PVVarUnit", keys)
        End Function
        Public Function [Q](ByVal ParamArray keys As Object()) As Object
            Return Member("Q", keys)
        End Function
        Public Function [QCoils](ByVal ParamArray keys As Object()) As Object
            Return Member("QCoils", keys)
        End Function
        Public Function [QCond](ByVal ParamArray keys As Object()) As Object
            Return Member("QCond", keys)
        End Function
        Public Function [QEnv](ByVal ParamArray keys As Object()) As Object
            Return Member("QEnv", keys)
        End Function
        Public Function [QExtHX](ByVal ParamArray keys As Object()) As Object
            Return Member("QExtHX", keys)
        End Function
        Public Function [QJacket](ByVal ParamArray keys As Object()) As Object
            Return Member("QJacket", keys)
        End Function
        Public Function [QNet](ByVal ParamArray keys As Object()) As Object
            Return Member("QNet", keys)
        End Function
        Public Function [QNet_OP](ByVal ParamArray keys As Object()) As Object
            Return Member("QNet_OP", keys)
        End Function
        Public Function [QR](ByVal ParamArray keys As Object()) As Object
            Return Member("QR", keys)
        End Function
        Public Function [QSub](ByVal ParamArray keys As Object()) As Object
            Return Member("QSub", keys)
        End Function
        Public Function [RampTime](ByVal ParamArray keys As Object()) As Object
            Return Member("RampTime", keys)
        End Function
        Public Function [rate](ByVal ParamArray keys As Object()) As Object
            Return Member("rate", keys)
        End Function
        Public Function [rate_op](ByVal ParamArray keys As Object()) As Object
            Return Member("rate_op", keys)
        End Function
        Public Function [RateConstantsSet](ByVal ParamArray keys As Object()) As Object
            Return Member("RateConstantsSet", keys)
        End Function
        Public Function [RateExpression](ByVal ParamArray keys As Object()) As Object
            Return Member("RateExpression", keys)
        End Function
        Public Function [RateExpressionStatus](ByVal ParamArray keys As Object()) As Object
            Return Member("RateExpressionStatus", keys)
        End Function
        Public Function [RateUnitCatWt](ByVal ParamArray keys As Object()) As Object
            Return Member("RateUnitCatWt", keys)
        End Function
        Public Function [RateUnitVol](ByVal ParamArray keys As Object()) As Object
            Return Member("RateUnitVol", keys)
        End Function
        Public Function [RBasis](ByVal ParamArray keys As Object()) As Object
            Return Member("RBasis", keys)
        End Function
        Public Function [Reactants](ByVal ParamArray keys As Object()) As Object
            Return Member("Reactants", keys)
        End Function
        Public Function [ReactionMode](ByVal ParamArray keys As Object()) As Object
            Return Member("ReactionMode", keys)
        End Function
        Public Function [ReactionModel](ByVal ParamArray keys As Object()) As Object
            Return Member("ReactionModel", keys)
        End Function
        Public Function [ReactionModelName](ByVal ParamArray keys As Object()) As Object
            Return Member("ReactionModelName", keys)
        End Function
        Public Function [ReactionModelsSet](ByVal ParamArray keys As Object()) As Object
            Return Member("ReactionModelsSet", keys)
        End Function
        Public Function [ReactionModelsValid](ByVal ParamArray keys As Object()) As Object
            Return Member("ReactionModelsValid", keys)
        End Function
        Public Function [ReactionModified](ByVal ParamArray keys As Object()) As Object
            Return Member("ReactionModified", keys)
        End Function
        Public Function [ReactionName](ByVal ParamArray keys As Object()) As Object
            Return Member("ReactionName", keys)
        End Function
        Public Function [ReactionsValid](ByVal ParamArray keys As Object()) As Object
            Return Member("ReactionsValid", keys)
        End Function
        Public Function [Reactor](ByVal ParamArray keys As Object()) As Object
            Return Member("Reactor", keys)
        End Function
        Public Function [Receiver](ByVal ParamArray keys As Object()) As Object
            Return Member("Receiver", keys)
        End Function
        Public Function [ReceiversValid](ByVal ParamArray keys As Object()) As Object
            Return Member("ReceiversValid", keys)
        End Function
        Public Function [Reflux](ByVal ParamArray keys As Object()) As Object
            Return Member("Reflux", keys)
        End Function
        Public Function [Reflux1](ByVal ParamArray keys As Object()) As Object
            Return Member("Reflux1", keys)
        End Function
        Public Function [Reflux2](ByVal ParamArray keys As Object()) As Object
            Return Member("Reflux2", keys)
        End Function
        Public Function [RefluxDrum](ByVal ParamArray keys As Object()) As Object
            Return Member("RefluxDrum", keys)
        End Function
        Public Function [RefluxRatio](ByVal ParamArray keys As Object()) As Object
            Return Member("RefluxRatio", keys)
        End Function
        Public Function [RefluxRatio1](ByVal ParamArray keys As Object()) As Object
            Return Member("RefluxRatio1", keys)
        End Function
        Public Function [RefluxRatio1C](ByVal ParamArray keys As Object()) As Object
            Return Member("RefluxRatio1C", keys)
        End Function
        Public Function [RefluxRatio2](ByVal ParamArray keys As Object()) As Object
            Return Member("RefluxRatio2", keys)
        End Function
        Public Function [RefluxRatio2C](ByVal ParamArray keys As Object()) As Object
            Return Member("RefluxRatio2C", keys)
        End Function
        Public Function [RefluxRatioC](ByVal ParamArray keys As Object()) As Object
            Return Member("RefluxRatioC", keys)
        End Function
        Public Property [ReInit](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("ReInit", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("ReInit", keys, value)
            End Set
        End Property
        Public Function [RelTol](ByVal ParamArray keys As Object()) As Object
            Return Member("RelTol", keys)
        End Function
        Public Function [ResultsBasis](ByVal ParamArray keys As Object()) As Object
            Return Member("ResultsBasis", keys)
        End Function
        Public Function [ResultsView](ByVal ParamArray keys As Object()) As Object
            Return Member("ResultsView", keys)
        End Function
        Public Function [Reverse](ByVal ParamArray keys As Object()) As Object
            Return Member("Reverse", keys)
        End Function
        Public Function [Reversible](ByVal ParamArray keys As Object()) As Object
            Return Member("Reversible", keys)
        End Function
        Public Function [RevParamCalc](ByVal ParamArray keys As Object()) As Object
            Return Member("RevParamCalc", keys)
        End Function
        Public Function [Rhom](ByVal ParamArray keys As Object()) As Object
            Return Member("Rhom", keys)
        End Function
        Public Function [rhoml](ByVal ParamArray keys As Object()) As Object
            Return Member("rhoml", keys)
        End Function
        Public Function [rhoml_OP](ByVal ParamArray keys As Object()) As Object
            Return Member("rhoml_OP", keys)
        End Function
        Public Function [RhomMedCoolCoils](ByVal ParamArray keys As Object()) As Object
            Return Member("RhomMedCoolCoils", keys)
        End Function
        Public Function [RhomMedCoolJacket](ByVal ParamArray keys As Object()) As Object
            Return Member("RhomMedCoolJacket", keys)
        End Function
        Public Function [RhomMedHeatCoils](ByVal ParamArray keys As Object()) As Object
            Return Member("RhomMedHeatCoils", keys)
        End Function
        Public Function [RhomMedHeatJacket](ByVal ParamArray keys As Object()) As Object
            Return Member("RhomMedHeatJacket", keys)
        End Function
        Public Function [rhomv](ByVal ParamArray keys As Object()) As Object
            Return Member("rhomv", keys)
        End Function
        Public Function [rhomv_OP](ByVal ParamArray keys As Object()) As Object
            Return Member("rhomv_OP", keys)
        End Function
        Public Function [Rigorous](ByVal ParamArray keys As Object()) As Object
            Return Member("Rigorous", keys)
        End Function
        Public Function [RxnAct](ByVal ParamArray keys As Object()) As Object
            Return Member("RxnAct", keys)
        End Function
        Public Function [RxnActDef](ByVal ParamArray keys As Object()) As Object
            Return Member("RxnActDef", keys)
        End Function
        Public Function [RxnClass](ByVal ParamArray keys As Object()) As Object
            Return Member("RxnClass", keys)
        End Function
        Public Function [RxnCls](ByVal ParamArray keys As Object()) As Object
            Return Member("RxnCls", keys)
        End Function
        Public Function [RxnConcType](ByVal ParamArray keys As Object()) As Object
            Return Member("RxnConcType", keys)
        End Function
        Public Function [RxnList](ByVal ParamArray keys As Object()) As Object
            Return Member("RxnList", keys)
        End Function
        Public Function [RxnParam](ByVal ParamArray keys As Object()) As Object
            Return Member("RxnParam", keys)
        End Function
        Public Function [RxnSet](ByVal ParamArray keys As Object()) As Object
            Return Member("RxnSet", keys)
        End Function
        Public Function [SameSimpleAndRigCompLists](ByVal ParamArray keys As Object()) As Object
            Return Member("SameSimpleAndRigCompLists", keys)
        End Function
        Public Function [ScaleResPot](ByVal ParamArray keys As Object()) As Object
            Return Member("ScaleResPot", keys)
        End Function
        Public Function [ScaleV](ByVal ParamArray keys As Object()) As Object
            Return Member("ScaleV", keys)
        End Function
        Public Function [SDraw](ByVal ParamArray keys As Object()) As Object
            Return Member("SDraw", keys)
        End Function
        Public Function [SDRec](ByVal ParamArray keys As Object()) As Object
            Return Member("SDRec", keys)
        End Function
        Public Function [SDRecCompBasis](ByVal ParamArray keys As Object()) As Object
            Return Member("SDRecCompBasis", keys)
        End Function
        Public Function [SDReceivers](ByVal ParamArray keys As Object()) As Object
            Return Member("SDReceivers", keys)
        End Function
        Public Function [SDRecRecycle](ByVal ParamArray keys As Object()) As Object
            Return Member("SDRecRecycle", keys)
        End Function
        Public Function [SDRecv](ByVal ParamArray keys As Object()) As Object
            Return Member("SDRecv", keys)
        End Function
        Public Function [SecondaryChargeStreams](ByVal ParamArray keys As Object()) As Object
            Return Member("SecondaryChargeStreams", keys)
        End Function
        Public Function [SelectedOpStep](ByVal ParamArray keys As Object()) As Object
            Return Member("SelectedOpStep", keys)
        End Function
        Public Function [SelectedVarsSet](ByVal ParamArray keys As Object()) As Object
            Return Member("SelectedVarsSet", keys)
        End Function
        Public Function [SetupValid](ByVal ParamArray keys As Object()) As Object
            Return Member("SetupValid", keys)
        End Function
        Public Function [sigma](ByVal ParamArray keys As Object()) As Object
            Return Member("sigma", keys)
        End Function
        Public Function [sigma_OP](ByVal ParamArray keys As Object()) As Object
            Return Member("sigma_OP", keys)
        End Function
        Public Function [SimOption](ByVal ParamArray keys As Object()) As Object
            Return Member("SimOption", keys)
        End Function
        Public Function [Simple](ByVal ParamArray keys As Object()) As Object
            Return Member("Simple", keys)
        End Function
        Public Function [SkrtHght](ByVal ParamArray keys As Object()) As Object
            Return Member("SkrtHght", keys)
        End Function
        Public Function [SolidBasis](ByVal ParamArray keys As Object()) As Object
            Return Member("SolidBasis", keys)
        End Function
        Public Function [SolverOptions](ByVal ParamArray keys As Object()) As Object
            Return Member("SolverOptions", keys)
        End Function
        Public Function [SP](ByVal ParamArray keys As Object()) As Object
            Return Member("SP", keys)
        End Function
        Public Function [SpeciesValid](ByVal ParamArray keys As Object()) As Object
            Return Member("SpeciesValid", keys)
        End Function
        Public Function [SpecType](ByVal ParamArray keys As Object()) As Object
            Return Member("SpecType", keys)
        End Function
        Public Function [SpecV](ByVal ParamArray keys As Object()) As Object
            Return Member("SpecV", keys)
        End Function
        Public Function [Split](ByVal ParamArray keys As Object()) As Object
            Return Member("Split", keys)
        End Function
        Public Function [SPo](ByVal ParamArray keys As Object()) As Object
            Return Member("SPo", keys)
        End Function
        Public Function [SpSurf](ByVal ParamArray keys As Object()) As Object
            Return Member("SpSurf", keys)
        End Function
        Public Function [Stage](ByVal ParamArray keys As Object()) As Object
            Return Member("Stage", keys)
        End Function
        Public Function [Stage2Pressure](ByVal ParamArray keys As Object()) As Object
            Return Member("Stage2Pressure", keys)
        End Function
        Public Function [Stage2Spec](ByVal ParamArray keys As Object()) As Object
            Return Member("Stage2Spec", keys)
        End Function
        Public Function [StageEffSec](ByVal ParamArray keys As Object()) As Object
            Return Member("StageEffSec", keys)
        End Function
        Public Function [StageEffSections](ByVal ParamArray keys As Object()) As Object
            Return Member("StageEffSections", keys)
        End Function
        Public Function [Stages](ByVal ParamArray keys As Object()) As Object
            Return Member("Stages", keys)
        End Function
        Public Function [Standard_error](ByVal ParamArray keys As Object()) As Object
            Return Member("Standard_error", keys)
        End Function
        Public Function [StartStage](ByVal ParamArray keys As Object()) As Object
            Return Member("StartStage", keys)
        End Function
        Public Function [Status](ByVal ParamArray keys As Object()) As Object
            Return Member("Status", keys)
        End Function
        Public Function [StdError](ByVal ParamArray keys As Object()) As Object
            Return Member("StdError", keys)
        End Function
        Public Function [StdResiduals](ByVal ParamArray keys As Object()) As Object
            Return Member("StdResiduals", keys)
        End Function
        Public Function [StoreOpStepResults](ByVal ParamArray keys As Object()) As Object
            Return Member("StoreOpStepResults", keys)
        End Function
        Public Function [StreamID](ByVal ParamArray keys As Object()) As Object
            Return Member("StreamID", keys)
        End Function
        Public Function [StreamIDType](ByVal ParamArray keys As Object()) As Object
            Return Member("StreamIDType", keys)
        End Function
        Public Function [Subcooling](ByVal ParamArray keys As Object()) As Object
            Return Member("Subcooling", keys)
        End Function
        Public Function [SubCSpec](ByVal ParamArray keys As Object()) As Object
            Return Member("SubCSpec", keys)
        End Function
        Public Function [SumofWeightedSquaresError](ByVal ParamArray keys As Object()) As Object
            Return Member("SumofWeightedSquaresError", keys)
        End Function
        Public Function [T](ByVal ParamArray keys As Object()) As Object
            Return Member("T", keys)
        End Function
        Public Function [T_calc](ByVal ParamArray keys As Object()) As Object
            Return Member("T_calc", keys)
        End Function
        Public Function [T_OP](ByVal ParamArray keys As Object()) As Object
            Return Member("T_OP", keys)
        End Function
        Public Function [TAmb](ByVal ParamArray keys As Object()) As Object
            Return Member("TAmb", keys)
        End Function
        Public Function [Tbub](ByVal ParamArray keys As Object()) As Object
            Return Member("Tbub", keys)
        End Function
        Public Function [TCoolIn](ByVal ParamArray keys As Object()) As Object
            Return Member("TCoolIn", keys)
        End Function
        Public Function [TCoolOut](ByVal ParamArray keys As Object()) As Object
            Return Member("TCoolOut", keys)
        End Function
        Public Function [TDCClr](ByVal ParamArray keys As Object()) As Object
            Return Member("TDCClr", keys)
        End Function
        Public Function [TDCSH](ByVal ParamArray keys As Object()) As Object
            Return Member("TDCSH", keys)
        End Function
        Public Function [TDCWB](ByVal ParamArray keys As Object()) As Object
            Return Member("TDCWB", keys)
        End Function
        Public Function [TDCWT](ByVal ParamArray keys As Object()) As Object
            Return Member("TDCWT", keys)
        End Function
        Public Function [TearHoldups](ByVal ParamArray keys As Object()) As Object
            Return Member("TearHoldups", keys)
        End Function
        Public Function [TearViscosity](ByVal ParamArray keys As Object()) As Object
            Return Member("TearViscosity", keys)
        End Function
        Public Function [Temp_exp](ByVal ParamArray keys As Object()) As Object
            Return Member("Temp_exp", keys)
        End Function
        Public Function [TemperatureValues](ByVal ParamArray keys As Object()) As Object
            Return Member("TemperatureValues", keys)
        End Function
        Public Function [TemperatureValuesCalc](ByVal ParamArray keys As Object()) As Object
            Return Member("TemperatureValuesCalc", keys)
        End Function
        Public Function [ThermalFluidCoolCoils](ByVal ParamArray keys As Object()) As Object
            Return Member("ThermalFluidCoolCoils", keys)
        End Function
        Public Function [ThermalFluidCoolExtHX](ByVal ParamArray keys As Object()) As Object
            Return Member("ThermalFluidCoolExtHX", keys)
        End Function
        Public Function [ThermalFluidCoolJacket](ByVal ParamArray keys As Object()) As Object
            Return Member("ThermalFluidCoolJacket", keys)
        End Function
        Public Function [ThermalFluidHeatCoils](ByVal ParamArray keys As Object()) As Object
            Return Member("ThermalFluidHeatCoils", keys)
        End Function
        Public Function [ThermalFluidHeatExtHX](ByVal ParamArray keys As Object()) As Object
            Return Member("ThermalFluidHeatExtHX", keys)
        End Function
        Public Function [ThermalFluidHeatJacket](ByVal ParamArray keys As Object()) As Object
            Return Member("ThermalFluidHeatJacket", keys)
        End Function
        Public Function [ThermalFluidPropCoolCoils](ByVal ParamArray keys As Object()) As Object
            Return Member("ThermalFluidPropCoolCoils", keys)
        End Function
        Public Function [ThermalFluidPropCoolExtHx](ByVal ParamArray keys As Object()) As Object
            Return Member("ThermalFluidPropCoolExtHx", keys)
        End Function
        Public Function [ThermalFluidPropCoolJacket](ByVal ParamArray keys As Object()) As Object
            Return Member("ThermalFluidPropCoolJacket", keys)
        End Function
        Public Function [ThermalFluidPropHeatCoils](ByVal ParamArray keys As Object()) As Object
            Return Member("ThermalFluidPropHeatCoils", keys)
        End Function
        Public Function [ThermalFluidPropHeatExtHX](ByVal ParamArray keys As Object()) As Object
            Return Member("ThermalFluidPropHeatExtHX", keys)
        End Function
        Public Function [ThermalFluidPropHeatjacket](ByVal ParamArray keys As Object()) As Object
            Return Member("ThermalFluidPropHeatjacket", keys)
        End Function
        Public Function [ThermalSpec](ByVal ParamArray keys As Object()) As Object
            Return Member("ThermalSpec", keys)
        End Function
        Public Function [THRSWT_CPL](ByVal ParamArray keys As Object()) As Object
            Return Member("THRSWT_CPL", keys)
        End Function
        Public Function [THRSWT_RHOL](ByVal ParamArray keys As Object()) As Object
            Return Member("THRSWT_RHOL", keys)
        End Function
        Public Function [ThVesselWall](ByVal ParamArray keys As Object()) As Object
            Return Member("ThVesselWall", keys)
        End Function
        Public Function [Times](ByVal ParamArray keys As Object()) As Object
            Return Member("Times", keys)
        End Function
        Public Function [TimeValue](ByVal ParamArray keys As Object()) As Object
            Return Member("TimeValue", keys)
        End Function
        Public Function [Tin](ByVal ParamArray keys As Object()) As Object
            Return Member("Tin", keys)
        End Function
        Public Function [TInitial1](ByVal ParamArray keys As Object()) As Object
            Return Member("TInitial1", keys)
        End Function
        Public Function [TMedCoolCoils](ByVal ParamArray keys As Object()) As Object
            Return Member("TMedCoolCoils", keys)
        End Function
        Public Function [TMedCoolCoils_calc](ByVal ParamArray keys As Object()) As Object
            Return Member("TMedCoolCoils_calc", keys)
        End Function
        Public Function [TMedCoolExtHX](ByVal ParamArray keys As Object()) As Object
            Return Member("TMedCoolExtHX", keys)
        End Function
        Public Function [TMedCoolExtHX_calc](ByVal ParamArray keys As Object()) As Object
            Return Member("TMedCoolExtHX_calc", keys)
        End Function
        Public Function [TMedCoolJacket](ByVal ParamArray keys As Object()) As Object
            Return Member("TMedCoolJacket", keys)
        End Function
        Public Function [TMedCoolJacket_calc](ByVal ParamArray keys As Object()) As Object
            Return Member("TMedCoolJacket_calc", keys)
        End Function
        Public Function [TMedHeatCoils](ByVal ParamArray keys As Object()) As Object
            Return Member("TMedHeatCoils", keys)
        End Function
        Public Function [TMedHeatCoils_calc](ByVal ParamArray keys As Object()) As Object
            Return Member("TMedHeatCoils_calc", keys)
        End Function
        Public Function [TMedHeatExtHX](ByVal ParamArray keys As Object()) As Object
            Return Member("TMedHeatExtHX", keys)
        End Function
        Public Function [TMedHeatExtHX_calc](ByVal ParamArray keys As Object()) As Object
            Return Member("TMedHeatExtHX_calc", keys)
        End Function
        Public Function [TMedHeatJacket](ByVal ParamArray keys As Object()) As Object
            Return Member("TMedHeatJacket", keys)
        End Function
        Public Function [TMedHeatJacket_calc](ByVal ParamArray keys As Object()) As Object
            Return Member("TMedHeatJacket_calc", keys)
        End Function
        Public Function [TMedInCoolCoils](ByVal ParamArray keys As Object()) As Object
            Return Member("TMedInCoolCoils", keys)
        End Function
        Public Function [TMedInCoolCoils_calc](ByVal ParamArray keys As Object()) As Object
            Return Member("TMedInCoolCoils_calc", keys)
        End Function
        Public Function [TMedInCoolExtHX](ByVal ParamArray keys As Object()) As Object
            Return Member("TMedInCoolExtHX", keys)
        End Function
        Public Function [TMedInCoolExtHX_calc](ByVal ParamArray keys As Object()) As Object
            Return Member("TMedInCoolExtHX_calc", keys)
        End Function
        Public Function [TMedInCoolJacket](ByVal ParamArray keys As Object()) As Object
            Return Member("TMedInCoolJacket", keys)
        End Function
        Public Function [TMedInCoolJacket_calc](ByVal ParamArray keys As Object()) As Object
            Return Member("TMedInCoolJacket_calc", keys)
        End Function
        Public Function [TMedInHeatCoils](ByVal ParamArray keys As Object()) As Object
            Return Member("TMedInHeatCoils", keys)
        End Function
        Public Function [TMedInHeatCoils_calc](ByVal ParamArray keys As Object()) As Object
            Return Member("TMedInHeatCoils_calc", keys)
        End Function
        Public Function [TMedInHeatExtHX](ByVal ParamArray keys As Object()) As Object
            Return Member("TMedInHeatExtHX", keys)
        End Function
        Public Function [TMedInHeatExtHX_calc](ByVal ParamArray keys As Object()) As Object
            Return Member("TMedInHeatExtHX_calc", keys)
        End Function
        Public Function [TMedInHeatJacket](ByVal ParamArray keys As Object()) As Object
            Return Member("TMedInHeatJacket", keys)
        End Function
        Public Function [TMedInHeatJacket_calc](ByVal ParamArray keys As Object()) As Object
            Return Member("TMedInHeatJacket_calc", keys)
        End Function
        Public Function [TMedOutCoolCoils](ByVal ParamArray keys As Object()) As Object
            Return Member("TMedOutCoolCoils", keys)
        End Function
        Public Function [TMedOutCoolExtHX](ByVal ParamArray keys As Object()) As Object
            Return Member("TMedOutCoolExtHX", keys)
        End Function
        Public Function [TMedOutCoolJacket](ByVal ParamArray keys As Object()) As Object
            Return Member("TMedOutCoolJacket", keys)
        End Function
        Public Function [TMedOutHeatCoils](ByVal ParamArray keys As Object()) As Object
            Return Member("TMedOutHeatCoils", keys)
        End Function
        Public Function [TMedOutHeatExtHX](ByVal ParamArray keys As Object()) As Object
            Return Member("TMedOutHeatExtHX", keys)
        End Function
        Public Function [TMedOutHeatJacket](ByVal ParamArray keys As Object()) As Object
            Return Member("TMedOutHeatJacket", keys)
        End Function
        Public Function [TopHead](ByVal ParamArray keys As Object()) As Object
            Return Member("TopHead", keys)
        End Function
        Public Function [TR](ByVal ParamArray keys As Object()) As Object
            Return Member("TR", keys)
        End Function
        Public Function [TrayEdge](ByVal ParamArray keys As Object()) As Object
            Return Member("TrayEdge", keys)
        End Function
        Public Function [TrayOffCD](ByVal ParamArray keys As Object()) As Object
            Return Member("TrayOffCD", keys)
        End Function
        Public Function [TrayRT](ByVal ParamArray keys As Object()) As Object
            Return Member("TrayRT", keys)
        End Function
        Public Function [TrayType](ByVal ParamArray keys As Object()) As Object
            Return Member("TrayType", keys)
        End Function
        Public Function [TRef](ByVal ParamArray keys As Object()) As Object
            Return Member("TRef", keys)
        End Function
        Public Function [Tref_dH](ByVal ParamArray keys As Object()) As Object
            Return Member("Tref_dH", keys)
        End Function
        Public Function [Trigger](ByVal ParamArray keys As Object()) As Object
            Return Member("Trigger", keys)
        End Function
        Public Function [TriggerComp](ByVal ParamArray keys As Object()) As Object
            Return Member("TriggerComp", keys)
        End Function
        Public Function [TriggerCond](ByVal ParamArray keys As Object()) As Object
            Return Member("TriggerCond", keys)
        End Function
        Public Function [TriggerDistReceiver](ByVal ParamArray keys As Object()) As Object
            Return Member("TriggerDistReceiver", keys)
        End Function
        Public Function [TriggerLoc](ByVal ParamArray keys As Object()) As Object
            Return Member("TriggerLoc", keys)
        End Function
        Public Function [TriggerMassFrac](ByVal ParamArray keys As Object()) As Object
            Return Member("TriggerMassFrac", keys)
        End Function
        Public Function [TriggerMassHold](ByVal ParamArray keys As Object()) As Object
            Return Member("TriggerMassHold", keys)
        End Function
        Public Function [TriggerMoleFrac](ByVal ParamArray keys As Object()) As Object
            Return Member("TriggerMoleFrac", keys)
        End Function
        Public Function [TriggerMoleHold](ByVal ParamArray keys As Object()) As Object
            Return Member("TriggerMoleHold", keys)
        End Function
        Public Function [TriggerPath](ByVal ParamArray keys As Object()) As Object
            Return Member("TriggerPath", keys)
        End Function
        Public Function [TriggerPressure](ByVal ParamArray keys As Object()) As Object
            Return Member("TriggerPressure", keys)
        End Function
        Public Function [TriggerSDReceiver](ByVal ParamArray keys As Object()) As Object
            Return Member("TriggerSDReceiver", keys)
        End Function
        Public Function [TriggerStage](ByVal ParamArray keys As Object()) As Object
            Return Member("TriggerStage", keys)
        End Function
        Public Function [TriggerTemp](ByVal ParamArray keys As Object()) As Object
            Return Member("TriggerTemp", keys)
        End Function
        Public Function [TriggerVolume](ByVal ParamArray keys As Object()) As Object
            Return Member("TriggerVolume", keys)
        End Function
        Public Function [TRNSWT_KL](ByVal ParamArray keys As Object()) As Object
            Return Member("TRNSWT_KL", keys)
        End Function
        Public Function [TRNSWT_VISL](ByVal ParamArray keys As Object()) As Object
            Return Member("TRNSWT_VISL", keys)
        End Function
        Public Function [True](ByVal ParamArray keys As Object()) As Object
            Return Member("True", keys)
        End Function
        Public Function [TSteamHeatCoils](ByVal ParamArray keys As Object()) As Object
            Return Member("TSteamHeatCoils", keys)
        End Function
        Public Function [TSteamHeatCoils_calc](ByVal ParamArray keys As Object()) As Object
            Return Member("TSteamHeatCoils_calc", keys)
        End Function
        Public Function [TSteamHeatExtHX](ByVal ParamArray keys As Object()) As Object
            Return Member("TSteamHeatExtHX", keys)
        End Function
        Public Function [TSteamHeatExtHX_calc](ByVal ParamArray keys As Object()) As Object
            Return Member("TSteamHeatExtHX_calc", keys)
        End Function
        Public Function [TSteamHeatJacket](ByVal ParamArray keys As Object()) As Object
            Return Member("TSteamHeatJacket", keys)
        End Function
        Public Function [TSteamHeatJacket_calc](ByVal ParamArray keys As Object()) As Object
            Return Member("TSteamHeatJacket_calc", keys)
        End Function
        Public Function [TSub](ByVal ParamArray keys As Object()) As Object
            Return Member("TSub", keys)
        End Function
        Public Function [U95](ByVal ParamArray keys As Object()) As Object
            Return Member("U95", keys)
        End Function
        Public Function [UCond](ByVal ParamArray keys As Object()) As Object
            Return Member("UCond", keys)
        End Function
        Public Function [UCoolCoils](ByVal ParamArray keys As Object()) As Object
            Return Member("UCoolCoils", keys)
        End Function
        Public Function [UCoolExtHX](ByVal ParamArray keys As Object()) As Object
            Return Member("UCoolExtHX", keys)
        End Function
        Public Function [UCoolJacket](ByVal ParamArray keys As Object()) As Object
            Return Member("UCoolJacket", keys)
        End Function
        Public Function [UEnv](ByVal ParamArray keys As Object()) As Object
            Return Member("UEnv", keys)
        End Function
        Public Function [UHeatCoils](ByVal ParamArray keys As Object()) As Object
            Return Member("UHeatCoils", keys)
        End Function
        Public Function [UHeatExtHX](ByVal ParamArray keys As Object()) As Object
            Return Member("UHeatExtHX", keys)
        End Function
        Public Function [UHeatJacket](ByVal ParamArray keys As Object()) As Object
            Return Member("UHeatJacket", keys)
        End Function
        Public Function [Unit](ByVal ParamArray keys As Object()) As Object
            Return Member("Unit", keys)
        End Function
        Public Function [UnSelectedVarsSet](ByVal ParamArray keys As Object()) As Object
            Return Member("UnSelectedVarsSet", keys)
        End Function
        Public Function [UOptCoolCoils](ByVal ParamArray keys As Object()) As Object
            Return Member("UOptCoolCoils", keys)
        End Function
        Public Function [UOptCoolJacket](ByVal ParamArray keys As Object()) As Object
            Return Member("UOptCoolJacket", keys)
        End Function
        Public Function [UOptHeatCoils](ByVal ParamArray keys As Object()) As Object
            Return Member("UOptHeatCoils", keys)
        End Function
        Public Function [UOptHeatJacket](ByVal ParamArray keys As Object()) As Object
            Return Member("UOptHeatJacket", keys)
        End Function
        Public Function [UpdateIniValuesFromResults](ByVal ParamArray keys As Object()) As Object
            Return Member("UpdateIniValuesFromResults", keys)
        End Function
        Public Function [UpdateOpSteps](ByVal ParamArray keys As Object()) As Object
            Return Member("UpdateOpSteps", keys)
        End Function
        Public Function [UpdateResultsAfterStep](ByVal ParamArray keys As Object()) As Object
            Return Member("UpdateResultsAfterStep", keys)
        End Function
        Public Function [UpperBound](ByVal ParamArray keys As Object()) As Object
            Return Member("UpperBound", keys)
        End Function
        Public Function [UseExternalStreams](ByVal ParamArray keys As Object()) As Object
            Return Member("UseExternalStreams", keys)
        End Function
        Public Function [UseLegacyInitMethod](ByVal ParamArray keys As Object()) As Object
            Return Member("UseLegacyInitMethod", keys)
        End Function
        Public Function [UsePadGas](ByVal ParamArray keys As Object()) As Object
            Return Member("UsePadGas", keys)
        End Function
        Public Function [UserControllers](ByVal ParamArray keys As Object()) As Object
            Return Member("UserControllers", keys)
        End Function
        Public Function [UseReactions](ByVal ParamArray keys As Object()) As Object
            Return Member("UseReactions", keys)
        End Function
        Public Function [V](ByVal ParamArray keys As Object()) As Object
            Return Member("V", keys)
        End Function
        Public Function [ValidPhases](ByVal ParamArray keys As Object()) As Object
            Return Member("ValidPhases", keys)
        End Function
        Public Function [ValveAct](ByVal ParamArray keys As Object()) As Object
            Return Member("ValveAct", keys)
        End Function
        Public Function [ValvePan](ByVal ParamArray keys As Object()) As Object
            Return Member("ValvePan", keys)
        End Function
        Public Function [VapDist](ByVal ParamArray keys As Object()) As Object
            Return Member("VapDist", keys)
        End Function
        Public Function [VaporRecv](ByVal ParamArray keys As Object()) As Object
            Return Member("VaporRecv", keys)
        End Function
        Public Function [VaporRecv_calc](ByVal ParamArray keys As Object()) As Object
            Return Member("VaporRecv_calc", keys)
        End Function
        Public Function [VarComp](ByVal ParamArray keys As Object()) As Object
            Return Member("VarComp", keys)
        End Function
        Public Function [VarEqn](ByVal ParamArray keys As Object()) As Object
            Return Member("VarEqn", keys)
        End Function
        Public Function [VarNameList](ByVal ParamArray keys As Object()) As Object
            Return Member("VarNameList", keys)
        End Function
        Public Function [Vars](ByVal ParamArray keys As Object()) As Object
            Return Member("Vars", keys)
        End Function
        Public Function [VarType](ByVal ParamArray keys As Object()) As Object
            Return Member("VarType", keys)
        End Function
        Public Function [VarUnits](ByVal ParamArray keys As Object()) As Object
            Return Member("VarUnits", keys)
        End Function
        Public Function [VarValue](ByVal ParamArray keys As Object()) As Object
            Return Member("VarValue", keys)
        End Function
        Public Function [VCatInput](ByVal ParamArray keys As Object()) As Object
            Return Member("VCatInput", keys)
        End Function
        Public Function [VCumCharge](ByVal ParamArray keys As Object()) As Object
            Return Member("VCumCharge", keys)
        End Function
        Public Function [Vent_Vapor](ByVal ParamArray keys As Object()) As Object
            Return Member("Vent_Vapor", keys)
        End Function
        Public Function [VesselDescription](ByVal ParamArray keys As Object()) As Object
            Return Member("VesselDescription", keys)
        End Function
        Public Function [VesselID](ByVal ParamArray keys As Object()) As Object
            Return Member("VesselID", keys)
        End Function
        Public Function [VesselLibraryPath](ByVal ParamArray keys As Object()) As Object
            Return Member("VesselLibraryPath", keys)
        End Function
        Public Function [vf](ByVal ParamArray keys As Object()) As Object
            Return Member("vf", keys)
        End Function
        Public Function [VF13_MaxAbsStep](ByVal ParamArray keys As Object()) As Object
            Return Member("VF13_MaxAbsStep", keys)
        End Function
        Public Function [VF13_MaxIter](ByVal ParamArray keys As Object()) As Object
            Return Member("VF13_MaxIter", keys)
        End Function
        Public Function [VF13_OptTol](ByVal ParamArray keys As Object()) As Object
            Return Member("VF13_OptTol", keys)
        End Function
        Public Function [VF13_PrintLevel](ByVal ParamArray keys As Object()) As Object
            Return Member("VF13_PrintLevel", keys)
        End Function
        Public Function [VFR](ByVal ParamArray keys As Object()) As Object
            Return Member("VFR", keys)
        End Function
        Public Function [ViscMedCoolCoils](ByVal ParamArray keys As Object()) As Object
            Return Member("ViscMedCoolCoils", keys)
        End Function
        Public Function [ViscMedCoolJacket](ByVal ParamArray keys As Object()) As Object
            Return Member("ViscMedCoolJacket", keys)
        End Function
        Public Function [ViscMedHeatCoils](ByVal ParamArray keys As Object()) As Object
            Return Member("ViscMedHeatCoils", keys)
        End Function
        Public Function [ViscMedHeatJacket](ByVal ParamArray keys As Object()) As Object
            Return Member("ViscMedHeatJacket", keys)
        End Function
        Public Function [Vl](ByVal ParamArray keys As Object()) As Object
            Return Member("Vl", keys)
        End Function
        Public Function [Vl1](ByVal ParamArray keys As Object()) As Object
            Return Member("Vl1", keys)
        End Function
        Public Function [Vl1_OP](ByVal ParamArray keys As Object()) As Object
            Return Member("Vl1_OP", keys)
        End Function
        Public Function [Vl2](ByVal ParamArray keys As Object()) As Object
            Return Member("Vl2", keys)
        End Function
        Public Function [Vl2_OP](ByVal ParamArray keys As Object()) As Object
            Return Member("Vl2_OP", keys)
        End Function
        Public Function [Vl_OP](ByVal ParamArray keys As Object()) As Object
            Return Member("Vl_OP", keys)
        End Function
        Public Function [VlR](ByVal ParamArray keys As Object()) As Object
            Return Member("VlR", keys)
        End Function
        Public Function [VlvLift](ByVal ParamArray keys As Object()) As Object
            Return Member("VlvLift", keys)
        End Function
        Public Function [VlvMat](ByVal ParamArray keys As Object()) As Object
            Return Member("VlvMat", keys)
        End Function
        Public Function [VlvsArea](ByVal ParamArray keys As Object()) As Object
            Return Member("VlvsArea", keys)
        End Function
        Public Function [VlvsPanel](ByVal ParamArray keys As Object()) As Object
            Return Member("VlvsPanel", keys)
        End Function
        Public Function [VlvThck](ByVal ParamArray keys As Object()) As Object
            Return Member("VlvThck", keys)
        End Function
        Public Function [VlvType](ByVal ParamArray keys As Object()) As Object
            Return Member("VlvType", keys)
        End Function
        Public Function [Voidage](ByVal ParamArray keys As Object()) As Object
            Return Member("Voidage", keys)
        End Function
        Public Function [VoidFrac](ByVal ParamArray keys As Object()) As Object
            Return Member("VoidFrac", keys)
        End Function
        Public Function [VoidFracAct](ByVal ParamArray keys As Object()) As Object
            Return Member("VoidFracAct", keys)
        End Function
        Public Function [VolumeDosage](ByVal ParamArray keys As Object()) As Object
            Return Member("VolumeDosage", keys)
        End Function
        Public Function [VolumeFlowValues](ByVal ParamArray keys As Object()) As Object
            Return Member("VolumeFlowValues", keys)
        End Function
        Public Function [VReactor](ByVal ParamArray keys As Object()) As Object
            Return Member("VReactor", keys)
        End Function
        Public Function [vsll](ByVal ParamArray keys As Object()) As Object
            Return Member("vsll", keys)
        End Function
        Public Function [Vv](ByVal ParamArray keys As Object()) As Object
            Return Member("Vv", keys)
        End Function
        Public Function [Vv_OP](ByVal ParamArray keys As Object()) As Object
            Return Member("Vv_OP", keys)
        End Function
        Public Function [WaterID](ByVal ParamArray keys As Object()) As Object
            Return Member("WaterID", keys)
        End Function
        Public Function [x](ByVal ParamArray keys As Object()) As Object
            Return Member("x", keys)
        End Function
        Public Function [x1](ByVal ParamArray keys As Object()) As Object
            Return Member("x1", keys)
        End Function
        Public Function [x1_op](ByVal ParamArray keys As Object()) As Object
            Return Member("x1_op", keys)
        End Function
        Public Function [x2](ByVal ParamArray keys As Object()) As Object
            Return Member("x2", keys)
        End Function
        Public Function [x2_op](ByVal ParamArray keys As Object()) As Object
            Return Member("x2_op", keys)
        End Function
        Public Function [x_op](ByVal ParamArray keys As Object()) As Object
            Return Member("x_op", keys)
        End Function
        Public Function [xm](ByVal ParamArray keys As Object()) As Object
            Return Member("xm", keys)
        End Function
        Public Function [xm1](ByVal ParamArray keys As Object()) As Object
            Return Member("xm1", keys)
        End Function
        Public Function [xm1_op](ByVal ParamArray keys As Object()) As Object
            Return Member("xm1_op", keys)
        End Function
        Public Function [xm2](ByVal ParamArray keys As Object()) As Object
            Return Member("xm2", keys)
        End Function
        Public Function [xm2_op](ByVal ParamArray keys As Object()) As Object
            Return Member("xm2_op", keys)
        End Function
        Public Function [xm_op](ByVal ParamArray keys As Object()) As Object
            Return Member("xm_op", keys)
        End Function
        Public Function [xmStages](ByVal ParamArray keys As Object()) As Object
            Return Member("xmStages", keys)
        End Function
        Public Function [xStages](ByVal ParamArray keys As Object()) As Object
            Return Member("xStages", keys)
        End Function
        Public Function [y](ByVal ParamArray keys As Object()) As Object
            Return Member("y", keys)
        End Function
        Public Function [y_op](ByVal ParamArray keys As Object()) As Object
            Return Member("y_op", keys)
        End Function
        Public Function [ym](ByVal ParamArray keys As Object()) As Object
            Return Member("ym", keys)
        End Function
        Public Function [ym_op](ByVal ParamArray keys As Object()) As Object
            Return Member("ym_op", keys)
        End Function
        Public Function [ymStages](ByVal ParamArray keys As Object()) As Object
            Return Member("ymStages", keys)
        End Function
        Public Function [yStages](ByVal ParamArray keys As Object()) As Object
            Return Member("yStages", keys)
        End Function
        Public Function [Z](ByVal ParamArray keys As Object()) As Object
            Return Member("Z", keys)
        End Function
        Public Function [ZFresh](ByVal ParamArray keys As Object()) As Object
            Return Member("ZFresh", keys)
        End Function
        Public Function [Zin](ByVal ParamArray keys As Object()) As Object
            Return Member("Zin", keys)
        End Function
        Public Function [ZInitial](ByVal ParamArray keys As Object()) As Object
            Return Member("ZInitial", keys)
        End Function
        Public Function [Zm](ByVal ParamArray keys As Object()) As Object
            Return Member("Zm", keys)
        End Function
        Public Function [ZmFresh](ByVal ParamArray keys As Object()) As Object
            Return Member("ZmFresh", keys)
        End Function
        Public Function [Zmin](ByVal ParamArray keys As Object()) As Object
            Return Member("Zmin", keys)
        End Function
        Public Function [ZmInitial](ByVal ParamArray keys As Object()) As Object
            Return Member("ZmInitial", keys)
        End Function
        Public Function [Zmn](ByVal ParamArray keys As Object()) As Object
            Return Member("Zmn", keys)
        End Function
        Public Function [ZmR](ByVal ParamArray keys As Object()) As Object
            Return Member("ZmR", keys)
        End Function
        Public Function [zms](ByVal ParamArray keys As Object()) As Object
            Return Member("zms", keys)
        End Function
        Public Function [ZmTotal](ByVal ParamArray keys As Object()) As Object
            Return Member("ZmTotal", keys)
        End Function
        Public Function [Zn](ByVal ParamArray keys As Object()) As Object
            Return Member("Zn", keys)
        End Function
        Public Function [ZR](ByVal ParamArray keys As Object()) As Object
            Return Member("ZR", keys)
        End Function
        Public Function [zs](ByVal ParamArray keys As Object()) As Object
            Return Member("zs", keys)
        End Function
        Public Function [ZTotal](ByVal ParamArray keys As Object()) As Object
            Return Member("ZTotal", keys)
        End Function
    End Class
End Namespace
