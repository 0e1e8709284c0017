' Keeps a downcomer's side, center and off-center dimensions. Each one is held as a display
' string, a late-bound quantity object and a unit string. Each value setter accepts numeric text
' only if it lies between the object's lower bound and an upper limit. That limit is read from the
' diameter object or the spacing object, as UpperLimitSpec selects. An accepted number is written
' to both the string and the object, and blank text restores the object's default. Each unit
' setter re-checks the current value in the new unit before switching units, then raises Refresh.
Partial Friend Class ctlInternalSection
    Inherits ATNodeControl
    Partial Friend Class DowncomerInfo
#Region " Private Member variable declarations "
        Private mvarRoute As String
        Private mvarVarPath As String
        Private mvarDescription As String
        Private mvarHandle As Object
        ''' <summary>
        ''' Quantity object behind Side; mvarSide mirrors its value in current units, and
        ''' mvarSideUOM is kept equal to its Units because SideUOM sets both together.
        ''' </summary>
        Private mvarSideObj As Object
        Private mvarSide As String
        Private mvarSideUOM As String
        Private mvarUOMRange() As String
        Private mvarCenterObj As Object
        Private mvarCenter As String
        Private mvarCenterUOM As String
        Private mvarCenterUOMRange() As String
        Private mvarOffCenterObj As Object
        Private mvarOffCenter As String
        Private mvarOffCenterUOM As String
        Private mvarOffCenterUOMRange() As String
        Private mvarSpacingObj As Object
        Private mvarDiameterObj As Object
        ''' <summary>
        ''' Exactly "Diameter" makes the diameter object the upper limit for all three dimensions;
        ''' any other text selects the spacing object. The same text is appended to the out-of-range
        ''' message.
        ''' </summary>
        Private UpperLimitSpec As String
#End Region
#Region " Events declarations "
        Public Event BoundsError As BoundsErrorEventHandler
        ''' <summary>
        ''' Raised with a label such as "&lt;description&gt; (Side)" and the rejected text, only for
        ''' input that is neither numeric nor empty.
        ''' </summary>
        Public Event InvalidError As InvalidErrorEventHandler
        ''' <summary>
        ''' Raised only after a unit change has been accepted and the display string reformatted.
        ''' </summary>
        Public Event Refresh As RefreshEventHandler
