' Lets the user build a filter over a copy of a data table and, when the form closes, appends the
' ID-column values of the matching rows to the caller's list. Column names are shown with a space
' before each capital letter, and choosing a column fills the value box with that column's
' distinct values. Each added condition becomes both a display string in ConditionsList and a
' Condition object at the same index in conditions. AND, OR and NOT replace the selected entries
' with one compound Condition at the end of both lists. Select tests every row of the full copy
' against all top-level conditions together and copies the matches into RD, which the Closing
' handler then reads.
Imports VB = Microsoft.VisualBasic
Imports System.Windows.Forms
Imports VB6 = Microsoft.VisualBasic
Imports System.ComponentModel


Public Class frmSelectByAttribute

#Region "comment"


    Private IDCOLUMN As String 'the column containing IDs to be returned
    Private query As String
    Private titletext As String
    ''' <summary>
    ''' The caller's list, modified in place when the form closes. IDs already in it are not added
    ''' again.
    ''' </summary>
    Private IC As ArrayList
    ''' <summary>
    ''' Full copy of the input table. Every Condition reads rows from this same table by index, so a
    ''' row index in cmdSelect_Click means the same row inside Satisfies.
    ''' </summary>
    Private RDbackup As New DataTable
    ''' <summary>
    ''' Same columns as the input but no rows. It holds only the rows matched by the last Select,
    ''' and the Closing handler takes its IDs from here.
    ''' </summary>
    Private RD As New DataTable
    ''' <summary>
    ''' Kept parallel to ConditionsList.Items: entry i of this list is the Condition shown by item i
    ''' of the list box. Every add and remove touches both lists at the same index.
    ''' </summary>
    Private conditions As ArrayList
    Private selOperator As ConditionOperators

    Private Enum CompoundConditionTypes
        AndClause
        OrClause
        NotClause
        AtomicClause
    End Enum
    Private Enum ConditionOperators
        [Equals]
        GreaterThan
        LessThan
        [NotEqual]
        GreaterThanOrEqual
        LessThanOrEqual
        LikePattern
    End Enum
    ''' <summary>
    ''' Node of a condition tree. An atomic node compares one column of a row with Value. A compound
    ''' node combines its child clauses with AND, OR or NOT. Field = 1 marks a node that can be
    ''' evaluated; any other value makes Satisfies return False.
    ''' </summary>
    Private Class Condition
        Public Field As Integer
        Public Field2 As Integer
        Public ColumnName As String
        Public Value As Object
        Public Type As MapWinGIS.FieldType
        Public [Operator] As ConditionOperators
        Public TwoFields As Boolean = False
        Public Compound As CompoundConditionTypes = CompoundConditionTypes.AtomicClause
        Private clauses As New ArrayList
        Public RDbackup As DataTable

        Public Sub New()
        End Sub

        ''' <summary>
        ''' Adopts the child's table and sets Field to 1. Without this, a compound node would keep
        ''' Field = 0 and fail for every row at the first check in Satisfies.
        ''' </summary>
        Public Sub AddCondition(ByVal cond As Condition)
            RDbackup = cond.RDbackup
            Field = 1
            clauses.Add(cond)
        End Sub

        ''' <summary>
        ''' Evaluates this node for row index of RDbackup. Atomic nodes compare the cell text with
        ''' Value. Compound nodes recurse into their children and stop as soon as the result is
        ''' known: AND at the first False, OR at the first True.
        ''' </summary>
        Public Function Satisfies(ByVal index As Integer) As Boolean
            If Field = 1 Then
                If Compound = CompoundConditionTypes.AtomicClause Then
                    Dim searchstring As String
                    ' Cell and value are compared as strings. The ordering operators therefore
                    ' compare text, not numbers: "10" < "9" is True. An empty (null) cell is "".
                    Value = CStr(Value)
                    Select Case Field
                        Case 1
                            ' A null cell becomes "". So, for example, `= ""` matches empty cells
                            ' and `<> ""` excludes them.
                            searchstring = If(RDbackup.Rows(index).IsNull(ColumnName), "", RDbackup.Rows(index).Item(ColumnName))
                    End Select
                    Select Case [Operator]
                        Case ConditionOperators.LikePattern
                            ' Both sides are lowered, so Equals, NotEqual and LIKE ignore
                            ' case. For example, "abc" matches the pattern "A*".
                            Return searchstring.ToLower Like CStr(Value).ToLower
                        Case ConditionOperators.Equals
                            If CStr(Value).ToLower = searchstring.ToLower Then
                                Return True
                            Else
                                Return False
                            End If
                        Case ConditionOperators.GreaterThan
                            If searchstring > Value Then
                                Return True
                            Else
                                Return False
                            End If
                        Case ConditionOperators.LessThan
                            If searchstring < Value Then
                                Return True
                            Else
                                Return False
                            End If
                        Case ConditionOperators.GreaterThanOrEqual
                            If searchstring >= Value Then
                                Return True
                            Else
                                Return False
                            End If
                        Case ConditionOperators.LessThanOrEqual
                            If searchstring <= Value Then
                                Return True
                            Else
                                Return False
                            End If
                        Case ConditionOperators.NotEqual
                            If searchstring.ToLower <> CStr(Value).ToLower Then
                                Return True
                            Else
                                Return False
                            End If
                    End Select
                Else
                    If clauses Is Nothing Then
                        Throw New Exception("Can not evaluate an empty compound clause")
                    End If
                    Select Case Compound
                        Case CompoundConditionTypes.AndClause
                            For Each c As Condition In clauses
                                If Not c.Satisfies(index) Then Return False
                            Next
                            Return True
                        Case CompoundConditionTypes.OrClause
                            For Each c As Condition In clauses
                                If c.Satisfies(index) Then Return True
                            Next
                            Return False
                        ' Negates only the first child. cmdNOT_Click always wraps exactly one
                        ' condition.
                        Case CompoundConditionTypes.NotClause
                            For Each c As Condition In clauses
                                Return Not c.Satisfies(index)
                            Next
                            Return True
                        Case Else
                            Return False
                    End Select
                End If
            End If
            Return False
        End Function
    End Class

    Public Sub New(ByRef Included As ArrayList, ByVal RampData As DataTable, ByVal title As String, ByVal ID_Column As String)
        MyBase.New()
        IC = Included
        ' Copy() takes rows and schema, and Clone() takes the schema alone. Filtering therefore
        ' never changes the caller's table, and RD starts empty.
        RDbackup = RampData.Copy()
        RD = RampData.Clone()
        Me.titletext = title
        conditions = New ArrayList
        InitializeComponent()
        Me.Text = title
        Me.Label1.Text = title
        IDCOLUMN = ID_Column
    End Sub

    Private Sub frmSelectByAttribute_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            fillProperties()
        Catch ex As Exception
            Throw New Exception("GenerateReports.load: " & ex.Message)
        End Try
    End Sub
    Private Sub fillProperties()
        Try
            Me.PropertyBox.Items.Clear()
            ' Each column is shown in spaced form: for example "RampId" is shown as " Ramp Id",
            ' with a leading space because the first letter is upper case. A name that repeats an
            ' earlier display name is skipped.
            For Each c As DataColumn In RDbackup.Columns
                If Not Me.PropertyBox.Items.Contains(AddSpaces(c.ColumnName)) Then Me.PropertyBox.Items.Add(AddSpaces(c.ColumnName))
            Next
            Me.PropertyBox.Refresh()
            ' Setting the index raises PropertyBox_SelectedIndexChanged, which fills the value
            ' box. If there are no columns, this line throws and the empty Catch ignores it.
            Me.PropertyBox.SelectedIndex = 0
        Catch ex As Exception

        End Try
    End Sub

    Private Sub PropertyBox_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PropertyBox.SelectedIndexChanged
        fillvalues()
        Me.cmdAddCondition.Enabled = True
    End Sub
    Private Sub fillvalues()
        Try
            Me.ValueBox.Items.Clear()
            Dim field1 As Integer
            ' makeField returns 0 when the name matches no column. In that case the value box
            ' stays empty.
            field1 = makeField(RemoveSpaces(PropertyBox.Text))
            If field1 = 1 Then

                For Each r As DataRow In RDbackup.Rows
                    Try
                        ' A null cell cannot be cast to String, so it throws and is skipped here.
                        ' Values are listed once each, in the order they first appear.
                        If Not Me.ValueBox.Items.Contains(CType(r.Item(RemoveSpaces(PropertyBox.Text)), String)) Then Me.ValueBox.Items.Add(CType(r.Item(RemoveSpaces(PropertyBox.Text)), String))
                    Catch ex As Exception

                    End Try
                Next

            End If
            Me.ValueBox.Refresh()
            If Me.ValueBox.Items.Count <> 0 Then
                ValueBox.SelectedIndex = 0
            Else
                ValueBox.Text = ""

            End If
        Catch ex As Exception

        End Try
    End Sub
    Private Sub setReportTitle()
    End Sub
    Private Sub newCondition(ByVal [operator] As ConditionOperators)
        Try
            Dim c As New Condition
            ' The display text is turned back into a column name by removing spaces, so this only
            ' works for column names that contain no spaces. Two display names are then mapped to
            ' other column names by makeColumnName.
            c.ColumnName = makeColumnName(RemoveSpaces(PropertyBox.Text))
            c.Field = makeField(c.ColumnName)
            c.Operator = [operator]
            ' Type is always set to STRING_FIELD here, so the LIKE type check below never throws.
            c.Type = MapWinGIS.FieldType.STRING_FIELD
            c.RDbackup = RDbackup
            ' The value comes from the value box text, not from a selected item.
            c.Value = ValueBox.Text
            conditions.Add(c)
            Dim s As String = PropertyBox.Text
            Select Case [operator]
                Case ConditionOperators.Equals
                    s &= " = "
                Case ConditionOperators.GreaterThan
                    s &= " > "
                Case ConditionOperators.LessThan
                    s &= " < "
                Case ConditionOperators.GreaterThanOrEqual
                    s &= " >= "
                Case ConditionOperators.LessThanOrEqual
                    s &= " <= "
                Case ConditionOperators.NotEqual
                    s &= " <> "
                Case ConditionOperators.LikePattern
                    s &= " LIKE "
                    If c.Type <> MapWinGIS.FieldType.STRING_FIELD Then Throw New Exception("Pattern matching only applies to strings.")
            End Select
            s &= ValueBox.Text
            ConditionsList.Items.Add(s)
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, g_pluginName)
        End Try
    End Sub
    ''' <summary>
    ''' Returns 1 if the name, with spaces removed, equals a column name exactly. Otherwise it falls
    ''' through and returns Integer's default of 0.
    ''' </summary>
    Private Function makeField(ByVal ColumnName As String) As Integer
        For Each D As DataColumn In RDbackup.Columns
            If RemoveSpaces(ColumnName) = D.ColumnName Then
                Return 1
            End If
        Next
    End Function
    Private Function makeColumnName(ByVal startName As String) As String
        Select Case startName
            Case "Direction"
                Return "DirectionOfTravelBeforeCollision"
            Case "InitialImpactPoint"
                Return "ImpactPointPrimary"
            Case Else
                Return startName

        End Select
    End Function
    ''' <summary>
    ''' Puts a space before every upper-case letter. For example "ID" becomes " I D", and
    ''' RemoveSpaces turns it back into "ID".
    ''' </summary>
    Private Function AddSpaces(ByVal str As String) As String
        Dim temp As String = ""
        Dim i As Integer
        For i = 0 To str.Length - 1
            If Char.IsUpper(str(i)) Then temp &= " " & str(i) Else temp &= str(i)
        Next
        Return temp
    End Function

    Private Function RemoveSpaces(ByVal str As String) As String
        Return str.Replace(" ", "")
    End Function

