Public Class cls_PelnotraCommonFunction
    ''' <summary>
    ''' Gives the label a region with rounded corners, the size of the label.
    ''' </summary>
    Public Sub SetRegionToLabel(ByVal lbl As Label)
        Dim r As Integer = 10
        Dim path As New Drawing2D.GraphicsPath
        path.AddArc(0, 0, r * 2, r * 2, 180, 90)
        path.AddArc(lbl.Width - r * 2, 0, r * 2, r * 2, 270, 90)
        path.AddArc(lbl.Width - r * 2, lbl.Height - r * 2, r * 2, r * 2, 0, 90)
        path.AddArc(0, lbl.Height - r * 2, r * 2, r * 2, 90, 90)
        path.CloseFigure()
        lbl.Region = New Region(path)
    End Sub

    ''' <summary>
    ''' Val that also takes Nothing and digit grouping commas: "07" gives 7, "1,200" gives 1200.
    ''' </summary>
    Public Function ValEx(ByVal str As String) As Double
        If String.IsNullOrEmpty(str) Then Return 0
        Return Val(str.Replace(",", ""))
    End Function
End Class
