'------------------------------------------------------------
' ダブルバッファリング対応リストビュー
'------------------------------------------------------------
Public Class DoubleBufferedListView
    Inherits ListView

    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    Public Sub New()
        ' Turns on buffered painting to reduce flicker when items redraw.
        DoubleBuffered = True
    End Sub

End Class
