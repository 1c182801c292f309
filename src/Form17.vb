''' <summary>
''' Fills a read-only text box with help on the graph's mouse controls and display settings when the
''' form loads.
''' </summary>
Public Class Form17
    Private Sub Form17_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Headings and paragraphs are separated by pairs of vbNewLine, which leaves a blank line
        ' between each block. The whole text is rebuilt and assigned on every load, so no earlier
        ' contents carry over.
        Dim a As String = "Left Click Rotations" & vbNewLine & vbNewLine & "Clicking And dragging with the Left Click on the graph will result in rotating in the Y (rotating left And right), Z axis (rotating sideways) And, if the mouse Is located in the center of the graph, rotating in the X axis (rotating above And below)." & vbNewLine & vbNewLine & "Right Click Rotations" & vbNewLine & vbNewLine & "Clicking and dragging with the Right Click on the graph will result in the rotation in the Y (rotating left and right) and X axis (rotating above and below). " & vbNewLine & vbNewLine & "Right and Left Click " & vbNewLine & vbNewLine & "Clicking and dragging with both the Right and Left Click tougher will result in the graph panning (above, below, left and right). " & vbNewLine & vbNewLine & "Mouse Wheel" & vbNewLine & vbNewLine & "Rolling the Mouse Wheel on the graph will result in the graph zooming in and out. " & vbNewLine & vbNewLine & "All of these settings can be changed manually with the up/down scroll arrows below the graph." & vbNewLine & vbNewLine & "Settings:" & vbNewLine & vbNewLine & "X Axis, Y Axis and Z Axis checkboxes enables/disables the arms for the X, Y and Z locational axis." & vbNewLine & vbNewLine & "Ground Level checkbox will show/hide a grid layer ground layer for the graph." & vbNewLine & vbNewLine & "Background options are Dark (black), Light (gray) or Gradient (both)" & vbNewLine & vbNewLine & "Color Variant checkbox will enable/disable color ranges based on Z value depths." & vbNewLine & vbNewLine & "Border Box checkbox will enable/disable a boarding box around the data points to better gage distance." & vbNewLine & vbNewLine & "Auto Scale checkbox will automatically scale data to best fit for graphing. When deselected scale can be adjusted manually using scroll bar under checkbox." & vbNewLine & vbNewLine
        RichTextBox1.Text = a
        ' ReadOnly is set after the text is filled and blocks only user edits. The user can still
        ' select and copy the help, and code can still reassign Text.
        RichTextBox1.ReadOnly = True
    End Sub
End Class
