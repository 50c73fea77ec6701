''' <summary>
''' The practice range on a screen of its own. Form1 sets fMain, CurrentScr and Bounds (kept, as
''' StartPosition is Manual), fills cp and shows the form; while it is shown, each shot is plotted
''' on cp as on Form1's range. cp is monitor 2, so it shows the second copy of the plotted picture
''' and Form1's range (monitor 1) the first.
''' </summary>
Public Class frmPractice
    Public fMain As Form1
    ''' <summary>
    ''' The screen number on Form1's butScr.
    ''' </summary>
    Public CurrentScr As Integer

End Class
