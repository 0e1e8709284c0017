''' <summary>
''' Route prefixes that ctlSetup hands to the Utilities Initialise* routines, one per model field
''' it shows. Those routines resolve route &amp; "." &amp; Tag, or the Tag alone when the route is "".
''' The setup page works on the block itself and each control's Tag already holds the field's
''' full path from the block (e.g. "Configuration", "Pot.VReactor", "Pot.Vent_Vapor", the same
''' paths its update handlers write through the Tag), so every prefix is the block: "".
''' </summary>
Friend NotInheritable Class Datafield
    Public Const OptionsConfiguration As String = ""          ' Configuration
    Public Const OptionsReactions As String = ""              ' UseReactions
    Public Const OptionsSimOptions As String = ""             ' SimOption
    Public Const OptionsExperimentName As String = ""         ' CurrentExperiment
    Public Const OptionsValidPhases As String = ""            ' ValidPhases
    Public Const OptionsVent As String = ""                   ' Pot.P_vent
    Public Const ConfigurationNumberOfStagesSpecified As String = ""  ' NStage
    Public Const PotModelDetail As String = ""                ' Pot.ModelDetail
    Public Const PotCapacity As String = ""                   ' Pot.VReactor
    Public Const PotReactionModel As String = ""              ' ReactionModel
    Public Const ReactionsReactionLocationSpecification As String = ""  ' ReactionMode
    Public Const ColumnSolidCatalystPresent As String = ""    ' Pot.CatPresent
    Public Const PotCatalystIgnoreVolume As String = ""       ' Pot.IgnoreCatVol
    Public Const ColumnCatalyticSolidsMass As String = ""     ' Pot.CatWt
    Public Const PotCatalystSpecifiedBy As String = ""        ' Pot.CatVolSpec
    Public Const PotCatalystVolume As String = ""             ' Pot.VCatInput
    Public Const PotCatalystDensity As String = ""            ' Pot.CatDensity
    Public Const PotInterPhaseMassTransferSpecifiedBy As String = ""  ' Pot.PhaseEquilibrium
    Public Const PotKLAgas As String = ""                     ' Pot.KLA
    Public Const PotKLAsolid As String = ""                   ' Pot.KLA_solid
    Public Const PotVent_Vapor As String = ""                 ' Pot.Vent_Vapor
    Public Const ColumnZoneThermalSpecifications As String = ""  ' Pot.ThermalSpec
    Public Const ColumnDuty As String = ""                    ' Pot.QR
    Public Const ColumnTemperature As String = ""             ' Pot.TR
End Class
