' Draws tab headers itself and, when WithTabBtn is set, paints a small two-state bitmap button
' before each tab's label that raises TabBtnClick without changing the selected tab. A press is
' caught in WndProc on the raw left-button-down message, recorded in eTabBtnPushedPageIdx and
' eTabBtnPushedRect, and redrawn as pressed. OnMouseMove and OnMouseLeave cancel the press, and
' OnMouseUp fires the event only when the release lands on the same button. TabBtnBmps must be set
' before WithTabBtn is turned on, because drawing reads its bitmaps.
Option Strict Off
Namespace Com.Forms
Public Class BtnTabControl
    Inherits DDTabControl

    Public Sub New()
        ' OwnerDrawFixed makes the control call OnDrawItem for each tab; the selected colours
        ' start as the control's colours at construction, so later ForeColor or BackColor changes
        ' do not carry over to them.
        Me.DrawMode = TabDrawMode.OwnerDrawFixed
        eTabSelForeClr = Me.ForeColor
        eTabSelBackClr = Me.BackColor
    End Sub

    ''' <summary>
    ''' Label offset from the tab's top-left corner for unselected tabs; GetTabIndexByTabBtn also
    ''' uses this pair to place the button's hit area.
    ''' </summary>
    Private eTabLabelX As Integer = 2
    Public Property TabLabelX() As Integer
        Get
            Return eTabLabelX
        End Get
        Set(ByVal bTabLabelX As Integer)
            eTabLabelX = bTabLabelX
        End Set
    End Property

    Private eTabLabelY As Integer = 3
    Public Property TabLabelY() As Integer
        Get
            Return eTabLabelY
        End Get
        Set(ByVal bTabLabelY As Integer)
            eTabLabelY = bTabLabelY
        End Set
    End Property

    ''' <summary>
    ''' Offset for the selected tab; for example, a tab whose bounds start at X=10 puts its label at
    ''' 15 when selected and at 12 otherwise.
    ''' </summary>
    Private eTabLabelSX As Integer = 5
    Public Property TabLabelSX() As Integer
        Get
            Return eTabLabelSX
        End Get
        Set(ByVal bTabLabelSX As Integer)
            eTabLabelSX = bTabLabelSX
        End Set
    End Property

    Private eTabLabelSY As Integer = 5
    Public Property TabLabelSY() As Integer
        Get
            Return eTabLabelSY
        End Get
        Set(ByVal bTabLabelSY As Integer)
            eTabLabelSY = bTabLabelSY
        End Set
    End Property

    Private eTabSelForeClr As Color
    Public Property TabSelForeClr() As Color
        Get
            Return eTabSelForeClr
        End Get
        Set(ByVal bTabSelForeClr As Color)
            eTabSelForeClr = bTabSelForeClr
        End Set
    End Property

    Private eTabSelBackClr As Color
    Public Property TabSelBackClr() As Color
        Get
            Return eTabSelBackClr
        End Get
        Set(ByVal bTabSelBackClr As Color)
            eTabSelBackClr = bTabSelBackClr
        End Set
    End Property

    Private eWithTabBtn As Boolean = False
    Public Property WithTabBtn() As Boolean
        Get
            Return eWithTabBtn
        End Get
        Set(ByVal bWithTabBtn As Boolean)
            eWithTabBtn = bWithTabBtn
        End Set
    End Property

    Private eBmps_TabBtn() As Bitmap
    Private eTabBtnWidth, eTabBtnHeight As Integer
    ''' <summary>
    ''' Index 0 is drawn when the button is released and index 1 while it is pressed; the button
    ''' size is taken from the first bitmap only.
    ''' </summary>
    Public WriteOnly Property TabBtnBmps() As Bitmap()
        Set(ByVal bBmps As Bitmap())
            If bBmps.Length < 2 Then Throw New System.Exception("タブ・ボタン用イメージは２個以上必要です(押したときと離したとき)")
            eBmps_TabBtn = bBmps
            eTabBtnWidth = bBmps(0).Width
            eTabBtnHeight = bBmps(0).Height
        End Set
    End Property

    Public Delegate Sub TabBtnEventHandler(ByVal tabIndex As Integer)
    Public Event TabBtnClick As TabBtnEventHandler

    Protected Overrides Sub OnDrawItem(ByVal diea As System.Windows.Forms.DrawItemEventArgs)
        MyBase.OnDrawItem(diea)
        Dim wPage As TabPage = TabPages(diea.Index)
        Dim wBnd As Rectangle = diea.Bounds
        Dim wX As Integer = wBnd.X
        Dim wY As Integer = wBnd.Y
        Dim wFont As Font, wFontBrush As Brush, wBackBrush As Brush
        ' Selected is one flag in a bitmask, so it is tested with And rather than by comparing the
        ' whole state.
        If (diea.State And DrawItemState.Selected) = DrawItemState.Selected Then
            wX += eTabLabelSX
            wY += eTabLabelSY
            wFont = New Font(diea.Font, FontStyle.Bold)
            wFontBrush = New SolidBrush(eTabSelForeClr)
            wBackBrush = New SolidBrush(eTabSelBackClr)
        Else
            wX += eTabLabelX
            wY += eTabLabelY
            wFont = diea.Font
            wFontBrush = New SolidBrush(Me.ForeColor)
            wBackBrush = New SolidBrush(Me.BackColor)
        End If
        diea.Graphics.FillRectangle(wBackBrush, wBnd)
        If eWithTabBtn Then
            Dim wBmpIdx As Integer = If(diea.Index = eTabBtnPushedPageIdx, 1, 0)
            diea.Graphics.DrawImage(eBmps_TabBtn(wBmpIdx), wX, wY)
            ' The label moves past the button plus one pixel; with a 16-pixel button on an
            ' unselected tab at X=10, the button sits at 12 and the text starts at 29.
            wX += eTabBtnWidth + 1      '１次元余裕
        End If
        Dim wRect As Rectangle = New Rectangle(wX, wY, wBnd.Width, wBnd.Height)
        diea.Graphics.DrawString(wPage.Text, wFont, wFontBrush, wRect)
        wFontBrush.Dispose()
        wBackBrush.Dispose()
        ' Only the bold font was created here; the event's own font belongs to the caller and is
        ' left undisposed.
        If wFont IsNot diea.Font Then wFont.Dispose()
    End Sub

    Protected Overrides Sub OnMouseMove(ByVal mea As System.Windows.Forms.MouseEventArgs)
        MyBase.OnMouseMove(mea)
        ' Dragging off the pressed button with the left button held cancels the press, so a later
        ' release elsewhere cannot fire TabBtnClick.
        If eWithTabBtn AndAlso eTabBtnPushedPageIdx <> -1 AndAlso
           mea.Button = Windows.Forms.MouseButtons.Left AndAlso Not eTabBtnPushedRect.Contains(mea.X, mea.Y) Then
            eTabBtnPushedPageIdx = -1
            Refresh()       ' control上のボタン状態を元に戻す
        End If
    End Sub

    Protected Overrides Sub OnMouseUp(ByVal mea As System.Windows.Forms.MouseEventArgs)
        MyBase.OnMouseUp(mea)
        If eWithTabBtn AndAlso mea.Button = Windows.Forms.MouseButtons.Left Then
            Dim wPrvBtnPushedPageIdx As Integer = eTabBtnPushedPageIdx
            eTabBtnPushedPageIdx = -1
            ' The press index is cleared before hit-testing, so the click fires only when the
            ' release lands on the very button that was pressed.
            Dim wTabIdx As Integer = GetTabIndexByTabBtn(mea.X, mea.Y)
            If wTabIdx >= 0 AndAlso wTabIdx = wPrvBtnPushedPageIdx Then
                ' タブボタンが押された場合、それを通知
                Dim wPrevTabPage As TabPage = SelectedTab
                RaiseEvent TabBtnClick(wTabIdx)
                ' wPrevTabPage was saved before raising because handlers may add, remove or
                ' reselect pages; it is reselected if still present, otherwise the first tab is
                ' selected.
                If wPrevTabPage IsNot Nothing AndAlso TabPages.Count > 0 Then
                    If TabPages.Contains(wPrevTabPage) Then
                        SelectedTab = wPrevTabPage
                    Else
                        SelectedIndex = 0
                    End If
                End If
            End If
            Refresh()       ' control上のボタン状態を元に戻す
        End If
    End Sub

    Protected Overrides Sub OnMouseLeave(ByVal ea As System.EventArgs)
        MyBase.OnMouseLeave(ea)
        If eTabBtnPushedPageIdx <> -1 Then
            eTabBtnPushedPageIdx = -1
            Refresh()       ' control上のボタン状態を元に戻す
        End If
    End Sub

    ''' <summary>
    ''' -1 means no button is pressed; otherwise it holds the index of the tab whose button is drawn
    ''' pressed.
    ''' </summary>
    Private eTabBtnPushedPageIdx As Integer = -1
    Private eTabBtnPushedRect As Rectangle
    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
        If eWithTabBtn Then
            If m.Msg = &H201 Then   ' WM_LBUTTONDOWN:
                ' For example, LParam &H140030 gives X=&H30 (48) and Y=&H14 (20) in client
                ' coordinates.
                Dim wResult As Integer = m.LParam       ' x:下位16bit,y:上位16bit
                Dim wX As Integer = wResult And &HFFFF
                Dim wY As Integer = (wResult >> 16) And &HFFFF

                Dim wIdx As Integer = GetTabIndexByTabBtn(wX, wY)
                If wIdx >= 0 Then
                    ' タブボタンがクリックされた場合、いったんボタンをセット
                    eTabBtnPushedPageIdx = wIdx
                    Refresh()       ' control上のボタン状態を反映
                    ' Returning without calling MyBase.WndProc keeps the button-down from reaching
                    ' the native tab control, so pressing a tab button does not select that tab.
                    Exit Sub
                End If
            End If
        End If
        MyBase.WndProc(m)
    End Sub

    ''' <summary>
    ''' Builds each tab's button rectangle from its tab bounds, the unselected label offsets and the
    ''' first bitmap's size, and returns the first tab containing the point, or -1 if none does. A
    ''' hit also stores that rectangle in eTabBtnPushedRect for OnMouseMove. With no bitmaps set,
    ''' the size is zero and nothing matches.
    ''' </summary>
    Private Function GetTabIndexByTabBtn(ByVal px As Integer, ByVal py As Integer) As Integer
        Dim wRetIdx As Integer = -1
        For ii As Integer = 0 To TabPages.Count - 1
            Dim wTabRect As Rectangle = GetTabRect(ii)
            Dim wx As Integer = wTabRect.X + eTabLabelX
            Dim wy As Integer = wTabRect.Y + eTabLabelY
            wTabRect = New Rectangle(wx, wy, eTabBtnWidth, eTabBtnHeight)
            If wTabRect.Contains(px, py) Then
                wRetIdx = ii
                eTabBtnPushedRect = wTabRect
                Exit For
            End If
        Next
        Return wRetIdx
    End Function
End Class
End Namespace
