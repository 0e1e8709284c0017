' Builds an in-memory catalogue of column packings from the ATTPSARLib library and tracks a
' cascading pick of packing type, vendor, material and size. BuildLists walks the library once,
' level by level, filling flat code-to-name tables and a nested tree of sorted lists that ends in
' each size's PackingData. The constructor must run BuildLists before IniDisplayLists, because the
' display lists are read from those tables. After that, each selection setter calls
' RefreshDisplayLists, which rebuilds the lower pick lists from the tree and resolves PackData
' once all four codes match an entry.
Option Strict On
Option Explicit On

Imports ATTPSARLib

Public Class TPSARPack

    ''' <summary>
    ''' Orders DisplayElementPack entries by DisplayText, ignoring case, for the ArrayList.Sort
    ''' calls; any other element type makes the CType casts throw InvalidCastException.
    ''' </summary>
    Private Class SortDisplayNames
        Implements IComparer
        Function Compare(ByVal x As [Object], ByVal y As [Object]) As Integer Implements IComparer.Compare
            Dim temp1 As DisplayElementPack = CType(x, DisplayElementPack)
            Dim temp2 As DisplayElementPack = CType(y, DisplayElementPack)

            ' The blank entry that heads each list has DisplayText "", which compares below any
            ' non-empty text, so it stays first after sorting; for example, "pall" sorts before
            ' "Raschig".
            Return New CaseInsensitiveComparer().Compare(temp1.DisplayText, temp2.DisplayText)
        End Function
    End Class

    ''' <summary>
    ''' One comparer instance, shared by every Sort call in the class.
    ''' </summary>
    Private myComparer As New SortDisplayNames

    ''' <summary>
    ''' Physical data for one catalogue size: the specific surface area, void fraction, nominal
    ''' diameter, packing factor and three Stichlmair constants, copied from the library's packing
    ''' parameters in BuildLists.
    ''' </summary>
    Structure PackingData
        Public SurfaceArea As Double
        Public VoidFraction As Double
        Public PackSize As Double
        Public Factor As Double
        Public C1 As Double
        Public C2 As Double
        Public C3 As Double
        Friend Sub New(ByVal theSurfaceArea As Double, ByVal theVoidFraction As Double, ByVal thePackSize As Double, ByVal theFactor As Double, _
         ByVal theC1 As Double, ByVal theC2 As Double, ByVal theC3 As Double)
            SurfaceArea = theSurfaceArea
            VoidFraction = theVoidFraction
            PackSize = thePackSize
            Factor = theFactor
            C1 = theC1
            C2 = theC2
            C3 = theC3
        End Sub
    End Structure

    ''' <summary>
    ''' One pick-list row: the text shown, an optional description and the catalogue code that the
    ''' caller writes back through PackType, Vendor, Material or PackSize; code 0 marks the blank
    ''' row.
    ''' </summary>
    Private Class DisplayElementPack
        Private mvarDisplayText As String
        Private mvarDescText As String
        Private mvarOptionValue As Integer
        Public Sub New()
            'empty
        End Sub

        Public Sub New(ByVal theText As String, ByVal theDesc As String, ByVal theOptionValue As Integer)
            mvarDisplayText = theText
            mvarDescText = theDesc
            mvarOptionValue = theOptionValue
        End Sub
        Public ReadOnly Property DisplayText() As String
            Get
                DisplayText = mvarDisplayText
            End Get
        End Property

        Public ReadOnly Property DescText() As String
            Get
                DescText = mvarDescText
            End Get
        End Property

        Public ReadOnly Property OptionValue() As Integer
            Get
                OptionValue = mvarOptionValue
            End Get
        End Property

    End Class

    'private structures for building the collection
    Private Structure CodeNameDescP
        Dim Code As Integer
        Dim Name As String
        Dim Desc As String
        Friend Sub New(ByVal theCode As Integer, ByVal theName As String, ByVal theDesc As String)
            Code = theCode
            Name = theName
            Desc = theDesc
        End Sub
    End Structure

    Private Structure CodeNameP
        Dim Code As Integer
        Dim Name As String
        Friend Sub New(ByVal theCode As Integer, ByVal theName As String)
            Code = theCode
            Name = theName
        End Sub
    End Structure

    ''' <summary>
    ''' A tree node pairing a name with the SortedList of its children. Because it is a structure,
    ''' every read out of a SortedList gives a copy, but the copy's List still refers to the same
    ''' SortedList, so adding children through the copy changes the stored tree.
    ''' </summary>
    Private Structure NameList
        Dim Name As String
        Dim List As SortedList
        Friend Sub New(ByVal theName As String, ByVal theList As SortedList)
            Name = theName
            List = theList
        End Sub
    End Structure

    ''' <summary>
    ''' A leaf of the tree: the size name together with its packing data.
    ''' </summary>
    Private Structure NamePackingData
        Dim Name As String
        Dim PackData As PackingData
        Friend Sub New(ByVal theName As String, ByVal thePackData As PackingData)
            Name = theName
            PackData = thePackData
        End Sub
    End Structure

#Region "Private data members"
    ''' <summary>
    ''' The first four tables map a code to its name (and description) with no duplicates, because
    ''' one vendor, material or size code can appear under many packing types; mvarPackings is the
    ''' nested tree keyed packing type → vendor → material → size.
    ''' </summary>
    Private mvarPackTypes As SortedList
    Private mvarVendors As SortedList
    Private mvarMaterials As SortedList
    Private mvarPackSizes As SortedList
    Private mvarPackings As SortedList

    ''' <summary>
    ''' The current selection codes; 0 means nothing is chosen at that level and matches the blank
    ''' row's option value.
    ''' </summary>
    Private mvarPackType As Integer = 0
    Private mvarVendor As Integer = 0
    Private mvarMaterial As Integer = 0
    Private mvarPackSize As Integer = 0

    ''' <summary>
    ''' The resolved data for the current selection, or a record with every field 1e35 when the
    ''' selection does not resolve.
    ''' </summary>
    Private mvarPackData As PackingData

    ''' <summary>
    ''' Each list starts with the blank row (code 0) and then holds the choices that are valid under
    ''' the current selection.
    ''' </summary>
    Private mvarDisplayPackings As ArrayList
    Private mvarDisplayVendors As ArrayList
    Private mvarDisplayMaterials As ArrayList
    Private mvarDisplayPackSizes As ArrayList
    Private mvarDisplayPDropMethods As ArrayList

    ''' <summary>
    ''' Cached tree nodes for the chosen packing type, vendor and material; RefreshDisplayLists sets
    ''' them and sets them to Nothing when their level does not resolve.
    ''' </summary>
    Private mvarPackingVendors As NameList
    Private mvarVendorMaterials As NameList
    Private mvarMaterialSizes As NameList

