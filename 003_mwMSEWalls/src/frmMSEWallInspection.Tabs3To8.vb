' Moves one inspection's answers for six checklist sections between the form's controls and six
' database tables, one row per section keyed by InspectionID. Each TabNLoad opens a connection,
' fills a DataTable with the section's row, closes the connection, and copies column values into
' combo boxes (as SelectedIndex), text boxes and check boxes. The matching TabNSave re-reads the
' same row, writes the controls back plus WallID, and pushes the change through an
' OleDbCommandBuilder. The Load and Save of a tab must name the same columns and controls, because
' each stored integer is only a position in a combo's item list. The form's event handlers save
' the inspection, open the photo viewer, keep the calendar to one day, and attach files by copying
' them into the wall's folder and recording them in InspectionFiles.
Imports System.IO
Imports System.Data.OleDb
Partial Public Class frmMSEWallInspection
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reads the WallFacingInspection row for the current inspection into the tab's controls. The
    ''' connection closes right after Fill because the DataTable holds a disconnected copy of the
    ''' row. Rows(0) throws if no row exists for InspectionID. Each column read here must hold a
    ''' value, since a database null converts neither to an index nor to text. A stored -1 sets
    ''' SelectedIndex to -1, which leaves that combo with no selection.
    ''' </summary>
    Private Sub Tab3Load()
        Dim conn As New System.Data.OleDb.OleDbConnection(g_connString)
        conn.Open()
        Dim table As New DataTable()
        ' InspectionID is appended as its numeric text, so 42 gives "... where InspectionID =42".
        ' The same query text appears in Tab3Save, so the two methods always address the same row.
        Dim adapter As OleDb.OleDbDataAdapter = New OleDb.OleDbDataAdapter("select * from WallFacingInspection where InspectionID =" & InspectionID.ToString, conn)
        adapter.Fill(table)
        conn.Close()
        ' Each integer column is a position in the combo's item list. The items must already be in
        ' place, in the same order they had when the value was saved. An index at or past the item
        ' count throws ArgumentOutOfRangeException.
        ComboBox23.SelectedIndex = table.Rows(0).Item("PanelsAreBuiltTiltUp")
        ComboBox24.SelectedIndex = table.Rows(0).Item("ThereIsExcessiveCrackingInPanels")
        ComboBox25.SelectedIndex = table.Rows(0).Item("CracksContinueVerticallyThroughAdjacentPanels")
        ComboBox26.SelectedIndex = table.Rows(0).Item("CracksContinueHorizontallyThroughAdjacentPanels")
        ComboBox27.SelectedIndex = table.Rows(0).Item("PanelsAreMakingContactWithEachother")
        ComboBox28.SelectedIndex = table.Rows(0).Item("PanelCornersPoppedOffByContactWithAdjacentPanel")
        ComboBox29.SelectedIndex = table.Rows(0).Item("CrackSpacingSuggestsDifferentialSettlement")
        ComboBox30.SelectedIndex = table.Rows(0).Item("OverlyingCopingExhibitsVerticalOffset")
        ComboBox31.SelectedIndex = table.Rows(0).Item("CopingAndParapetsAreLooseOrDetaching")
        ComboBox32.SelectedIndex = table.Rows(0).Item("PanelsMayFallOff")
        ComboBox33.SelectedIndex = table.Rows(0).Item("PanelsExhibitBulging")
        ComboBox34.SelectedIndex = table.Rows(0).Item("TippingAtTopOrBottomOfWall")
        ComboBox35.SelectedIndex = table.Rows(0).Item("ExcessiveDegradationOfWallPanelFaces")
        TextBox8.Text = table.Rows(0).Item("CracksContinueVerticallyThroughAdjacentPanelsMeasure")
        ' The column name is spelled Horicontally here and in Tab3Save. Both must match the
        ' table's column exactly as written.
        TextBox9.Text = table.Rows(0).Item("CracksContinueHoricontallyThroughAdjacentPanelsMeasure")
        TextBox10.Text = table.Rows(0).Item("TippingAtTopOrBottomOfWallMeasurement")
        TextBox35.Text = table.Rows(0).Item("Notes")
    End Sub

    ''' <summary>
    ''' Re-reads the row instead of reusing the copy Tab3Load filled, then overwrites it from the
    ''' controls. The connection stays open until Update finishes.
    ''' </summary>
    Private Sub Tab3Save()

        Dim conn As New System.Data.OleDb.OleDbConnection(g_connString)
        conn.Open()
        Dim table As New DataTable()
        Dim adapter As OleDb.OleDbDataAdapter = New OleDb.OleDbDataAdapter("select * from WallFacingInspection where InspectionID =" & InspectionID.ToString, conn)
        adapter.Fill(table)
        ' The builder attaches itself to the adapter and generates the UPDATE from the select's
        ' schema when Update runs. That needs a primary key or unique column among the selected
        ' columns; without one, Update throws.
        Dim cmdBuilder As OleDbCommandBuilder = New OleDbCommandBuilder(adapter)

        ' WallID is rewritten on every save, which ties this section row to the form's current
        ' wall.
        table.Rows(0).Item("WallID") = WallID
        ' An unselected combo stores -1, and Tab3Load turns that back into no selection.
        table.Rows(0).Item("PanelsAreBuiltTiltUp") = ComboBox23.SelectedIndex
        table.Rows(0).Item("ThereIsExcessiveCrackingInPanels") = ComboBox24.SelectedIndex
        table.Rows(0).Item("CracksContinueVerticallyThroughAdjacentPanels") = ComboBox25.SelectedIndex
        table.Rows(0).Item("CracksContinueHorizontallyThroughAdjacentPanels") = ComboBox26.SelectedIndex
        table.Rows(0).Item("PanelsAreMakingContactWithEachother") = ComboBox27.SelectedIndex
        table.Rows(0).Item("PanelCornersPoppedOffByContactWithAdjacentPanel") = ComboBox28.SelectedIndex
        table.Rows(0).Item("CrackSpacingSuggestsDifferentialSettlement") = ComboBox29.SelectedIndex
        table.Rows(0).Item("OverlyingCopingExhibitsVerticalOffset") = ComboBox30.SelectedIndex
        table.Rows(0).Item("CopingAndParapetsAreLooseOrDetaching") = ComboBox31.SelectedIndex
        table.Rows(0).Item("PanelsMayFallOff") = ComboBox32.SelectedIndex
        table.Rows(0).Item("PanelsExhibitBulging") = ComboBox33.SelectedIndex
        table.Rows(0).Item("TippingAtTopOrBottomOfWall") = ComboBox34.SelectedIndex
        table.Rows(0).Item("ExcessiveDegradationOfWallPanelFaces") = ComboBox35.SelectedIndex
        table.Rows(0).Item("CracksContinueVerticallyThroughAdjacentPanelsMeasure") = TextBox8.Text
        table.Rows(0).Item("CracksContinueHoricontallyThroughAdjacentPanelsMeasure") = TextBox9.Text
        table.Rows(0).Item("TippingAtTopOrBottomOfWallMeasurement") = TextBox10.Text
        table.Rows(0).Item("Notes") = TextBox35.Text
        ' Only row 0 is marked modified, so Update sends a single UPDATE. The generated WHERE
        ' compares the original values Fill read a moment earlier, so a change made to the row in
        ' between makes Update throw DBConcurrencyException.
        adapter.Update(table)

        conn.Close()
    End Sub

    ''' <summary>
    ''' Follows the same pattern as Tab3Load for the MSETopOfWallInspection row. Of the six combos,
    ''' every one except SettlementAtTopOfWall has a matching Measure column shown in a text box,
    ''' which gives five text boxes plus Notes.
    ''' </summary>
    Private Sub Tab4Load()
        Dim conn As New System.Data.OleDb.OleDbConnection(g_connString)
        conn.Open()
        Dim table As New DataTable()
        Dim adapter As OleDb.OleDbDataAdapter = New OleDb.OleDbDataAdapter("select * from MSETopOfWallInspection where InspectionID =" & InspectionID.ToString, conn)
        adapter.Fill(table)
        conn.Close()
        ComboBox36.SelectedIndex = table.Rows(0).Item("SettlementAtTopOfWall")
        ComboBox37.SelectedIndex = table.Rows(0).Item("NonHairlineCracksInCoping")
        ComboBox38.SelectedIndex = table.Rows(0).Item("ConstructionJointsInConcreteHaveOpenedUp")
        ComboBox39.SelectedIndex = table.Rows(0).Item("LargeGapBetweenSlabAndApproachPavement")
        ComboBox40.SelectedIndex = table.Rows(0).Item("JointBetweenWallAndAbutmentHasOpenedUp")
        ComboBox41.SelectedIndex = table.Rows(0).Item("CopingOrWallIsPullingAwayFromPavementAndRoadway")
        TextBox11.Text = table.Rows(0).Item("NonHairlineCracksInCopingMeasure")
        TextBox12.Text = table.Rows(0).Item("ConstructionJointsInConcreteHaveOpenedUpMeasure")
        TextBox13.Text = table.Rows(0).Item("LargeGapBetweenSlabAndApproachPavementMeasure")
        TextBox14.Text = table.Rows(0).Item("JointBetweenWallAndAbutmentHasOpenedUpMeasure")
        TextBox15.Text = table.Rows(0).Item("CopingOrWallIsPullingAwayFromPavementAndRoadwayMeasure")

        TextBox36.Text = table.Rows(0).Item("Notes")
    End Sub

    ''' <summary>
    ''' Writes exactly the columns Tab4Load reads, plus WallID. A control added to this tab must go
    ''' into both methods under the same column name, or its value will not survive a save and
    ''' reload.
    ''' </summary>
    Private Sub Tab4Save()

        Dim conn As New System.Data.OleDb.OleDbConnection(g_connString)
        conn.Open()
        Dim table As New DataTable()
        Dim adapter As OleDb.OleDbDataAdapter = New OleDb.OleDbDataAdapter("select * from MSETopOfWallInspection where InspectionID =" & InspectionID.ToString, conn)
        adapter.Fill(table)
        Dim cmdBuilder As OleDbCommandBuilder = New OleDbCommandBuilder(adapter)

        table.Rows(0).Item("WallID") = WallID

        ' The combo order here differs from nothing in Tab4Load: ComboBox36 through ComboBox41 map
        ' one to one onto the same six columns in both methods.
        table.Rows(0).Item("SettlementAtTopOfWall") = ComboBox36.SelectedIndex
        table.Rows(0).Item("NonHairlineCracksInCoping") = ComboBox37.SelectedIndex
        table.Rows(0).Item("ConstructionJointsInConcreteHaveOpenedUp") = ComboBox38.SelectedIndex
        table.Rows(0).Item("LargeGapBetweenSlabAndApproachPavement") = ComboBox39.SelectedIndex
        table.Rows(0).Item("JointBetweenWallAndAbutmentHasOpenedUp") = ComboBox40.SelectedIndex
        table.Rows(0).Item("CopingOrWallIsPullingAwayFromPavementAndRoadway") = ComboBox41.SelectedIndex
        table.Rows(0).Item("NonHairlineCracksInCopingMeasure") = TextBox11.Text
        table.Rows(0).Item("ConstructionJointsInConcreteHaveOpenedUpMeasure") = TextBox12.Text
        table.Rows(0).Item("LargeGapBetweenSlabAndApproachPavementMeasure") = TextBox13.Text
        table.Rows(0).Item("JointBetweenWallAndAbutmentHasOpenedUpMeasure") = TextBox14.Text
        table.Rows(0).Item("CopingOrWallIsPullingAwayFromPavementAndRoadwayMeasure") = TextBox15.Text
        table.Rows(0).Item("Notes") = TextBox36.Text

        adapter.Update(table)

        conn.Close()
    End Sub

    ''' <summary>
    ''' Reads the FoundationConditionsAndStabilityInspection row. ComboBox78 sits between ComboBox43
    ''' and ComboBox44 here and in Tab5Save. The pairing of control and column, not the control's
    ''' number, decides where each value lands.
    ''' </summary>
    Private Sub Tab5Load()
        Dim conn As New System.Data.OleDb.OleDbConnection(g_connString)
        conn.Open()
        Dim table As New DataTable()
        Dim adapter As OleDb.OleDbDataAdapter = New OleDb.OleDbDataAdapter("select * from FoundationConditionsAndStabilityInspection where InspectionID =" & InspectionID.ToString, conn)
        adapter.Fill(table)
        conn.Close()

        ComboBox42.SelectedIndex = table.Rows(0).Item("WhatIsTheLocationOrDepthOfLevelPad")
        ComboBox43.SelectedIndex = table.Rows(0).Item("LevelingPadExposed")
        ComboBox78.SelectedIndex = table.Rows(0).Item("CrackingIsInLevelingPad")
        ComboBox44.SelectedIndex = table.Rows(0).Item("NoFourFootBenchAlongBaseOfWall")
        ComboBox45.SelectedIndex = table.Rows(0).Item("SlopeIsGreaterThanH1_5V1InFrontOfWall")
        ComboBox46.SelectedIndex = table.Rows(0).Item("MaxSlopeInFrontOfWall")
        ComboBox47.SelectedIndex = table.Rows(0).Item("MaxSlopeBehindWall")
        ' These Measure columns are text, so any entry the user typed is kept as written, with no
        ' numeric parsing either way.
        TextBox16.Text = table.Rows(0).Item("WhatIsTheLocationOrDepthOfLevelPadMeasure")
        TextBox17.Text = table.Rows(0).Item("CrackingIsInLevelingPadMeasure")
        TextBox18.Text = table.Rows(0).Item("NoFourFootBenchAlongBaseOfWallMeasure")
        TextBox19.Text = table.Rows(0).Item("MaxSlopeInFrontOfWallMeasure")
        TextBox20.Text = table.Rows(0).Item("MaxSlopeBehindWallMeasure")
        ' MaxHeightOfWallBurialLineAboveSurroundingGroundMeasure has a text box only, with no
        ' combo column beside it.
        TextBox21.Text = table.Rows(0).Item("MaxHeightOfWallBurialLineAboveSurroundingGroundMeasure")

        TextBox37.Text = table.Rows(0).Item("Notes")
    End Sub

    ''' <summary>
    ''' Saves the seven combos, six measurement boxes and Notes that Tab5Load reads, plus WallID,
    ''' through the same re-read, edit and Update sequence as Tab3Save.
    ''' </summary>
    Private Sub Tab5Save()

        Dim conn As New System.Data.OleDb.OleDbConnection(g_connString)
        conn.Open()
        Dim table As New DataTable()
        Dim adapter As OleDb.OleDbDataAdapter = New OleDb.OleDbDataAdapter("select * from FoundationConditionsAndStabilityInspection where InspectionID =" & InspectionID.ToString, conn)
        adapter.Fill(table)
        Dim cmdBuilder As OleDbCommandBuilder = New OleDbCommandBuilder(adapter)

        table.Rows(0).Item("WallID") = WallID

        table.Rows(0).Item("WhatIsTheLocationOrDepthOfLevelPad") = ComboBox42.SelectedIndex
        table.Rows(0).Item("LevelingPadExposed") = ComboBox43.SelectedIndex
        table.Rows(0).Item("CrackingIsInLevelingPad") = ComboBox78.SelectedIndex
        table.Rows(0).Item("NoFourFootBenchAlongBaseOfWall") = ComboBox44.SelectedIndex
        table.Rows(0).Item("SlopeIsGreaterThanH1_5V1InFrontOfWall") = ComboBox45.SelectedIndex
        table.Rows(0).Item("MaxSlopeInFrontOfWall") = ComboBox46.SelectedIndex
        table.Rows(0).Item("MaxSlopeBehindWall") = ComboBox47.SelectedIndex
        table.Rows(0).Item("WhatIsTheLocationOrDepthOfLevelPadMeasure") = TextBox16.Text
        table.Rows(0).Item("CrackingIsInLevelingPadMeasure") = TextBox17.Text
        table.Rows(0).Item("NoFourFootBenchAlongBaseOfWallMeasure") = TextBox18.Text
        table.Rows(0).Item("MaxSlopeInFrontOfWallMeasure") = TextBox19.Text
        table.Rows(0).Item("MaxSlopeBehindWallMeasure") = TextBox20.Text
        table.Rows(0).Item("MaxHeightOfWallBurialLineAboveSurroundingGroundMeasure") = TextBox21.Text
        table.Rows(0).Item("Notes") = TextBox37.Text
        adapter.Update(table)

        conn.Close()

    End Sub

    ''' <summary>
    ''' Reads the MetalCorrosionInspection row. ResitivitySampleTaken must convert to Boolean for
    ''' the check box, and ResitivitySampleDepth is shown as text.
    ''' </summary>
    Private Sub Tab6Load()
        Dim conn As New System.Data.OleDb.OleDbConnection(g_connString)
        conn.Open()
        Dim table As New DataTable()
        Dim adapter As OleDb.OleDbDataAdapter = New OleDb.OleDbDataAdapter("select * from MetalCorrosionInspection where InspectionID =" & InspectionID.ToString, conn)
        adapter.Fill(table)
        conn.Close()

        ComboBox48.SelectedIndex = table.Rows(0).Item("ExcessiveCorrosionOnGuardRailsOrExposedMetals")
        ComboBox49.SelectedIndex = table.Rows(0).Item("SignificantRustStainsAlongFace")
        ComboBox50.SelectedIndex = table.Rows(0).Item("MSEStrapsAreExposed")
        ComboBox51.SelectedIndex = table.Rows(0).Item("ExposedStrapsExhibitCorrosion")
        ComboBox52.SelectedIndex = table.Rows(0).Item("IndicationOfRebarCorrosion")
        CheckBox1.Checked = table.Rows(0).Item("ResitivitySampleTaken")
        TextBox22.Text = table.Rows(0).Item("ResitivitySampleDepth")
        TextBox38.Text = table.Rows(0).Item("Notes")
    End Sub

    Private Sub Tab6Save()

        Dim conn As New System.Data.OleDb.OleDbConnection(g_connString)
        conn.Open()
        Dim table As New DataTable()
        Dim adapter As OleDb.OleDbDataAdapter = New OleDb.OleDbDataAdapter("select * from MetalCorrosionInspection where InspectionID =" & InspectionID.ToString, conn)
        adapter.Fill(table)
        Dim cmdBuilder As OleDbCommandBuilder = New OleDbCommandBuilder(adapter)

        table.Rows(0).Item("WallID") = WallID

        table.Rows(0).Item("ExcessiveCorrosionOnGuardRailsOrExposedMetals") = ComboBox48.SelectedIndex
        table.Rows(0).Item("SignificantRustStainsAlongFace") = ComboBox49.SelectedIndex
        table.Rows(0).Item("MSEStrapsAreExposed") = ComboBox50.SelectedIndex
        table.Rows(0).Item("ExposedStrapsExhibitCorrosion") = ComboBox51.SelectedIndex
        table.Rows(0).Item("IndicationOfRebarCorrosion") = ComboBox52.SelectedIndex
        ' Checked is stored as a Boolean, the same type Tab6Load converts back into the check box.
        table.Rows(0).Item("ResitivitySampleTaken") = CheckBox1.Checked
        table.Rows(0).Item("ResitivitySampleDepth") = TextBox22.Text
        table.Rows(0).Item("Notes") = TextBox38.Text
        adapter.Update(table)

        conn.Close()
    End Sub

    ''' <summary>
    ''' Reads the ImpactandCollisionInspection row. It has three combo answers and Notes, with no
    ''' measurement columns.
    ''' </summary>
    Private Sub Tab7Load()
        Dim conn As New System.Data.OleDb.OleDbConnection(g_connString)
        conn.Open()
        Dim table As New DataTable()
        Dim adapter As OleDb.OleDbDataAdapter = New OleDb.OleDbDataAdapter("select * from ImpactandCollisionInspection where InspectionID =" & InspectionID.ToString, conn)
        adapter.Fill(table)
        conn.Close()

        ComboBox53.SelectedIndex = table.Rows(0).Item("GuardRailsOrWallProtectionAreInPlaceAtWallBase")
        ComboBox54.SelectedIndex = table.Rows(0).Item("WallAppearsToHaveBeenInAnAccident")
        ComboBox55.SelectedIndex = table.Rows(0).Item("WallFunctionalityOrIntegrityHasBeenCompromisedByAccident")
        TextBox39.Text = table.Rows(0).Item("Notes")
    End Sub

    ''' <summary>
    ''' Writes back the three combo positions and Notes that Tab7Load reads, plus WallID, through
    ''' the same re-read, edit and Update sequence as the other tabs.
    ''' </summary>
    Private Sub Tab7Save()

        Dim conn As New System.Data.OleDb.OleDbConnection(g_connString)
        conn.Open()
        Dim table As New DataTable()
        Dim adapter As OleDb.OleDbDataAdapter = New OleDb.OleDbDataAdapter("select * from ImpactandCollisionInspection where InspectionID =" & InspectionID.ToString, conn)
        adapter.Fill(table)
        Dim cmdBuilder As OleDbCommandBuilder = New OleDbCommandBuilder(adapter)

        table.Rows(0).Item("WallID") = WallID

        table.Rows(0).Item("GuardRailsOrWallProtectionAreInPlaceAtWallBase") = ComboBox53.SelectedIndex
        table.Rows(0).Item("WallAppearsToHaveBeenInAnAccident") = ComboBox54.SelectedIndex
        table.Rows(0).Item("WallFunctionalityOrIntegrityHasBeenCompromisedByAccident") = ComboBox55.SelectedIndex
        table.Rows(0).Item("Notes") = TextBox39.Text
        adapter.Update(table)

        conn.Close()
    End Sub

    ''' <summary>
    ''' Reads the MiscInspection row. DrawingType is stored as a list position like the other
    ''' combos, and DrawingIsAvailable as a Boolean for CheckBox2.
    ''' </summary>
    Private Sub Tab8Load()
        Dim conn As New System.Data.OleDb.OleDbConnection(g_connString)
        conn.Open()
        Dim table As New DataTable()
        Dim adapter As OleDb.OleDbDataAdapter = New OleDb.OleDbDataAdapter("select * from MiscInspection where InspectionID =" & InspectionID.ToString, conn)
        adapter.Fill(table)
        conn.Close()

        ComboBox56.SelectedIndex = table.Rows(0).Item("AcuteAnglesArePartOfMSEWall")
        ComboBox57.SelectedIndex = table.Rows(0).Item("LayoutIsInAccordanceWithDrawings")
        ComboBox58.SelectedIndex = table.Rows(0).Item("PanelsAreCastInPlace")
        ComboBox59.SelectedIndex = table.Rows(0).Item("GeofoamUsedOnWallConstruction")
        ComboBox60.SelectedIndex = table.Rows(0).Item("ThereAreStructuresNearWallNotIncludedInDrawing")
        ComboBox61.SelectedIndex = table.Rows(0).Item("IrrigationUtilitiesOrIntrusionsNotPartOfDrawing")
        ComboBox62.SelectedIndex = table.Rows(0).Item("EvidenceOfExcavationNearWall")
        ComboBox63.SelectedIndex = table.Rows(0).Item("PropertyOwnersChangedInitialDynamicsOfWall")
        ComboBox64.SelectedIndex = table.Rows(0).Item("PilesOrOtherDeckSupportAreInAbutment")
        ComboBox65.SelectedIndex = table.Rows(0).Item("DrawingType")
        CheckBox2.Checked = table.Rows(0).Item("DrawingIsAvailable")

        TextBox40.Text = table.Rows(0).Item("Notes")
    End Sub

    ''' <summary>
    ''' Saves the ten combo positions, the drawing check box and Notes, plus WallID. The column list
    ''' matches Tab8Load one for one.
    ''' </summary>
    Private Sub Tab8Save()

        Dim conn As New System.Data.OleDb.OleDbConnection(g_connString)
        conn.Open()
        Dim table As New DataTable()
        Dim adapter As OleDb.OleDbDataAdapter = New OleDb.OleDbDataAdapter("select * from MiscInspection where InspectionID =" & InspectionID.ToString, conn)
        adapter.Fill(table)
        Dim cmdBuilder As OleDbCommandBuilder = New OleDbCommandBuilder(adapter)

        table.Rows(0).Item("WallID") = WallID

        table.Rows(0).Item("AcuteAnglesArePartOfMSEWall") = ComboBox56.SelectedIndex
        table.Rows(0).Item("LayoutIsInAccordanceWithDrawings") = ComboBox57.SelectedIndex
        table.Rows(0).Item("PanelsAreCastInPlace") = ComboBox58.SelectedIndex
        table.Rows(0).Item("GeofoamUsedOnWallConstruction") = ComboBox59.SelectedIndex
        table.Rows(0).Item("ThereAreStructuresNearWallNotIncludedInDrawing") = ComboBox60.SelectedIndex
        table.Rows(0).Item("IrrigationUtilitiesOrIntrusionsNotPartOfDrawing") = ComboBox61.SelectedIndex
        table.Rows(0).Item("EvidenceOfExcavationNearWall") = ComboBox62.SelectedIndex
        table.Rows(0).Item("PropertyOwnersChangedInitialDynamicsOfWall") = ComboBox63.SelectedIndex
        table.Rows(0).Item("PilesOrOtherDeckSupportAreInAbutment") = ComboBox64.SelectedIndex
        table.Rows(0).Item("DrawingType") = ComboBox65.SelectedIndex
        table.Rows(0).Item("DrawingIsAvailable") = CheckBox2.Checked
        table.Rows(0).Item("Notes") = TextBox40.Text
        adapter.Update(table)

        conn.Close()
    End Sub

    ''' <summary>
    ''' If saveTabs throws, the message and Close are skipped and the form stays open with its
    ''' edits. Close runs only after the modal message box is dismissed.
    ''' </summary>
    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        saveTabs()
        MsgBox("Inspection saved successfully")
        Me.Close()

    End Sub

    ''' <summary>
    ''' Passes both IDs before ShowDialog. ShowDialog blocks this form until the viewer closes.
    ''' </summary>
    Private Sub cmdGeneralPhotos_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdGeneralPhotos.Click
        Dim frm As New frmInspectionPhotoViewer
        frm.InspectionID = InspectionID
        frm.WallID = WallID
        frm.ShowDialog()
    End Sub

    ''' <summary>
    ''' These four steps run in sequence on form load, and an exception in one skips the steps after
    ''' it. Because the load code sets SelectedIndex, any combo items must exist before LoadTabs
    ''' runs.
    ''' </summary>
    Private Sub frmMSEWallInspection_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        FillDropDowns()
        LoadTabs()
        UpdatePhotoCounts()
        FillFiles()

    End Sub

    ''' <summary>
    ''' Setting SelectionEnd to SelectionStart collapses any dragged range to its earliest day. For
    ''' example, a drag across the 3rd to the 5th leaves only the 3rd selected.
    ''' </summary>
    Private Sub MonthCalendar1_DateChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DateRangeEventArgs) Handles MonthCalendar1.DateChanged
        MonthCalendar1.SelectionEnd = MonthCalendar1.SelectionStart
    End Sub

    ''' <summary>
    ''' Nothing is added if the file dialog is cancelled, or if the description box is cancelled or
    ''' left blank, because InputBox returns an empty string in both cases.
    ''' </summary>
    Private Sub cmdAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAdd.Click
        Dim dlg As New OpenFileDialog
        If dlg.ShowDialog = Windows.Forms.DialogResult.OK Then
            Dim description As String
            description = InputBox("File Description")
            If description <> "" Then
                Dim fileID As Integer
                ' The ID is taken before the copy, so one number names both the copied file and
                ' the new InspectionFiles row.
                fileID = newInspectionFileID()
                Dim fi As New FileInfo(dlg.FileName)
                Dim fileDesc As String = FileNamePart(description)
                ' Example: fileID 12, description "Crack survey" and a .pdf source give "(12)Crack
                ' survey.pdf" in Wall Data\<wall number>\Inspection Files under g_ProjectPath.
                ' g_ProjectPath must end with a path separator. An existing file of that name is
                ' overwritten. A character that no file name may hold, as the slash in "N/S face",
                ' is "_" in the file name (the backslash too); the description keeps it.
                File.Copy(dlg.FileName, g_ProjectPath & "Wall Data\" & WallNumber(WallID) & "\Inspection Files\(" & fileID.ToString & ")" & fileDesc & fi.Extension, True)
                Dim conn As New System.Data.OleDb.OleDbConnection(g_connString)
                conn.Open()
                Dim oleCmd As New OleDb.OleDbCommand("", conn)
                ' OleDb binds ? placeholders by position, not by name. The AddWithValue calls must
                ' follow the column order ID, InspectionID, WallID, Description, FileName.
                oleCmd.CommandText = "Insert Into InspectionFiles(ID,InspectionID,WallID,Description,FileName) Values(?,?,?,?,?)"
                oleCmd.Parameters.AddWithValue("@ID", fileID)
                oleCmd.Parameters.AddWithValue("@InspectionID", InspectionID)
                oleCmd.Parameters.AddWithValue("@WallID", WallID)
                ' The description is stored as the user typed it, while the file name uses the
                ' altered form held in fileDesc.
                oleCmd.Parameters.AddWithValue("@Description", description)
                ' FileName is stored relative to the wall's folder, without g_ProjectPath or the
                ' wall number. It points to the copied file only when joined to that folder.
                oleCmd.Parameters.AddWithValue("@FileName", "Inspection Files\(" & fileID.ToString & ")" & fileDesc & fi.Extension)
                ' The file is copied before this insert runs. If the insert throws, the copy stays
                ' on disk without a matching row.
                oleCmd.ExecuteNonQuery()
                conn.Close()
                ' FillFiles runs after the insert, so whatever it reads already includes the new
                ' row.
                FillFiles()
            End If
        End If
    End Sub
End Class
