''' <summary>
''' Lets the user choose which field of a shapefile holds each of nine kinds of street data, and
''' stores the choices in shared g_ variables. The constructor opens the shapefile at the given
''' path, adds its field names to all nine combo boxes in the same order, and closes it. It also
''' captions each box from the matching g_...Desc string. The Load handler then preselects each box
''' with its current global, and Button1 writes the choices back and closes the form.
''' </summary>
Public Class frmSelectFieldNames

    ''' <summary>
    ''' Load runs after the constructor has filled the lists, so Contains can find the names. A
    ''' global that matches no field in this shapefile leaves its box blank.
    ''' </summary>
    Private Sub frmSelectFieldNames_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If ComboBox1.Items.Contains(g_RoadNameField) = True Then ComboBox1.Text = g_RoadNameField
        If ComboBox2.Items.Contains(g_FromLeftField) = True Then ComboBox2.Text = g_FromLeftField
        If ComboBox3.Items.Contains(g_ToLeftField) = True Then ComboBox3.Text = g_ToLeftField
        If ComboBox4.Items.Contains(g_FromRightField) = True Then ComboBox4.Text = g_FromRightField
        If ComboBox5.Items.Contains(g_ToRightField) = True Then ComboBox5.Text = g_ToRightField
        If ComboBox6.Items.Contains(g_PrefixDirField) = True Then ComboBox6.Text = g_PrefixDirField
        If ComboBox7.Items.Contains(g_CityField) = True Then ComboBox7.Text = g_CityField
        If ComboBox8.Items.Contains(g_StartMileField) = True Then ComboBox8.Text = g_StartMileField
        If ComboBox9.Items.Contains(g_EndMileField) = True Then ComboBox9.Text = g_EndMileField
    End Sub

    ''' <summary>
    ''' A blank box skips its assignment, so the global keeps its earlier value instead of being
    ''' cleared.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        If ComboBox1.Text <> "" Then g_RoadNameField = ComboBox1.Text
        If ComboBox2.Text <> "" Then g_FromLeftField = ComboBox2.Text
        If ComboBox3.Text <> "" Then g_ToLeftField = ComboBox3.Text
        If ComboBox4.Text <> "" Then g_FromRightField = ComboBox4.Text
        If ComboBox5.Text <> "" Then g_ToRightField = ComboBox5.Text
        If ComboBox6.Text <> "" Then g_PrefixDirField = ComboBox6.Text
        If ComboBox7.Text <> "" Then g_CityField = ComboBox7.Text
        If ComboBox8.Text <> "" Then g_StartMileField = ComboBox8.Text
        If ComboBox9.Text <> "" Then g_EndMileField = ComboBox9.Text
        Me.Close()
    End Sub

    Sub New(ByVal SFName As String)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        Dim i As Integer
        ' The shapefile is opened only to read its field names. It is closed again before the form
        ' is shown.
        Dim tSF As New MapWinGIS.Shapefile
        tSF.Open(SFName)
        ' Fields are numbered 0 to NumFields - 1, so a shapefile with no fields leaves every list
        ' empty.
        For i = 0 To tSF.NumFields - 1
            ComboBox1.Items.Add(tSF.Field(i).Name)
            ComboBox2.Items.Add(tSF.Field(i).Name)
            ComboBox3.Items.Add(tSF.Field(i).Name)
            ComboBox4.Items.Add(tSF.Field(i).Name)
            ComboBox5.Items.Add(tSF.Field(i).Name)
            ComboBox6.Items.Add(tSF.Field(i).Name)
            ComboBox7.Items.Add(tSF.Field(i).Name)
            ComboBox8.Items.Add(tSF.Field(i).Name)
            ComboBox9.Items.Add(tSF.Field(i).Name)
        Next
        tSF.Close()
        Label1.Text = "Select the Field that means: " & g_RoadNameDesc
        Label2.Text = "Select the Field that means: " & g_FromLeftDesc
        Label3.Text = "Select the Field that means: " & g_ToLeftDesc
        Label4.Text = "Select the Field that means: " & g_FromRightDesc
        Label5.Text = "Select the Field that means: " & g_ToRightDesc
        Label6.Text = "Select the Field that means: " & g_PrefixDirDesc
        Label7.Text = "Select the Field that means: " & g_CityDesc
        Label8.Text = "Select the Field that means: " & g_StartMileDesc
        Label9.Text = "Select the Field that means: " & g_EndMileDesc
    End Sub
End Class