#End Region

    Private Sub ValueBox_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ValueBox.SelectedIndexChanged

    End Sub


    Private Sub cmdAnd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAnd.Click
        Dim Masterc As Condition = New Condition
        Masterc.Compound = CompoundConditionTypes.AndClause
        Dim s As String = ""
        If Me.ConditionsList.SelectedIndex <> -1 Then

            Dim S_Stack As System.Collections.Stack = New Stack
            ' SelectedIndices come in ascending order, so popping the stack removes the highest
            ' index first and lower indices stay valid. For example, with 0 and 2 selected, 2 is
            ' removed, then 0, and the text reads "( item2 AND item0 )".
            For Each selection As Integer In Me.ConditionsList.SelectedIndices
                S_Stack.Push(selection)
            Next

            Dim i As Integer
            Do While S_Stack.Count > 0
                i = S_Stack.Pop
                If s = "" Then
                    s = "( " + Me.ConditionsList.Items(i)
                Else
                    s += " AND " + Me.ConditionsList.Items(i)
                End If
                Me.ConditionsList.Items.RemoveAt(i)
                ' The same index i is removed from conditions as from the list box, which keeps
                ' the two lists aligned.
                Masterc.AddCondition(CType(conditions(i), Condition))
                conditions.RemoveAt(i)
            Loop
            s = s & " )"
            Me.ConditionsList.Items.Add(s)
            ' The compound is added at the end of both lists, so its index matches the new display
            ' string.
            conditions.Add(Masterc)

        End If
        ' The removals above change the selection and raise Conditions_SelectedIndexChanged, so
        ' the buttons are disabled explicitly afterwards.
        Me.cmdAnd.Enabled = False
        Me.cmdOR.Enabled = False
        Me.cmdNOT.Enabled = False
    End Sub

    Private Sub cmdOR_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOR.Click
        Dim Masterc As Condition = New Condition
        Masterc.Compound = CompoundConditionTypes.OrClause
        Dim s As String = ""
        If Me.ConditionsList.SelectedIndex <> -1 Then

            Dim S_Stack As System.Collections.Stack = New Stack
            ' Same highest-index-first removal as cmdAnd_Click, with the selected conditions
            ' joined by OR instead.
            For Each selection As Integer In Me.ConditionsList.SelectedIndices
                S_Stack.Push(selection)
            Next

            Dim i As Integer
            Do While S_Stack.Count > 0
                i = S_Stack.Pop
                If s = "" Then
                    s = "( " + Me.ConditionsList.Items(i)
                Else
                    s += " OR " + Me.ConditionsList.Items(i)
                End If
                Me.ConditionsList.Items.RemoveAt(i)
                Masterc.AddCondition(CType(conditions(i), Condition))
                conditions.RemoveAt(i)
            Loop
            s = s & " )"
            Me.ConditionsList.Items.Add(s)
            conditions.Add(Masterc)

        End If
        Me.cmdAnd.Enabled = False
        Me.cmdOR.Enabled = False
        Me.cmdNOT.Enabled = False

    End Sub

    Private Sub cmdNOT_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNOT.Click
        Dim Masterc As Condition = New Condition
        Masterc.Compound = CompoundConditionTypes.NotClause
        Dim s As String = ""
        If Me.ConditionsList.SelectedIndex <> -1 Then

            ' Only the first selected entry is wrapped, even when several are selected.
            s = "NOT ( " + Me.ConditionsList.SelectedItem + " ) "
            Masterc.AddCondition(CType(conditions(Me.ConditionsList.SelectedIndex), Condition))
            ' conditions is updated before the list item is removed, because removing the item
            ' changes SelectedIndex.
            conditions.RemoveAt(Me.ConditionsList.SelectedIndex)
            Me.ConditionsList.Items.RemoveAt(Me.ConditionsList.SelectedIndex)
            Me.ConditionsList.Items.Add(s)
            conditions.Add(Masterc)

        End If
        Me.cmdAnd.Enabled = False
        Me.cmdOR.Enabled = False
        Me.cmdNOT.Enabled = False
    End Sub

    Private Sub cmdClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClear.Click
        ' Both lists are reset together so they stay parallel.
        Me.conditions = New ArrayList
        Me.ConditionsList.Items.Clear()
        Me.cmdAnd.Enabled = False
        Me.cmdOR.Enabled = False
        Me.cmdNOT.Enabled = False
    End Sub

    Private Sub cmdRemoveCondition_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRemoveCondition.Click
        If Me.ConditionsList.SelectedIndex <> -1 Then

            Dim S_Stack As System.Collections.Stack = New Stack
            ' Indices are popped highest first so that each RemoveAt leaves the remaining selected
            ' indices valid. The same index is removed from both lists.
            For Each selection As Integer In Me.ConditionsList.SelectedIndices
                S_Stack.Push(selection)
            Next

            Dim i As Integer
            Do While S_Stack.Count > 0
                i = S_Stack.Pop
                Me.ConditionsList.Items.RemoveAt(i)
                conditions.RemoveAt(i)
            Loop
            ' AND and OR need at least two entries, and NOT needs at least one.
            If Me.ConditionsList.Items.Count <= 1 Then
                Me.cmdAnd.Enabled = False
                Me.cmdOR.Enabled = False
            End If
            If ConditionsList.Items.Count = 0 Then Me.cmdNOT.Enabled = False
        End If
    End Sub

    Private Sub cmdAddCondition_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAddCondition.Click
        If NotEqualButton.Checked Then selOperator = ConditionOperators.NotEqual Else selOperator = ConditionOperators.Equals
        Me.newCondition(selOperator)
    End Sub

    Private Sub Conditions_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ConditionsList.SelectedIndexChanged
        If Me.ConditionsList.SelectedIndex <> -1 Then
            ' Combining with AND or OR only makes sense when the list holds more than one entry.
            If Me.ConditionsList.Items.Count > 1 Then
                Me.cmdAnd.Enabled = True
                Me.cmdOR.Enabled = True
            Else
                Me.cmdAnd.Enabled = False
                Me.cmdOR.Enabled = False
            End If
            Me.cmdNOT.Enabled = True
            Me.cmdRemoveCondition.Enabled = True
        Else
            Me.cmdAnd.Enabled = False
            Me.cmdOR.Enabled = False
            Me.cmdNOT.Enabled = False
            cmdRemoveCondition.Enabled = False
        End If
    End Sub

    Private Sub ConditionsList_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles ConditionsList.MouseHover
        If Me.ConditionsList.Items.Count = 0 Then Exit Sub
        Dim s As String
        Dim i As Integer
        ' Shows how cmdSelect_Click reads the top-level entries, joined by AND. For example, "A =
        ' 1" and "B <> 2" become "(A = 1) AND (B <> 2)".
        If Me.ConditionsList.Items.Count = 1 Then
            s = CStr(Me.ConditionsList.Items(0))
        Else
            s = "("
            For i = 0 To Me.ConditionsList.Items.Count - 1
                s &= Me.ConditionsList.Items(i)
                If i <> Me.ConditionsList.Items.Count - 1 Then s &= ") AND ("
            Next
            s &= ")"
        End If
        ToolTip1.SetToolTip(Me.ConditionsList, s)
    End Sub
    ''' <summary>
    ''' Runs however the form is closed. If Select was never pressed, RD is empty and nothing is
    ''' added.
    ''' </summary>
    Private Sub frmSelectByAttribute_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' Return the IDs of the selected rows
        Dim dr As DataRow

        For Each dr In RD.Rows
            If Not IC.Contains(dr.Item(IDCOLUMN)) Then
                ' The ID value is converted to Integer before it is stored in the caller's list.
                IC.Add(CInt(dr.Item(IDCOLUMN)))
            End If
        Next

    End Sub

    Private Sub cmdSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSelect.Click
        ' Select by Attributes -> execute query
        RD.Clear()
        Dim selected As Boolean

        Dim i As Integer
        ' With no conditions, the inner loop never runs and every row is selected.
        For i = 0 To RDbackup.Rows.Count - 1 ' Apply the attribute filtering to the "full" data
            selected = True
            ' Top-level conditions are combined with AND: the first one that fails rejects the
            ' row.
            For Each c As Condition In conditions
                If Not c.Satisfies(i) Then
                    selected = False
                    Exit For
                End If
            Next

            If selected Then
                RD.ImportRow(RDbackup.Rows(i)) 'add the row to the results data if 'selected'
                ' Accepting after each import leaves RD with no pending changes.
                RD.AcceptChanges()
            End If
        Next

        lblSelected.Text = "Ramps that meet attribute Criteria: " & RD.Rows.Count.ToString
    End Sub

    Private Sub cmdDone_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDone.Click
        Me.Close()
    End Sub
End Class
