' Stand-in for the host's model definitions: the BatchSep block and the reaction-model structure
' are declared in the data file BlockModel.txt (embedded in this assembly): one line per variable,
' parameter or set with its kind, type, default, base unit, bounds and valid values. This file
' reads that declaration into a tree of templates and parses the path text Resolve is given.
Imports System.Collections.Generic
Imports System.Globalization
Imports System.IO

Namespace AspenCustomModelerLibrary

    ''' <summary>One declared variable, parameter or set.</summary>
    Public Class VarDecl
        Public Path As String
        ''' <summary>"var" (a variable, with a spec) or "par" (a parameter).</summary>
        Public Kind As String
        ''' <summary>real, int, string, logical, stringset, intset, complist or connections (a port's connected streams).</summary>
        Public Type As String
        Public DefaultText As String
        Public BaseUnit As String
        Public Lower As Double = -1.0E+35
        Public Upper As Double = 1.0E+35
        Public ValidValues As String()
        Public Description As String

        Public ReadOnly Property IsParameter As Boolean
            Get
                Return Kind <> "var"
            End Get
        End Property

        ''' <summary>This declaration with another base unit (a variable whose quantity the host sets).</summary>
        Public Function WithBaseUnit(ByVal unit As String) As VarDecl
            Dim d As VarDecl = CType(MemberwiseClone(), VarDecl)
            d.BaseUnit = unit
            Return d
        End Function

        ''' <summary>The default value as the variable's type holds it.</summary>
        Public Function DefaultValue() As Object
            Select Case Type
                Case "real"
                    If DefaultText = "" Then Return 0.0
                    Return Double.Parse(DefaultText, CultureInfo.InvariantCulture)
                Case "int"
                    If DefaultText = "" Then Return 0
                    Return Integer.Parse(DefaultText, CultureInfo.InvariantCulture)
                Case "logical"
                    Return DefaultText.Equals("True", StringComparison.OrdinalIgnoreCase)
                Case "stringset", "intset"
                    Dim s As New HostSet
                    For Each v As String In DefaultText.Split(New Char() {"|"c}, StringSplitOptions.RemoveEmptyEntries)
                        If Type = "intset" Then s.AddValues(Integer.Parse(v, CultureInfo.InvariantCulture)) Else s.AddValues(v)
                    Next
                    Return s
                Case Else
                    Return DefaultText
            End Select
        End Function
    End Class

    ''' <summary>A node of a declared model: a sub-model, a family of them (Arity keys), or a declared variable.</summary>
    Public Class TemplateNode
        Public ReadOnly Name As String
        Public ReadOnly Arity As Integer
        Public Decl As VarDecl
        ''' <summary>The keys a declaration writes as numbers, LHHW(1): that one sub-model exists from the start.</summary>
        Public FixedKeys As String()
        Public ReadOnly Children As New Dictionary(Of String, TemplateNode)(StringComparer.OrdinalIgnoreCase)

        Public Sub New(ByVal name As String, ByVal arity As Integer)
            Me.Name = name
            Me.Arity = arity
        End Sub

        Public Function Child(ByVal name As String, ByVal arity As Integer) As TemplateNode
            Dim t As TemplateNode = Nothing
            Children.TryGetValue(name & "#" & arity, t)
            Return t
        End Function

        Friend Function AddChild(ByVal name As String, ByVal arity As Integer) As TemplateNode
            Dim t As TemplateNode = Child(name, arity)
            If t Is Nothing Then
                t = New TemplateNode(name, arity)
                Children(name & "#" & arity) = t
            End If
            Return t
        End Function
    End Class

    ''' <summary>The declared models, read once from the embedded BlockModel.txt.</summary>
    Public NotInheritable Class ModelTemplates
        Private Shared ReadOnly mModels As Dictionary(Of String, TemplateNode) = Load()

        Private Sub New()
        End Sub

        Public Shared ReadOnly Property Block As TemplateNode
            Get
                Return mModels("Block")
            End Get
        End Property

        Public Shared Function [Structure](ByVal typeName As String) As TemplateNode
            Dim t As TemplateNode = Nothing
            If Not mModels.TryGetValue(typeName, t) Then Throw New HostException("Unknown structure type " & typeName)
            Return t
        End Function

        Private Shared mSections As Dictionary(Of String, List(Of String))

        ''' <summary>The lines of one section of the data file, comments and blank lines left out.</summary>
        Friend Shared Function SectionLines(ByVal section As String) As List(Of String)
            If mSections Is Nothing Then
                mSections = New Dictionary(Of String, List(Of String))(StringComparer.OrdinalIgnoreCase)
                Dim current As List(Of String) = Nothing
                Using s As Stream = GetType(ModelTemplates).Assembly.GetManifestResourceStream("BlockModel.txt")
                    Using r As New StreamReader(s)
                        Do
                            Dim line As String = r.ReadLine()
                            If line Is Nothing Then Exit Do
                            line = line.Trim()
                            If line = "" OrElse line.StartsWith("#") Then Continue Do
                            If line.StartsWith("[") Then
                                current = New List(Of String)
                                mSections(line.Trim("["c, "]"c)) = current
                            Else
                                current.Add(line)
                            End If
                        Loop
                    End Using
                End Using
            End If
            Dim lines As List(Of String) = Nothing
            If mSections.TryGetValue(section, lines) Then Return lines
            Return New List(Of String)
        End Function

        Private Shared Function Load() As Dictionary(Of String, TemplateNode)
            Dim models As New Dictionary(Of String, TemplateNode)(StringComparer.OrdinalIgnoreCase)
            SectionLines("Units")
            For Each section As String In mSections.Keys
                If section.Equals("Units", StringComparison.OrdinalIgnoreCase) Then Continue For
                Dim root As New TemplateNode(section, 0)
                models(section) = root
                For Each line As String In mSections(section)
                    Dim f As String() = line.Split(";"c)
                    For i As Integer = 0 To f.Length - 1
                        f(i) = f(i).Trim()
                    Next
                    Dim d As New VarDecl With {.Path = f(0), .Kind = Field(f, 1, "par"), .Type = Field(f, 2, "real"),
                        .DefaultText = Field(f, 3, ""), .BaseUnit = Field(f, 4, ""), .Description = Field(f, 8, "")}
                    If Field(f, 5, "") <> "" Then d.Lower = Double.Parse(f(5), CultureInfo.InvariantCulture)
                    If Field(f, 6, "") <> "" Then d.Upper = Double.Parse(f(6), CultureInfo.InvariantCulture)
                    ' A list written with a leading "|" starts with the blank choice.
                    d.ValidValues = Field(f, 7, "").Split(New Char() {"|"c}, If(Field(f, 7, "").StartsWith("|"), StringSplitOptions.None, StringSplitOptions.RemoveEmptyEntries))
                    If d.Description = "" Then d.Description = d.Path
                    If d.Type = "int" AndAlso Field(f, 5, "") = "" Then d.Lower = Integer.MinValue
                    If d.Type = "int" AndAlso Field(f, 6, "") = "" Then d.Upper = Integer.MaxValue
                    Dim node As TemplateNode = root
                    For Each seg As PathSegment In PathSegment.Parse(d.Path)
                        node = node.AddChild(seg.Name, seg.Keys.Length)
                        If seg.Keys.Length > 0 AndAlso Array.IndexOf(seg.Keys, "*") < 0 Then node.FixedKeys = seg.Keys
                    Next
                    If d.Kind <> "model" Then node.Decl = d
                Next
            Next
            Return models
        End Function

        Private Shared Function Field(ByVal f As String(), ByVal i As Integer, ByVal dflt As String) As String
            If i < f.Length AndAlso f(i) <> "" Then Return f(i)
            Return dflt
        End Function
    End Class

    ''' <summary>
    ''' One segment of a path: Name, Name(k) or Name(k1, k2, k3); keys are quoted text or numbers.
    ''' The parser is lenient as the code needs: spaces are ignored around names, and a name may
    ''' follow a closing bracket without a dot.
    ''' </summary>
    Public Class PathSegment
        Public Name As String
        Public Keys As String() = New String() {}

        Public Shared Function Parse(ByVal path As String) As List(Of PathSegment)
            Dim result As New List(Of PathSegment)
            Dim i As Integer = 0
            Dim n As Integer = path.Length
            Do While i < n
                Dim c As Char = path(i)
                If c = "."c OrElse Char.IsWhiteSpace(c) Then
                    i += 1
                    Continue Do
                End If
                Dim start As Integer = i
                Do While i < n AndAlso path(i) <> "."c AndAlso path(i) <> "("c AndAlso Not Char.IsWhiteSpace(path(i))
                    i += 1
                Loop
                Dim seg As New PathSegment With {.Name = path.Substring(start, i - start)}
                Do While i < n AndAlso Char.IsWhiteSpace(path(i))
                    i += 1
                Loop
                If i < n AndAlso path(i) = "("c Then
                    i += 1
                    Dim keys As New List(Of String)
                    Dim sb As New Text.StringBuilder
                    Dim closed As Boolean = False
                    Do While i < n
                        c = path(i)
                        If c = """"c Then
                            i += 1
                            Do While i < n
                                If path(i) = """"c Then
                                    If i + 1 < n AndAlso path(i + 1) = """"c Then
                                        sb.Append(""""c)
                                        i += 2
                                        Continue Do
                                    End If
                                    Exit Do
                                End If
                                sb.Append(path(i))
                                i += 1
                            Loop
                            i += 1
                        ElseIf c = ","c Then
                            keys.Add(sb.ToString().Trim())
                            sb.Clear()
                            i += 1
                        ElseIf c = ")"c Then
                            keys.Add(sb.ToString().Trim())
                            i += 1
                            closed = True
                            Exit Do
                        Else
                            sb.Append(c)
                            i += 1
                        End If
                    Loop
                    If Not closed Then Throw New HostException("Unbalanced brackets in path " & path)
                    seg.Keys = keys.ToArray()
                End If
                If seg.Name = "" Then Throw New HostException("Bad path " & path)
                result.Add(seg)
            Loop
            Return result
        End Function

        ''' <summary>A key as text: numbers in invariant form (1.0 and 1 are the same key).</summary>
        Public Shared Function KeyText(ByVal key As Object) As String
            If key Is Nothing Then Return ""
            If HostSet.IsNumericKey(key) Then Return Convert.ToDouble(key).ToString(CultureInfo.InvariantCulture)
            Return CStr(key).Trim()
        End Function

        Public Shared Function Text(ByVal name As String, ByVal keys As String()) As String
            If keys.Length = 0 Then Return name
            Dim parts As New List(Of String)
            For Each k As String In keys
                Dim d As Double
                If Double.TryParse(k, NumberStyles.Float, CultureInfo.InvariantCulture, d) Then parts.Add(k) Else parts.Add("""" & k & """")
            Next
            Return name & "(" & String.Join(",", parts.ToArray()) & ")"
        End Function
    End Class

End Namespace
