' Loads and saves the first two tabs of the MSE wall inspection form between the database and the
' form's controls. Each tab has a load method that reads the row matching InspectionID into a
' DataTable, putting stored integer codes into combo box selected indexes and stored text into
' text boxes. Each save method reads the same row again, overwrites its columns from the controls
' and from WallID, then writes it back through an OleDbCommandBuilder. Every method reads Rows(0),
' so g_connString and InspectionID must be set and a row for that inspection must already exist.
' Tab 1 uses DrainageInspection and tab 2 uses MSEWallJointsInspection.
Imports System.Data.OleDb

Partial Public Class frmMSEWallInspection
    Inherits System.Windows.Forms.Form

    'load first tab
    Private Sub Tab1Load()
        Dim conn As OleDbConnection

        Dim da As OleDbDataAdapter
        Dim dt As DataTable
        conn = New OleDbConnection(g_connString)
        conn.Open()

        dt = New DataTable()
        ' The "?" is a positional OLE DB placeholder, so the parameter added next fills it by
        ' order, not by its name.
        da = New OleDbDataAdapter("select * from DrainageInspection where InspectionID = ?", conn)
        da.SelectCommand.Parameters.AddWithValue("InspectionID", InspectionID)
        da.Fill(dt)

        ' The DataTable keeps the fetched rows after Fill, so the connection can be closed before
        ' the controls are filled.
        conn.Close()

        ' Each column stores the option index of its combo box, so a stored 2 selects the third
        ' item. The item order in each list must stay the same as when the value was saved, and an
        ' index past the end of the list throws.
        ComboBox1.SelectedIndex = dt.Rows(0)("WaterNearToeOfWall")
        ComboBox2.SelectedIndex = dt.Rows(0)("CatchBasinsBlocked")
        ComboBox3.SelectedIndex = dt.Rows(0)("CulvertsProtruding")
        ComboBox4.SelectedIndex = dt.Rows(0)("VerticalDrainsThroughBackfill")
        ComboBox5.SelectedIndex = dt.Rows(0)("ErosionAtBase")
        ComboBox6.SelectedIndex = dt.Rows(0)("ErosionAlongWingWalls")
        ComboBox7.SelectedIndex = dt.Rows(0)("WaterFlowAlongBase")
        ComboBox8.SelectedIndex = dt.Rows(0)("InsufficientDistanceBetweenSprinklersAndWall")
        ComboBox9.SelectedIndex = dt.Rows(0)("BackfillOrJointFabricSaturated")
        ComboBox10.SelectedIndex = dt.Rows(0)("VegitationGrowingAroundPanelJoints")
        ComboBox11.SelectedIndex = dt.Rows(0)("DeckDrainsOnTopBlocked")
        ComboBox12.SelectedIndex = dt.Rows(0)("WaterCanEnterTheWallBetweenCopingAndSlab")
        ComboBox13.SelectedIndex = dt.Rows(0)("EvidenceOfFillWashingThroughDrainPipes")
        ' Only the first matching row is shown, even if the query returns more than one.
        TextBox33.Text = dt.Rows(0)("Notes")
    End Sub

    'save first tab
    Private Sub Tab1Save()
        Dim conn As OleDbConnection

        Dim da As OleDbDataAdapter
        Dim cb As OleDbCommandBuilder
        Dim dt As DataTable
        conn = New OleDbConnection(g_connString)
        conn.Open()

        dt = New DataTable()
        da = New OleDbDataAdapter("select * from DrainageInspection where InspectionID = ?", conn)
        da.SelectCommand.Parameters.AddWithValue("InspectionID", InspectionID)
        da.Fill(dt)

        ' The builder creates the UPDATE command from the select query when da.Update runs, so the
        ' select must return the table's key columns, and the builder must exist before Update is
        ' called.
        cb = New OleDbCommandBuilder(da)
        ' WallID is written with the answers, which ties the inspection row to the wall now open
        ' in the form.
        dt.Rows(0)("WallID") = Me.WallID
        ' An empty combo box has a SelectedIndex of -1, and that -1 is stored as it is.
        dt.Rows(0)("WaterNearToeOfWall") = ComboBox1.SelectedIndex
        dt.Rows(0)("CatchBasinsBlocked") = ComboBox2.SelectedIndex
        dt.Rows(0)("CulvertsProtruding") = ComboBox3.SelectedIndex
        dt.Rows(0)("VerticalDrainsThroughBackfill") = ComboBox4.SelectedIndex
        dt.Rows(0)("ErosionAtBase") = ComboBox5.SelectedIndex
        dt.Rows(0)("ErosionAlongWingWalls") = ComboBox6.SelectedIndex
        dt.Rows(0)("WaterFlowAlongBase") = ComboBox7.SelectedIndex
        dt.Rows(0)("InsufficientDistanceBetweenSprinklersAndWall") = ComboBox8.SelectedIndex
        dt.Rows(0)("BackfillOrJointFabricSaturated") = ComboBox9.SelectedIndex
        dt.Rows(0)("VegitationGrowingAroundPanelJoints") = ComboBox10.SelectedIndex
        dt.Rows(0)("DeckDrainsOnTopBlocked") = ComboBox11.SelectedIndex
        dt.Rows(0)("WaterCanEnterTheWallBetweenCopingAndSlab") = ComboBox12.SelectedIndex
        dt.Rows(0)("EvidenceOfFillWashingThroughDrainPipes") = ComboBox13.SelectedIndex
        dt.Rows(0)("Notes") = TextBox33.Text
        ' Update sends only the rows changed since Fill, which here is the one edited row.
        da.Update(dt)

        conn.Close()
    End Sub

    'load second tab
    Private Sub Tab2Load()
        Dim conn As OleDbConnection

        Dim da As OleDbDataAdapter
        Dim dt As DataTable
        conn = New OleDbConnection(g_connString)
        conn.Open()

        dt = New DataTable()
        da = New OleDbDataAdapter("select * from MSEWallJointsInspection where InspectionID = ?", conn)
        da.SelectCommand.Parameters.AddWithValue("InspectionID", InspectionID)
        da.Fill(dt)

        conn.Close()

        ComboBox14.SelectedIndex = dt.Rows(0)("BackfillIsAccumulatingAtBaseOfWall")
        ComboBox15.SelectedIndex = dt.Rows(0)("JointsAreWideEnoughToSeeBackfill")
        ComboBox16.SelectedIndex = dt.Rows(0)("ExposedBackfillIsVisibleInHorizontalJoints")
        ComboBox17.SelectedIndex = dt.Rows(0)("VisibleTearsInFabric")
        ComboBox18.SelectedIndex = dt.Rows(0)("BackfillOrWaterLeaksThroughTearsInFabric")
        ComboBox19.SelectedIndex = dt.Rows(0)("JointsHaveNonUniformHorizontalSpacing")
        ComboBox20.SelectedIndex = dt.Rows(0)("JointsHaveNonUniformVerticalSpacing")
        ComboBox21.SelectedIndex = dt.Rows(0)("PanelsAreOffsetAtJoints")
        ComboBox22.SelectedIndex = dt.Rows(0)("FabricAppearsBrittleOrOverSunExposed")

        ' The measure columns are shown as text. Tab2Save writes these boxes back into the same
        ' columns.
        TextBox3.Text = dt.Rows(0)("BackfillIsAccumulatingAtBaseMeasure")
        TextBox4.Text = dt.Rows(0)("JointsHaveNonUniformHorizontalSpacingMeasure")
        TextBox5.Text = dt.Rows(0)("JointsHaveNonUniformVerticalSpacingMeasure")
        TextBox6.Text = dt.Rows(0)("PanelsAreOffsetAtJointsMeasure")
        TextBox7.Text = dt.Rows(0)("FabricAppearsBrittleOrOverSunExposedMeasure")
        TextBox34.Text = dt.Rows(0)("Notes")
    End Sub

    'save second tab
    Private Sub Tab2Save()
        Dim conn As OleDbConnection

        Dim da As OleDbDataAdapter
        Dim cb As OleDbCommandBuilder
        Dim dt As DataTable
        conn = New OleDbConnection(g_connString)
        conn.Open()

        dt = New DataTable()
        da = New OleDbDataAdapter("select * from MSEWallJointsInspection where InspectionID = ?", conn)
        da.SelectCommand.Parameters.AddWithValue("InspectionID", InspectionID)
        da.Fill(dt)

        ' The command builder is required for da.Update further down to have an UPDATE command.
        cb = New OleDbCommandBuilder(da)

        dt.Rows(0)("WallID") = Me.WallID
        dt.Rows(0)("BackfillIsAccumulatingAtBaseOfWall") = ComboBox14.SelectedIndex
        dt.Rows(0)("JointsAreWideEnoughToSeeBackfill") = ComboBox15.SelectedIndex
        dt.Rows(0)("ExposedBackfillIsVisibleInHorizontalJoints") = ComboBox16.SelectedIndex
        dt.Rows(0)("VisibleTearsInFabric") = ComboBox17.SelectedIndex
        dt.Rows(0)("BackfillOrWaterLeaksThroughTearsInFabric") = ComboBox18.SelectedIndex
        dt.Rows(0)("JointsHaveNonUniformHorizontalSpacing") = ComboBox19.SelectedIndex
        dt.Rows(0)("JointsHaveNonUniformVerticalSpacing") = ComboBox20.SelectedIndex
        dt.Rows(0)("PanelsAreOffsetAtJoints") = ComboBox21.SelectedIndex
        dt.Rows(0)("FabricAppearsBrittleOrOverSunExposed") = ComboBox22.SelectedIndex

        ' The DataTable converts each text box string to its column's type when it is assigned.
        dt.Rows(0)("BackfillIsAccumulatingAtBaseMeasure") = TextBox3.Text
        dt.Rows(0)("JointsHaveNonUniformHorizontalSpacingMeasure") = TextBox4.Text
        dt.Rows(0)("JointsHaveNonUniformVerticalSpacingMeasure") = TextBox5.Text
        dt.Rows(0)("PanelsAreOffsetAtJointsMeasure") = TextBox6.Text
        dt.Rows(0)("FabricAppearsBrittleOrOverSunExposedMeasure") = TextBox7.Text
        dt.Rows(0)("Notes") = TextBox34.Text
        ' This writes the edited row through the generated UPDATE. The connection is closed only
        ' after this call.
        da.Update(dt)

        conn.Close()
    End Sub

End Class
