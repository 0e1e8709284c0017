''' <summary>
''' Builds option lists for tray rating from the ATTPSARLib catalogue functions and hands them out
''' through read-only properties. The constructor calls BuildLists, which fills each list by asking
''' the library for a count and then fetching entries by index, keeping only fetches that return 0.
''' Every list begins with a blank placeholder entry, so index 0 means no choice. Several properties
''' take a numeric tray or valve selector and return the matching stored list, or a fresh
''' placeholder-only list when the selector has no list assigned.
''' </summary>
Public Class TPSARTray

	Private mvarTrayTypes As ArrayList
	Private mvarDeckThicknesses As ArrayList

	Private mvarValveTypesGlitsch As ArrayList
	Private mvarValveTypesKoch As ArrayList
	Private mvarValveTypesNutter As ArrayList
	Private mvarValveThicknesses As ArrayList
	Private mvarValveMaterials As ArrayList
	Private mvarValveLifts As ArrayList

	Private mvarEdgeTypes As ArrayList
	Private mvarSkirtHeights As ArrayList
	Private mvarCapDiameters As ArrayList

	Private mvarFloodCalcMethodsKoch As ArrayList
	Private mvarFloodCalcMethodsAlt As ArrayList

	''' <summary>
	''' One list entry: the shown text, the library description, the library code in OptionValue
	''' and, in OptionValueAlt, the index the entry had in the library's own enumeration.
	''' </summary>
	Private Class DisplayElementTray
		Private mvarDisplayText As String
		Private mvarDescText As String
		Private mvarOptionValue As Integer
		Private mvarOptionValueAlt As Double

		Public Sub New()
			' No default parameters
		End Sub

		Public Sub New(ByVal theText As String, ByVal theDescText As String, ByVal theOptionValue As Integer, ByVal theOptionValueAlt As Integer)
			mvarDisplayText = theText
			mvarDescText = theDescText
			mvarOptionValue = theOptionValue
			mvarOptionValueAlt = theOptionValueAlt
		End Sub


		ReadOnly Property DisplayText() As String
			Get
				Return mvarDisplayText
			End Get
		End Property

		ReadOnly Property DescText() As String
			Get
				Return mvarDescText
			End Get
		End Property

		ReadOnly Property OptionValue() As Integer
			Get
				Return mvarOptionValue
			End Get
		End Property

		''' <summary>
		''' The field is stored as a Double but is only ever set from an Integer argument, so CInt
		''' returns that integer unchanged.
		''' </summary>
		ReadOnly Property OptionValueAlt() As Integer
			Get
				Return CInt(mvarOptionValueAlt)
			End Get
		End Property

	End Class

	Public Sub New()
		' attpsr.dll is a Windows DLL that can't be had everywhere: where it is missing the lists
		' it fills stay unfilled and the section page goes on without a tray catalogue.
		Try
			' Only DllNotFoundException is swallowed; other exceptions leave New. If the first
			' library call throws it, mvarTrayTypes already holds just its placeholder while every
			' later list field stays Nothing, so properties that return those fields directly hand
			' back Nothing.
			BuildLists()
		Catch ex As DllNotFoundException
		End Try
	End Sub

	Private Sub BuildLists()
		Dim n As Integer
		Dim n2 As Integer
		Dim aCodeNameDesc As ATTPSARLib.CodeNameDesc
		Dim aCodeNameDesc2 As ATTPSARLib.CodeNameDesc
		Dim anElement As DisplayElementTray

		mvarTrayTypes = New ArrayList
		' With no failed fetches, library index n lands at list position n + 1, e.g. library index
		' 2 sits at position 3. A fetch returning nonzero is skipped, which shifts later entries
		' down one position while OptionValueAlt still records n.
		mvarTrayTypes.Add(New DisplayElementTray("", "", 0, 0))

		For n = 0 To ATTPSARLib.getNumberOfTrayTypes() - 1
			aCodeNameDesc = New ATTPSARLib.CodeNameDesc
			If ATTPSARLib.getTrayTypeByIndex(n, aCodeNameDesc) = 0 Then
				' Only the five listed library names are replaced by display names; any other name
				' is shown as the library returned it. The replacement changes this fetched copy
				' only, so the flood-method pass below re-fetches and still sees the raw names.
				Select Case aCodeNameDesc.name
					Case "CAPS"
						aCodeNameDesc.name = "Bubble Cap"
					Case "SIEVE"
						aCodeNameDesc.name = "Sieve"
					Case "BALLAST"
						aCodeNameDesc.name = "Glitsch Ballast"
					Case "FLEXI"
						aCodeNameDesc.name = "Koch Flexitray"
					Case "FLOAT"
						aCodeNameDesc.name = "Nutter Float Valve"
				End Select
				anElement = New DisplayElementTray(aCodeNameDesc.name, aCodeNameDesc.desc, aCodeNameDesc.code, n)
				mvarTrayTypes.Add(anElement)
			End If
		Next

		mvarDeckThicknesses = New ArrayList
		mvarDeckThicknesses.Add(New DisplayElementTray("", "", 0, 0))

		For n = 0 To ATTPSARLib.getNumberOfDeckThicknesses() - 1
			aCodeNameDesc = New ATTPSARLib.CodeNameDesc
			If ATTPSARLib.getDeckThicknessByIndex(n, aCodeNameDesc) = 0 Then
				anElement = New DisplayElementTray(aCodeNameDesc.name, aCodeNameDesc.desc, aCodeNameDesc.code, n)
				mvarDeckThicknesses.Add(anElement)
			End If
		Next

		mvarValveTypesGlitsch = New ArrayList
		mvarValveTypesGlitsch.Add(New DisplayElementTray("", "", 0, 0))

		mvarValveTypesKoch = New ArrayList
		mvarValveTypesKoch.Add(New DisplayElementTray("", "", 0, 0))

		mvarValveTypesNutter = New ArrayList
		mvarValveTypesNutter.Add(New DisplayElementTray("", "", 0, 0))

		For n = 0 To ATTPSARLib.getNumberOfValveTypes() - 1
			aCodeNameDesc = New ATTPSARLib.CodeNameDesc
			If ATTPSARLib.getValveTypeByIndex(n, aCodeNameDesc) = 0 Then
				anElement = New DisplayElementTray(aCodeNameDesc.name, aCodeNameDesc.desc, aCodeNameDesc.code, n)
				' Each valve type goes into at most one of the three lists. The first of the three
				' substrings found in its description wins, the match is case-sensitive, and a
				' description containing none of them is dropped.
				If aCodeNameDesc.desc.IndexOf("Glitsch") > -1 Then
					mvarValveTypesGlitsch.Add(anElement)
				ElseIf aCodeNameDesc.desc.IndexOf("Koch") > -1 Then
					mvarValveTypesKoch.Add(anElement)
				ElseIf aCodeNameDesc.desc.IndexOf("Nutter") > -1 Then
					mvarValveTypesNutter.Add(anElement)
				End If
			End If
		Next

		mvarValveThicknesses = New ArrayList
		mvarValveThicknesses.Add(New DisplayElementTray("", "", 0, 0))

		For n = 0 To ATTPSARLib.getNumberOfValveThicknesses() - 1
			aCodeNameDesc = New ATTPSARLib.CodeNameDesc
			If ATTPSARLib.getValveThicknessByIndex(n, aCodeNameDesc) = 0 Then
				anElement = New DisplayElementTray(aCodeNameDesc.name, aCodeNameDesc.desc, aCodeNameDesc.code, n)
				mvarValveThicknesses.Add(anElement)
			End If
		Next

		mvarValveMaterials = New ArrayList
		mvarValveMaterials.Add(New DisplayElementTray("", "", 0, 0))

		For n = 0 To ATTPSARLib.getNumberOfValveMaterials() - 1
			aCodeNameDesc = New ATTPSARLib.CodeNameDesc
			If ATTPSARLib.getValveMaterialByIndex(n, aCodeNameDesc) = 0 Then
				anElement = New DisplayElementTray(aCodeNameDesc.name, aCodeNameDesc.desc, aCodeNameDesc.code, n)
				mvarValveMaterials.Add(anElement)
			End If
		Next

		mvarValveLifts = New ArrayList
		mvarValveLifts.Add(New DisplayElementTray("", "", 0, 0))

		For n = 0 To ATTPSARLib.getNumberOfValveLifts() - 1
			aCodeNameDesc = New ATTPSARLib.CodeNameDesc
			If ATTPSARLib.getValveLiftByIndex(n, aCodeNameDesc) = 0 Then
				anElement = New DisplayElementTray(aCodeNameDesc.name, aCodeNameDesc.desc, aCodeNameDesc.code, n)
				mvarValveLifts.Add(anElement)
			End If
		Next

		mvarEdgeTypes = New ArrayList
		mvarEdgeTypes.Add(New DisplayElementTray("", "", 0, 0))

		For n = 0 To ATTPSARLib.getNumberOfEdgeTypes() - 1
			aCodeNameDesc = New ATTPSARLib.CodeNameDesc
			If ATTPSARLib.getEdgeTypeByIndex(n, aCodeNameDesc) = 0 Then
				anElement = New DisplayElementTray(aCodeNameDesc.name, aCodeNameDesc.desc, aCodeNameDesc.code, n)
				mvarEdgeTypes.Add(anElement)
			End If
		Next

		mvarSkirtHeights = New ArrayList
		mvarSkirtHeights.Add(New DisplayElementTray("", "", 0, 0))

		For n = 0 To ATTPSARLib.getNumberOfSkirtHeights() - 1
			aCodeNameDesc = New ATTPSARLib.CodeNameDesc
			If ATTPSARLib.getSkirtHeightByIndex(n, aCodeNameDesc) = 0 Then
				anElement = New DisplayElementTray(aCodeNameDesc.name, aCodeNameDesc.desc, aCodeNameDesc.code, n)
				mvarSkirtHeights.Add(anElement)
			End If
		Next

		mvarCapDiameters = New ArrayList
		mvarCapDiameters.Add(New DisplayElementTray("", "", 0, 0))

		For n = 0 To ATTPSARLib.getNumberOfCapDiameters() - 1
			aCodeNameDesc = New ATTPSARLib.CodeNameDesc
			If ATTPSARLib.getCapDiameterByIndex(n, aCodeNameDesc) = 0 Then
				anElement = New DisplayElementTray(aCodeNameDesc.name, aCodeNameDesc.desc, aCodeNameDesc.code, n)
				mvarCapDiameters.Add(anElement)
			End If
		Next

		mvarFloodCalcMethodsKoch = New ArrayList
		mvarFloodCalcMethodsKoch.Add(New DisplayElementTray("", "", 0, 0))

		mvarFloodCalcMethodsAlt = New ArrayList
		mvarFloodCalcMethodsAlt.Add(New DisplayElementTray("", "", 0, 0))

		' Walks the tray types a second time to gather rating flooding methods per tray. It
		' compares against raw library names because the entries are fetched afresh here.
		For n = 0 To ATTPSARLib.getNumberOfTrayTypes() - 1
			aCodeNameDesc = New ATTPSARLib.CodeNameDesc
			If ATTPSARLib.getTrayTypeByIndex(n, aCodeNameDesc) = 0 Then
				' Only the SIEVE and FLOAT tray types contribute: SIEVE methods fill
				' mvarFloodCalcMethodsAlt and FLOAT methods fill mvarFloodCalcMethodsKoch. Methods
				' are indexed per tray, so OptionValueAlt holds n2, the method's position within
				' that tray, not the tray index.
				If aCodeNameDesc.name.Equals("SIEVE") Then
					For n2 = 0 To ATTPSARLib.getNumberOfTrayRatingFloodingMethod(n) - 1
						aCodeNameDesc2 = New ATTPSARLib.CodeNameDesc
						' Methods named exactly "User" are left out, and a fetch that returns
						' nonzero is skipped as in the other loops.
						If ATTPSARLib.getTrayRatingFloodingMethodByIndex(n, n2, aCodeNameDesc2) = 0 AndAlso Not aCodeNameDesc2.name = "User" Then
							anElement = New DisplayElementTray(aCodeNameDesc2.name, aCodeNameDesc2.desc, aCodeNameDesc2.code, n2)
							mvarFloodCalcMethodsAlt.Add(anElement)
						End If
					Next n2
				ElseIf aCodeNameDesc.name.Equals("FLOAT") Then
					For n2 = 0 To ATTPSARLib.getNumberOfTrayRatingFloodingMethod(n) - 1
						aCodeNameDesc2 = New ATTPSARLib.CodeNameDesc
						If ATTPSARLib.getTrayRatingFloodingMethodByIndex(n, n2, aCodeNameDesc2) = 0 AndAlso Not aCodeNameDesc2.name = "User" Then
							anElement = New DisplayElementTray(aCodeNameDesc2.name, aCodeNameDesc2.desc, aCodeNameDesc2.code, n2)
							mvarFloodCalcMethodsKoch.Add(anElement)
						End If
					Next n2
				End If
			End If
		Next n

	End Sub

	''' <summary>
	''' Returns the stored list itself, so changes a caller makes to it are seen by every later
	''' caller of this instance.
	''' </summary>
	ReadOnly Property TrayTypes() As ArrayList
		Get
			Return mvarTrayTypes
		End Get
	End Property

	ReadOnly Property DeckThicknesses() As ArrayList
		Get
			Return mvarDeckThicknesses
		End Get
	End Property

	''' <summary>
	''' The selector is compared with the fixed numbers 3, 4 and 5, not looked up in the library.
	''' For example, ValveTypes(4) returns mvarValveTypesKoch, while ValveTypes() with the default
	''' 0, or any other unmatched value, returns a new list holding only a placeholder.
	''' </summary>
	ReadOnly Property ValveTypes(Optional ByVal theTrayType As Integer = 0) As ArrayList
		Get
			Select Case theTrayType
				Case 3	'Glitsch Ballast
					Return mvarValveTypesGlitsch
				Case 4	'Koch Flexi
					Return mvarValveTypesKoch
				Case 5	'Nutter Float
					Return mvarValveTypesNutter
			End Select
			' A new list is built on each call for an unmatched selector, so a caller can alter it
			' without touching stored state; it always has exactly one blank entry.
			Return New ArrayList From {New DisplayElementTray("", "", 0, 0)}
		End Get
	End Property

	''' <summary>
	''' Only selector 3 yields the stored thickness list. ValveMaterials (3), ValveLifts (5) and
	''' EdgeTypes (5) follow the same pattern with their own selector values.
	''' </summary>
	ReadOnly Property ValveThicknesses(Optional ByVal theValveType As Integer = 0) As ArrayList
		Get
			Select Case theValveType
				Case 3	'Glitsch Ballast
					Return mvarValveThicknesses
			End Select
			Return New ArrayList From {New DisplayElementTray("", "", 0, 0)}
		End Get
	End Property

	ReadOnly Property ValveMaterials(Optional ByVal theValveType As Integer = 0) As ArrayList
		Get
			Select Case theValveType
				Case 3	'Glitsch Ballast
					Return mvarValveMaterials
			End Select
			Return New ArrayList From {New DisplayElementTray("", "", 0, 0)}
		End Get
	End Property

	ReadOnly Property ValveLifts(Optional ByVal theValveType As Integer = 0) As ArrayList
		Get
			Select Case theValveType
				Case 5	'Nutter Float
					Return mvarValveLifts
			End Select
			Return New ArrayList From {New DisplayElementTray("", "", 0, 0)}
		End Get
	End Property

	ReadOnly Property EdgeTypes(Optional ByVal theTrayType As Integer = 0) As ArrayList
		Get
			Select Case theTrayType
				Case 5	'Float Tray
					Return mvarEdgeTypes
			End Select
			Return New ArrayList From {New DisplayElementTray("", "", 0, 0)}
		End Get
	End Property

	''' <summary>
	''' Unlike the selector properties, SkirtHeights and CapDiameters return their stored lists
	''' unconditionally, with no placeholder fallback.
	''' </summary>
	ReadOnly Property SkirtHeights() As ArrayList
		Get
			Return mvarSkirtHeights
		End Get
	End Property

	ReadOnly Property CapDiameters() As ArrayList
		Get
			Return mvarCapDiameters
		End Get
	End Property

	''' <summary>
	''' Selectors 1, 2 and 3 share the list built from the SIEVE tray's methods, and 4 gets the one
	''' built from the FLOAT tray's methods. Any other value, including the default 0, gets a fresh
	''' placeholder-only list.
	''' </summary>
	ReadOnly Property FloodCalcMethods(Optional ByVal theTrayType As Integer = 0) As ArrayList
		Get
			Select Case theTrayType
				Case 1, 2, 3
					Return mvarFloodCalcMethodsAlt
				Case 4	'Koch Flexi
					Return mvarFloodCalcMethodsKoch
			End Select
			Return New ArrayList From {New DisplayElementTray("", "", 0, 0)}
		End Get
	End Property

End Class
