' Lets the user pick a shapefile attribute field name and copies it into the caller's text box,
' which must be assigned to RetBox before OK is clicked.
Option Strict Off
Option Explicit On 
Public Class frmSelectFieldName
    Public RetBox As TextBox
    Public Sub New(ByVal SFName As String)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Dim Fld As Integer
        Dim SFile As MapWinGIS.Shapefile
        SFile = New MapWinGIS.Shapefile

        SFile.Open(SFName, Nothing)
        For Fld = 0 To SFile.NumFields - 1
            ComboBox1.Items.Add(SFile.Field(Fld).Name)
        Next
        SFile.Close()

    End Sub

    Private Sub cmdOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOk.Click
        ' Copies whatever the combo box shows, which is empty if nothing was picked.
        RetBox.Text = ComboBox1.Text
        Me.Close()
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Me.Close()
    End Sub


End Class
