' Stand-in for DevComponents.DotNetBar (the commercial DotNetBar control suite): only the types and members jalteTix's src/ uses.
' Each control derives from its Windows Forms twin; styling properties are kept but not drawn.
Namespace DevComponents.DotNetBar

    Public Enum eCornerType
        Square
    End Enum

    Public Enum eDotNetBarStyle
        StyleManagerControlled
        VS2010
        Office2010
    End Enum

    Public Enum eButtonColor
        OrangeWithBackground
        Office2007WithBackground
        BlueOrb
    End Enum

    Public Enum eCheckBoxStyle
        CheckBox
        RadioButton
    End Enum

    Public Enum eColorSchemePart
        None
        PanelText
        PanelBorder
        PanelBackground
        PanelBackground2
    End Enum

    Public Enum eBorderType
        None
        SingleLine
    End Enum

    Public Enum eStyle
        VisualStudio2012Light
        Office2016Black
    End Enum

    Public Class ElementStyle
        Public Property CornerType As eCornerType
        Public Property [Class] As String = ""
    End Class

    Public Class SchemeColor
        Public Property ColorSchemePart As eColorSchemePart
    End Class

    Public Class ItemStyle
        Public Property Alignment As StringAlignment
        Public ReadOnly Property BackColor1 As New SchemeColor
        Public ReadOnly Property BackColor2 As New SchemeColor
        Public ReadOnly Property BorderColor As New SchemeColor
        Public ReadOnly Property ForeColor As New SchemeColor
        Public Property Border As eBorderType
        Public Property GradientAngle As Integer
        Public Property Font As Font
    End Class

    Public Class RoundRectangleShapeDescriptor
        Public Sub New(cornerSize As Integer)
            Me.CornerSize = cornerSize
        End Sub
        Public Property CornerSize As Integer
    End Class

    Public Class StyleManager
        Inherits Component
        Public Sub New()
        End Sub
        Public Sub New(container As IContainer)
            container.Add(Me)
        End Sub
        Public Property ManagerColorTint As Color
        Public Property ManagerStyle As eStyle
        Public Property MetroColorParameters As Metro.ColorTables.MetroColorGeneratorParameters
    End Class

    Public Class OfficeForm
        Inherits Form
        Public Property EnableGlass As Boolean = True
    End Class

    Public Class ButtonX
        Inherits Button
        Public Property ColorTable As eButtonColor
        Public Property Style As eDotNetBarStyle
        Public Property Shape As RoundRectangleShapeDescriptor
        Public Property Symbol As String = ""
        Public Property SymbolSize As Single
        Public Property SymbolColor As Color
    End Class

    Public Class LabelX
        Inherits Label
        Public ReadOnly Property BackgroundStyle As New ElementStyle
        Public Property Symbol As String = ""
        Public Property SymbolSize As Single
        Public Property WordWrap As Boolean
        Private _textAlignment As StringAlignment

        Public Property TextAlignment As StringAlignment
            Get
                Return _textAlignment
            End Get
            Set(value As StringAlignment)
                _textAlignment = value
                ' Sets the inherited Label.TextAlign to the middle row of the chosen column (Near,
                ' Center and Far give left, centre and right), which replaces any vertical
                ' alignment set on TextAlign before. DotNetBar's LabelX keeps vertical placement
                ' in a separate TextLineAlignment property.
                TextAlign = {ContentAlignment.MiddleLeft, ContentAlignment.MiddleCenter, ContentAlignment.MiddleRight}(value)
            End Set
        End Property
    End Class

    ' Shows its Text (title) with Style.Font; the rest of Style is kept only.
    Public Class PanelEx
        Inherits Panel
        Public Property CanvasColor As Color
        Public Property ColorSchemeStyle As eDotNetBarStyle
        Public Property DisabledBackColor As Color
        Public ReadOnly Property Style As New ItemStyle

        Public Overrides Property Text As String
            Get
                Return MyBase.Text
            End Get
            Set(value As String)
                MyBase.Text = value
                Invalidate()
            End Set
        End Property

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            Dim flags = {TextFormatFlags.Left, TextFormatFlags.HorizontalCenter, TextFormatFlags.Right}(Style.Alignment)
            TextRenderer.DrawText(e.Graphics, Text, If(Style.Font, Font), ClientRectangle, ForeColor, flags Or TextFormatFlags.VerticalCenter)
        End Sub
    End Class

    Public Class BaseItem
        Public Property Name As String = ""
        Public Property Text As String = ""
        Public Property Tag As Object
        Public Property Visible As Boolean = True
        Public Property BeginGroup As Boolean
        Public Property GlobalItem As Boolean
        Public ReadOnly Property SubItems As New List(Of BaseItem)
        Public Event Click As EventHandler

        Friend Sub RaiseClick()
            RaiseEvent Click(Me, EventArgs.Empty)
        End Sub
    End Class

    Public Class ButtonItem
        Inherits BaseItem
        Public Property AutoExpandOnClick As Boolean
    End Class

    Public Class SuperTabItem
        Inherits BaseItem
    End Class

    Public Class SuperTabControlBox
        Inherits BaseItem
        Public ReadOnly Property CloseBox As New BaseItem
        Public ReadOnly Property MenuBox As New BaseItem
    End Class

    ' Holds the menus; not shown itself. SetContextMenuEx gives a control (and its child controls)
    ' a right-click menu of the item's visible SubItems, each raising that item's Click.
    Public Class ContextMenuBar
        Inherits Control
        Implements ISupportInitialize

        Private ReadOnly menus As New Dictionary(Of BaseItem, ContextMenuStrip)

        Public Sub New()
            Visible = False
        End Sub

        Public ReadOnly Property Items As New List(Of BaseItem)
        Public Property AntiAlias As Boolean
        Public Property IsMaximized As Boolean
        Public Property Stretch As Boolean
        Public Property Style As eDotNetBarStyle

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

        Public Sub SetContextMenuEx(control As Control, item As BaseItem)
            Dim menu As ContextMenuStrip = Nothing
            If item IsNot Nothing Then
                If Not menus.TryGetValue(item, menu) Then
                    menu = New ContextMenuStrip()
                    AddHandler menu.Opening, Sub(s, e)
                                                 FillMenu(menu, item)
                                                 e.Cancel = (menu.Items.Count = 0)
                                             End Sub
                    menus(item) = menu
                End If
                FillMenu(menu, item)
            End If
            SetMenu(control, menu)
        End Sub

        Private Shared Sub SetMenu(control As Control, menu As ContextMenuStrip)
            control.ContextMenuStrip = menu
            For Each child As Control In control.Controls
                SetMenu(child, menu)
            Next
        End Sub

        Private Shared Sub FillMenu(menu As ContextMenuStrip, item As BaseItem)
            menu.Items.Clear()
            For Each subItem In item.SubItems
                If Not subItem.Visible Then Continue For
                If subItem.BeginGroup AndAlso menu.Items.Count > 0 Then menu.Items.Add(New ToolStripSeparator())
                Dim target = subItem
                menu.Items.Add(subItem.Text, Nothing, Sub(s, e) target.RaiseClick())
            Next
        End Sub

        Protected Overrides Sub Dispose(disposing As Boolean)
            If disposing Then
                For Each menu In menus.Values
                    menu.Dispose()
                Next
                menus.Clear()
            End If
            MyBase.Dispose(disposing)
        End Sub
    End Class

    ' A row of tabs (its Tabs' Text); clicking a tab makes it the SelectedTabIndex.
    Public Class SuperTabStrip
        Inherits Control
        Implements ISupportInitialize

        Private _selectedTabIndex As Integer

        Public Sub New()
            SetStyle(ControlStyles.UserPaint Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw, True)
        End Sub

        Public ReadOnly Property Tabs As New List(Of BaseItem)
        Public ReadOnly Property ControlBox As New SuperTabControlBox
        Public ReadOnly Property BackgroundStyle As New ElementStyle
        Public Property AutoSelectAttachedControl As Boolean
        Public Property ContainerControlProcessDialogKey As Boolean
        Public Property ReorderTabsEnabled As Boolean
        Public Property TabCloseButtonHot As Image
        Public Property SelectedTabFont As Font
        Public Property TabFont As Font

        ''' <summary>
        ''' Only stores the index and repaints. No selection-change event is raised, unlike
        ''' DotNetBar's SuperTabStrip, which raises SelectedTabChanged when its selected tab
        ''' changes.
        ''' </summary>
        Public Property SelectedTabIndex As Integer
            Get
                Return _selectedTabIndex
            End Get
            Set(value As Integer)
                _selectedTabIndex = value
                Invalidate()
            End Set
        End Property

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

        Private Function TabBounds(index As Integer) As Rectangle
            Dim x = 0
            For i = 0 To index
                Dim w = TextRenderer.MeasureText(Tabs(i).Text, If(SelectedTabFont, Font)).Width + 20
                If i = index Then Return New Rectangle(x, 0, w, Height - 1)
                x += w
            Next
            Return Rectangle.Empty
        End Function

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            e.Graphics.Clear(BackColor)
            For i = 0 To Tabs.Count - 1
                Dim r = TabBounds(i)
                Dim selected = (i = _selectedTabIndex)
                e.Graphics.FillRectangle(If(selected, SystemBrushes.Window, SystemBrushes.ControlLight), r)
                e.Graphics.DrawRectangle(SystemPens.ControlDark, r)
                TextRenderer.DrawText(e.Graphics, Tabs(i).Text, If(selected, If(SelectedTabFont, Font), If(TabFont, Font)), r, ForeColor,
                                      TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter)
            Next
        End Sub

        Protected Overrides Sub OnMouseClick(e As MouseEventArgs)
            For i = 0 To Tabs.Count - 1
                If TabBounds(i).Contains(e.Location) Then SelectedTabIndex = i
            Next
            MyBase.OnMouseClick(e)
        End Sub
    End Class

End Namespace

Namespace DevComponents.DotNetBar.Metro.ColorTables
    Public Structure MetroColorGeneratorParameters
        Public Sub New(canvasColor As Color, baseColor As Color)
            Me.CanvasColor = canvasColor
            Me.BaseColor = baseColor
        End Sub
        Public Property CanvasColor As Color
        Public Property BaseColor As Color
    End Structure
End Namespace

Namespace DevComponents.DotNetBar.Controls

    ' The custom button of a TextBoxX: Text and Visible of the small button at the box's right edge.
    Public Class InputButtonSettings
        Private ReadOnly button As Control
        Private _visible As Boolean

        Friend Sub New(button As Control)
            Me.button = button
        End Sub

        Public Property Text As String
            Get
                Return button.Text
            End Get
            Set(value As String)
                button.Text = value
            End Set
        End Property

        Public Property Visible As Boolean
            Get
                Return _visible
            End Get
            Set(value As Boolean)
                _visible = value
                button.Visible = value
            End Set
        End Property
    End Class

    ' Drawn by hand: a Button placed inside a TextBox shows no text under Mono.
    Friend Class InsideButton
        Inherits Control

        Public Sub New()
            SetStyle(ControlStyles.UserPaint Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.ResizeRedraw, True)
            SetStyle(ControlStyles.Selectable, False)
            Dock = DockStyle.Right
            Width = 18
            Visible = False
            Cursor = Cursors.Default
        End Sub

        Protected Overrides Sub OnTextChanged(e As EventArgs)
            Width = Math.Max(18, TextRenderer.MeasureText(Text, Font).Width + 8)
            Invalidate()
            MyBase.OnTextChanged(e)
        End Sub

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            ControlPaint.DrawButton(e.Graphics, ClientRectangle, ButtonState.Normal)
            TextRenderer.DrawText(e.Graphics, Text, Font, ClientRectangle, SystemColors.ControlText, TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter)
        End Sub
    End Class

    Public Class TextBoxX
        Inherits TextBox

        Private ReadOnly customButton As New InsideButton

        Public Sub New()
            ButtonCustom = New InputButtonSettings(customButton)
            AddHandler customButton.Click, Sub(s, e) RaiseEvent ButtonCustomClick(Me, EventArgs.Empty)
            Controls.Add(customButton)
        End Sub

        Public ReadOnly Property Border As New ElementStyle
        Public ReadOnly Property ButtonCustom As InputButtonSettings
        Public Property PreventEnterBeep As Boolean
        Public Event ButtonCustomClick As EventHandler

        Protected Overrides Sub OnKeyPress(e As KeyPressEventArgs)
            MyBase.OnKeyPress(e)
            If PreventEnterBeep AndAlso e.KeyChar = ChrW(13) Then e.Handled = True
        End Sub
    End Class

    ' With CheckBoxStyle RadioButton it acts as a radio button: clicking checks it, and checking
    ' it unchecks the other radio-style CheckBoxX in the same container.
    Public Class CheckBoxX
        Inherits CheckBox

        Private _checkBoxStyle As eCheckBoxStyle

        Public ReadOnly Property BackgroundStyle As New ElementStyle
        Public Property Style As eDotNetBarStyle
        Public Property CheckValue As Object
        Public Property TextColor As Color

        Public Property CheckBoxStyle As eCheckBoxStyle
            Get
                Return _checkBoxStyle
            End Get
            Set(value As eCheckBoxStyle)
                _checkBoxStyle = value
                AutoCheck = (value <> eCheckBoxStyle.RadioButton)
            End Set
        End Property

        Protected Overrides Sub OnClick(e As EventArgs)
            If _checkBoxStyle = eCheckBoxStyle.RadioButton Then Checked = True
            MyBase.OnClick(e)
        End Sub

        Protected Overrides Sub OnCheckedChanged(e As EventArgs)
            If _checkBoxStyle = eCheckBoxStyle.RadioButton AndAlso Checked AndAlso Parent IsNot Nothing Then
                For Each sibling In Parent.Controls.OfType(Of CheckBoxX)()
                    If sibling IsNot Me AndAlso sibling.CheckBoxStyle = eCheckBoxStyle.RadioButton Then sibling.Checked = False
                Next
            End If
            MyBase.OnCheckedChanged(e)
        End Sub
    End Class

    ' Draws its items itself (the designers set OwnerDrawFixed); in the drop-down list an item shows
    ' the fields named in DropDownColumns.
    Public Class ComboBoxEx
        Inherits ComboBox

        Public Property Style As eDotNetBarStyle
        Public Property DropDownColumns As String = ""
        Public Property DropDownColumnsHeaders As String = ""

        ' A table whose columns do not hold DisplayMember shows its first DropDownColumns field.
        Protected Overrides Sub OnDataSourceChanged(e As EventArgs)
            Dim table = TryCast(DataSource, DataTable)
            If table IsNot Nothing AndAlso DropDownColumns <> "" AndAlso Not table.Columns.Contains(DisplayMember) Then
                DisplayMember = DropDownColumns.Split(","c)(0).Trim()
            End If
            MyBase.OnDataSourceChanged(e)
        End Sub

        Protected Overrides Sub OnDrawItem(e As DrawItemEventArgs)
            e.DrawBackground()
            If e.Index >= 0 AndAlso e.Index < Items.Count Then
                Dim item = Items(e.Index)
                Dim s = GetItemText(item)
                If DropDownColumns <> "" AndAlso (e.State And DrawItemState.ComboBoxEdit) = 0 Then
                    s = String.Join("  ", DropDownColumns.Split(","c).Select(Function(c) Convert.ToString(FilterItemOnProperty(item, c.Trim()))))
                End If
                TextRenderer.DrawText(e.Graphics, s, e.Font, e.Bounds, e.ForeColor, TextFormatFlags.Left Or TextFormatFlags.VerticalCenter)
            End If
            e.DrawFocusRectangle()
            MyBase.OnDrawItem(e)
        End Sub
    End Class

    ' Draws the bar and, when TextVisible, its Text.
    Public Class ProgressBarX
        Inherits ProgressBar

        Public Sub New()
            SetStyle(ControlStyles.UserPaint Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer, True)
        End Sub

        Public ReadOnly Property BackgroundStyle As New ElementStyle
        Public Property TextVisible As Boolean

        Public Overrides Property Text As String
            Get
                Return MyBase.Text
            End Get
            Set(value As String)
                MyBase.Text = value
                Invalidate()
            End Set
        End Property

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            Dim r = ClientRectangle
            e.Graphics.FillRectangle(SystemBrushes.Control, r)
            If Maximum > Minimum Then
                e.Graphics.FillRectangle(SystemBrushes.Highlight, 0, 0, CInt(r.Width * (Value - Minimum) / (Maximum - Minimum)), r.Height)
            End If
            e.Graphics.DrawRectangle(SystemPens.ControlDark, 0, 0, r.Width - 1, r.Height - 1)
            If TextVisible Then TextRenderer.DrawText(e.Graphics, Text, Font, r, SystemColors.ControlText, TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter)
        End Sub
    End Class

End Namespace