#End Region
#Region " Public Interface "

        Public ReadOnly Property Description() As String
            Get
                Return mvarDescription
            End Get
        End Property

        Public ReadOnly Property UOMRange() As String()
            Get
                Return mvarUOMRange
            End Get
        End Property

        Public Property Side() As String
            Get
                Return mvarSide
            End Get
            Set(ByVal Value As String)
                Dim UpperLimitVal As Double
                Dim dblValue As Double

                ' Example: with UpperLimitSpec "Diameter", a diameter of 60 in the side's unit and
                ' a lower bound of 0, "12" is stored as 12. "75" shows the message and leaves
                ' mvarSide and the object unchanged.
                If IsNumeric(Value) Then
                    If UpperLimitSpec = "Diameter" Then
                        UpperLimitVal = CDbl(mvarDiameterObj.Value(mvarSideUOM))
                    Else
                        UpperLimitVal = CDbl(mvarSpacingObj.Value(mvarSideUOM))
                    End If

                    dblValue = CDbl(Value)

                    ' The lower bound is read in "CurrentUnits" but the upper limit in
                    ' mvarSideUOM. These match only because SideUOM changes the string and the
                    ' object's Units together. The same message is shown whether the value is too
                    ' low or too high.
                    If dblValue >= mvarSideObj.Lower("CurrentUnits") And dblValue <= UpperLimitVal Then
                        mvarSide = Utilities.FormatValue(dblValue)
                        mvarSideObj.Value("CurrentUnits") = dblValue
                    Else
                        Utilities.ABMDlgMsgBox(mvarDescription & " (Side) must be less than Tray " & UpperLimitSpec)
                    End If
                Else
                    If Value.Equals("") Then
                        ' DefaultValue is held in base units; it is written back to the object in
                        ' base units and converted to the current units for display.
                        Dim DefaultUOMValue As Double = CDbl(mvarSideObj.DefaultValue)
                        mvarSideObj.Value("BaseUnits") = DefaultUOMValue
                        ' The default is still written to the object when it reaches 1.0E+35 or
                        ' more; only the display string is left blank in that case.
                        If DefaultUOMValue < 1.0E+35 Then
                            mvarSide = Utilities.FormatValue(mvarSideObj.ConvertFromBaseUOM(DefaultUOMValue, "CurrentUnits"))
                        Else
                            mvarSide = ""
                        End If
                    Else
                        ' Rejected text is not stored; the caller handles the event.
                        RaiseEvent InvalidError(mvarDescription & " (Side)", Value)
                    End If
                End If
            End Set
        End Property

        Public Property SideUOM() As String
            Get
                Return mvarSideUOM
            End Get
            Set(ByVal Value As String)
                Dim UpperLimitVal As Double

                ' Choosing the unit already in use does nothing, and no Refresh is raised.
                If Not mvarSideUOM.Equals(Value) Then
                    If UpperLimitSpec = "Diameter" Then
                        UpperLimitVal = CDbl(mvarDiameterObj.Value(Value))
                    Else
                        UpperLimitVal = CDbl(mvarSpacingObj.Value(Value))
                    End If
                    ' The current value and both limits are converted into the proposed unit
                    ' before anything changes. AndAlso skips the check when Side is blank, so a
                    ' blank field can always switch units. If the check fails, the old unit stays
                    ' on both the string and the object.
                    If mvarSide <> "" AndAlso (CDbl(mvarSideObj.Value(Value)) < mvarSideObj.Lower(Value) Or CDbl(mvarSideObj.Value(Value)) > UpperLimitVal) Then
                        Utilities.ABMDlgMsgBox(mvarDescription & " (Side) must be less than Tray " & UpperLimitSpec)
                    Else
                        mvarSideUOM = Value
                        mvarSideObj.Units = Value
                        ' The stored quantity is unchanged; only its display is re-expressed in
                        ' the new unit, and a blank string stays blank.
                        If mvarSide <> "" Then mvarSide = Utilities.FormatValue(mvarSideObj.Value("CurrentUnits"))
                        RaiseEvent Refresh()
                    End If
                End If
            End Set
        End Property

        Public Property Center() As String
            Get
                Return mvarCenter
            End Get
            Set(ByVal Value As String)
                Dim UpperLimitVal As Double
                Dim dblValue As Double

                ' Follows the same rules as Side, but parses the text before reading the upper
                ' limit in mvarCenterUOM; both orders give the same result.
                If IsNumeric(Value) Then
                    dblValue = CDbl(Value)
                    If UpperLimitSpec = "Diameter" Then
                        UpperLimitVal = CDbl(mvarDiameterObj.Value(mvarCenterUOM))
                    Else
                        UpperLimitVal = CDbl(mvarSpacingObj.Value(mvarCenterUOM))
                    End If

                    ' Example: a spacing of 24 in the center's unit with UpperLimitSpec "Spacing"
                    ' accepts "24" because the upper limit is inclusive, while "24.5" shows the
                    ' message.
                    If dblValue >= (mvarCenterObj.Lower("CurrentUnits")) And dblValue <= UpperLimitVal Then
                        mvarCenter = Utilities.FormatValue(dblValue)
                        mvarCenterObj.Value("CurrentUnits") = dblValue
                    Else
                        Utilities.ABMDlgMsgBox(mvarDescription & " (Center)must be less than Tray " & UpperLimitSpec)
                    End If
                Else
                    ' Blank text restores the object's default, as in Side.
                    If Value.Equals("") Then
                        Dim DefaultUOMValue As Double = CDbl(mvarCenterObj.DefaultValue)
                        mvarCenterObj.Value("BaseUnits") = DefaultUOMValue
                        If DefaultUOMValue < 1.0E+35 Then
                            mvarCenter = Utilities.FormatValue(mvarCenterObj.ConvertFromBaseUOM(DefaultUOMValue, "CurrentUnits"))
                        Else
                            mvarCenter = ""
                        End If
                    Else
                        RaiseEvent InvalidError(mvarDescription & " (Center)", Value)
                    End If
                End If
            End Set
        End Property

        Public Property CenterUOM() As String
            Get
                Return mvarCenterUOM
            End Get
            Set(ByVal Value As String)
                Dim UpperLimitVal As Double

                If Not mvarCenterUOM.Equals(Value) Then
                    If UpperLimitSpec = "Diameter" Then
                        UpperLimitVal = CDbl(mvarDiameterObj.Value(Value))
                    Else
                        UpperLimitVal = CDbl(mvarSpacingObj.Value(Value))
                    End If
                    ' A blank Center skips the range check, so its unit can be switched freely; a
                    ' failed check keeps both the unit string and the object's Units as they were.
                    If mvarCenter <> "" AndAlso (CDbl(mvarCenterObj.Value(Value)) < mvarCenterObj.Lower(Value) Or CDbl(mvarCenterObj.Value(Value)) > UpperLimitVal) Then
                        Utilities.ABMDlgMsgBox(mvarDescription & " (Center)must be less than Tray " & UpperLimitSpec)
                    Else
                        mvarCenterUOM = Value
                        mvarCenterObj.Units = Value
                        ' Reformats from the object so the display matches the new unit.
                        If mvarCenter <> "" Then mvarCenter = Utilities.FormatValue(mvarCenterObj.Value("CurrentUnits"))
                        RaiseEvent Refresh()
                    End If
                End If
            End Set
        End Property

        Public Property OffCenter() As String
            Get
                Return mvarOffCenter
            End Get
            Set(ByVal Value As String)
                Dim UpperLimitVal As Double
                Dim dblValue As Double

                ' Uses the same limits, default handling and event rules as Side and Center, with
                ' "(Off-Center)" as the label.
                If IsNumeric(Value) Then
                    dblValue = CDbl(Value)
                    If UpperLimitSpec = "Diameter" Then
                        UpperLimitVal = CDbl(mvarDiameterObj.Value(mvarOffCenterUOM))
                    Else
                        UpperLimitVal = CDbl(mvarSpacingObj.Value(mvarOffCenterUOM))
                    End If

                    ' The lower bound is in current units and the upper limit in mvarOffCenterUOM;
                    ' OffCenterUOM keeps these two in step.
                    If dblValue >= (mvarOffCenterObj.Lower("CurrentUnits")) And dblValue <= UpperLimitVal Then
                        mvarOffCenter = Utilities.FormatValue(dblValue)
                        mvarOffCenterObj.Value("CurrentUnits") = dblValue
                    Else
                        Utilities.ABMDlgMsgBox(mvarDescription & " (Off-Center) must be less than Tray " & UpperLimitSpec)
                    End If
                Else
                    If Value.Equals("") Then
                        ' Default reset works as in Side: base-unit write, then blank display for
                        ' defaults of 1.0E+35 or more.
                        Dim DefaultUOMValue As Double = CDbl(mvarOffCenterObj.Defaultvalue)
                        mvarOffCenterObj.value("BaseUnits") = DefaultUOMValue
                        If DefaultUOMValue < 1.0E+35 Then
                            mvarOffCenter = Utilities.FormatValue(mvarOffCenterObj.ConvertFromBaseUOM(DefaultUOMValue, "CurrentUnits"))
                        Else
                            mvarOffCenter = ""
                        End If
                    Else
                        RaiseEvent InvalidError(mvarDescription & " (Off-Center)", Value)
                    End If
                End If
            End Set
        End Property

        Public Property OffCenterUOM() As String
            Get
                Return mvarOffCenterUOM
            End Get
            Set(ByVal Value As String)
                Dim UpperLimitVal As Double

                ' Choosing the unit already in use does nothing, and no Refresh is raised.
                If Not mvarOffCenterUOM.Equals(Value) Then
                    If UpperLimitSpec = "Diameter" Then
                        UpperLimitVal = CDbl(mvarDiameterObj.Value(Value))
                    Else
                        UpperLimitVal = CDbl(mvarSpacingObj.Value(Value))
                    End If
                    ' The value is range-checked in the proposed unit only when OffCenter is not
                    ' blank; failure shows the message and keeps the old unit.
                    If mvarOffCenter <> "" AndAlso (CDbl(mvarOffCenterObj.Value(Value)) < mvarOffCenterObj.Lower(Value) Or CDbl(mvarOffCenterObj.Value(Value)) > UpperLimitVal) Then
                        Utilities.ABMDlgMsgBox(mvarDescription & " (Off-Center) must be less than Tray " & UpperLimitSpec)
                    Else
                        mvarOffCenterUOM = Value
                        mvarOffCenterObj.Units = Value
                        If mvarOffCenter <> "" Then mvarOffCenter = Utilities.FormatValue(mvarOffCenterObj.Value("CurrentUnits"))
                        ' Refresh fires only on the accepted path, after the display string has
                        ' been updated.
                        RaiseEvent Refresh()
                    End If
                End If
            End Set
        End Property

#End Region

    End Class
End Class