#End Region

    Public Sub New()
        ' attpsr.dll is a Windows DLL that can't be had everywhere: where it is missing the
        ' catalogue is empty and the section page goes on with blank pick lists.
        Try
            BuildLists()
        Catch ex As DllNotFoundException
            ' Only these two tables are replaced, so IniDisplayLists can still iterate; the
            ' vendor, material and size tables stay Nothing, and the name properties then fall
            ' into their Catch and return "".
            mvarPackTypes = New SortedList
            mvarPackings = New SortedList
        End Try
        ' Must follow BuildLists: it reads the keys of mvarPackTypes and looks up the names in
        ' mvarPackings.
        IniDisplayLists()
    End Sub

    ''' <summary>
    ''' Nested walk over the library: for each packing type it visits each vendor, then each
    ''' material, then each size, and records each level in a flat table and each complete path in
    ''' the tree through AddPackingData.
    ''' </summary>
    Private Sub BuildLists()
        'Pressure drop methods
        mvarDisplayPDropMethods = New ArrayList
        With mvarDisplayPDropMethods
            .Clear()
            ' The blank row goes in before the library is queried, so it survives even when the
            ' first library call fails; methods named "USER" are left out of the list.
            .Add(New DisplayElementPack("", "", 0))
            Dim cntr As Integer
            For cntr = 0 To getNumberOfDPMethodForPacking() - 1
                Dim packingP As CodeNameDesc = New CodeNameDesc
                If getPackDPMethodByIndex(cntr, packingP) = 0 Then
                    If Not packingP.name = "USER" Then _
                    .Add(New DisplayElementPack(packingP.name, packingP.desc, packingP.code))
                End If
            Next cntr
        End With
        ' The blank row stays at the top because its text is "".
        mvarDisplayPDropMethods.Sort(myComparer)

        Dim numPackTypes, packTypeCntr As Integer


        Dim packTypeP As CodeNameDesc
        mvarPackTypes = New SortedList
        mvarVendors = New SortedList
        mvarMaterials = New SortedList
        mvarPackSizes = New SortedList
        mvarPackings = New SortedList

        numPackTypes = getNumberOfPackTypes()
        For packTypeCntr = 0 To numPackTypes - 1
            packTypeP = New CodeNameDesc
            ' Every library call returns 0 on success; when a call fails, that entry and
            ' everything beneath it are skipped, and the loop moves on.
            If getPackTypeByIndex(packTypeCntr, packTypeP) = 0 Then
                ' Guarded by Contains, because SortedList.Add throws on a duplicate key and the
                ' same code can recur across the walk.
                If Not mvarPackTypes.Contains(packTypeP.code) Then _
                    mvarPackTypes.Add(packTypeP.code, New CodeNameDescP(packTypeP.code, packTypeP.name, packTypeP.desc))

                Dim numVendors, vendorCntr As Integer
                If getNumberOfVendors(packTypeP, numVendors) = 0 Then
                    For vendorCntr = 0 To numVendors - 1
                        Dim vendorP As New CodeNameDesc
                        If getVendorByIndex(packTypeP, vendorCntr, vendorP) = 0 Then
                            If Not mvarVendors.Contains(vendorP.code) Then _
                                 mvarVendors.Add(vendorP.code, New CodeNameDescP(vendorP.code, vendorP.name, vendorP.desc))


                            Dim numMaterials, materialCntr As Integer
                            If getNumberOfMaterialsC(packTypeP, vendorP, numMaterials) = 0 Then
                                For materialCntr = 0 To numMaterials - 1
                                    Dim materialP As New CodeName
                                    If getMaterialByIndexC(packTypeP, vendorP, materialCntr, materialP) = 0 Then
                                        If Not mvarMaterials.Contains(materialP.code) Then _
                                             mvarMaterials.Add(materialP.code, New CodeNameP(materialP.code, materialP.name))

                                        'Pack sizes
                                        Dim numPackSizes As Integer
                                        If getNumberOfPackSizesC(packTypeP, vendorP, materialP, numPackSizes) = 0 Then
                                            ' A material that reports zero sizes still gets a
                                            ' single size under code 99999, so every material in
                                            ' the tree has at least one selectable size.
                                            If numPackSizes > 0 Then
                                                Dim sizeCntr As Integer

                                                For sizeCntr = 0 To numPackSizes - 1
                                                    Dim size As New CodeName
                                                    If getPackSizeByIndexC(packTypeP, vendorP, materialP, sizeCntr, size) = 0 Then
                                                        If Not mvarPackSizes.Contains(size.code) Then _
                                                             mvarPackSizes.Add(size.code, New CodeNameP(size.code, size.name))

                                                        Dim packParams As New PackingParam
                                                        ' The library's fields are mapped into PackingData;
                                                        ' SpecificSurfaceArea becomes SurfaceArea,
                                                        ' NominalDiameter becomes PackSize and PackingFactor
                                                        ' becomes Factor.
                                                        If FillPackingParamsC(True, False, packParams, packTypeP, vendorP, materialP, size) = 0 Then
                                                            AddPackingData(packTypeP.code, packTypeP.name, vendorP.code, vendorP.name, materialP.code, materialP.name, size.code, size.name, _
                                                               New PackingData(packParams.SpecificSurfaceArea, packParams.VoidFraction, packParams.NominalDiameter, packParams.PackingFactor, packParams.StichlmairC1, packParams.StichlmairC2, packParams.StichlmairC3))
                                                        End If
                                                    End If

                                                Next sizeCntr

                                            Else 'pack has "blank" size code #99999 which needs to be converted to "STANDARD"
                                                If Not mvarPackSizes.Contains(99999) Then _
                                                    mvarPackSizes.Add(99999, New CodeNameP(99999, "STANDARD"))

                                                'Add default size & values
                                                AddPackingData(packTypeP.code, packTypeP.name, vendorP.code, vendorP.name, materialP.code, materialP.name, 99999, "STANDARD", _
                                                               New PackingData(1e35, 1e35, 1e35, 1e35, 3, 2.1, 0.31))

                                            End If
                                        End If
                                    End If
                                Next materialCntr
                            End If
                        End If
                    Next vendorCntr
                End If
            End If
        Next packTypeCntr
    End Sub


    ''' <summary>
    ''' Inserts one packing type → vendor → material → size path into the tree, creating any missing
    ''' level on the way; levels that already exist are reused, so paths with a common prefix share
    ''' nodes.
    ''' </summary>
    Private Sub AddPackingData(ByVal thePackingCode As Integer, ByVal thePackingName As String, ByVal theVendorCode As Integer, ByVal theVendorName As String, ByVal theMaterialCode As Integer, ByVal theMaterialName As String, ByVal thePackSizeCode As Integer, ByVal thePackSizeName As String, ByVal thePackData As PackingData)
        'Pack type
        If Not mvarPackings.ContainsKey(thePackingCode) Then _
            mvarPackings.Add(thePackingCode, New NameList(thePackingName, New SortedList))
        ' A copy of the node, but its List is the shared SortedList, so the inserts below land in
        ' the stored tree.
        Dim packingList As NameList = CType(mvarPackings.Item(thePackingCode), NameList)

        'Vendor
        If Not packingList.List.ContainsKey(theVendorCode) Then _
            packingList.List.Add(theVendorCode, New NameList(theVendorName, New SortedList))
        Dim VendorList As NameList = CType(packingList.List.Item(theVendorCode), NameList)

        'Material
        If Not VendorList.List.ContainsKey(theMaterialCode) Then _
            VendorList.List.Add(theMaterialCode, New NameList(theMaterialName, New SortedList))
        Dim materialList As NameList = CType(VendorList.List.Item(theMaterialCode), NameList)

        'Pack size
        If Not materialList.List.ContainsKey(thePackSizeCode) Then _
            materialList.List.Add(thePackSizeCode, New NamePackingData(thePackSizeName, thePackData))

    End Sub

    ''' <summary>
    ''' Sets up the initial lists: every packing type with its tree name, plus one blank row each
    ''' for vendor, material and size, because nothing is selected yet.
    ''' </summary>
    Private Sub IniDisplayLists()
        'Packing types
        mvarDisplayPackings = New ArrayList
        mvarDisplayPackings.Add(New DisplayElementPack("", "", 0))
        Dim key As Object
        ' The names come from the tree nodes rather than mvarPackTypes, and the codes come from
        ' the keys.
        For Each key In mvarPackTypes.GetKeyList
            Dim temp As NameList = CType(mvarPackings.Item(key), NameList)
            Dim item As New DisplayElementPack(temp.Name, "", CInt(key))
            mvarDisplayPackings.Add(item)
        Next
        mvarDisplayPackings.Sort(myComparer)

        'Vendors
        mvarDisplayVendors = New ArrayList
        mvarDisplayVendors.Add(New DisplayElementPack("", "", 0))

        'Materials
        mvarDisplayMaterials = New ArrayList
        mvarDisplayMaterials.Add(New DisplayElementPack("", "", 0))

        'Sizes
        mvarDisplayPackSizes = New ArrayList
        mvarDisplayPackSizes.Add(New DisplayElementPack("", "", 0))

        mvarPackData = New PackingData(1e35, 1e35, 1e35, 1e35, 1e35, 1e35, 1e35)

    End Sub

    'clears out user selections - handles switching between packing and PDrop methods
    Public Sub ResetSelections()

        'Packing types
        mvarDisplayPackings = New ArrayList
        ' Rebuilds the same lists as IniDisplayLists, and also sets all four selection codes back
        ' to 0, so IsDefined becomes False and PackData holds the 1e35 record.
        mvarDisplayPackings.Add(New DisplayElementPack("", "", 0))
        Dim key As Object
        For Each key In mvarPackTypes.GetKeyList
            Dim temp As NameList = CType(mvarPackings.Item(key), NameList)
            Dim item As New DisplayElementPack(temp.Name, "", CInt(key))
            mvarDisplayPackings.Add(item)
        Next
        mvarDisplayPackings.Sort(myComparer)
        mvarPackType = 0

        'Vendors
        mvarDisplayVendors = New ArrayList
        mvarDisplayVendors.Add(New DisplayElementPack("", "", 0))
        mvarVendor = 0

        'Materials
        mvarDisplayMaterials = New ArrayList
        mvarDisplayMaterials.Add(New DisplayElementPack("", "", 0))
        mvarMaterial = 0

        'Sizes
        mvarDisplayPackSizes = New ArrayList
        mvarDisplayPackSizes.Add(New DisplayElementPack("", "", 0))
        mvarPackSize = 0

        mvarPackData = New PackingData(1e35, 1e35, 1e35, 1e35, 1e35, 1e35, 1e35)

    End Sub

    ''' <summary>
    ''' Passing 0 gives "", while the default -999 means the current selection; for example, with
    ''' mvarPackType = 12, PackName() reads key 12. An absent key makes SortedList return Nothing,
    ''' which CType turns into a default structure, whose Name is Nothing. Exceptions, such as a
    ''' table left Nothing, give "".
    ''' </summary>
    Public ReadOnly Property PackName(Optional ByVal theIndex As Integer = -999) As String
        Get
            Try
                If theIndex = 0 Then
                    PackName = ""
                Else
                    If theIndex = -999 Then theIndex = mvarPackType
                    Dim temp As CodeNameDescP = CType(mvarPackTypes.Item(theIndex), CodeNameDescP)
                    PackName = temp.Name
                End If
            Catch ex As Exception
                PackName = ""
            End Try
        End Get
    End Property
    Public ReadOnly Property PackDescription(Optional ByVal theIndex As Integer = -999) As String
        Get
            Try
                If theIndex = 0 Then
                    PackDescription = ""
                Else
                    If theIndex = -999 Then theIndex = mvarPackType
                    Dim temp As CodeNameDescP = CType(mvarPackTypes.Item(theIndex), CodeNameDescP)
                    PackDescription = temp.Desc
                End If
            Catch ex As Exception
                PackDescription = ""
            End Try
        End Get
    End Property

    ''' <summary>
    ''' The same 0 and -999 rules as PackName, applied to the vendor table.
    ''' </summary>
    Public ReadOnly Property VendorName(Optional ByVal theIndex As Integer = -999) As String
        Get
            Try
                If theIndex = 0 Then
                    VendorName = ""
                Else
                    If theIndex = -999 Then theIndex = mvarVendor
                    Dim temp As CodeNameDescP = CType(mvarVendors.Item(theIndex), CodeNameDescP)
                    VendorName = temp.Name
                End If
            Catch ex As Exception
                VendorName = ""
            End Try
        End Get
    End Property
    Public ReadOnly Property VendorDescription(Optional ByVal theIndex As Integer = -999) As String
        Get
            Try
                If theIndex = 0 Then
                    VendorDescription = ""
                Else
                    If theIndex = -999 Then theIndex = mvarVendor
                    Dim temp As CodeNameDescP = CType(mvarVendors.Item(theIndex), CodeNameDescP)
                    VendorDescription = temp.Desc
                End If
            Catch ex As Exception
                VendorDescription = ""
            End Try
        End Get
    End Property
    ''' <summary>
    ''' Materials and sizes are stored as CodeNameP, which has no description, so only name
    ''' properties exist for them.
    ''' </summary>
    Public ReadOnly Property MaterialName(Optional ByVal theIndex As Integer = -999) As String
        Get
            Try
                If theIndex = 0 Then
                    MaterialName = ""
                Else
                    If theIndex = -999 Then theIndex = mvarMaterial
                    Dim temp As CodeNameP = CType(mvarMaterials.Item(theIndex), CodeNameP)
                    MaterialName = temp.Name
                End If
            Catch ex As Exception
                MaterialName = ""
            End Try
        End Get
    End Property
    Public ReadOnly Property PackSizeName(Optional ByVal theIndex As Integer = -999) As String
        Get
            Try
                If theIndex = 0 Then
                    PackSizeName = ""
                Else
                    If theIndex = -999 Then theIndex = mvarPackSize
                    Dim temp As CodeNameP = CType(mvarPackSizes.Item(theIndex), CodeNameP)
                    PackSizeName = temp.Name
                End If
            Catch ex As Exception
                PackSizeName = ""
            End Try
        End Get
    End Property

    ''' <summary>
    ''' The packing type's catalogue identifier (e.g. "RALU-RING"), which is its PackName; also the
    ''' default member, so cTPSARPack(-999) reads the current selection's identifier.
    ''' </summary>
    Default Public ReadOnly Property PackID(ByVal theIndex As Integer) As String
        Get
            ' There is no optional default here, so a caller passes -999 explicitly to read the
            ' current pack type.
            Return PackName(theIndex)
        End Get
    End Property

    ''' <summary>
    ''' PackingData is a structure, so the caller gets a copy, and changing it does not change the
    ''' stored selection.
    ''' </summary>
    Public ReadOnly Property PackData() As PackingData
        Get
            PackData = mvarPackData
        End Get
    End Property

    Public ReadOnly Property IsDefined() As Boolean
        Get
            ' True only when all four codes are non-zero; for example, with pack type, vendor and
            ' material set but PackSize still 0, it is False.
            IsDefined = mvarPackType <> 0 And mvarVendor <> 0 And mvarMaterial <> 0 And mvarPackSize <> 0
        End Get
    End Property

    ''' <summary>
    ''' Resolves the selection from the top down. Each level is looked up under the node found for
    ''' the level above. At the first code not found, that level and every level below it are
    ''' cleared to 0, set to Nothing and given a blank list, and PackData is reset. An upper code
    ''' that is still valid keeps its value even when a lower code is cleared.
    ''' </summary>
    Private Sub RefreshDisplayLists()
        'Vendors
        If mvarPackings.ContainsKey(mvarPackType) Then
            ' The vendor list is rebuilt from the current pack type's node, even when only a lower
            ' level changed.
            mvarPackingVendors = CType(mvarPackings.Item(mvarPackType), NameList)
            mvarDisplayVendors = New ArrayList
            mvarDisplayVendors.Add(New DisplayElementPack("", "", 0))

            Dim key As Object
            For Each key In mvarPackingVendors.List.GetKeyList
                Dim temp As NameList = CType(mvarPackingVendors.List.Item(key), NameList)
                Dim item As New DisplayElementPack(temp.Name, "", CInt(key))
                mvarDisplayVendors.Add(item)
            Next

            mvarDisplayVendors.Sort(myComparer)
        Else
            ' The pack type code itself is kept; only the levels below it are cleared.
            mvarPackingVendors = Nothing
            mvarVendor = 0
            mvarDisplayVendors = New ArrayList
            mvarDisplayVendors.Add(New DisplayElementPack("", "", 0))

            mvarVendorMaterials = Nothing
            mvarMaterial = 0
            mvarDisplayMaterials = New ArrayList
            mvarDisplayMaterials.Add(New DisplayElementPack("", "", 0))

            mvarMaterialSizes = Nothing
            mvarPackSize = 0
            mvarDisplayPackSizes = New ArrayList
            mvarDisplayPackSizes.Add(New DisplayElementPack("", "", 0))

            mvarPackData = New PackingData(1e35, 1e35, 1e35, 1e35, 1e35, 1e35, 1e35)
            Exit Sub
        End If

        'Materials
        If mvarPackingVendors.List.ContainsKey(mvarVendor) Then
            ' A vendor code carried over from an earlier pack type is kept when the new pack type
            ' also lists it; otherwise the vendor drops to 0 and the Else branch clears the levels
            ' below.
            mvarVendorMaterials = CType(mvarPackingVendors.List.Item(mvarVendor), NameList)
            mvarDisplayMaterials = New ArrayList
            mvarDisplayMaterials.Add(New DisplayElementPack("", "", 0))

            Dim key As Object
            For Each key In mvarVendorMaterials.List.GetKeyList
                Dim temp As NameList = CType(mvarVendorMaterials.List.Item(key), NameList)
                Dim item As New DisplayElementPack(temp.Name, "", CInt(key))
                mvarDisplayMaterials.Add(item)
            Next

            mvarDisplayMaterials.Sort(myComparer)
        Else
            mvarVendorMaterials = Nothing
            mvarMaterial = 0
            mvarDisplayMaterials = New ArrayList
            mvarDisplayMaterials.Add(New DisplayElementPack("", "", 0))

            mvarMaterialSizes = Nothing
            mvarPackSize = 0
            mvarDisplayPackSizes = New ArrayList
            mvarDisplayPackSizes.Add(New DisplayElementPack("", "", 0))

            mvarPackData = New PackingData(1e35, 1e35, 1e35, 1e35, 1e35, 1e35, 1e35)
            Exit Sub
        End If

        'Sizes
        If mvarVendorMaterials.List.ContainsKey(mvarMaterial) Then
            ' The size list always holds every size of the resolved material, even when the chosen
            ' PackSize code is not among them.
            mvarMaterialSizes = CType(mvarVendorMaterials.List.Item(mvarMaterial), NameList)
            mvarDisplayPackSizes = New ArrayList
            mvarDisplayPackSizes.Add(New DisplayElementPack("", "", 0))

            Dim key As Object
            For Each key In mvarMaterialSizes.List.GetKeyList
                Dim temp As NamePackingData = CType(mvarMaterialSizes.List.Item(key), NamePackingData)
                Dim item As New DisplayElementPack(temp.Name, "", CInt(key))
                mvarDisplayPackSizes.Add(item)
            Next

            mvarDisplayMaterials.Sort(myComparer)
        Else
            mvarMaterialSizes = Nothing
            mvarPackSize = 0
            mvarDisplayPackSizes = New ArrayList
            mvarDisplayPackSizes.Add(New DisplayElementPack("", "", 0))

            mvarPackData = New PackingData(1e35, 1e35, 1e35, 1e35, 1e35, 1e35, 1e35)
            Exit Sub
        End If


        'Packing data
        If mvarMaterialSizes.List.ContainsKey(mvarPackSize) Then
            ' PackData is the stored size record only when all four codes resolve; otherwise it is
            ' the 1e35 record.
            Dim sizeData As NamePackingData = CType(mvarMaterialSizes.List.Item(mvarPackSize), NamePackingData)
            mvarPackData = sizeData.PackData
        Else
            mvarPackData = New PackingData(1e35, 1e35, 1e35, 1e35, 1e35, 1e35, 1e35)
        End If

    End Sub

    ''' <summary>
    ''' Each setter refreshes only when the value changes; setting PackType from 3 to 3 leaves the
    ''' lists and PackData as they are. Any new code is stored before the lookup, including one that
    ''' is not in the catalogue.
    ''' </summary>
    Public Property PackType() As Integer
        Get
            PackType = mvarPackType
        End Get
        Set(ByVal Value As Integer)
            If mvarPackType <> Value Then
                mvarPackType = Value
                RefreshDisplayLists()
            End If
        End Set
    End Property
    Public Property Vendor() As Integer
        Get
            Vendor = mvarVendor
        End Get
        Set(ByVal Value As Integer)
            If mvarVendor <> Value Then
                mvarVendor = Value
                RefreshDisplayLists()
            End If
        End Set
    End Property
    Public Property Material() As Integer
        Get
            Material = mvarMaterial
        End Get
        Set(ByVal Value As Integer)
            If mvarMaterial <> Value Then
                mvarMaterial = Value
                RefreshDisplayLists()
            End If
        End Set
    End Property

    Public Property PackSize() As Integer
        Get
            PackSize = mvarPackSize
        End Get
        Set(ByVal Value As Integer)
            If mvarPackSize <> Value Then
                mvarPackSize = Value
                RefreshDisplayLists()
            End If
        End Set
    End Property

    ''' <summary>
    ''' These properties return the live lists. Each refresh builds new ArrayLists rather than
    ''' clearing the old ones, so a reference taken before a selection change keeps the old entries.
    ''' </summary>
    Public ReadOnly Property DisplayPDropMethods() As ArrayList
        Get
            Return mvarDisplayPDropMethods
        End Get
    End Property

    Public ReadOnly Property DisplayPackings() As ArrayList
        Get
            Return mvarDisplayPackings
        End Get
    End Property

    Public ReadOnly Property DisplayVendors() As ArrayList
        Get
            Return mvarDisplayVendors
        End Get
    End Property

    Public ReadOnly Property DisplayMaterials() As ArrayList
        Get
            Return mvarDisplayMaterials
        End Get
    End Property

    Public ReadOnly Property DisplayPackSizes() As ArrayList
        Get
            Return mvarDisplayPackSizes
        End Get
    End Property


End Class
