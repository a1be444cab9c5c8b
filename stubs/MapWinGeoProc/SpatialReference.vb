' Stands in for MapWinGeoProc.SpatialReference of the MapWindow 4 host: only ProjectPoint, which the
' plug-ins call. The reprojection is done by Debian's PROJ library (libproj25) through P/Invoke.

Public Class SpatialReference
    Private Declare Function proj_context_create Lib "libproj.so.25" () As IntPtr
    Private Declare Sub proj_context_destroy Lib "libproj.so.25" (ByVal ctx As IntPtr)
    Private Declare Ansi Function proj_create_crs_to_crs Lib "libproj.so.25" (ByVal ctx As IntPtr, ByVal source As String, ByVal target As String, ByVal area As IntPtr) As IntPtr
    Private Declare Function proj_normalize_for_visualization Lib "libproj.so.25" (ByVal ctx As IntPtr, ByVal p As IntPtr) As IntPtr
    Private Declare Function proj_trans_generic Lib "libproj.so.25" (ByVal p As IntPtr, ByVal direction As Integer,
        ByRef x As Double, ByVal sx As UIntPtr, ByVal nx As UIntPtr, ByRef y As Double, ByVal sy As UIntPtr, ByVal ny As UIntPtr,
        ByVal z As IntPtr, ByVal sz As UIntPtr, ByVal nz As UIntPtr, ByVal t As IntPtr, ByVal st As UIntPtr, ByVal nt As UIntPtr) As UIntPtr
    Private Declare Sub proj_destroy Lib "libproj.so.25" (ByVal p As IntPtr)

    ''' <summary>Reprojects (x, y) in place from sourceProj to destProj (proj4 or WKT); True on success.
    ''' Empty or equal projections leave x and y unchanged.</summary>
    Public Shared Function ProjectPoint(ByRef x As Double, ByRef y As Double, ByVal sourceProj As String, ByVal destProj As String) As Boolean
        If String.IsNullOrWhiteSpace(sourceProj) OrElse String.IsNullOrWhiteSpace(destProj) OrElse sourceProj.Trim() = destProj.Trim() Then Return True
        Dim ctx As IntPtr = proj_context_create()
        Dim p As IntPtr = proj_create_crs_to_crs(ctx, AsCrs(sourceProj), AsCrs(destProj), IntPtr.Zero)
        Try
            If p = IntPtr.Zero Then Return False
            Dim norm As IntPtr = proj_normalize_for_visualization(ctx, p)
            If norm = IntPtr.Zero Then Return False
            proj_destroy(p)
            p = norm
            Dim px As Double = x, py As Double = y
            Dim one As New UIntPtr(1UI), stride As New UIntPtr(8UI)
            proj_trans_generic(p, 1, px, stride, one, py, stride, one, IntPtr.Zero, UIntPtr.Zero, UIntPtr.Zero, IntPtr.Zero, UIntPtr.Zero, UIntPtr.Zero)
            If Double.IsInfinity(px) OrElse Double.IsInfinity(py) OrElse Double.IsNaN(px) OrElse Double.IsNaN(py) Then Return False
            x = px
            y = py
            Return True
        Finally
            If p <> IntPtr.Zero Then proj_destroy(p)
            proj_context_destroy(ctx)
        End Try
    End Function

    ' A proj4 string names a CRS for PROJ only with +type=crs.
    Private Shared Function AsCrs(ByVal proj As String) As String
        proj = proj.Trim()
        If proj.StartsWith("+") AndAlso Not proj.Contains("+type=crs") Then proj &= " +type=crs"
        Return proj
    End Function
End Class
