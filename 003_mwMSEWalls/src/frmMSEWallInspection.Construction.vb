' Builds the inspection form with InitializeComponent, and on explicit disposal releases its
' component container before the base form's own cleanup.
Imports MapWinGIS

Partial Public Class frmMSEWallInspection
    Inherits System.Windows.Forms.Form

    Public InspectionID As Integer = -1
    Public WallID As Integer = -1

    Public Sub New()
        InitializeComponent()
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Skipped during finalization or when no components were created.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

End Class
