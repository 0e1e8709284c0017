' Stand-in for the host's variables, parameters and set parameters: value (with an optional unit
' argument, read and written), units, description, default, bounds, valid values, spec and unit
' conversion. Values are held in the base unit the data file declares; units convert for real
' between the units listed in the data file's [Units] section.
Imports System.Collections.Generic
Imports System.Globalization

Namespace AspenCustomModelerLibrary

    Public Class Variable
        Implements INamed

        Protected ReadOnly mApp As AspenCustomModeler
        Friend Decl As VarDecl
        Private ReadOnly mPath As String
        Private mValue As Object
        Private mUnits As String
        Private mValid As HostSet
        Private mSpec As String

        Protected Sub New(ByVal app As AspenCustomModeler, ByVal decl As VarDecl, ByVal path As String)
            mApp = app
            Me.Decl = decl
            mPath = path
            mValue = decl.DefaultValue()
            mUnits = decl.BaseUnit
            mSpec = If(decl.IsParameter, "Fixed", "Free")
        End Sub

        Friend Shared Function Create(ByVal app As AspenCustomModeler, ByVal decl As VarDecl, ByVal path As String) As Variable
            If decl.Type = "complist" Then Return New ComponentListVariable(app, decl, path)
            Return New Variable(app, decl, path)
        End Function

        ''' <summary>The full path of the variable (block name first).</summary>
        Public ReadOnly Property Name As String Implements INamed.Name
            Get
                Return mPath
            End Get
        End Property

        Public Function GetPath(Optional ByVal dummy As Object = Nothing) As String
            Return mPath
        End Function

        Public ReadOnly Property IsParameter As Boolean
            Get
                Return Decl.IsParameter
            End Get
        End Property

        Public Overrides Function ToString() As String
            Return Convert.ToString(mValue, CultureInfo.InvariantCulture)
        End Function

        Private ReadOnly Property IsSet As Boolean
            Get
                Return Decl.Type = "stringset" OrElse Decl.Type = "intset"
            End Get
        End Property

        ''' <summary>
        ''' No argument or "BaseUnits": the value in the base unit; "CurrentUnits": in the current
        ''' unit; a unit name: in that unit. A set's value is a copy; assigning a set copies it.
        ''' </summary>
        Public Property Value(Optional ByVal unit As Object = Nothing) As Object
            Get
                If Decl.Type = "real" Then Return UnitTable.FromBase(CDbl(mValue), Decl.BaseUnit, UnitName(unit))
                Dim held As Object = If(Derived(), mValue)
                If IsSet AndAlso HostSet.IsNumericKey(unit) Then Return CType(held, HostSet)(unit)
                If IsSet Then Return New HostSet(CType(held, IEnumerable))
                Return held
            End Get
            Set(ByVal v As Object)
                mValue = Coerce(v, UnitName(unit))
                ' Every write through automation is reported to the sinks at once, as the host does
                ' (the node managers follow their sets, and the pages each other's values, through it).
                mApp.Notify(Sub(s) s.OnUserChangedVariable(mPath, "Value"))
            End Set
        End Property

        ''' <summary>A set or value of the block that its model keeps from others (ModelObject.DerivedSet), or Nothing.</summary>
        Private Function Derived() As Object
            Dim dot As Integer = mPath.IndexOf("."c)
            If dot < 0 OrElse Decl.Path.Contains(".") Then Return Nothing
            Dim block As ModelObject = TryCast(mApp.Simulation.Flowsheet.Resolve(mPath.Substring(0, dot)), ModelObject)
            Return If(block Is Nothing, Nothing, block.DerivedSet(Decl.Path))
        End Function

        Private Function Coerce(ByVal v As Object, ByVal unit As String) As Object
            Select Case Decl.Type
                Case "real"
                    Return UnitTable.ToBase(ToDouble(v), Decl.BaseUnit, unit)
                Case "int"
                    Return CInt(ToDouble(v))
                Case "logical"
                    If TypeOf v Is String Then Return Boolean.Parse(CStr(v))
                    Return CBool(v)
                Case "stringset", "intset"
                    Dim s As New HostSet
                    If TypeOf v Is String Then
                        s.AddValues(v)
                    ElseIf v IsNot Nothing Then
                        For Each e As Object In CType(v, IEnumerable)
                            If Decl.Type = "intset" Then s.AddValues(CInt(e)) Else s.AddValues(CStr(e))
                        Next
                    End If
                    Return s
                Case Else
                    Return If(v Is Nothing, "", CStr(v))
            End Select
        End Function

        Private Shared Function ToDouble(ByVal v As Object) As Double
            If TypeOf v Is String Then
                Dim d As Double
                If Double.TryParse(CStr(v), NumberStyles.Float, CultureInfo.InvariantCulture, d) Then Return d
                Return Double.Parse(CStr(v), NumberStyles.Float, CultureInfo.CurrentCulture)
            End If
            Return Convert.ToDouble(v, CultureInfo.InvariantCulture)
        End Function

        ''' <summary>The unit an argument names: Nothing for the base unit.</summary>
        Private Function UnitName(ByVal unit As Object) As String
            If unit Is Nothing Then Return Nothing
            Dim u As String = CStr(unit)
            If u = "" OrElse u.Equals("BaseUnits", StringComparison.OrdinalIgnoreCase) Then Return Nothing
            If u.Equals("CurrentUnits", StringComparison.OrdinalIgnoreCase) Then Return mUnits
            Return u
        End Function

        ''' <summary>The current unit ("BaseUnits": the base unit); "" for a variable without units. Setting changes the displayed unit only.</summary>
        Public Property Units(Optional ByVal which As Object = Nothing) As String
            Get
                If which IsNot Nothing AndAlso CStr(which).Equals("BaseUnits", StringComparison.OrdinalIgnoreCase) Then Return Decl.BaseUnit
                Return mUnits
            End Get
            Set(ByVal v As String)
                If Decl.BaseUnit = "" Then
                    If v <> "" Then Throw New HostException(mPath & " has no units")
                    Return
                End If
                mUnits = UnitTable.Canonical(v, Decl.BaseUnit)
                mApp.Notify(Sub(s) s.OnUserChangedVariable(mPath, "Units"))
            End Set
        End Property

        ''' <summary>
        ''' The host's refresh of a variable whose quantity follows a choice: it takes
        ''' <paramref name="unit"/> as its base unit and shows it.
        ''' </summary>
        Friend Sub Rebase(ByVal unit As String)
            If unit = Decl.BaseUnit Then Return
            Decl = Decl.WithBaseUnit(unit)
            mUnits = unit
        End Sub

        Public Property CurrentUnits As String
            Get
                Return Units()
            End Get
            Set(ByVal v As String)
                Units() = v
            End Set
        End Property

        Public ReadOnly Property Description(Optional ByVal dummy As Object = Nothing) As String
            Get
                Return Decl.Description
            End Get
        End Property

        Public Function DefaultValue(Optional ByVal unit As Object = Nothing) As Object
            Dim d As Object = Decl.DefaultValue()
            If Decl.Type = "real" Then Return UnitTable.FromBase(CDbl(d), Decl.BaseUnit, UnitName(unit))
            Return d
        End Function

        Public Function DefaultUnit(Optional ByVal dummy As Object = Nothing) As String
            Return Decl.BaseUnit
        End Function

        Public Function Lower(Optional ByVal unit As Object = Nothing) As Double
            Return Bound(Decl.Lower, unit)
        End Function

        Public Function Upper(Optional ByVal unit As Object = Nothing) As Double
            Return Bound(Decl.Upper, unit)
        End Function

        Private Function Bound(ByVal b As Double, ByVal unit As Object) As Double
            If Math.Abs(b) >= 1.0E+34 Then Return b
            Return UnitTable.FromBase(b, Decl.BaseUnit, UnitName(unit))
        End Function

        ''' <summary>Reset("value"): the value goes back to its default.</summary>
        Public Sub Reset(Optional ByVal what As Object = Nothing)
            mValue = Decl.DefaultValue()
        End Sub

        ''' <summary>ValidValues("units"): the units this variable accepts; otherwise its valid values (never Nothing).</summary>
        Public Function ValidValues(Optional ByVal what As Object = Nothing) As HostSet
            If what IsNot Nothing AndAlso CStr(what).Equals("units", StringComparison.OrdinalIgnoreCase) Then
                Return New HostSet(UnitTable.UnitsLike(Decl.BaseUnit))
            End If
            Return Valid
        End Function

        Public Property Valid As Object
            Get
                If mValid IsNot Nothing Then Return New HostSet(mValid)
                Dim result As New HostSet
                For Each v As String In Decl.ValidValues
                    If v.StartsWith("@") Then
                        For Each e As Object In ValidFrom(v.Substring(1))
                            result.AddValues(CStr(e))
                        Next
                    Else
                        result.AddValues(v)
                    End If
                Next
                Return result
            End Get
            Set(ByVal v As Object)
                mValid = New HostSet(CType(v, IEnumerable))
            End Set
        End Property

        ''' <summary>
        ''' A valid value written @Path in the data file stands for the members of the block's set
        ''' Path (e.g. @ReactionModelsSet), or the block's components for @ComponentList.
        ''' </summary>
        Private Function ValidFrom(ByVal setPath As String) As IEnumerable
            Dim blockName As String = mPath.Split("."c)(0)
            Dim o As Object = mApp.Simulation.Flowsheet.Resolve(blockName & "." & setPath)
            If TypeOf o Is ComponentListVariable Then Return CType(CType(o, ComponentListVariable).Components, IEnumerable)
            Return CType(CType(o, Variable).Value(), IEnumerable)
        End Function

        ''' <summary>Free, Fixed, Initial...: variables start Free, parameters Fixed.</summary>
        Public Property Spec As String
            Get
                Return mSpec
            End Get
            Set(ByVal v As String)
                mSpec = v
            End Set
        End Property

        Public Function ConvertToBaseUOM(ByVal value As Object, ByVal unit As Object) As Double
            Return UnitTable.ToBase(ToDouble(value), Decl.BaseUnit, UnitName(unit))
        End Function

        Public Function ConvertFromBaseUOM(ByVal value As Object, ByVal unit As Object) As Double
            Return UnitTable.FromBase(ToDouble(value), Decl.BaseUnit, UnitName(unit))
        End Function
    End Class

    ''' <summary>The ComponentList parameter: its value names a list of the flowsheet's physical properties.</summary>
    Public Class ComponentListVariable
        Inherits Variable

        Friend Sub New(ByVal app As AspenCustomModeler, ByVal decl As VarDecl, ByVal path As String)
            MyBase.New(app, decl, path)
        End Sub

        Private ReadOnly Property List As ComponentListObject
            Get
                Return mApp.Simulation.Flowsheet.Properties.ComponentList(CStr(Value()))
            End Get
        End Property

        Public Property Components As Object
            Get
                Return List.Components
            End Get
            Set(ByVal v As Object)
                List.Components = v
            End Set
        End Property

        Public Property [Option](ByVal name As Object) As Object
            Get
                Return List.Option(name)
            End Get
            Set(ByVal v As Object)
                List.Option(name) = v
            End Set
        End Property

        Public Property IsComponentSet As Boolean
            Get
                Return List.IsComponentSet
            End Get
            Set(ByVal v As Boolean)
                List.IsComponentSet = v
            End Set
        End Property
    End Class

    ''' <summary>The units declared in the data file's [Units] section: base = value * factor + offset.</summary>
    Public NotInheritable Class UnitTable
        Private Class UnitDef
            Public Name As String
            Public Quantity As String
            Public Factor As Double
            Public Offset As Double
        End Class

        Private Shared ReadOnly mUnits As List(Of UnitDef) = LoadUnits()

        Private Sub New()
        End Sub

        Private Shared Function LoadUnits() As List(Of UnitDef)
            Dim list As New List(Of UnitDef)
            For Each line As String In ModelTemplates.SectionLines("Units")
                Dim f As String() = line.Split(";"c)
                list.Add(New UnitDef With {.Name = f(0).Trim(), .Quantity = f(1).Trim(),
                    .Factor = Double.Parse(f(2), CultureInfo.InvariantCulture),
                    .Offset = If(f.Length > 3 AndAlso f(3).Trim() <> "", Double.Parse(f(3), CultureInfo.InvariantCulture), 0.0)})
            Next
            Return list
        End Function

        Private Shared Function Find(ByVal unit As String) As UnitDef
            For Each u As UnitDef In mUnits
                If u.Name = unit Then Return u
            Next
            For Each u As UnitDef In mUnits
                If u.Name.Equals(unit, StringComparison.OrdinalIgnoreCase) Then Return u
            Next
            Return Nothing
        End Function

        ''' <summary>The unit <paramref name="unit"/> as the table spells it; it must measure what <paramref name="baseUnit"/> measures.</summary>
        Public Shared Function Canonical(ByVal unit As String, ByVal baseUnit As String) As String
            Dim u As UnitDef = Find(unit)
            Dim b As UnitDef = Find(baseUnit)
            If u Is Nothing OrElse b Is Nothing OrElse u.Quantity <> b.Quantity Then
                If unit = baseUnit Then Return unit
                Throw New HostException("Unit " & unit & " does not apply to " & baseUnit)
            End If
            Return u.Name
        End Function

        Public Shared Function UnitsLike(ByVal baseUnit As String) As String()
            Dim b As UnitDef = Find(baseUnit)
            If b Is Nothing Then Return If(baseUnit = "", New String() {}, New String() {baseUnit})
            Return mUnits.FindAll(Function(u) u.Quantity = b.Quantity).ConvertAll(Function(u) u.Name).ToArray()
        End Function

        Public Shared Function ToBase(ByVal value As Double, ByVal baseUnit As String, ByVal unit As String) As Double
            If unit Is Nothing OrElse unit = baseUnit OrElse baseUnit = "" Then Return value
            Dim u As UnitDef = Find(Canonical(unit, baseUnit))
            Dim b As UnitDef = Find(baseUnit)
            Dim si As Double = value * u.Factor + u.Offset
            Return (si - b.Offset) / b.Factor
        End Function

        Public Shared Function FromBase(ByVal value As Double, ByVal baseUnit As String, ByVal unit As String) As Double
            If unit Is Nothing OrElse unit = baseUnit OrElse baseUnit = "" Then Return value
            Dim u As UnitDef = Find(Canonical(unit, baseUnit))
            Dim b As UnitDef = Find(baseUnit)
            Dim si As Double = value * b.Factor + b.Offset
            Return (si - u.Offset) / u.Factor
        End Function
    End Class

End Namespace
