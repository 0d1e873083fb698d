''' <summary>
''' Keeps every control of a form in proportion to the form's client size. FindAllControls records
''' each control's bounds and font size against the size at that moment; ResizeAllControls scales
''' them to the current size, and does nothing until FindAllControls has run.
''' </summary>
Public Class Resizer
    Private Structure ControlInfo
        Dim Bounds As Rectangle
        Dim FontSize As Single
    End Structure

    Private OriginalSize As Size
    Private Infos As New Dictionary(Of Control, ControlInfo)

    Public Sub FindAllControls(ByVal container As Control)
        If container Is Nothing Then Exit Sub
        If TypeOf container Is Form Then
            Infos.Clear()
            OriginalSize = container.ClientSize
        End If
        For Each ctl As Control In container.Controls
            Infos(ctl) = New ControlInfo With {.Bounds = ctl.Bounds, .FontSize = ctl.Font.SizeInPoints}
            FindAllControls(ctl)
        Next
    End Sub

    Public Sub ResizeAllControls(ByVal container As Control)
        If OriginalSize.Width = 0 Or OriginalSize.Height = 0 Then Exit Sub
        Dim form As Control = container
        Do While form.Parent IsNot Nothing
            form = form.Parent
        Loop
        Dim xRatio As Single = form.ClientSize.Width / OriginalSize.Width
        Dim yRatio As Single = form.ClientSize.Height / OriginalSize.Height
        If xRatio <= 0 Or yRatio <= 0 Then Exit Sub
        For Each ctl As Control In container.Controls
            Dim info As ControlInfo
            If Infos.TryGetValue(ctl, info) Then
                ctl.Bounds = New Rectangle(CInt(info.Bounds.X * xRatio), CInt(info.Bounds.Y * yRatio),
                                           CInt(info.Bounds.Width * xRatio), CInt(info.Bounds.Height * yRatio))
                Dim newSize As Single = info.FontSize * Math.Min(xRatio, yRatio)
                If newSize > 0 And Math.Abs(newSize - ctl.Font.SizeInPoints) > 0.1 Then
                    ctl.Font = New Font(ctl.Font.FontFamily, newSize, ctl.Font.Style)
                End If
            End If
            ResizeAllControls(ctl)
        Next
    End Sub
End Class
