' Stand-in for the KINPROCLib kinetics object model (a COM library): the configuration, module,
' class, group, reaction, variable and stoichiometry objects. Written from the callers in src.
' Every sub-object and list exists right after New; setters store the given object as it is.
Imports System.Globalization
Imports System.Text.RegularExpressions

Namespace KINPROCLib

    ''' <summary>A named value: Value holds a number or text, Unit its unit of measure.</summary>
    Public Class Var
        Public Property Name As String = ""
        Public Property Value As Object
        Public Property Unit As String = ""
        Public Property Spec As Object
    End Class

    ''' <summary>A group of parameters, variables and equations.</summary>
    Public Class KinGrp
        Public Property Param As VarColl = New VarColl
        Public Property Var As VarColl = New VarColl
        Public Property Eqn As StrColl = New StrColl
    End Class

    ''' <summary>A kinetic class with its class-level and reaction-level groups.</summary>
    Public Class KinCls
        Public Property Name As String = ""
        Public Property NDRxn As KinGrp = New KinGrp
        Public Property DistRxn As KinGrp = New KinGrp
        Public Property NDCls As KinGrp = New KinGrp
        Public Property DistCls As KinGrp = New KinGrp
    End Class

    ''' <summary>The kinetics module: its components, activities and classes.</summary>
    Public Class KinModule
        Public Property Name As String = ""
        Public Property ComponentList As String = ""
        Public Property Component As StrColl = New StrColl
        Public Property Activity As VarColl = New VarColl
        Public Property KinCls As KinClsColl = New KinClsColl
        Public Property NDGlb As KinGrp = New KinGrp
        Public Property DistGlb As KinGrp = New KinGrp
    End Class

    ''' <summary>A concentration or rate basis.</summary>
    Public Class Basis
        Public Property Name As String = ""
    End Class

    ''' <summary>One component's coefficients: ActiveRate holds (reaction name, signed coefficient).</summary>
    Public Class Stoich
        Public Property Component As String = ""
        Public Property Phase As String = ""
        Public Property ActiveRate As VarColl = New VarColl
    End Class

    ''' <summary>
    ''' A reaction. Stoic is its stoichiometry text, for example "2 A + B --> C" or, when
    ''' reversible, "A <--> 2 B". Reactants and Products hold (component, positive coefficient).
    ''' </summary>
    Public Class Rxn
        Public Property Name As String = ""
        Public Property [Class] As String = ""
        Public Property Status As String = ""
        Public Property Stoic As String = ""
        Public Property Phase As String = ""
        Public Property KMethod As String = ""
        Public Property KeqMethod As String = ""
        Public Property dHOpt As String = ""
        Public Property Phase_dH As String = ""
        Public Property RateUnitVol As String = ""
        Public Property RateUnitCatWt As String = ""
        Public Property PresUnit As String = ""
        Public Property RevParamCalc As String = ""
        Public Property Activity As String = ""
        Public Property Reversible As Boolean
        Public Property CBasis As Basis = New Basis
        Public Property RBasis As Basis = New Basis
        Public Property NDRxn As KinGrp = New KinGrp
        Public Property DistRxn As KinGrp = New KinGrp
        Public Property Reactants As VarColl = New VarColl
        Public Property Products As VarColl = New VarColl
        Public Property ActivityList As StrColl = New StrColl

        Private Const ForwardArrow As String = "-->"
        Private Const ReversibleArrow As String = "<-->"
        ' Accepted arrows: --> -> ==> => (forward) and <--> <-> <==> <=> (reversible).
        Private Shared ReadOnly ArrowPattern As New Regex("<?(-+|=+)>")
        ' A term is an optional number, white space, then the component name.
        Private Shared ReadOnly TermPattern As New Regex("^([-+]?(\d+\.?\d*|\.\d+)([eE][-+]?\d+)?)\s+(\S.*)$")

        ''' <summary>
        ''' Reads Stoic into Reactants and Products. Terms are separated by "+", a term without a
        ''' number has coefficient 1, and the arrow sets Reversible. Text without an arrow gives
        ''' reactants only.
        ''' </summary>
        Public Sub ParseStoich()
            Dim text As String = If(Stoic, "")
            Dim reac As New VarColl
            Dim prod As New VarColl
            Dim arrow As Match = ArrowPattern.Match(text)
            If arrow.Success Then
                ParseSide(text.Substring(0, arrow.Index), reac)
                ParseSide(text.Substring(arrow.Index + arrow.Length), prod)
                Reversible = arrow.Value.StartsWith("<")
            Else
                ParseSide(text, reac)
            End If
            Reactants = reac
            Products = prod
        End Sub

        Private Shared Sub ParseSide(ByVal side As String, ByVal target As VarColl)
            ' Spaced " + " separates terms, so a name such as "NA+" survives; without spaces any
            ' "+" separates.
            Dim terms As String() = If(Regex.IsMatch(side, "\s\+\s"), Regex.Split(side, "\s+\+\s+"), side.Split("+"c))
            For Each term As String In terms
                Dim t As String = term.Trim()
                If t = "" Then Continue For
                Dim m As Match = TermPattern.Match(t)
                If m.Success Then
                    target.AddVar(m.Groups(4).Value.Trim(), Double.Parse(m.Groups(1).Value, CultureInfo.InvariantCulture))
                Else
                    target.AddVar(t, 1.0#)
                End If
            Next
        End Sub

        ''' <summary>Builds Stoic from Reactants, Products and Reversible, the form ParseStoich reads.</summary>
        Public Sub ConstructStoich()
            Dim reac As String = SideText(Reactants)
            Dim prod As String = SideText(Products)
            If reac = "" AndAlso prod = "" Then
                Stoic = ""
            Else
                Stoic = (reac & " " & If(Reversible, ReversibleArrow, ForwardArrow) & " " & prod).Trim()
            End If
        End Sub

        Private Shared Function SideText(ByVal side As VarColl) As String
            Dim parts As New List(Of String)
            For Each v As Var In side
                Dim coef As Double = Convert.ToDouble(v.Value, CultureInfo.CurrentCulture)
                If coef = 1.0# Then
                    parts.Add(v.Name)
                Else
                    parts.Add(coef.ToString("R", CultureInfo.InvariantCulture) & " " & v.Name)
                End If
            Next
            Return String.Join(" + ", parts)
        End Function
    End Class

    ''' <summary>A reaction configuration: the module, the reactions and their stoichiometry.</summary>
    Public Class ProcCfg
        Public Property RxnCfg As RxnCollection = New RxnCollection
        Public Property KinModule As KinModule = New KinModule
        Public Property Stoich As StoichColl = New StoichColl

        Public Property ValidCBasis As StrColl = New StrColl
        Public Property ValidRBasis As StrColl = New StrColl
        Public Property ValidKMethod As StrColl = New StrColl
        Public Property ValidKeqMethod As StrColl = New StrColl
        Public Property ValidPhase As StrColl = New StrColl
        Public Property ValidStatus As StrColl = New StrColl
        Public Property ValiddHOpt As StrColl = New StrColl
        Public Property ValidPhase_dH As StrColl = New StrColl
        Public Property ValidRateUnitVol As StrColl = New StrColl
        Public Property ValidRateUnitCatWt As StrColl = New StrColl
        Public Property ValidPresUnit As StrColl = New StrColl
        Public Property ValidRevParamCalc As StrColl = New StrColl

        ''' <summary>The distinct reaction classes of all reactions, in order of first appearance.</summary>
        Public ReadOnly Property ActiveCls As StrColl
            Get
                Dim result As New StrColl
                For Each r As Rxn In RxnCfg
                    result.Add(r.Class)
                Next
                Return result
            End Get
        End Property

        ''' <summary>
        ''' One entry per component of any reaction, in order of first appearance, whose
        ''' ActiveRate holds (reaction name, coefficient): negative for a reactant, positive for a
        ''' product.
        ''' </summary>
        Public Function Convert() As StoichColl
            Dim result As New StoichColl
            Dim byComp As New List(Of Stoich)
            For Each r As Rxn In RxnCfg
                For Each v As Var In r.Reactants
                    AddCoef(result, byComp, v.Name, r.Name, -System.Convert.ToDouble(v.Value))
                Next
                For Each v As Var In r.Products
                    AddCoef(result, byComp, v.Name, r.Name, System.Convert.ToDouble(v.Value))
                Next
            Next
            Return result
        End Function

        Private Shared Sub AddCoef(ByVal result As StoichColl, ByVal byComp As List(Of Stoich), ByVal comp As String, ByVal rxnName As String, ByVal coef As Double)
            Dim s As Stoich = byComp.Find(Function(x) SameName(x.Component, comp))
            If s Is Nothing Then
                s = result.Add(comp)
                byComp.Add(s)
            End If
            Dim i As Integer = s.ActiveRate.Find(rxnName)
            If i < 0 Then
                s.ActiveRate.AddVar(rxnName, coef)
            Else
                ' A component on both sides of one reaction keeps its net coefficient.
                Dim v As Var = s.ActiveRate(i + 1)
                v.Value = System.Convert.ToDouble(v.Value) + coef
            End If
        End Sub

        ''' <summary>
        ''' The reverse of Convert: a new reaction for each reaction here (Name and Reversible
        ''' copied) whose Reactants and Products come from the signed coefficients in Stoich, and
        ''' whose Stoic is built from them; a reaction with no coefficients gets Stoic "".
        ''' </summary>
        Public Function Revert() As RxnCollection
            Dim result As New RxnCollection
            For Each r As Rxn In RxnCfg
                Dim nr As New Rxn
                nr.Name = r.Name
                nr.Reversible = r.Reversible
                For Each s As Stoich In Stoich
                    Dim i As Integer = s.ActiveRate.Find(r.Name)
                    If i >= 0 Then
                        Dim coef As Double = System.Convert.ToDouble(s.ActiveRate(i + 1).Value)
                        If coef < 0 Then
                            nr.Reactants.AddVar(s.Component, -coef)
                        ElseIf coef > 0 Then
                            nr.Products.AddVar(s.Component, coef)
                        End If
                    End If
                Next
                nr.ConstructStoich()
                result.AddRxn(nr)
            Next
            Return result
        End Function
    End Class

End Namespace
