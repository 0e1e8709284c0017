' Stand-in for the host's model objects: one real member per name the code reaches late-bound
' (the late binder finds only real members). Generated from the names in BlockModel.txt; each one
' returns or writes the member of that name, with up to three keys: Pot, Charge("S1"), RxnCls(r, 1).
Namespace AspenCustomModelerLibrary
    Partial Public Class ModelObject
        Public Property [A](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("A", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("A", keys, value)
            End Set
        End Property
        Public Property [ABSRunMode](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("ABSRunMode", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("ABSRunMode", keys, value)
            End Set
        End Property
        Public Property [AbsTol](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("AbsTol", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("AbsTol", keys, value)
            End Set
        End Property
        Public Property [ACoils](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("ACoils", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("ACoils", keys, value)
            End Set
        End Property
        Public Property [ACoilsAct](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("ACoilsAct", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("ACoilsAct", keys, value)
            End Set
        End Property
        Public Property [Act_Energy](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("Act_Energy", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("Act_Energy", keys, value)
            End Set
        End Property
        Public Property [Action](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("Action", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("Action", keys, value)
            End Set
        End Property
        Public Property [Active](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("Active", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("Active", keys, value)
            End Set
        End Property
        Public Property [ActiveAct](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("ActiveAct", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("ActiveAct", keys, value)
            End Set
        End Property
        Public Property [ActiveCls](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("ActiveCls", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("ActiveCls", keys, value)
            End Set
        End Property
        Public Property [ActiveComps](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("ActiveComps", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("ActiveComps", keys, value)
            End Set
        End Property
        Public Property [ActiveCompsRev](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("ActiveCompsRev", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("ActiveCompsRev", keys, value)
            End Set
        End Property
        Public Property [ActiveConcType](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("ActiveConcType", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("ActiveConcType", keys, value)
            End Set
        End Property
        Public Property [ActiveExperimentsSet](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("ActiveExperimentsSet", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("ActiveExperimentsSet", keys, value)
            End Set
        End Property
        Public Property [ActivePhase](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("ActivePhase", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("ActivePhase", keys, value)
            End Set
        End Property
        Public Property [ActiveRxn](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("ActiveRxn", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("ActiveRxn", keys, value)
            End Set
        End Property
        Public Property [Ads_Power](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("Ads_Power", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("Ads_Power", keys, value)
            End Set
        End Property
        Public Property [AdsParam](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("AdsParam", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("AdsParam", keys, value)
            End Set
        End Property
        Public Property [AEnv](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("AEnv", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("AEnv", keys, value)
            End Set
        End Property
        Public Property [AExtHX](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("AExtHX", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("AExtHX", keys, value)
            End Set
        End Property
        Public Property [Af](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("Af", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("Af", keys, value)
            End Set
        End Property
        Public Property [AgitatorCondition](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("AgitatorCondition", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("AgitatorCondition", keys, value)
            End Set
        End Property
        Public Property [AgitatorDia](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("AgitatorDia", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("AgitatorDia", keys, value)
            End Set
        End Property
        Public Property [AgitatorSpeed](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("AgitatorSpeed", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("AgitatorSpeed", keys, value)
            End Set
        End Property
        Public Property [AgitatorType](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("AgitatorType", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("AgitatorType", keys, value)
            End Set
        End Property
        Public Property [AllChargeStreams](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("AllChargeStreams", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("AllChargeStreams", keys, value)
            End Set
        End Property
        Public Property [Ar](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("Ar", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("Ar", keys, value)
            End Set
        End Property
        Public Property [aReCoolCoils](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("aReCoolCoils", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("aReCoolCoils", keys, value)
            End Set
        End Property
        Public Property [aReCoolJacket](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("aReCoolJacket", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("aReCoolJacket", keys, value)
            End Set
        End Property
        Public Property [aRePot](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("aRePot", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("aRePot", keys, value)
            End Set
        End Property
        Public Property [AvailableVars](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("AvailableVars", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("AvailableVars", keys, value)
            End Set
        End Property
        Public Property [BaseParametersSet](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("BaseParametersSet", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("BaseParametersSet", keys, value)
            End Set
        End Property
        Public Property [BatchNumber](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("BatchNumber", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("BatchNumber", keys, value)
            End Set
        End Property
        Public Property [beta](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("beta", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("beta", keys, value)
            End Set
        End Property
        Public Property [Bf](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("Bf", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("Bf", keys, value)
            End Set
        End Property
        Public Property [BottomHead](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("BottomHead", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("BottomHead", keys, value)
            End Set
        End Property
        Public Property [bPrCoolCoils](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("bPrCoolCoils", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("bPrCoolCoils", keys, value)
            End Set
        End Property
        Public Property [bPrCoolJacket](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("bPrCoolJacket", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("bPrCoolJacket", keys, value)
            End Set
        End Property
        Public Property [bPrPot](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("bPrPot", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("bPrPot", keys, value)
            End Set
        End Property
        Public Property [Br](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("Br", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("Br", keys, value)
            End Set
        End Property
        Public Property [C1](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("C1", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("C1", keys, value)
            End Set
        End Property
        Public Property [C2](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("C2", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("C2", keys, value)
            End Set
        End Property
        Public Property [C2_Leva](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("C2_Leva", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("C2_Leva", keys, value)
            End Set
        End Property
        Public Property [C2Liq1Dist](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("C2Liq1Dist", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("C2Liq1Dist", keys, value)
            End Set
        End Property
        Public Property [C2Liq2Dist](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("C2Liq2Dist", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("C2Liq2Dist", keys, value)
            End Set
        End Property
        Public Property [C2LiqDist](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("C2LiqDist", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("C2LiqDist", keys, value)
            End Set
        End Property
        Public Property [C2Liquid1Recv](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("C2Liquid1Recv", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("C2Liquid1Recv", keys, value)
            End Set
        End Property
        Public Property [C2Liquid2Recv](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("C2Liquid2Recv", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("C2Liquid2Recv", keys, value)
            End Set
        End Property
        Public Property [C2LiquidRecv](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("C2LiquidRecv", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("C2LiquidRecv", keys, value)
            End Set
        End Property
        Public Property [C2VapDist](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("C2VapDist", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("C2VapDist", keys, value)
            End Set
        End Property
        Public Property [C2VaporRecv](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("C2VaporRecv", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("C2VaporRecv", keys, value)
            End Set
        End Property
        Public Property [C3](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("C3", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("C3", keys, value)
            End Set
        End Property
        Public Property [C3_Leva](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("C3_Leva", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("C3_Leva", keys, value)
            End Set
        End Property
        Public Property [CalcProps](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("CalcProps", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("CalcProps", keys, value)
            End Set
        End Property
        Public Property [CapDia](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("CapDia", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("CapDia", keys, value)
            End Set
        End Property
        Public Property [CapFac](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("CapFac", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("CapFac", keys, value)
            End Set
        End Property
        Public Property [CapSpace](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("CapSpace", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("CapSpace", keys, value)
            End Set
        End Property
        Public Property [CapSpec](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("CapSpec", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("CapSpec", keys, value)
            End Set
        End Property
        Public Property [Cascade](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("Cascade", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("Cascade", keys, value)
            End Set
        End Property
        Public Property [CatDensity](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("CatDensity", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("CatDensity", keys, value)
            End Set
        End Property
        Public Property [CatPresent](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("CatPresent", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("CatPresent", keys, value)
            End Set
        End Property
        Public Property [CatVolSpec](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("CatVolSpec", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("CatVolSpec", keys, value)
            End Set
        End Property
        Public Property [CatWt](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("CatWt", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("CatWt", keys, value)
            End Set
        End Property
        Public Property [CBasis](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("CBasis", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("CBasis", keys, value)
            End Set
        End Property
        Public Property [Cd](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("Cd", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("Cd", keys, value)
            End Set
        End Property
        Public Property [Cf](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("Cf", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("Cf", keys, value)
            End Set
        End Property
        Public Property [Change](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("Change", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("Change", keys, value)
            End Set
        End Property
        Public Property [Charge](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("Charge", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("Charge", keys, value)
            End Set
        End Property
        Public Property [ChargeBasis](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("ChargeBasis", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("ChargeBasis", keys, value)
            End Set
        End Property
        Public Property [ChargeConv](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("ChargeConv", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("ChargeConv", keys, value)
            End Set
        End Property
        Public Property [ChargeStage](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("ChargeStage", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("ChargeStage", keys, value)
            End Set
        End Property
        Public Property [ChargeStreams](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("ChargeStreams", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("ChargeStreams", keys, value)
            End Set
        End Property
        Public Property [ChargeStreamsValid](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("ChargeStreamsValid", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("ChargeStreamsValid", keys, value)
            End Set
        End Property
        Public Property [ChargeType](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("ChargeType", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("ChargeType", keys, value)
            End Set
        End Property
        Public Property [ChargeValidPhases](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("ChargeValidPhases", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("ChargeValidPhases", keys, value)
            End Set
        End Property
        Public Property [coef](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("coef", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("coef", keys, value)
            End Set
        End Property
        Public Property [CoilsCooling](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("CoilsCooling", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("CoilsCooling", keys, value)
            End Set
        End Property
        Public Property [CoilsCoolingValid](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("CoilsCoolingValid", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("CoilsCoolingValid", keys, value)
            End Set
        End Property
        Public Property [CoilsCoolOpt](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("CoilsCoolOpt", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("CoilsCoolOpt", keys, value)
            End Set
        End Property
        Public Property [CoilsHeating](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("CoilsHeating", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("CoilsHeating", keys, value)
            End Set
        End Property
        Public Property [CoilsHeatingValid](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("CoilsHeatingValid", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("CoilsHeatingValid", keys, value)
            End Set
        End Property
        Public Property [CoilsHeatOpt](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("CoilsHeatOpt", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("CoilsHeatOpt", keys, value)
            End Set
        End Property
        Public Property [CoilsSteamLatentHeat](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("CoilsSteamLatentHeat", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("CoilsSteamLatentHeat", keys, value)
            End Set
        End Property
        Public Property [CoilsSteamLimit](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("CoilsSteamLimit", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("CoilsSteamLimit", keys, value)
            End Set
        End Property
        Public Property [CoilsSteamSpec](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("CoilsSteamSpec", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("CoilsSteamSpec", keys, value)
            End Set
        End Property
        Public Property [ComIntervalWithUOM](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("ComIntervalWithUOM", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("ComIntervalWithUOM", keys, value)
            End Set
        End Property
        Public Property [CompBasis](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("CompBasis", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("CompBasis", keys, value)
            End Set
        End Property
        Public Property [CompChargeBasis](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("CompChargeBasis", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("CompChargeBasis", keys, value)
            End Set
        End Property
        Public Property [CompEffSec](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("CompEffSec", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("CompEffSec", keys, value)
            End Set
        End Property
        Public Property [CompEffSections](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("CompEffSections", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("CompEffSections", keys, value)
            End Set
        End Property
        Public Property [ComponentID](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("ComponentID", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("ComponentID", keys, value)
            End Set
        End Property
        Public Property [ComponentIDType](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("ComponentIDType", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("ComponentIDType", keys, value)
            End Set
        End Property
        Public Property [ComponentList](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("ComponentList", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("ComponentList", keys, value)
            End Set
        End Property
        Public Property [Condenser](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("Condenser", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("Condenser", keys, value)
            End Set
        End Property
        Public Property [Condenser2](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("Condenser2", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("Condenser2", keys, value)
            End Set
        End Property
        Public Property [CondenserType](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("CondenserType", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("CondenserType", keys, value)
            End Set
        End Property
        Public Property [CondType](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("CondType", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("CondType", keys, value)
            End Set
        End Property
        Public Property [ConeHeight](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("ConeHeight", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("ConeHeight", keys, value)
            End Set
        End Property
        Public Property [ConfigSwitchMsg](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("ConfigSwitchMsg", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("ConfigSwitchMsg", keys, value)
            End Set
        End Property
        Public Property [ConfigSwitchOK](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("ConfigSwitchOK", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("ConfigSwitchOK", keys, value)
            End Set
        End Property
        Public Property [Configuration](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("Configuration", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("Configuration", keys, value)
            End Set
        End Property
        Public Property [Connection](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("Connection", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("Connection", keys, value)
            End Set
        End Property
        Public Property [ConnectionSet](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("ConnectionSet", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("ConnectionSet", keys, value)
            End Set
        End Property
        Public Property [Cont](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("Cont", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("Cont", keys, value)
            End Set
        End Property
        Public Property [ContParam](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("ContParam", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("ContParam", keys, value)
            End Set
        End Property
        Public Property [Controllers](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("Controllers", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("Controllers", keys, value)
            End Set
        End Property
        Public Property [ControllersValid](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("ControllersValid", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("ControllersValid", keys, value)
            End Set
        End Property
        Public Property [Converged](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("Converged", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("Converged", keys, value)
            End Set
        End Property
        Public Property [Cp](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("Cp", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("Cp", keys, value)
            End Set
        End Property
        Public Property [CpCool](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("CpCool", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("CpCool", keys, value)
            End Set
        End Property
        Public Property [CpMedCoolCoils](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("CpMedCoolCoils", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("CpMedCoolCoils", keys, value)
            End Set
        End Property
        Public Property [CpMedCoolExtHX](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("CpMedCoolExtHX", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("CpMedCoolExtHX", keys, value)
            End Set
        End Property
        Public Property [CpMedCoolJacket](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("CpMedCoolJacket", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("CpMedCoolJacket", keys, value)
            End Set
        End Property
        Public Property [Cr](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("Cr", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("Cr", keys, value)
            End Set
        End Property
        Public Property [CStoich](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("CStoich", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("CStoich", keys, value)
            End Set
        End Property
        Public Property [CurrentExperiment](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("CurrentExperiment", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("CurrentExperiment", keys, value)
            End Set
        End Property
        Public Property [CurrentFittingCase](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("CurrentFittingCase", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("CurrentFittingCase", keys, value)
            End Set
        End Property
        Public Property [CurrentTime](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("CurrentTime", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("CurrentTime", keys, value)
            End Set
        End Property
        Public Property [Custom](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("Custom", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("Custom", keys, value)
            End Set
        End Property
        Public Property [CustomPlotDesc](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("CustomPlotDesc", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("CustomPlotDesc", keys, value)
            End Set
        End Property
        Public Property [CustomPlotNames](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("CustomPlotNames", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("CustomPlotNames", keys, value)
            End Set
        End Property
        Public Property [CustomSet](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("CustomSet", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("CustomSet", keys, value)
            End Set
        End Property
        Public Property [CustomVars](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("CustomVars", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("CustomVars", keys, value)
            End Set
        End Property
        Public Property [D](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("D", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("D", keys, value)
            End Set
        End Property
        Public Property [DCEAreaPct](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("DCEAreaPct", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("DCEAreaPct", keys, value)
            End Set
        End Property
        Public Property [DeckThck](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("DeckThck", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("DeckThck", keys, value)
            End Set
        End Property
        Public Property [DefaultControllers](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("DefaultControllers", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("DefaultControllers", keys, value)
            End Set
        End Property
        Public Property [DerivTime](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("DerivTime", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("DerivTime", keys, value)
            End Set
        End Property
        Public Property [Df](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("Df", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("Df", keys, value)
            End Set
        End Property
        Public Property [dHOpt](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("dHOpt", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("dHOpt", keys, value)
            End Set
        End Property
        Public Property [dHRxnRef](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("dHRxnRef", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("dHRxnRef", keys, value)
            End Set
        End Property
        Public Property [DHydCoolCoils](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("DHydCoolCoils", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("DHydCoolCoils", keys, value)
            End Set
        End Property
        Public Property [DHydCoolJacket](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("DHydCoolJacket", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("DHydCoolJacket", keys, value)
            End Set
        End Property
        Public Property [Diameter](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("Diameter", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("Diameter", keys, value)
            End Set
        End Property
        Public Property [Din](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("Din", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("Din", keys, value)
            End Set
        End Property
        Public Property [Direct](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("Direct", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("Direct", keys, value)
            End Set
        End Property
        Public Property [DistRecCompBasis](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("DistRecCompBasis", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("DistRecCompBasis", keys, value)
            End Set
        End Property
        Public Property [DistRecRecycle](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("DistRecRecycle", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("DistRecRecycle", keys, value)
            End Set
        End Property
        Public Property [DistRecv](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("DistRecv", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("DistRecv", keys, value)
            End Set
        End Property
        Public Property [DistRecvs](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("DistRecvs", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("DistRecvs", keys, value)
            End Set
        End Property
        Public Property [DistRecvStream](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("DistRecvStream", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("DistRecvStream", keys, value)
            End Set
        End Property
        Public Property [DNussCoolCoils](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("DNussCoolCoils", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("DNussCoolCoils", keys, value)
            End Set
        End Property
        Public Property [DNussCoolJacket](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("DNussCoolJacket", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("DNussCoolJacket", keys, value)
            End Set
        End Property
        Public Property [DNussPot](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("DNussPot", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("DNussPot", keys, value)
            End Set
        End Property
        Public Property [DosesBS](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("DosesBS", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("DosesBS", keys, value)
            End Set
        End Property
        Public Property [DPCol](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("DPCol", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("DPCol", keys, value)
            End Set
        End Property
        Public Property [DPStage](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("DPStage", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("DPStage", keys, value)
            End Set
        End Property
        Public Property [Dr](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("Dr", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("Dr", keys, value)
            End Set
        End Property
        Public Property [Drum](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("Drum", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("Drum", keys, value)
            End Set
        End Property
        Public Property [DrumDumpL1Recv](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("DrumDumpL1Recv", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("DrumDumpL1Recv", keys, value)
            End Set
        End Property
        Public Property [DrumDumpL2Recv](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("DrumDumpL2Recv", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("DrumDumpL2Recv", keys, value)
            End Set
        End Property
        Public Property [DrumDumpLRecv](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("DrumDumpLRecv", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("DrumDumpLRecv", keys, value)
            End Set
        End Property
        Public Property [DrumFinalCond](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("DrumFinalCond", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("DrumFinalCond", keys, value)
            End Set
        End Property
        Public Property [DrumFinalCondRec](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("DrumFinalCondRec", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("DrumFinalCondRec", keys, value)
            End Set
        End Property
        Public Property [DrumKLLSpec](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("DrumKLLSpec", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("DrumKLLSpec", keys, value)
            End Set
        End Property
        Public Property [DrumLiq1Out](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("DrumLiq1Out", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("DrumLiq1Out", keys, value)
            End Set
        End Property
        Public Property [DrumLiqOut](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("DrumLiqOut", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("DrumLiqOut", keys, value)
            End Set
        End Property
        Public Property [DrumVolFracInitial](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("DrumVolFracInitial", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("DrumVolFracInitial", keys, value)
            End Set
        End Property
        Public Property [DTEq](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("DTEq", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("DTEq", keys, value)
            End Set
        End Property
        Public Property [DummyCustomVar](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("DummyCustomVar", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("DummyCustomVar", keys, value)
            End Set
        End Property
        Public Property [Duration](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("Duration", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("Duration", keys, value)
            End Set
        End Property
        Public Property [Duty](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("Duty", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("Duty", keys, value)
            End Set
        End Property
        Public Property [DutyCoolCoils](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("DutyCoolCoils", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("DutyCoolCoils", keys, value)
            End Set
        End Property
        Public Property [DutyCoolExtHX](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("DutyCoolExtHX", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("DutyCoolExtHX", keys, value)
            End Set
        End Property
        Public Property [DutyCoolJacket](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("DutyCoolJacket", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("DutyCoolJacket", keys, value)
            End Set
        End Property
        Public Property [EfficienciesValid](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("EfficienciesValid", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("EfficienciesValid", keys, value)
            End Set
        End Property
        Public Property [EffMethod](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("EffMethod", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("EffMethod", keys, value)
            End Set
        End Property
        Public Property [EffType](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("EffType", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("EffType", keys, value)
            End Set
        End Property
        Public Property [EndCondition](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("EndCondition", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("EndCondition", keys, value)
            End Set
        End Property
        Public Property [EndStage](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("EndStage", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("EndStage", keys, value)
            End Set
        End Property
        Public Property [EndTime](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("EndTime", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("EndTime", keys, value)
            End Set
        End Property
        Public Property [EqnTol](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("EqnTol", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("EqnTol", keys, value)
            End Set
        End Property
        Public Property [Estimation_Solver](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("Estimation_Solver", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("Estimation_Solver", keys, value)
            End Set
        End Property
        Public Property [EstimationPrintLevel](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("EstimationPrintLevel", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("EstimationPrintLevel", keys, value)
            End Set
        End Property
        Public Property [ExcludeFromExperiment](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("ExcludeFromExperiment", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("ExcludeFromExperiment", keys, value)
            End Set
        End Property
        Public Property [ExperimentDesc](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("ExperimentDesc", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("ExperimentDesc", keys, value)
            End Set
        End Property
        Public Property [Experiments](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("Experiments", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("Experiments", keys, value)
            End Set
        End Property
        Public Property [ExperimentsSet](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("ExperimentsSet", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("ExperimentsSet", keys, value)
            End Set
        End Property
        Public Property [ExperimentsValid](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("ExperimentsValid", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("ExperimentsValid", keys, value)
            End Set
        End Property
        Public Property [Exponent](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("Exponent", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("Exponent", keys, value)
            End Set
        End Property
        Public Property [ExponentRev](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("ExponentRev", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("ExponentRev", keys, value)
            End Set
        End Property
        Public Property [ExternalChargeStreams](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("ExternalChargeStreams", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("ExternalChargeStreams", keys, value)
            End Set
        End Property
        Public Property [ExternalChargeStreamsValid](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("ExternalChargeStreamsValid", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("ExternalChargeStreamsValid", keys, value)
            End Set
        End Property
        Public Property [ExtHXCooling](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("ExtHXCooling", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("ExtHXCooling", keys, value)
            End Set
        End Property
        Public Property [ExtHXCoolingValid](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("ExtHXCoolingValid", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("ExtHXCoolingValid", keys, value)
            End Set
        End Property
        Public Property [ExtHXCoolOpt](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("ExtHXCoolOpt", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("ExtHXCoolOpt", keys, value)
            End Set
        End Property
        Public Property [ExtHXHeating](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("ExtHXHeating", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("ExtHXHeating", keys, value)
            End Set
        End Property
        Public Property [ExtHXHeatingValid](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("ExtHXHeatingValid", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("ExtHXHeatingValid", keys, value)
            End Set
        End Property
        Public Property [ExtHXHeatOpt](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("ExtHXHeatOpt", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("ExtHXHeatOpt", keys, value)
            End Set
        End Property
        Public Property [ExtHXSteamLatentHeat](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("ExtHXSteamLatentHeat", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("ExtHXSteamLatentHeat", keys, value)
            End Set
        End Property
        Public Property [ExtHXSteamLimit](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("ExtHXSteamLimit", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("ExtHXSteamLimit", keys, value)
            End Set
        End Property
        Public Property [ExtHXSteamSpec](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("ExtHXSteamSpec", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("ExtHXSteamSpec", keys, value)
            End Set
        End Property
        Public Property [F](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("F", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("F", keys, value)
            End Set
        End Property
        Public Property [FCool](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("FCool", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("FCool", keys, value)
            End Set
        End Property
        Public Property [fCoolCoils](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("fCoolCoils", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("fCoolCoils", keys, value)
            End Set
        End Property
        Public Property [fCoolJacket](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("fCoolJacket", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("fCoolJacket", keys, value)
            End Set
        End Property
        Public Property [fD](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("fD", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("fD", keys, value)
            End Set
        End Property
        Public Property [FilmHTCOptCoolCoils](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("FilmHTCOptCoolCoils", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("FilmHTCOptCoolCoils", keys, value)
            End Set
        End Property
        Public Property [FilmHTCOptCoolJacket](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("FilmHTCOptCoolJacket", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("FilmHTCOptCoolJacket", keys, value)
            End Set
        End Property
        Public Property [FilmHTCOptHeatCoils](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("FilmHTCOptHeatCoils", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("FilmHTCOptHeatCoils", keys, value)
            End Set
        End Property
        Public Property [FilmHTCOptHeatJacket](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("FilmHTCOptHeatJacket", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("FilmHTCOptHeatJacket", keys, value)
            End Set
        End Property
        Public Property [FilmHTCOptPot](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("FilmHTCOptPot", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("FilmHTCOptPot", keys, value)
            End Set
        End Property
        Public Property [Fin](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("Fin", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("Fin", keys, value)
            End Set
        End Property
        Public Property [FinalConditionsValid](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("FinalConditionsValid", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("FinalConditionsValid", keys, value)
            End Set
        End Property
        Public Property [FittingCases](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("FittingCases", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("FittingCases", keys, value)
            End Set
        End Property
        Public Property [FittingCasesSet](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("FittingCasesSet", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("FittingCasesSet", keys, value)
            End Set
        End Property
        Public Property [FittingCasesValid](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("FittingCasesValid", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("FittingCasesValid", keys, value)
            End Set
        End Property
        Public Property [FittingInProgress](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("FittingInProgress", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("FittingInProgress", keys, value)
            End Set
        End Property
        Public Property [FittingOption](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("FittingOption", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("FittingOption", keys, value)
            End Set
        End Property
        Public Property [FittingResultsPresent](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("FittingResultsPresent", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("FittingResultsPresent", keys, value)
            End Set
        End Property
        Public Property [FixedPHoldupFlowMeth](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("FixedPHoldupFlowMeth", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("FixedPHoldupFlowMeth", keys, value)
            End Set
        End Property
        Public Property [Fl1out](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("Fl1out", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("Fl1out", keys, value)
            End Set
        End Property
        Public Property [Fl2out](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("Fl2out", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("Fl2out", keys, value)
            End Set
        End Property
        Public Property [FldClcMth](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("FldClcMth", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("FldClcMth", keys, value)
            End Set
        End Property
        Public Property [Flood_Calc](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("Flood_Calc", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("Flood_Calc", keys, value)
            End Set
        End Property
        Public Property [Flout](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("Flout", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("Flout", keys, value)
            End Set
        End Property
        Public Property [FlowBasis](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("FlowBasis", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("FlowBasis", keys, value)
            End Set
        End Property
        Public Property [Fm](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("Fm", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("Fm", keys, value)
            End Set
        End Property
        Public Property [FMExtHX](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("FMExtHX", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("FMExtHX", keys, value)
            End Set
        End Property
        Public Property [FmExtHX_calc](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("FmExtHX_calc", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("FmExtHX_calc", keys, value)
            End Set
        End Property
        Public Property [Fmin](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("Fmin", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("Fmin", keys, value)
            End Set
        End Property
        Public Property [Fml1out](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("Fml1out", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("Fml1out", keys, value)
            End Set
        End Property
        Public Property [Fml2out](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("Fml2out", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("Fml2out", keys, value)
            End Set
        End Property
        Public Property [Fmlout](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("Fmlout", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("Fmlout", keys, value)
            End Set
        End Property
        Public Property [FmMedCoolCoils](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("FmMedCoolCoils", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("FmMedCoolCoils", keys, value)
            End Set
        End Property
        Public Property [FmMedCoolCoils_calc](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("FmMedCoolCoils_calc", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("FmMedCoolCoils_calc", keys, value)
            End Set
        End Property
        Public Property [FmMedCoolExtHX](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("FmMedCoolExtHX", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("FmMedCoolExtHX", keys, value)
            End Set
        End Property
        Public Property [FmMedCoolExtHX_calc](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("FmMedCoolExtHX_calc", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("FmMedCoolExtHX_calc", keys, value)
            End Set
        End Property
        Public Property [FmMedCoolJacket](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("FmMedCoolJacket", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("FmMedCoolJacket", keys, value)
            End Set
        End Property
        Public Property [FmMedHeatCoils_calc](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("FmMedHeatCoils_calc", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("FmMedHeatCoils_calc", keys, value)
            End Set
        End Property
        Public Property [FmMedHeatExtHX_calc](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("FmMedHeatExtHX_calc", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("FmMedHeatExtHX_calc", keys, value)
            End Set
        End Property
        Public Property [FmR](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("FmR", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("FmR", keys, value)
            End Set
        End Property
        Public Property [FmRDist](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("FmRDist", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("FmRDist", keys, value)
            End Set
        End Property
        Public Property [FmRDist1](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("FmRDist1", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("FmRDist1", keys, value)
            End Set
        End Property
        Public Property [FmRDist2](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("FmRDist2", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("FmRDist2", keys, value)
            End Set
        End Property
        Public Property [FmRReflux](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("FmRReflux", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("FmRReflux", keys, value)
            End Set
        End Property
        Public Property [FmRReflux1](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("FmRReflux1", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("FmRReflux1", keys, value)
            End Set
        End Property
        Public Property [FmRReflux2](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("FmRReflux2", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("FmRReflux2", keys, value)
            End Set
        End Property
        Public Property [FmSteamHeatCoils_calc](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("FmSteamHeatCoils_calc", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("FmSteamHeatCoils_calc", keys, value)
            End Set
        End Property
        Public Property [FmSteamHeatExtHX_calc](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("FmSteamHeatExtHX_calc", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("FmSteamHeatExtHX_calc", keys, value)
            End Set
        End Property
        Public Property [Fmv_out](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("Fmv_out", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("Fmv_out", keys, value)
            End Set
        End Property
        Public Property [Fmvout](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("Fmvout", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("Fmvout", keys, value)
            End Set
        End Property
        Public Property [FoamFac](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("FoamFac", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("FoamFac", keys, value)
            End Set
        End Property
        Public Property [fPot](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("fPot", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("fPot", keys, value)
            End Set
        End Property
        Public Property [FRDist](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("FRDist", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("FRDist", keys, value)
            End Set
        End Property
        Public Property [FRDist1](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("FRDist1", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("FRDist1", keys, value)
            End Set
        End Property
        Public Property [FRDist2](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("FRDist2", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("FRDist2", keys, value)
            End Set
        End Property
        Public Property [FRReflux](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("FRReflux", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("FRReflux", keys, value)
            End Set
        End Property
        Public Property [FRReflux1](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("FRReflux1", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("FRReflux1", keys, value)
            End Set
        End Property
        Public Property [FRReflux2](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("FRReflux2", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("FRReflux2", keys, value)
            End Set
        End Property
        Public Property [Fv](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("Fv", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("Fv", keys, value)
            End Set
        End Property
        Public Property [Fv_out](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("Fv_out", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("Fv_out", keys, value)
            End Set
        End Property
        Public Property [Fvout](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("Fvout", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("Fvout", keys, value)
            End Set
        End Property
        Public Property [Gain](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("Gain", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("Gain", keys, value)
            End Set
        End Property
        Public Property [GeometrySpec](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("GeometrySpec", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("GeometrySpec", keys, value)
            End Set
        End Property
        Public Property [GLHHW](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("GLHHW", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("GLHHW", keys, value)
            End Set
        End Property
        Public Property [Global](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("Global", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("Global", keys, value)
            End Set
        End Property
        Public Property [HaveRefluxDumpRecv](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("HaveRefluxDumpRecv", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("HaveRefluxDumpRecv", keys, value)
            End Set
        End Property
        Public Property [HeadType](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("HeadType", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("HeadType", keys, value)
            End Set
        End Property
        Public Property [HeatCap](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("HeatCap", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("HeatCap", keys, value)
            End Set
        End Property
        Public Property [HeatCapSec](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("HeatCapSec", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("HeatCapSec", keys, value)
            End Set
        End Property
        Public Property [HeatCapSections](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("HeatCapSections", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("HeatCapSections", keys, value)
            End Set
        End Property
        Public Property [HeatLoss](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("HeatLoss", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("HeatLoss", keys, value)
            End Set
        End Property
        Public Property [HeatTransfer](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("HeatTransfer", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("HeatTransfer", keys, value)
            End Set
        End Property
        Public Property [HeatTransferValid](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("HeatTransferValid", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("HeatTransferValid", keys, value)
            End Set
        End Property
        Public Property [HETP](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("HETP", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("HETP", keys, value)
            End Set
        End Property
        Public Property [HFilmFixCoolCoils](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("HFilmFixCoolCoils", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("HFilmFixCoolCoils", keys, value)
            End Set
        End Property
        Public Property [HFilmFixCoolJacket](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("HFilmFixCoolJacket", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("HFilmFixCoolJacket", keys, value)
            End Set
        End Property
        Public Property [HFilmFixPot](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("HFilmFixPot", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("HFilmFixPot", keys, value)
            End Set
        End Property
        Public Property [HiErrors](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("HiErrors", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("HiErrors", keys, value)
            End Set
        End Property
        Public Property [HlActAr](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("HlActAr", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("HlActAr", keys, value)
            End Set
        End Property
        Public Property [HlDia](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("HlDia", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("HlDia", keys, value)
            End Set
        End Property
        Public Property [HoldupBasis](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("HoldupBasis", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("HoldupBasis", keys, value)
            End Set
        End Property
        Public Property [HoldupSec](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("HoldupSec", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("HoldupSec", keys, value)
            End Set
        End Property
        Public Property [HoldupSections](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("HoldupSections", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("HoldupSections", keys, value)
            End Set
        End Property
        Public Property [HoldupVol](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("HoldupVol", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("HoldupVol", keys, value)
            End Set
        End Property
        Public Property [Hp](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("Hp", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("Hp", keys, value)
            End Set
        End Property
        Public Property [HpOption](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("HpOption", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("HpOption", keys, value)
            End Set
        End Property
        Public Property [HT](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("HT", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("HT", keys, value)
            End Set
        End Property
        Public Property [HTCCoolCoils](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("HTCCoolCoils", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("HTCCoolCoils", keys, value)
            End Set
        End Property
        Public Property [HTCHeatCoils](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("HTCHeatCoils", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("HTCHeatCoils", keys, value)
            End Set
        End Property
        Public Property [HTModeCoils](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("HTModeCoils", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("HTModeCoils", keys, value)
            End Set
        End Property
        Public Property [HTModeExtHX](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("HTModeExtHX", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("HTModeExtHX", keys, value)
            End Set
        End Property
        Public Property [HTModeJacket](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("HTModeJacket", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("HTModeJacket", keys, value)
            End Set
        End Property
        Public Property [HUnits](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("HUnits", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("HUnits", keys, value)
            End Set
        End Property
        Public Property [Hw](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("Hw", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("Hw", keys, value)
            End Set
        End Property
        Public Property [HYP_MaxIter](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("HYP_MaxIter", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("HYP_MaxIter", keys, value)
            End Set
        End Property
        Public Property [HYP_MaxLineSearches](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("HYP_MaxLineSearches", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("HYP_MaxLineSearches", keys, value)
            End Set
        End Property
        Public Property [HYP_OptTol](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("HYP_OptTol", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("HYP_OptTol", keys, value)
            End Set
        End Property
        Public Property [HYP_PrintLevel](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("HYP_PrintLevel", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("HYP_PrintLevel", keys, value)
            End Set
        End Property
        Public Property [HYP_QPMode](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("HYP_QPMode", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("HYP_QPMode", keys, value)
            End Set
        End Property
        Public Property [HYP_StepSize](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("HYP_StepSize", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("HYP_StepSize", keys, value)
            End Set
        End Property
        Public Property [ID](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("ID", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("ID", keys, value)
            End Set
        End Property
        Public Property [IgnoreCatVol](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("IgnoreCatVol", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("IgnoreCatVol", keys, value)
            End Set
        End Property
        Public Property [In_Charge](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("In_Charge", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("In_Charge", keys, value)
            End Set
        End Property
        Public Property [Index](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("Index", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("Index", keys, value)
            End Set
        End Property
        Public Property [Inert](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("Inert", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("Inert", keys, value)
            End Set
        End Property
        Public Property [InitAbsTol](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("InitAbsTol", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("InitAbsTol", keys, value)
            End Set
        End Property
        Public Property [InitialChargeSpec](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("InitialChargeSpec", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("InitialChargeSpec", keys, value)
            End Set
        End Property
        Public Property [InitialChargeTime](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("InitialChargeTime", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("InitialChargeTime", keys, value)
            End Set
        End Property
        Public Property [InitialChargeType](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("InitialChargeType", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("InitialChargeType", keys, value)
            End Set
        End Property
        Public Property [InitialCond](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("InitialCond", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("InitialCond", keys, value)
            End Set
        End Property
        Public Property [InitialConditionsValid](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("InitialConditionsValid", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("InitialConditionsValid", keys, value)
            End Set
        End Property
        Public Property [InitMode](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("InitMode", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("InitMode", keys, value)
            End Set
        End Property
        Public Property [InitRelTol](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("InitRelTol", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("InitRelTol", keys, value)
            End Set
        End Property
        Public Property [INT_AbsErrorTol](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("INT_AbsErrorTol", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("INT_AbsErrorTol", keys, value)
            End Set
        End Property
        Public Property [INT_InitStepSize](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("INT_InitStepSize", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("INT_InitStepSize", keys, value)
            End Set
        End Property
        Public Property [Int_ItplToComTime](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("Int_ItplToComTime", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("Int_ItplToComTime", keys, value)
            End Set
        End Property
        Public Property [INT_MaxStepSize](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("INT_MaxStepSize", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("INT_MaxStepSize", keys, value)
            End Set
        End Property
        Public Property [INT_MinStepSize](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("INT_MinStepSize", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("INT_MinStepSize", keys, value)
            End Set
        End Property
        Public Property [INT_RelErrorTol](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("INT_RelErrorTol", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("INT_RelErrorTol", keys, value)
            End Set
        End Property
        Public Property [Int_ShowHiErrors](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("Int_ShowHiErrors", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("Int_ShowHiErrors", keys, value)
            End Set
        End Property
        Public Property [IntegralTime](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("IntegralTime", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("IntegralTime", keys, value)
            End Set
        End Property
        Public Property [Integrator](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("Integrator", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("Integrator", keys, value)
            End Set
        End Property
        Public Property [Internals](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("Internals", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("Internals", keys, value)
            End Set
        End Property
        Public Property [InternalsFinalCond](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("InternalsFinalCond", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("InternalsFinalCond", keys, value)
            End Set
        End Property
        Public Property [InternalsFinalCondRec](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("InternalsFinalCondRec", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("InternalsFinalCondRec", keys, value)
            End Set
        End Property
        Public Property [InternalsSec](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("InternalsSec", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("InternalsSec", keys, value)
            End Set
        End Property
        Public Property [InternalsSections](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("InternalsSections", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("InternalsSections", keys, value)
            End Set
        End Property
        Public Property [InternalsSecValid](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("InternalsSecValid", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("InternalsSecValid", keys, value)
            End Set
        End Property
        Public Property [Interrupt](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("Interrupt", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("Interrupt", keys, value)
            End Set
        End Property
        Public Property [InTotalReflux](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("InTotalReflux", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("InTotalReflux", keys, value)
            End Set
        End Property
        Public Property [IsDose](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("IsDose", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("IsDose", keys, value)
            End Set
        End Property
        Public Property [JacketCooling](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("JacketCooling", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("JacketCooling", keys, value)
            End Set
        End Property
        Public Property [JacketCoolingValid](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("JacketCoolingValid", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("JacketCoolingValid", keys, value)
            End Set
        End Property
        Public Property [JacketCoolOpt](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("JacketCoolOpt", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("JacketCoolOpt", keys, value)
            End Set
        End Property
        Public Property [JacketCoversHead](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("JacketCoversHead", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("JacketCoversHead", keys, value)
            End Set
        End Property
        Public Property [JacketHeating](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("JacketHeating", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("JacketHeating", keys, value)
            End Set
        End Property
        Public Property [JacketHeatingValid](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("JacketHeatingValid", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("JacketHeatingValid", keys, value)
            End Set
        End Property
        Public Property [JacketHeatOpt](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("JacketHeatOpt", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("JacketHeatOpt", keys, value)
            End Set
        End Property
        Public Property [JacketSteamLimit](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("JacketSteamLimit", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("JacketSteamLimit", keys, value)
            End Set
        End Property
        Public Property [JacketSteamSpec](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("JacketSteamSpec", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("JacketSteamSpec", keys, value)
            End Set
        End Property
        Public Property [KAdsCoef](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("KAdsCoef", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("KAdsCoef", keys, value)
            End Set
        End Property
        Public Property [kD](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("kD", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("kD", keys, value)
            End Set
        End Property
        Public Property [KeqCoef](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("KeqCoef", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("KeqCoef", keys, value)
            End Set
        End Property
        Public Property [KeqMethod](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("KeqMethod", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("KeqMethod", keys, value)
            End Set
        End Property
        Public Property [KeyComps](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("KeyComps", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("KeyComps", keys, value)
            End Set
        End Property
        Public Property [KLA](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("KLA", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("KLA", keys, value)
            End Set
        End Property
        Public Property [KLA_solid](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("KLA_solid", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("KLA_solid", keys, value)
            End Set
        End Property
        Public Property [KMedCoolCoils](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("KMedCoolCoils", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("KMedCoolCoils", keys, value)
            End Set
        End Property
        Public Property [KMedCoolJacket](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("KMedCoolJacket", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("KMedCoolJacket", keys, value)
            End Set
        End Property
        Public Property [KMethod](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("KMethod", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("KMethod", keys, value)
            End Set
        End Property
        Public Property [KVesselWall](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("KVesselWall", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("KVesselWall", keys, value)
            End Set
        End Property
        Public Property [L](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("L", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("L", keys, value)
            End Set
        End Property
        Public Property [Lambda](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("Lambda", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("Lambda", keys, value)
            End Set
        End Property
        Public Property [LegalityMessage](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("LegalityMessage", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("LegalityMessage", keys, value)
            End Set
        End Property
        Public Property [Level](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("Level", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("Level", keys, value)
            End Set
        End Property
        Public Property [Level_L2](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("Level_L2", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("Level_L2", keys, value)
            End Set
        End Property
        Public Property [LevelL2](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("LevelL2", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("LevelL2", keys, value)
            End Set
        End Property
        Public Property [lf](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("lf", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("lf", keys, value)
            End Set
        End Property
        Public Property [lf1](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("lf1", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("lf1", keys, value)
            End Set
        End Property
        Public Property [lf2](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("lf2", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("lf2", keys, value)
            End Set
        End Property
        Public Property [LHHW](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("LHHW", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("LHHW", keys, value)
            End Set
        End Property
        Public Property [LHighCoils](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("LHighCoils", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("LHighCoils", keys, value)
            End Set
        End Property
        Public Property [LHighJacket](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("LHighJacket", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("LHighJacket", keys, value)
            End Set
        End Property
        Public Property [Liq1Dist](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("Liq1Dist", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("Liq1Dist", keys, value)
            End Set
        End Property
        Public Property [Liq2Dist](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("Liq2Dist", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("Liq2Dist", keys, value)
            End Set
        End Property
        Public Property [LiqDist](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("LiqDist", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("LiqDist", keys, value)
            End Set
        End Property
        Public Property [Liquid1Recv](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("Liquid1Recv", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("Liquid1Recv", keys, value)
            End Set
        End Property
        Public Property [Liquid2Recv](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("Liquid2Recv", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("Liquid2Recv", keys, value)
            End Set
        End Property
        Public Property [LiquidRecv](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("LiquidRecv", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("LiquidRecv", keys, value)
            End Set
        End Property
        Public Property [LLowCoils](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("LLowCoils", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("LLowCoils", keys, value)
            End Set
        End Property
        Public Property [LLowJacket](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("LLowJacket", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("LLowJacket", keys, value)
            End Set
        End Property
        Public Property [LMTDCoolCoils](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("LMTDCoolCoils", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("LMTDCoolCoils", keys, value)
            End Set
        End Property
        Public Property [LMTDCoolExtHX](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("LMTDCoolExtHX", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("LMTDCoolExtHX", keys, value)
            End Set
        End Property
        Public Property [LMTDHeatCoils](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("LMTDHeatCoils", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("LMTDHeatCoils", keys, value)
            End Set
        End Property
        Public Property [LMTDHeatExtHX](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("LMTDHeatExtHX", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("LMTDHeatExtHX", keys, value)
            End Set
        End Property
        Public Property [Loc](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("Loc", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("Loc", keys, value)
            End Set
        End Property
        Public Property [LwD](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("LwD", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("LwD", keys, value)
            End Set
        End Property
        Public Property [M](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("M", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("M", keys, value)
            End Set
        End Property
        Public Property [Mass](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("Mass", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("Mass", keys, value)
            End Set
        End Property
        Public Property [Material](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("Material", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("Material", keys, value)
            End Set
        End Property
        Public Property [MaxDuration](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("MaxDuration", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("MaxDuration", keys, value)
            End Set
        End Property
        Public Property [MaxDutyHeatCoils](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("MaxDutyHeatCoils", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("MaxDutyHeatCoils", keys, value)
            End Set
        End Property
        Public Property [MaxDutyHeatExtHX](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("MaxDutyHeatExtHX", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("MaxDutyHeatExtHX", keys, value)
            End Set
        End Property
        Public Property [MaxNumberOfBatches](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("MaxNumberOfBatches", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("MaxNumberOfBatches", keys, value)
            End Set
        End Property
        Public Property [Mc](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("Mc", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("Mc", keys, value)
            End Set
        End Property
        Public Property [McTotal](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("McTotal", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("McTotal", keys, value)
            End Set
        End Property
        Public Property [MCumCharge](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("MCumCharge", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("MCumCharge", keys, value)
            End Set
        End Property
        Public Property [MeasurementDescriptionSet](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("MeasurementDescriptionSet", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("MeasurementDescriptionSet", keys, value)
            End Set
        End Property
        Public Property [Measurements](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("Measurements", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("Measurements", keys, value)
            End Set
        End Property
        Public Property [MeasurementSet](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("MeasurementSet", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("MeasurementSet", keys, value)
            End Set
        End Property
        Public Property [MeasurementType](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("MeasurementType", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("MeasurementType", keys, value)
            End Set
        End Property
        Public Property [MFresh](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("MFresh", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("MFresh", keys, value)
            End Set
        End Property
        Public Property [MInitial](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("MInitial", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("MInitial", keys, value)
            End Set
        End Property
        Public Property [Ml](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("Ml", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("Ml", keys, value)
            End Set
        End Property
        Public Property [Ml1](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("Ml1", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("Ml1", keys, value)
            End Set
        End Property
        Public Property [Ml2](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("Ml2", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("Ml2", keys, value)
            End Set
        End Property
        Public Property [Mlc](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("Mlc", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("Mlc", keys, value)
            End Set
        End Property
        Public Property [MlcStages](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("MlcStages", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("MlcStages", keys, value)
            End Set
        End Property
        Public Property [MlR](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("MlR", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("MlR", keys, value)
            End Set
        End Property
        Public Property [Mm](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("Mm", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("Mm", keys, value)
            End Set
        End Property
        Public Property [Mm0](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("Mm0", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("Mm0", keys, value)
            End Set
        End Property
        Public Property [Mmc](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("Mmc", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("Mmc", keys, value)
            End Set
        End Property
        Public Property [MmcTotal](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("MmcTotal", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("MmcTotal", keys, value)
            End Set
        End Property
        Public Property [MmCumCharge](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("MmCumCharge", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("MmCumCharge", keys, value)
            End Set
        End Property
        Public Property [MmFresh](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("MmFresh", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("MmFresh", keys, value)
            End Set
        End Property
        Public Property [MmInitial](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("MmInitial", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("MmInitial", keys, value)
            End Set
        End Property
        Public Property [Mml](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("Mml", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("Mml", keys, value)
            End Set
        End Property
        Public Property [Mml1](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("Mml1", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("Mml1", keys, value)
            End Set
        End Property
        Public Property [Mml2](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("Mml2", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("Mml2", keys, value)
            End Set
        End Property
        Public Property [Mmlc](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("Mmlc", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("Mmlc", keys, value)
            End Set
        End Property
        Public Property [MmlcStages](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("MmlcStages", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("MmlcStages", keys, value)
            End Set
        End Property
        Public Property [MmlR](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("MmlR", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("MmlR", keys, value)
            End Set
        End Property
        Public Property [Mmv](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("Mmv", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("Mmv", keys, value)
            End Set
        End Property
        Public Property [Mmvc](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("Mmvc", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("Mmvc", keys, value)
            End Set
        End Property
        Public Property [MmvcStages](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("MmvcStages", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("MmvcStages", keys, value)
            End Set
        End Property
        Public Property [ModelDetail](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("ModelDetail", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("ModelDetail", keys, value)
            End Set
        End Property
        Public Property [ModifiedSinceLastFit](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("ModifiedSinceLastFit", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("ModifiedSinceLastFit", keys, value)
            End Set
        End Property
        Public Property [MucCoolCoils](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("MucCoolCoils", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("MucCoolCoils", keys, value)
            End Set
        End Property
        Public Property [MucCoolJacket](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("MucCoolJacket", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("MucCoolJacket", keys, value)
            End Set
        End Property
        Public Property [MucPot](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("MucPot", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("MucPot", keys, value)
            End Set
        End Property
        Public Property [Mv](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("Mv", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("Mv", keys, value)
            End Set
        End Property
        Public Property [Mvc](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("Mvc", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("Mvc", keys, value)
            End Set
        End Property
        Public Property [MvcStages](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("MvcStages", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("MvcStages", keys, value)
            End Set
        End Property
        Public Property [NAdsTerm](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("NAdsTerm", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("NAdsTerm", keys, value)
            End Set
        End Property
        Public Property [NCls](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("NCls", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("NCls", keys, value)
            End Set
        End Property
        Public Property [NConcType](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("NConcType", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("NConcType", keys, value)
            End Set
        End Property
        Public Property [NDistRecv](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("NDistRecv", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("NDistRecv", keys, value)
            End Set
        End Property
        Public Property [NDoses](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("NDoses", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("NDoses", keys, value)
            End Set
        End Property
        Public Property [NewConfiguration](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("NewConfiguration", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("NewConfiguration", keys, value)
            End Set
        End Property
        Public Property [NewMassFlow](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("NewMassFlow", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("NewMassFlow", keys, value)
            End Set
        End Property
        Public Property [NewMoleFlow](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("NewMoleFlow", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("NewMoleFlow", keys, value)
            End Set
        End Property
        Public Property [NewSim](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("NewSim", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("NewSim", keys, value)
            End Set
        End Property
        Public Property [NewVolumeFlow](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("NewVolumeFlow", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("NewVolumeFlow", keys, value)
            End Set
        End Property
        Public Property [NL2S_ABSFUNCTOL](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("NL2S_ABSFUNCTOL", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("NL2S_ABSFUNCTOL", keys, value)
            End Set
        End Property
        Public Property [NL2S_FALSECONVTOL](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("NL2S_FALSECONVTOL", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("NL2S_FALSECONVTOL", keys, value)
            End Set
        End Property
        Public Property [NL2S_MaxIter](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("NL2S_MaxIter", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("NL2S_MaxIter", keys, value)
            End Set
        End Property
        Public Property [NL2S_RELFUNCTOL](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("NL2S_RELFUNCTOL", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("NL2S_RELFUNCTOL", keys, value)
            End Set
        End Property
        Public Property [NL2S_SOLTOL](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("NL2S_SOLTOL", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("NL2S_SOLTOL", keys, value)
            End Set
        End Property
        Public Property [NL_HiResidual](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("NL_HiResidual", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("NL_HiResidual", keys, value)
            End Set
        End Property
        Public Property [NL_HiVarSteps](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("NL_HiVarSteps", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("NL_HiVarSteps", keys, value)
            End Set
        End Property
        Public Property [NL_MaxIter](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("NL_MaxIter", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("NL_MaxIter", keys, value)
            End Set
        End Property
        Public Property [NLA_HiVarSteps](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("NLA_HiVarSteps", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("NLA_HiVarSteps", keys, value)
            End Set
        End Property
        Public Property [NM_Initial_Simplex](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("NM_Initial_Simplex", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("NM_Initial_Simplex", keys, value)
            End Set
        End Property
        Public Property [NM_MaxIter](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("NM_MaxIter", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("NM_MaxIter", keys, value)
            End Set
        End Property
        Public Property [NM_NRestarts](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("NM_NRestarts", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("NM_NRestarts", keys, value)
            End Set
        End Property
        Public Property [NM_OptTol](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("NM_OptTol", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("NM_OptTol", keys, value)
            End Set
        End Property
        Public Property [NM_PenaltyParam](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("NM_PenaltyParam", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("NM_PenaltyParam", keys, value)
            End Set
        End Property
        Public Property [Npts](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("Npts", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("Npts", keys, value)
            End Set
        End Property
        Public Property [NRxn](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("NRxn", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("NRxn", keys, value)
            End Set
        End Property
        Public Property [NStage](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("NStage", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("NStage", keys, value)
            End Set
        End Property
        Public Property [NStageAct](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("NStageAct", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("NStageAct", keys, value)
            End Set
        End Property
        Public Property [NumberOfBatches](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("NumberOfBatches", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("NumberOfBatches", keys, value)
            End Set
        End Property
        Public Property [NumCaps](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("NumCaps", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("NumCaps", keys, value)
            End Set
        End Property
        Public Property [NumRows](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("NumRows", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("NumRows", keys, value)
            End Set
        End Property
        Public Property [OP](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("OP", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("OP", keys, value)
            End Set
        End Property
        Public Property [OPCharge](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("OPCharge", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("OPCharge", keys, value)
            End Set
        End Property
        Public Property [OPHTMode](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("OPHTMode", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("OPHTMode", keys, value)
            End Set
        End Property
        Public Property [OPLoc](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("OPLoc", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("OPLoc", keys, value)
            End Set
        End Property
        Public Property [OPMax](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("OPMax", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("OPMax", keys, value)
            End Set
        End Property
        Public Property [OPMin](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("OPMin", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("OPMin", keys, value)
            End Set
        End Property
        Public Property [OPPhase](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("OPPhase", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("OPPhase", keys, value)
            End Set
        End Property
        Public Property [OPSDraw](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("OPSDraw", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("OPSDraw", keys, value)
            End Set
        End Property
        Public Property [OpStep](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("OpStep", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("OpStep", keys, value)
            End Set
        End Property
        Public Property [OpSteps](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("OpSteps", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("OpSteps", keys, value)
            End Set
        End Property
        Public Property [OpStepsValid](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("OpStepsValid", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("OpStepsValid", keys, value)
            End Set
        End Property
        Public Property [OPType](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("OPType", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("OPType", keys, value)
            End Set
        End Property
        Public Property [OPVarUnit](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("OPVarUnit", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("OPVarUnit", keys, value)
            End Set
        End Property
        Public Property [Orientation](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("Orientation", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("Orientation", keys, value)
            End Set
        End Property
        Public Property [OSecEff](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("OSecEff", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("OSecEff", keys, value)
            End Set
        End Property
        Public Property [Out_D](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("Out_D", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("Out_D", keys, value)
            End Set
        End Property
        Public Property [Out_SD](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("Out_SD", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("Out_SD", keys, value)
            End Set
        End Property
        Public Property [OverHeadValid](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("OverHeadValid", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("OverHeadValid", keys, value)
            End Set
        End Property
        Public Property [P](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("P", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("P", keys, value)
            End Set
        End Property
        Public Property [P_calc](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("P_calc", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("P_calc", keys, value)
            End Set
        End Property
        Public Property [P_vent](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("P_vent", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("P_vent", keys, value)
            End Set
        End Property
        Public Property [Pack_flood_calc_meth](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("Pack_flood_calc_meth", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("Pack_flood_calc_meth", keys, value)
            End Set
        End Property
        Public Property [PackDim](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("PackDim", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("PackDim", keys, value)
            End Set
        End Property
        Public Property [PackFac](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("PackFac", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("PackFac", keys, value)
            End Set
        End Property
        Public Property [PackingFac](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("PackingFac", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("PackingFac", keys, value)
            End Set
        End Property
        Public Property [PackMtrl](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("PackMtrl", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("PackMtrl", keys, value)
            End Set
        End Property
        Public Property [PackShtThk](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("PackShtThk", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("PackShtThk", keys, value)
            End Set
        End Property
        Public Property [PackSize](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("PackSize", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("PackSize", keys, value)
            End Set
        End Property
        Public Property [PackSpSurf](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("PackSpSurf", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("PackSpSurf", keys, value)
            End Set
        End Property
        Public Property [PackType](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("PackType", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("PackType", keys, value)
            End Set
        End Property
        Public Property [PackVndr](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("PackVndr", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("PackVndr", keys, value)
            End Set
        End Property
        Public Property [PanelHW](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("PanelHW", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("PanelHW", keys, value)
            End Set
        End Property
        Public Property [PartialSpec](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("PartialSpec", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("PartialSpec", keys, value)
            End Set
        End Property
        Public Property [Passes](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("Passes", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("Passes", keys, value)
            End Set
        End Property
        Public Property [PctActive](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("PctActive", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("PctActive", keys, value)
            End Set
        End Property
        Public Property [PctHole](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("PctHole", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("PctHole", keys, value)
            End Set
        End Property
        Public Property [PDropMeth](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("PDropMeth", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("PDropMeth", keys, value)
            End Set
        End Property
        Public Property [PDropSpec](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("PDropSpec", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("PDropSpec", keys, value)
            End Set
        End Property
        Public Property [Phase](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("Phase", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("Phase", keys, value)
            End Set
        End Property
        Public Property [Phase_dH](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("Phase_dH", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("Phase_dH", keys, value)
            End Set
        End Property
        Public Property [PhaseEquilibrium](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("PhaseEquilibrium", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("PhaseEquilibrium", keys, value)
            End Set
        End Property
        Public Property [PhaseType](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("PhaseType", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("PhaseType", keys, value)
            End Set
        End Property
        Public Property [PInitial1](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("PInitial1", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("PInitial1", keys, value)
            End Set
        End Property
        Public Property [Pot](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("Pot", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("Pot", keys, value)
            End Set
        End Property
        Public Property [PotFinalCond](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("PotFinalCond", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("PotFinalCond", keys, value)
            End Set
        End Property
        Public Property [PotFinalCondRec](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("PotFinalCondRec", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("PotFinalCondRec", keys, value)
            End Set
        End Property
        Public Property [PotGeometryValid](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("PotGeometryValid", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("PotGeometryValid", keys, value)
            End Set
        End Property
        Public Property [PotHoldupCheck](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("PotHoldupCheck", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("PotHoldupCheck", keys, value)
            End Set
        End Property
        Public Property [PotHoldupCheckPct](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("PotHoldupCheckPct", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("PotHoldupCheckPct", keys, value)
            End Set
        End Property
        Public Property [PotPressure](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("PotPressure", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("PotPressure", keys, value)
            End Set
        End Property
        Public Property [PowerLaw](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("PowerLaw", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("PowerLaw", keys, value)
            End Set
        End Property
        Public Property [Pre_exp](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("Pre_exp", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("Pre_exp", keys, value)
            End Set
        End Property
        Public Property [PrecipitatedSolid](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("PrecipitatedSolid", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("PrecipitatedSolid", keys, value)
            End Set
        End Property
        Public Property [PrecipitatingComps](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("PrecipitatingComps", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("PrecipitatingComps", keys, value)
            End Set
        End Property
        Public Property [PressureHoldups](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("PressureHoldups", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("PressureHoldups", keys, value)
            End Set
        End Property
        Public Property [PressureHoldupsValid](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("PressureHoldupsValid", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("PressureHoldupsValid", keys, value)
            End Set
        End Property
        Public Property [PresUnit](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("PresUnit", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("PresUnit", keys, value)
            End Set
        End Property
        Public Property [PrimaryChargeFlowBasis](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("PrimaryChargeFlowBasis", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("PrimaryChargeFlowBasis", keys, value)
            End Set
        End Property
        Public Property [PrimaryChargeStream](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("PrimaryChargeStream", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("PrimaryChargeStream", keys, value)
            End Set
        End Property
        Public Property [Products](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("Products", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("Products", keys, value)
            End Set
        End Property
        Public Property [Prop](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("Prop", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("Prop", keys, value)
            End Set
        End Property
        Public Property [PropertyMode](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("PropertyMode", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("PropertyMode", keys, value)
            End Set
        End Property
        Public Property [PropOptCoolCoils](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("PropOptCoolCoils", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("PropOptCoolCoils", keys, value)
            End Set
        End Property
        Public Property [PropOptCoolExtHX](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("PropOptCoolExtHX", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("PropOptCoolExtHX", keys, value)
            End Set
        End Property
        Public Property [PropOptCoolJacket](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("PropOptCoolJacket", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("PropOptCoolJacket", keys, value)
            End Set
        End Property
        Public Property [PropOption](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("PropOption", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("PropOption", keys, value)
            End Set
        End Property
        Public Property [PSteamHeatCoils_calc](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("PSteamHeatCoils_calc", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("PSteamHeatCoils_calc", keys, value)
            End Set
        End Property
        Public Property [PSteamHeatExtHX_calc](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("PSteamHeatExtHX_calc", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("PSteamHeatExtHX_calc", keys, value)
            End Set
        End Property
        Public Property [PV](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("PV", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("PV", keys, value)
            End Set
        End Property
        Public Property [PVComp](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("PVComp", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("PVComp", keys, value)
            End Set
        End Property
        Public Property [PVFilter](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("PVFilter", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("PVFilter", keys, value)
            End Set
        End Property
        Public Property [PVMax](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("PVMax", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("PVMax", keys, value)
            End Set
        End Property
        Public Property [PVMin](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("PVMin", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("PVMin", keys, value)
            End Set
        End Property
        Public Property [PVPhase](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("PVPhase", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("PVPhase", keys, value)
            End Set
        End Property
        Public Property [PVStage](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("PVStage", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("PVStage", keys, value)
            End Set
        End Property
        Public Property [PVTrack](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("PVTrack", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("PVTrack", keys, value)
            End Set
        End Property
        Public Property [PVType](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("PVType", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("PVType", keys, value)
            End Set
        End Property
        Public Property [PVVarUnit](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("PVVarUnit", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("PVVarUnit", keys, value)
            End Set
        End Property
        Public Property [Q](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("Q", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("Q", keys, value)
            End Set
        End Property
        Public Property [QCoils](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("QCoils", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("QCoils", keys, value)
            End Set
        End Property
        Public Property [QCond](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("QCond", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("QCond", keys, value)
            End Set
        End Property
        Public Property [QEnv](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("QEnv", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("QEnv", keys, value)
            End Set
        End Property
        Public Property [QExtHX](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("QExtHX", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("QExtHX", keys, value)
            End Set
        End Property
        Public Property [QJacket](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("QJacket", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("QJacket", keys, value)
            End Set
        End Property
        Public Property [QNet](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("QNet", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("QNet", keys, value)
            End Set
        End Property
        Public Property [QR](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("QR", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("QR", keys, value)
            End Set
        End Property
        Public Property [QSub](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("QSub", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("QSub", keys, value)
            End Set
        End Property
        Public Property [RampTime](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("RampTime", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("RampTime", keys, value)
            End Set
        End Property
        Public Property [RateExpression](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("RateExpression", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("RateExpression", keys, value)
            End Set
        End Property
        Public Property [RateExpressionStatus](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("RateExpressionStatus", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("RateExpressionStatus", keys, value)
            End Set
        End Property
        Public Property [RateUnitCatWt](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("RateUnitCatWt", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("RateUnitCatWt", keys, value)
            End Set
        End Property
        Public Property [RateUnitVol](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("RateUnitVol", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("RateUnitVol", keys, value)
            End Set
        End Property
        Public Property [RBasis](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("RBasis", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("RBasis", keys, value)
            End Set
        End Property
        Public Property [Reactants](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("Reactants", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("Reactants", keys, value)
            End Set
        End Property
        Public Property [ReactionMode](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("ReactionMode", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("ReactionMode", keys, value)
            End Set
        End Property
        Public Property [ReactionModel](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("ReactionModel", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("ReactionModel", keys, value)
            End Set
        End Property
        Public Property [ReactionModelsSet](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("ReactionModelsSet", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("ReactionModelsSet", keys, value)
            End Set
        End Property
        Public Property [ReactionModelsValid](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("ReactionModelsValid", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("ReactionModelsValid", keys, value)
            End Set
        End Property
        Public Property [ReactionsValid](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("ReactionsValid", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("ReactionsValid", keys, value)
            End Set
        End Property
        Public Property [Reactor](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("Reactor", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("Reactor", keys, value)
            End Set
        End Property
        Public Property [ReceiversValid](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("ReceiversValid", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("ReceiversValid", keys, value)
            End Set
        End Property
        Public Property [Reflux](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("Reflux", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("Reflux", keys, value)
            End Set
        End Property
        Public Property [Reflux1](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("Reflux1", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("Reflux1", keys, value)
            End Set
        End Property
        Public Property [Reflux2](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("Reflux2", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("Reflux2", keys, value)
            End Set
        End Property
        Public Property [RefluxDrum](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("RefluxDrum", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("RefluxDrum", keys, value)
            End Set
        End Property
        Public Property [RefluxRatio](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("RefluxRatio", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("RefluxRatio", keys, value)
            End Set
        End Property
        Public Property [RefluxRatio1](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("RefluxRatio1", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("RefluxRatio1", keys, value)
            End Set
        End Property
        Public Property [RefluxRatio1C](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("RefluxRatio1C", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("RefluxRatio1C", keys, value)
            End Set
        End Property
        Public Property [RefluxRatio2](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("RefluxRatio2", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("RefluxRatio2", keys, value)
            End Set
        End Property
        Public Property [RefluxRatio2C](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("RefluxRatio2C", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("RefluxRatio2C", keys, value)
            End Set
        End Property
        Public Property [RefluxRatioC](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("RefluxRatioC", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("RefluxRatioC", keys, value)
            End Set
        End Property
        Public Property [ReInit](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("ReInit", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("ReInit", keys, value)
            End Set
        End Property
        Public Property [RelTol](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("RelTol", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("RelTol", keys, value)
            End Set
        End Property
        Public Property [ResultsBasis](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("ResultsBasis", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("ResultsBasis", keys, value)
            End Set
        End Property
        Public Property [ResultsView](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("ResultsView", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("ResultsView", keys, value)
            End Set
        End Property
        Public Property [Reverse](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("Reverse", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("Reverse", keys, value)
            End Set
        End Property
        Public Property [Reversible](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("Reversible", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("Reversible", keys, value)
            End Set
        End Property
        Public Property [RevParamCalc](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("RevParamCalc", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("RevParamCalc", keys, value)
            End Set
        End Property
        Public Property [RhomMedCoolCoils](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("RhomMedCoolCoils", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("RhomMedCoolCoils", keys, value)
            End Set
        End Property
        Public Property [RhomMedCoolJacket](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("RhomMedCoolJacket", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("RhomMedCoolJacket", keys, value)
            End Set
        End Property
        Public Property [Rigorous](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("Rigorous", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("Rigorous", keys, value)
            End Set
        End Property
        Public Property [RxnAct](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("RxnAct", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("RxnAct", keys, value)
            End Set
        End Property
        Public Property [RxnActDef](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("RxnActDef", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("RxnActDef", keys, value)
            End Set
        End Property
        Public Property [RxnClass](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("RxnClass", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("RxnClass", keys, value)
            End Set
        End Property
        Public Property [RxnCls](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("RxnCls", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("RxnCls", keys, value)
            End Set
        End Property
        Public Property [RxnConcType](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("RxnConcType", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("RxnConcType", keys, value)
            End Set
        End Property
        Public Property [RxnList](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("RxnList", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("RxnList", keys, value)
            End Set
        End Property
        Public Property [RxnParam](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("RxnParam", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("RxnParam", keys, value)
            End Set
        End Property
        Public Property [RxnSet](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("RxnSet", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("RxnSet", keys, value)
            End Set
        End Property
        Public Property [SameSimpleAndRigCompLists](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("SameSimpleAndRigCompLists", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("SameSimpleAndRigCompLists", keys, value)
            End Set
        End Property
        Public Property [ScaleResPot](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("ScaleResPot", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("ScaleResPot", keys, value)
            End Set
        End Property
        Public Property [SDraw](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("SDraw", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("SDraw", keys, value)
            End Set
        End Property
        Public Property [SDRecCompBasis](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("SDRecCompBasis", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("SDRecCompBasis", keys, value)
            End Set
        End Property
        Public Property [SDReceivers](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("SDReceivers", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("SDReceivers", keys, value)
            End Set
        End Property
        Public Property [SDRecRecycle](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("SDRecRecycle", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("SDRecRecycle", keys, value)
            End Set
        End Property
        Public Property [SDRecv](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("SDRecv", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("SDRecv", keys, value)
            End Set
        End Property
        Public Property [SecondaryChargeStreams](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("SecondaryChargeStreams", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("SecondaryChargeStreams", keys, value)
            End Set
        End Property
        Public Property [SelectedOpStep](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("SelectedOpStep", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("SelectedOpStep", keys, value)
            End Set
        End Property
        Public Property [SelectedVarsSet](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("SelectedVarsSet", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("SelectedVarsSet", keys, value)
            End Set
        End Property
        Public Property [SetupValid](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("SetupValid", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("SetupValid", keys, value)
            End Set
        End Property
        Public Property [SimOption](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("SimOption", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("SimOption", keys, value)
            End Set
        End Property
        Public Property [Simple](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("Simple", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("Simple", keys, value)
            End Set
        End Property
        Public Property [SkrtHght](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("SkrtHght", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("SkrtHght", keys, value)
            End Set
        End Property
        Public Property [SolidBasis](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("SolidBasis", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("SolidBasis", keys, value)
            End Set
        End Property
        Public Property [SolverOptions](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("SolverOptions", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("SolverOptions", keys, value)
            End Set
        End Property
        Public Property [SP](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("SP", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("SP", keys, value)
            End Set
        End Property
        Public Property [SpeciesValid](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("SpeciesValid", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("SpeciesValid", keys, value)
            End Set
        End Property
        Public Property [SpecType](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("SpecType", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("SpecType", keys, value)
            End Set
        End Property
        Public Property [SpecV](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("SpecV", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("SpecV", keys, value)
            End Set
        End Property
        Public Property [Split](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("Split", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("Split", keys, value)
            End Set
        End Property
        Public Property [SPo](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("SPo", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("SPo", keys, value)
            End Set
        End Property
        Public Property [SpSurf](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("SpSurf", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("SpSurf", keys, value)
            End Set
        End Property
        Public Property [Stage](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("Stage", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("Stage", keys, value)
            End Set
        End Property
        Public Property [Stage2Pressure](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("Stage2Pressure", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("Stage2Pressure", keys, value)
            End Set
        End Property
        Public Property [Stage2Spec](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("Stage2Spec", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("Stage2Spec", keys, value)
            End Set
        End Property
        Public Property [StageEffSec](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("StageEffSec", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("StageEffSec", keys, value)
            End Set
        End Property
        Public Property [StageEffSections](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("StageEffSections", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("StageEffSections", keys, value)
            End Set
        End Property
        Public Property [Stages](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("Stages", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("Stages", keys, value)
            End Set
        End Property
        Public Property [Standard_error](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("Standard_error", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("Standard_error", keys, value)
            End Set
        End Property
        Public Property [StartStage](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("StartStage", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("StartStage", keys, value)
            End Set
        End Property
        Public Property [Status](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("Status", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("Status", keys, value)
            End Set
        End Property
        Public Property [StoreOpStepResults](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("StoreOpStepResults", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("StoreOpStepResults", keys, value)
            End Set
        End Property
        Public Property [StreamID](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("StreamID", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("StreamID", keys, value)
            End Set
        End Property
        Public Property [StreamIDType](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("StreamIDType", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("StreamIDType", keys, value)
            End Set
        End Property
        Public Property [Subcooling](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("Subcooling", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("Subcooling", keys, value)
            End Set
        End Property
        Public Property [SubCSpec](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("SubCSpec", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("SubCSpec", keys, value)
            End Set
        End Property
        Public Property [SumofWeightedSquaresError](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("SumofWeightedSquaresError", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("SumofWeightedSquaresError", keys, value)
            End Set
        End Property
        Public Property [T](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("T", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("T", keys, value)
            End Set
        End Property
        Public Property [T_calc](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("T_calc", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("T_calc", keys, value)
            End Set
        End Property
        Public Property [TAmb](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("TAmb", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("TAmb", keys, value)
            End Set
        End Property
        Public Property [Tbub](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("Tbub", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("Tbub", keys, value)
            End Set
        End Property
        Public Property [TCoolIn](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("TCoolIn", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("TCoolIn", keys, value)
            End Set
        End Property
        Public Property [TCoolOut](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("TCoolOut", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("TCoolOut", keys, value)
            End Set
        End Property
        Public Property [TearHoldups](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("TearHoldups", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("TearHoldups", keys, value)
            End Set
        End Property
        Public Property [TearViscosity](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("TearViscosity", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("TearViscosity", keys, value)
            End Set
        End Property
        Public Property [Temp_exp](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("Temp_exp", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("Temp_exp", keys, value)
            End Set
        End Property
        Public Property [ThermalFluidCoolCoils](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("ThermalFluidCoolCoils", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("ThermalFluidCoolCoils", keys, value)
            End Set
        End Property
        Public Property [ThermalFluidCoolExtHX](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("ThermalFluidCoolExtHX", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("ThermalFluidCoolExtHX", keys, value)
            End Set
        End Property
        Public Property [ThermalFluidCoolJacket](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("ThermalFluidCoolJacket", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("ThermalFluidCoolJacket", keys, value)
            End Set
        End Property
        Public Property [ThermalFluidPropCoolCoils](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("ThermalFluidPropCoolCoils", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("ThermalFluidPropCoolCoils", keys, value)
            End Set
        End Property
        Public Property [ThermalFluidPropCoolExtHx](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("ThermalFluidPropCoolExtHx", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("ThermalFluidPropCoolExtHx", keys, value)
            End Set
        End Property
        Public Property [ThermalFluidPropCoolJacket](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("ThermalFluidPropCoolJacket", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("ThermalFluidPropCoolJacket", keys, value)
            End Set
        End Property
        Public Property [ThermalFluidPropHeatCoils](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("ThermalFluidPropHeatCoils", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("ThermalFluidPropHeatCoils", keys, value)
            End Set
        End Property
        Public Property [ThermalFluidPropHeatExtHX](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("ThermalFluidPropHeatExtHX", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("ThermalFluidPropHeatExtHX", keys, value)
            End Set
        End Property
        Public Property [ThermalFluidPropHeatjacket](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("ThermalFluidPropHeatjacket", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("ThermalFluidPropHeatjacket", keys, value)
            End Set
        End Property
        Public Property [ThermalSpec](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("ThermalSpec", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("ThermalSpec", keys, value)
            End Set
        End Property
        Public Property [ThVesselWall](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("ThVesselWall", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("ThVesselWall", keys, value)
            End Set
        End Property
        Public Property [Tin](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("Tin", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("Tin", keys, value)
            End Set
        End Property
        Public Property [TInitial1](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("TInitial1", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("TInitial1", keys, value)
            End Set
        End Property
        Public Property [TMedCoolCoils](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("TMedCoolCoils", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("TMedCoolCoils", keys, value)
            End Set
        End Property
        Public Property [TMedCoolCoils_calc](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("TMedCoolCoils_calc", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("TMedCoolCoils_calc", keys, value)
            End Set
        End Property
        Public Property [TMedCoolExtHX](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("TMedCoolExtHX", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("TMedCoolExtHX", keys, value)
            End Set
        End Property
        Public Property [TMedCoolExtHX_calc](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("TMedCoolExtHX_calc", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("TMedCoolExtHX_calc", keys, value)
            End Set
        End Property
        Public Property [TMedCoolJacket](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("TMedCoolJacket", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("TMedCoolJacket", keys, value)
            End Set
        End Property
        Public Property [TMedHeatCoils_calc](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("TMedHeatCoils_calc", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("TMedHeatCoils_calc", keys, value)
            End Set
        End Property
        Public Property [TMedHeatExtHX_calc](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("TMedHeatExtHX_calc", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("TMedHeatExtHX_calc", keys, value)
            End Set
        End Property
        Public Property [TMedInCoolCoils](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("TMedInCoolCoils", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("TMedInCoolCoils", keys, value)
            End Set
        End Property
        Public Property [TMedInCoolCoils_calc](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("TMedInCoolCoils_calc", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("TMedInCoolCoils_calc", keys, value)
            End Set
        End Property
        Public Property [TMedInCoolExtHX](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("TMedInCoolExtHX", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("TMedInCoolExtHX", keys, value)
            End Set
        End Property
        Public Property [TMedInCoolExtHX_calc](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("TMedInCoolExtHX_calc", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("TMedInCoolExtHX_calc", keys, value)
            End Set
        End Property
        Public Property [TMedInCoolJacket](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("TMedInCoolJacket", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("TMedInCoolJacket", keys, value)
            End Set
        End Property
        Public Property [TMedInHeatCoils_calc](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("TMedInHeatCoils_calc", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("TMedInHeatCoils_calc", keys, value)
            End Set
        End Property
        Public Property [TMedInHeatExtHX_calc](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("TMedInHeatExtHX_calc", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("TMedInHeatExtHX_calc", keys, value)
            End Set
        End Property
        Public Property [TMedOutCoolCoils](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("TMedOutCoolCoils", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("TMedOutCoolCoils", keys, value)
            End Set
        End Property
        Public Property [TMedOutCoolExtHX](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("TMedOutCoolExtHX", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("TMedOutCoolExtHX", keys, value)
            End Set
        End Property
        Public Property [TMedOutHeatCoils](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("TMedOutHeatCoils", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("TMedOutHeatCoils", keys, value)
            End Set
        End Property
        Public Property [TMedOutHeatExtHX](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("TMedOutHeatExtHX", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("TMedOutHeatExtHX", keys, value)
            End Set
        End Property
        Public Property [TopHead](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("TopHead", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("TopHead", keys, value)
            End Set
        End Property
        Public Property [TR](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("TR", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("TR", keys, value)
            End Set
        End Property
        Public Property [TrayEdge](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("TrayEdge", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("TrayEdge", keys, value)
            End Set
        End Property
        Public Property [TrayOffCD](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("TrayOffCD", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("TrayOffCD", keys, value)
            End Set
        End Property
        Public Property [TrayRT](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("TrayRT", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("TrayRT", keys, value)
            End Set
        End Property
        Public Property [TrayType](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("TrayType", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("TrayType", keys, value)
            End Set
        End Property
        Public Property [TRef](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("TRef", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("TRef", keys, value)
            End Set
        End Property
        Public Property [Tref_dH](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("Tref_dH", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("Tref_dH", keys, value)
            End Set
        End Property
        Public Property [Trigger](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("Trigger", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("Trigger", keys, value)
            End Set
        End Property
        Public Property [TriggerComp](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("TriggerComp", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("TriggerComp", keys, value)
            End Set
        End Property
        Public Property [TriggerCond](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("TriggerCond", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("TriggerCond", keys, value)
            End Set
        End Property
        Public Property [TriggerDistReceiver](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("TriggerDistReceiver", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("TriggerDistReceiver", keys, value)
            End Set
        End Property
        Public Property [TriggerLoc](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("TriggerLoc", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("TriggerLoc", keys, value)
            End Set
        End Property
        Public Property [TriggerPath](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("TriggerPath", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("TriggerPath", keys, value)
            End Set
        End Property
        Public Property [TriggerSDReceiver](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("TriggerSDReceiver", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("TriggerSDReceiver", keys, value)
            End Set
        End Property
        Public Property [TriggerStage](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("TriggerStage", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("TriggerStage", keys, value)
            End Set
        End Property
        Public Property [TSteamHeatCoils_calc](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("TSteamHeatCoils_calc", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("TSteamHeatCoils_calc", keys, value)
            End Set
        End Property
        Public Property [TSteamHeatExtHX_calc](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("TSteamHeatExtHX_calc", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("TSteamHeatExtHX_calc", keys, value)
            End Set
        End Property
        Public Property [TSub](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("TSub", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("TSub", keys, value)
            End Set
        End Property
        Public Property [UCond](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("UCond", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("UCond", keys, value)
            End Set
        End Property
        Public Property [UCoolCoils](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("UCoolCoils", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("UCoolCoils", keys, value)
            End Set
        End Property
        Public Property [UCoolExtHX](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("UCoolExtHX", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("UCoolExtHX", keys, value)
            End Set
        End Property
        Public Property [UCoolJacket](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("UCoolJacket", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("UCoolJacket", keys, value)
            End Set
        End Property
        Public Property [UEnv](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("UEnv", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("UEnv", keys, value)
            End Set
        End Property
        Public Property [UHeatExtHX](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("UHeatExtHX", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("UHeatExtHX", keys, value)
            End Set
        End Property
        Public Property [Unit](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("Unit", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("Unit", keys, value)
            End Set
        End Property
        Public Property [UnSelectedVarsSet](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("UnSelectedVarsSet", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("UnSelectedVarsSet", keys, value)
            End Set
        End Property
        Public Property [UOptCoolCoils](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("UOptCoolCoils", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("UOptCoolCoils", keys, value)
            End Set
        End Property
        Public Property [UOptCoolJacket](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("UOptCoolJacket", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("UOptCoolJacket", keys, value)
            End Set
        End Property
        Public Property [UOptHeatCoils](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("UOptHeatCoils", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("UOptHeatCoils", keys, value)
            End Set
        End Property
        Public Property [UOptHeatJacket](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("UOptHeatJacket", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("UOptHeatJacket", keys, value)
            End Set
        End Property
        Public Property [UpdateIniValuesFromResults](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("UpdateIniValuesFromResults", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("UpdateIniValuesFromResults", keys, value)
            End Set
        End Property
        Public Property [UpdateOpSteps](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("UpdateOpSteps", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("UpdateOpSteps", keys, value)
            End Set
        End Property
        Public Property [UpdateResultsAfterStep](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("UpdateResultsAfterStep", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("UpdateResultsAfterStep", keys, value)
            End Set
        End Property
        Public Property [UseExternalStreams](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("UseExternalStreams", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("UseExternalStreams", keys, value)
            End Set
        End Property
        Public Property [UseLegacyInitMethod](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("UseLegacyInitMethod", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("UseLegacyInitMethod", keys, value)
            End Set
        End Property
        Public Property [UsePadGas](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("UsePadGas", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("UsePadGas", keys, value)
            End Set
        End Property
        Public Property [UserControllers](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("UserControllers", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("UserControllers", keys, value)
            End Set
        End Property
        Public Property [UseReactions](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("UseReactions", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("UseReactions", keys, value)
            End Set
        End Property
        Public Property [V](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("V", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("V", keys, value)
            End Set
        End Property
        Public Property [ValidPhases](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("ValidPhases", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("ValidPhases", keys, value)
            End Set
        End Property
        Public Property [ValveAct](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("ValveAct", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("ValveAct", keys, value)
            End Set
        End Property
        Public Property [ValvePan](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("ValvePan", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("ValvePan", keys, value)
            End Set
        End Property
        Public Property [VapDist](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("VapDist", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("VapDist", keys, value)
            End Set
        End Property
        Public Property [VaporRecv](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("VaporRecv", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("VaporRecv", keys, value)
            End Set
        End Property
        Public Property [VarComp](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("VarComp", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("VarComp", keys, value)
            End Set
        End Property
        Public Property [VarEqn](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("VarEqn", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("VarEqn", keys, value)
            End Set
        End Property
        Public Property [VarNameList](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("VarNameList", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("VarNameList", keys, value)
            End Set
        End Property
        Public Property [Vars](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("Vars", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("Vars", keys, value)
            End Set
        End Property
        Public Property [VarType](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("VarType", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("VarType", keys, value)
            End Set
        End Property
        Public Property [VarUnits](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("VarUnits", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("VarUnits", keys, value)
            End Set
        End Property
        Public Property [VarValue](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("VarValue", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("VarValue", keys, value)
            End Set
        End Property
        Public Property [VCatInput](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("VCatInput", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("VCatInput", keys, value)
            End Set
        End Property
        Public Property [VCumCharge](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("VCumCharge", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("VCumCharge", keys, value)
            End Set
        End Property
        Public Property [Vent_Vapor](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("Vent_Vapor", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("Vent_Vapor", keys, value)
            End Set
        End Property
        Public Property [VesselDescription](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("VesselDescription", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("VesselDescription", keys, value)
            End Set
        End Property
        Public Property [VesselID](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("VesselID", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("VesselID", keys, value)
            End Set
        End Property
        Public Property [VesselLibraryPath](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("VesselLibraryPath", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("VesselLibraryPath", keys, value)
            End Set
        End Property
        Public Property [vf](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("vf", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("vf", keys, value)
            End Set
        End Property
        Public Property [VF13_MaxAbsStep](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("VF13_MaxAbsStep", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("VF13_MaxAbsStep", keys, value)
            End Set
        End Property
        Public Property [VF13_MaxIter](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("VF13_MaxIter", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("VF13_MaxIter", keys, value)
            End Set
        End Property
        Public Property [VF13_OptTol](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("VF13_OptTol", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("VF13_OptTol", keys, value)
            End Set
        End Property
        Public Property [VF13_PrintLevel](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("VF13_PrintLevel", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("VF13_PrintLevel", keys, value)
            End Set
        End Property
        Public Property [VFR](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("VFR", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("VFR", keys, value)
            End Set
        End Property
        Public Property [ViscMedCoolCoils](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("ViscMedCoolCoils", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("ViscMedCoolCoils", keys, value)
            End Set
        End Property
        Public Property [ViscMedCoolJacket](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("ViscMedCoolJacket", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("ViscMedCoolJacket", keys, value)
            End Set
        End Property
        Public Property [Vl](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("Vl", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("Vl", keys, value)
            End Set
        End Property
        Public Property [Vl1](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("Vl1", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("Vl1", keys, value)
            End Set
        End Property
        Public Property [Vl2](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("Vl2", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("Vl2", keys, value)
            End Set
        End Property
        Public Property [VlR](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("VlR", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("VlR", keys, value)
            End Set
        End Property
        Public Property [VlvLift](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("VlvLift", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("VlvLift", keys, value)
            End Set
        End Property
        Public Property [VlvMat](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("VlvMat", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("VlvMat", keys, value)
            End Set
        End Property
        Public Property [VlvsArea](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("VlvsArea", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("VlvsArea", keys, value)
            End Set
        End Property
        Public Property [VlvsPanel](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("VlvsPanel", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("VlvsPanel", keys, value)
            End Set
        End Property
        Public Property [VlvThck](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("VlvThck", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("VlvThck", keys, value)
            End Set
        End Property
        Public Property [VlvType](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("VlvType", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("VlvType", keys, value)
            End Set
        End Property
        Public Property [Voidage](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("Voidage", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("Voidage", keys, value)
            End Set
        End Property
        Public Property [VoidFrac](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("VoidFrac", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("VoidFrac", keys, value)
            End Set
        End Property
        Public Property [VoidFracAct](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("VoidFracAct", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("VoidFracAct", keys, value)
            End Set
        End Property
        Public Property [VReactor](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("VReactor", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("VReactor", keys, value)
            End Set
        End Property
        Public Property [vsll](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("vsll", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("vsll", keys, value)
            End Set
        End Property
        Public Property [WaterID](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("WaterID", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("WaterID", keys, value)
            End Set
        End Property
        Public Property [x](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("x", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("x", keys, value)
            End Set
        End Property
        Public Property [x1](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("x1", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("x1", keys, value)
            End Set
        End Property
        Public Property [x2](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("x2", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("x2", keys, value)
            End Set
        End Property
        Public Property [xm](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("xm", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("xm", keys, value)
            End Set
        End Property
        Public Property [xm1](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("xm1", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("xm1", keys, value)
            End Set
        End Property
        Public Property [xm2](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("xm2", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("xm2", keys, value)
            End Set
        End Property
        Public Property [xmStages](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("xmStages", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("xmStages", keys, value)
            End Set
        End Property
        Public Property [xStages](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("xStages", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("xStages", keys, value)
            End Set
        End Property
        Public Property [y](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("y", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("y", keys, value)
            End Set
        End Property
        Public Property [ym](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("ym", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("ym", keys, value)
            End Set
        End Property
        Public Property [ymStages](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("ymStages", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("ymStages", keys, value)
            End Set
        End Property
        Public Property [yStages](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("yStages", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("yStages", keys, value)
            End Set
        End Property
        Public Property [Z](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("Z", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("Z", keys, value)
            End Set
        End Property
        Public Property [Zin](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("Zin", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("Zin", keys, value)
            End Set
        End Property
        Public Property [Zm](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("Zm", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("Zm", keys, value)
            End Set
        End Property
        Public Property [Zmin](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("Zmin", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("Zmin", keys, value)
            End Set
        End Property
        Public Property [Zmn](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("Zmn", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("Zmn", keys, value)
            End Set
        End Property
        Public Property [ZmTotal](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("ZmTotal", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("ZmTotal", keys, value)
            End Set
        End Property
        Public Property [Zn](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("Zn", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("Zn", keys, value)
            End Set
        End Property
        Public Property [ZTotal](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("ZTotal", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("ZTotal", keys, value)
            End Set
        End Property
    End Class
End Namespace
