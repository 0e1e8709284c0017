' Stand-in for the host's model objects: one real member for each name declared in BlockModel.txt
' that code in src/, host/ or tests/ reaches as a member late-bound (.Name, .Name(...), !Name, in
' With blocks), since the late binder finds only real members. Names that occur only inside Resolve
' paths and control tags have no member here: ModelObject.ChildOf serves them from BlockModel.txt.
' Each member returns the member of that name, with up to three keys: Pot, Charge("S1"),
' RxnCls(r, 1); a name the code assigns to as a member (ControlContext.ReInit = True) is a property
' whose setter writes the value. Generated from those names; regenerate when code reaches another.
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
        Public Function [ABSRunMode](ByVal ParamArray keys As Object()) As Object
            Return Member("ABSRunMode", keys)
        End Function
        Public Function [Act_Energy](ByVal ParamArray keys As Object()) As Object
            Return Member("Act_Energy", keys)
        End Function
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
        Public Function [ActivePhase](ByVal ParamArray keys As Object()) As Object
            Return Member("ActivePhase", keys)
        End Function
        Public Function [ActiveRxn](ByVal ParamArray keys As Object()) As Object
            Return Member("ActiveRxn", keys)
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
        Public Function [AgitatorDia](ByVal ParamArray keys As Object()) As Object
            Return Member("AgitatorDia", keys)
        End Function
        Public Function [AllChargeStreams](ByVal ParamArray keys As Object()) As Object
            Return Member("AllChargeStreams", keys)
        End Function
        Public Function [AvailableVarsSet](ByVal ParamArray keys As Object()) As Object
            Return Member("AvailableVarsSet", keys)
        End Function
        Public Property [BatchNumber](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("BatchNumber", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("BatchNumber", keys, value)
            End Set
        End Property
        Public Function [BottomHead](ByVal ParamArray keys As Object()) As Object
            Return Member("BottomHead", keys)
        End Function
        Public Property [C](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("C", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("C", keys, value)
            End Set
        End Property
        Public Function [C1](ByVal ParamArray keys As Object()) As Object
            Return Member("C1", keys)
        End Function
        Public Function [C2](ByVal ParamArray keys As Object()) As Object
            Return Member("C2", keys)
        End Function
        Public Function [C3](ByVal ParamArray keys As Object()) As Object
            Return Member("C3", keys)
        End Function
        Public Function [CalcProps](ByVal ParamArray keys As Object()) As Object
            Return Member("CalcProps", keys)
        End Function
        Public Function [CatPresent](ByVal ParamArray keys As Object()) As Object
            Return Member("CatPresent", keys)
        End Function
        Public Function [CatWt](ByVal ParamArray keys As Object()) As Object
            Return Member("CatWt", keys)
        End Function
        Public Function [CBasis](ByVal ParamArray keys As Object()) As Object
            Return Member("CBasis", keys)
        End Function
        Public Function [Change](ByVal ParamArray keys As Object()) As Object
            Return Member("Change", keys)
        End Function
        Public Function [Charge](ByVal ParamArray keys As Object()) As Object
            Return Member("Charge", keys)
        End Function
        Public Function [ChargeStreams](ByVal ParamArray keys As Object()) As Object
            Return Member("ChargeStreams", keys)
        End Function
        Public Function [ClsParam](ByVal ParamArray keys As Object()) As Object
            Return Member("ClsParam", keys)
        End Function
        Public Function [coef](ByVal ParamArray keys As Object()) As Object
            Return Member("coef", keys)
        End Function
        Public Function [CoilsCooling](ByVal ParamArray keys As Object()) As Object
            Return Member("CoilsCooling", keys)
        End Function
        Public Function [CoilsCoolOpt](ByVal ParamArray keys As Object()) As Object
            Return Member("CoilsCoolOpt", keys)
        End Function
        Public Function [CoilsHeating](ByVal ParamArray keys As Object()) As Object
            Return Member("CoilsHeating", keys)
        End Function
        Public Function [CoilsHeatOpt](ByVal ParamArray keys As Object()) As Object
            Return Member("CoilsHeatOpt", keys)
        End Function
        Public Function [CoilsSteamLimit](ByVal ParamArray keys As Object()) As Object
            Return Member("CoilsSteamLimit", keys)
        End Function
        Public Function [CoilsSteamSpec](ByVal ParamArray keys As Object()) As Object
            Return Member("CoilsSteamSpec", keys)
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
        Public Function [ComponentID](ByVal ParamArray keys As Object()) As Object
            Return Member("ComponentID", keys)
        End Function
        Public Property [ComponentList](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("ComponentList", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("ComponentList", keys, value)
            End Set
        End Property
        Public Property [Components](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("Components", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("Components", keys, value)
            End Set
        End Property
        Public Function [Condenser](ByVal ParamArray keys As Object()) As Object
            Return Member("Condenser", keys)
        End Function
        Public Function [Condenser2](ByVal ParamArray keys As Object()) As Object
            Return Member("Condenser2", keys)
        End Function
        Public Function [CondenserType](ByVal ParamArray keys As Object()) As Object
            Return Member("CondenserType", keys)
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
        Public Function [Controller](ByVal ParamArray keys As Object()) As Object
            Return Member("Controller", keys)
        End Function
        Public Function [Controllers](ByVal ParamArray keys As Object()) As Object
            Return Member("Controllers", keys)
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
        Public Property [D](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("D", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("D", keys, value)
            End Set
        End Property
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
        Public Property [dHOpt](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("dHOpt", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("dHOpt", keys, value)
            End Set
        End Property
        Public Function [dHRxnRef](ByVal ParamArray keys As Object()) As Object
            Return Member("dHRxnRef", keys)
        End Function
        Public Function [Diameter](ByVal ParamArray keys As Object()) As Object
            Return Member("Diameter", keys)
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
        Public Function [DosageAmount](ByVal ParamArray keys As Object()) As Object
            Return Member("DosageAmount", keys)
        End Function
        Public Function [DosageUnits](ByVal ParamArray keys As Object()) As Object
            Return Member("DosageUnits", keys)
        End Function
        Public Function [DosesBS](ByVal ParamArray keys As Object()) As Object
            Return Member("DosesBS", keys)
        End Function
        Public Function [Drum](ByVal ParamArray keys As Object()) As Object
            Return Member("Drum", keys)
        End Function
        Public Function [DrumFinalCond](ByVal ParamArray keys As Object()) As Object
            Return Member("DrumFinalCond", keys)
        End Function
        Public Function [DummyDose](ByVal ParamArray keys As Object()) As Object
            Return Member("DummyDose", keys)
        End Function
        Public Function [Duration](ByVal ParamArray keys As Object()) As Object
            Return Member("Duration", keys)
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
        Public Function [EstimatedVal](ByVal ParamArray keys As Object()) As Object
            Return Member("EstimatedVal", keys)
        End Function
        Public Function [EstimatedVarsSet](ByVal ParamArray keys As Object()) As Object
            Return Member("EstimatedVarsSet", keys)
        End Function
        Public Property [EstimationPrintLevel](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("EstimationPrintLevel", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("EstimationPrintLevel", keys, value)
            End Set
        End Property
        Public Function [ExcludeFromExperiment](ByVal ParamArray keys As Object()) As Object
            Return Member("ExcludeFromExperiment", keys)
        End Function
        Public Function [Experiments](ByVal ParamArray keys As Object()) As Object
            Return Member("Experiments", keys)
        End Function
        Public Function [ExperimentsSet](ByVal ParamArray keys As Object()) As Object
            Return Member("ExperimentsSet", keys)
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
        Public Function [ExtHXCoolOpt](ByVal ParamArray keys As Object()) As Object
            Return Member("ExtHXCoolOpt", keys)
        End Function
        Public Function [ExtHXHeating](ByVal ParamArray keys As Object()) As Object
            Return Member("ExtHXHeating", keys)
        End Function
        Public Function [ExtHXHeatOpt](ByVal ParamArray keys As Object()) As Object
            Return Member("ExtHXHeatOpt", keys)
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
        Public Function [fD](ByVal ParamArray keys As Object()) As Object
            Return Member("fD", keys)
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
        Public Function [FinalConditionsValid](ByVal ParamArray keys As Object()) As Object
            Return Member("FinalConditionsValid", keys)
        End Function
        Public Function [FittingInProgress](ByVal ParamArray keys As Object()) As Object
            Return Member("FittingInProgress", keys)
        End Function
        Public Function [FittingOption](ByVal ParamArray keys As Object()) As Object
            Return Member("FittingOption", keys)
        End Function
        Public Function [FloodFrac](ByVal ParamArray keys As Object()) As Object
            Return Member("FloodFrac", keys)
        End Function
        Public Function [Flout](ByVal ParamArray keys As Object()) As Object
            Return Member("Flout", keys)
        End Function
        Public Function [FlowBasis](ByVal ParamArray keys As Object()) As Object
            Return Member("FlowBasis", keys)
        End Function
        Public Function [Fm](ByVal ParamArray keys As Object()) As Object
            Return Member("Fm", keys)
        End Function
        Public Function [Fmlout](ByVal ParamArray keys As Object()) As Object
            Return Member("Fmlout", keys)
        End Function
        Public Function [FmRDist](ByVal ParamArray keys As Object()) As Object
            Return Member("FmRDist", keys)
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
        Public Function [HaveRefluxDumpRecv](ByVal ParamArray keys As Object()) As Object
            Return Member("HaveRefluxDumpRecv", keys)
        End Function
        Public Function [HeadType](ByVal ParamArray keys As Object()) As Object
            Return Member("HeadType", keys)
        End Function
        Public Function [HeatCap](ByVal ParamArray keys As Object()) As Object
            Return Member("HeatCap", keys)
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
        Public Function [HFilmFixPot](ByVal ParamArray keys As Object()) As Object
            Return Member("HFilmFixPot", keys)
        End Function
        Public Function [HoldupBasis](ByVal ParamArray keys As Object()) As Object
            Return Member("HoldupBasis", keys)
        End Function
        Public Function [HoldupSec](ByVal ParamArray keys As Object()) As Object
            Return Member("HoldupSec", keys)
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
        Public Function [ID](ByVal ParamArray keys As Object()) As Object
            Return Member("ID", keys)
        End Function
        Public Function [In_Charge](ByVal ParamArray keys As Object()) As Object
            Return Member("In_Charge", keys)
        End Function
        Public Property [Index](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("Index", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("Index", keys, value)
            End Set
        End Property
        Public Function [Inert](ByVal ParamArray keys As Object()) As Object
            Return Member("Inert", keys)
        End Function
        Public Function [InitAbsTol](ByVal ParamArray keys As Object()) As Object
            Return Member("InitAbsTol", keys)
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
        Public Property [Integrator](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("Integrator", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("Integrator", keys, value)
            End Set
        End Property
        Public Function [InternalsFinalCond](ByVal ParamArray keys As Object()) As Object
            Return Member("InternalsFinalCond", keys)
        End Function
        Public Function [InternalsFinalCondRec](ByVal ParamArray keys As Object()) As Object
            Return Member("InternalsFinalCondRec", keys)
        End Function
        Public Function [InternalsSec](ByVal ParamArray keys As Object()) As Object
            Return Member("InternalsSec", keys)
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
        Public Function [IsReactorVar](ByVal ParamArray keys As Object()) As Object
            Return Member("IsReactorVar", keys)
        End Function
        Public Function [JacketCooling](ByVal ParamArray keys As Object()) As Object
            Return Member("JacketCooling", keys)
        End Function
        Public Function [JacketCoolOpt](ByVal ParamArray keys As Object()) As Object
            Return Member("JacketCoolOpt", keys)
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
        Public Function [JacketSteamLimit](ByVal ParamArray keys As Object()) As Object
            Return Member("JacketSteamLimit", keys)
        End Function
        Public Function [JacketSteamSpec](ByVal ParamArray keys As Object()) As Object
            Return Member("JacketSteamSpec", keys)
        End Function
        Public Function [kD](ByVal ParamArray keys As Object()) As Object
            Return Member("kD", keys)
        End Function
        Public Property [KeqMethod](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("KeqMethod", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("KeqMethod", keys, value)
            End Set
        End Property
        Public Function [KeyComps](ByVal ParamArray keys As Object()) As Object
            Return Member("KeyComps", keys)
        End Function
        Public Function [KLA](ByVal ParamArray keys As Object()) As Object
            Return Member("KLA", keys)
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
        Public Property [KMethod](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("KMethod", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("KMethod", keys, value)
            End Set
        End Property
        Public Function [L](ByVal ParamArray keys As Object()) As Object
            Return Member("L", keys)
        End Function
        Public Function [L95](ByVal ParamArray keys As Object()) As Object
            Return Member("L95", keys)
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
        Public Function [LiqDist](ByVal ParamArray keys As Object()) As Object
            Return Member("LiqDist", keys)
        End Function
        Public Function [LLowCoils](ByVal ParamArray keys As Object()) As Object
            Return Member("LLowCoils", keys)
        End Function
        Public Function [LLowJacket](ByVal ParamArray keys As Object()) As Object
            Return Member("LLowJacket", keys)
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
        Public Function [M](ByVal ParamArray keys As Object()) As Object
            Return Member("M", keys)
        End Function
        Public Function [Mass](ByVal ParamArray keys As Object()) As Object
            Return Member("Mass", keys)
        End Function
        Public Function [MassDosage](ByVal ParamArray keys As Object()) As Object
            Return Member("MassDosage", keys)
        End Function
        Public Property [Material](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("Material", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("Material", keys, value)
            End Set
        End Property
        Public Function [MaxNumberOfBatches](ByVal ParamArray keys As Object()) As Object
            Return Member("MaxNumberOfBatches", keys)
        End Function
        Public Function [MCumCharge](ByVal ParamArray keys As Object()) As Object
            Return Member("MCumCharge", keys)
        End Function
        Public Function [Measurement](ByVal ParamArray keys As Object()) As Object
            Return Member("Measurement", keys)
        End Function
        Public Function [MeasurementName](ByVal ParamArray keys As Object()) As Object
            Return Member("MeasurementName", keys)
        End Function
        Public Function [measurementset](ByVal ParamArray keys As Object()) As Object
            Return Member("measurementset", keys)
        End Function
        Public Function [MInitial](ByVal ParamArray keys As Object()) As Object
            Return Member("MInitial", keys)
        End Function
        Public Function [Ml](ByVal ParamArray keys As Object()) As Object
            Return Member("Ml", keys)
        End Function
        Public Function [Mm](ByVal ParamArray keys As Object()) As Object
            Return Member("Mm", keys)
        End Function
        Public Function [Mm0](ByVal ParamArray keys As Object()) As Object
            Return Member("Mm0", keys)
        End Function
        Public Function [Mml](ByVal ParamArray keys As Object()) As Object
            Return Member("Mml", keys)
        End Function
        Public Function [Mmlc](ByVal ParamArray keys As Object()) As Object
            Return Member("Mmlc", keys)
        End Function
        Public Function [MmTotal](ByVal ParamArray keys As Object()) As Object
            Return Member("MmTotal", keys)
        End Function
        Public Function [ModelDetail](ByVal ParamArray keys As Object()) As Object
            Return Member("ModelDetail", keys)
        End Function
        Public Function [MoleDosage](ByVal ParamArray keys As Object()) As Object
            Return Member("MoleDosage", keys)
        End Function
        Public Function [MTotal](ByVal ParamArray keys As Object()) As Object
            Return Member("MTotal", keys)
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
        Public Property [MW](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("MW", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("MW", keys, value)
            End Set
        End Property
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
        Public Function [NewConfiguration](ByVal ParamArray keys As Object()) As Object
            Return Member("NewConfiguration", keys)
        End Function
        Public Function [NewMassFlow](ByVal ParamArray keys As Object()) As Object
            Return Member("NewMassFlow", keys)
        End Function
        Public Function [NewMoleFlow](ByVal ParamArray keys As Object()) As Object
            Return Member("NewMoleFlow", keys)
        End Function
        Public Function [NewOutputType](ByVal ParamArray keys As Object()) As Object
            Return Member("NewOutputType", keys)
        End Function
        Public Function [NewSetPointType](ByVal ParamArray keys As Object()) As Object
            Return Member("NewSetPointType", keys)
        End Function
        Public Function [NewSim](ByVal ParamArray keys As Object()) As Object
            Return Member("NewSim", keys)
        End Function
        Public Function [NewVolumeFlow](ByVal ParamArray keys As Object()) As Object
            Return Member("NewVolumeFlow", keys)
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
        Public Function [OPType](ByVal ParamArray keys As Object()) As Object
            Return Member("OPType", keys)
        End Function
        Public Property [Orientation](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("Orientation", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("Orientation", keys, value)
            End Set
        End Property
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
        Public Function [P_vent](ByVal ParamArray keys As Object()) As Object
            Return Member("P_vent", keys)
        End Function
        Public Property [PackSize](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("PackSize", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("PackSize", keys, value)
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
        Public Function [ParameterName](ByVal ParamArray keys As Object()) As Object
            Return Member("ParameterName", keys)
        End Function
        Public Function [PartialSpec](ByVal ParamArray keys As Object()) As Object
            Return Member("PartialSpec", keys)
        End Function
        Public Function [PDropSpec](ByVal ParamArray keys As Object()) As Object
            Return Member("PDropSpec", keys)
        End Function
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
        Public Function [PhaseEquilibrium](ByVal ParamArray keys As Object()) As Object
            Return Member("PhaseEquilibrium", keys)
        End Function
        Public Function [PhaseEquilibriumModified](ByVal ParamArray keys As Object()) As Object
            Return Member("PhaseEquilibriumModified", keys)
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
        Public Function [Pre_exp](ByVal ParamArray keys As Object()) As Object
            Return Member("Pre_exp", keys)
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
        Public Property [PresUnit](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("PresUnit", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("PresUnit", keys, value)
            End Set
        End Property
        Public Function [PrimaryChargeFlowBasis](ByVal ParamArray keys As Object()) As Object
            Return Member("PrimaryChargeFlowBasis", keys)
        End Function
        Public Function [PrimaryChargeStream](ByVal ParamArray keys As Object()) As Object
            Return Member("PrimaryChargeStream", keys)
        End Function
        Public Function [ProdStream](ByVal ParamArray keys As Object()) As Object
            Return Member("ProdStream", keys)
        End Function
        Public Property [Products](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("Products", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("Products", keys, value)
            End Set
        End Property
        Public Function [Prop](ByVal ParamArray keys As Object()) As Object
            Return Member("Prop", keys)
        End Function
        Public Function [PropOptHeatJacket](ByVal ParamArray keys As Object()) As Object
            Return Member("PropOptHeatJacket", keys)
        End Function
        Public Function [PropOption](ByVal ParamArray keys As Object()) As Object
            Return Member("PropOption", keys)
        End Function
        Public Function [PV](ByVal ParamArray keys As Object()) As Object
            Return Member("PV", keys)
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
        Public Function [PVType](ByVal ParamArray keys As Object()) As Object
            Return Member("PVType", keys)
        End Function
        Public Function [QJacket](ByVal ParamArray keys As Object()) As Object
            Return Member("QJacket", keys)
        End Function
        Public Function [RampTime](ByVal ParamArray keys As Object()) As Object
            Return Member("RampTime", keys)
        End Function
        Public Property [rate](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("rate", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("rate", keys, value)
            End Set
        End Property
        Public Function [RateExpression](ByVal ParamArray keys As Object()) As Object
            Return Member("RateExpression", keys)
        End Function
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
        Public Function [RBasis](ByVal ParamArray keys As Object()) As Object
            Return Member("RBasis", keys)
        End Function
        Public Property [Reactants](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("Reactants", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("Reactants", keys, value)
            End Set
        End Property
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
        Public Function [RefluxDrum](ByVal ParamArray keys As Object()) As Object
            Return Member("RefluxDrum", keys)
        End Function
        Public Function [RefluxRatio](ByVal ParamArray keys As Object()) As Object
            Return Member("RefluxRatio", keys)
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
        Public Function [ResultsBasis](ByVal ParamArray keys As Object()) As Object
            Return Member("ResultsBasis", keys)
        End Function
        Public Function [ResultsView](ByVal ParamArray keys As Object()) As Object
            Return Member("ResultsView", keys)
        End Function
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
        Public Function [SimOption](ByVal ParamArray keys As Object()) As Object
            Return Member("SimOption", keys)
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
        Public Function [Standard_error](ByVal ParamArray keys As Object()) As Object
            Return Member("Standard_error", keys)
        End Function
        Public Function [StartStage](ByVal ParamArray keys As Object()) As Object
            Return Member("StartStage", keys)
        End Function
        Public Property [Status](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("Status", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("Status", keys, value)
            End Set
        End Property
        Public Function [StdError](ByVal ParamArray keys As Object()) As Object
            Return Member("StdError", keys)
        End Function
        Public Function [StoreOpStepResults](ByVal ParamArray keys As Object()) As Object
            Return Member("StoreOpStepResults", keys)
        End Function
        Public Function [StreamID](ByVal ParamArray keys As Object()) As Object
            Return Member("StreamID", keys)
        End Function
        Public Function [Subcooling](ByVal ParamArray keys As Object()) As Object
            Return Member("Subcooling", keys)
        End Function
        Public Function [SubCSpec](ByVal ParamArray keys As Object()) As Object
            Return Member("SubCSpec", keys)
        End Function
        Public Function [T](ByVal ParamArray keys As Object()) As Object
            Return Member("T", keys)
        End Function
        Public Function [T_OP](ByVal ParamArray keys As Object()) As Object
            Return Member("T_OP", keys)
        End Function
        Public Function [TAmb](ByVal ParamArray keys As Object()) As Object
            Return Member("TAmb", keys)
        End Function
        Public Function [TearHoldups](ByVal ParamArray keys As Object()) As Object
            Return Member("TearHoldups", keys)
        End Function
        Public Function [Temp_exp](ByVal ParamArray keys As Object()) As Object
            Return Member("Temp_exp", keys)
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
        Public Function [TMedCoolJacket_calc](ByVal ParamArray keys As Object()) As Object
            Return Member("TMedCoolJacket_calc", keys)
        End Function
        Public Function [TopHead](ByVal ParamArray keys As Object()) As Object
            Return Member("TopHead", keys)
        End Function
        Public Function [TR](ByVal ParamArray keys As Object()) As Object
            Return Member("TR", keys)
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
        Public Function [TriggerSDReceiver](ByVal ParamArray keys As Object()) As Object
            Return Member("TriggerSDReceiver", keys)
        End Function
        Public Function [TriggerStage](ByVal ParamArray keys As Object()) As Object
            Return Member("TriggerStage", keys)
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
        Public Function [U95](ByVal ParamArray keys As Object()) As Object
            Return Member("U95", keys)
        End Function
        Public Function [UEnv](ByVal ParamArray keys As Object()) As Object
            Return Member("UEnv", keys)
        End Function
        Public Property [Unit](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("Unit", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("Unit", keys, value)
            End Set
        End Property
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
        Public Function [VolumeDosage](ByVal ParamArray keys As Object()) As Object
            Return Member("VolumeDosage", keys)
        End Function
        Public Function [WaterID](ByVal ParamArray keys As Object()) As Object
            Return Member("WaterID", keys)
        End Function
        Public Property [x](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("x", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("x", keys, value)
            End Set
        End Property
        Public Function [x2](ByVal ParamArray keys As Object()) As Object
            Return Member("x2", keys)
        End Function
        Public Property [y](ByVal ParamArray keys As Object()) As Object
            Get
                Return Member("y", keys)
            End Get
            Set(ByVal value As Object)
                SetMember("y", keys, value)
            End Set
        End Property
        Public Function [Z](ByVal ParamArray keys As Object()) As Object
            Return Member("Z", keys)
        End Function
    End Class
End Namespace
