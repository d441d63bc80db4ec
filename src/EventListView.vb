' Paints a list view by hand so that each cell can have its own background colour. Cells whose
' background is ControlLightLight or LightGray count as plain and get selection highlighting:
' solid when the control has focus and hatched when it does not. Cells with any other background
' colour are painted unchanged. Column headers are drawn grey with bold text.
Imports System.Drawing.Drawing2D

Public Class EventListView
    Inherits ListView

    Public Sub New()
        MyBase.New()
        OwnerDraw = True
        DoubleBuffered = True
        ' Keeps the selection visible after focus leaves the control, which is the case the
        ' hatched branch paints.
        HideSelection = False
    End Sub

    Private Sub event_drawSubItem(sender As Object, e As DrawListViewSubItemEventArgs) Handles Me.DrawSubItem
        ' The text colour is kept here: setting the sub-item's ForeColor repaints the row, so doing it
        ' while painting would repaint without end.
        Dim foreColor As Color

        ' For example, a Red fault cell on a selected row takes this branch and shows no
        ' highlight.
        If Not (e.SubItem.BackColor = SystemColors.ControlLightLight Or e.SubItem.BackColor = Color.LightGray) Then
            ' define own coloring
            e.Graphics.FillRectangle(New SolidBrush(e.SubItem.BackColor), e.Bounds)
            foreColor = Color.Black
        Else

            If e.Item.Selected Then
                If Me.Focused Then ' multiselection, backcolor for selected lines
                    e.Graphics.FillRectangle(SystemBrushes.Highlight, e.Bounds)
                    foreColor = SystemColors.HighlightText

                Else ' Not focused, backcolor for selected lines
                    e.Graphics.FillRectangle(New HatchBrush(HatchStyle.BackwardDiagonal, SystemColors.Highlight, e.SubItem.BackColor), e.Bounds)
                    foreColor = Color.Black
                End If
            Else
                e.Graphics.FillRectangle(New SolidBrush(e.SubItem.BackColor), e.Bounds)
                foreColor = Color.Black
            End If

        End If

        Dim sf As StringFormat = New StringFormat
        ' Text stays on one line and is cut with an ellipsis when it is wider than the column.
        sf.FormatFlags = sf.FormatFlags + StringFormatFlags.NoWrap ' only a single line of text
        sf.LineAlignment = StringAlignment.Center
        sf.Trimming = StringTrimming.EllipsisCharacter

        ' The leading space pads the text away from the cell's left edge.
        e.Graphics.DrawString(" " + e.SubItem.Text, e.SubItem.Font, New SolidBrush(foreColor), e.Bounds, sf)
        sf.Dispose()
    End Sub

    Private Sub event_drawColumnHeader(sender As Object, e As DrawListViewColumnHeaderEventArgs) Handles Me.DrawColumnHeader
        Dim sf As StringFormat = New StringFormat

        Try

            sf.LineAlignment = StringAlignment.Center

            e.Graphics.FillRectangle(Brushes.LightGray, e.Bounds)
            ' One pixel is taken off the width and height so the outline stays inside the header
            ' bounds.
            e.Graphics.DrawRectangle(Pens.DarkGray, New Rectangle(e.Bounds.X, e.Bounds.Y, e.Bounds.Width - 1, e.Bounds.Height - 1))

            Dim f As New Font("Arial", 9, FontStyle.Bold)

            Try

                e.Graphics.DrawString(" " + e.Header.Text, f, Brushes.Black, e.Bounds, sf)
            Finally
                f.Dispose()
            End Try

        Finally
            sf.Dispose()
        End Try

    End Sub

End Class
