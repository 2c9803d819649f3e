' Stand-in for the DevComponents DotNetBar control suite, which no package registry serves: the
' controls and types the program's forms use, with only the members they set or call, built on
' plain Windows Forms controls.
Imports System.ComponentModel
Imports System.Text.RegularExpressions

Namespace DevComponents.DotNetBar

    Public Enum eStyle
        Metro
    End Enum

    Public Enum eCornerType
        Square
    End Enum

    Public Enum eShortcut
        F2
    End Enum

    Public Enum eButtonColor
        OrangeWithBackground
    End Enum

    Public Enum eDotNetBarStyle
        Office2010
        StyleManagerControlled
    End Enum

    Public Enum eToastPosition
        MiddleCenter
    End Enum

    Friend Module Markup
        ' Texts may carry markup such as <b> or &nbsp;; the tags are dropped, the words shown.
        Function Plain(text As String) As String
            Return If(text Is Nothing, "", Net.WebUtility.HtmlDecode(Regex.Replace(text, "<[^>]*>", "")))
        End Function
    End Module

    Public Class ElementStyle
        Public Property [Class] As String
        Public Property CornerType As eCornerType
    End Class

    Public Class StyleManager
        Inherits Component
        Public Sub New(container As IContainer)
            container.Add(Me)
        End Sub
        ''' <summary>
        ''' Both style settings are only stored here; the DotNetBar StyleManager restyles the
        ''' application's forms from them.
        ''' </summary>
        Public Property ManagerStyle As eStyle
        Public Property MetroColorParameters As Metro.ColorTables.MetroColorGeneratorParameters
    End Class

    Public Class BaseItem
        Public Property Name As String
        Public Property Text As String
        Public ReadOnly Property SubItems As New List(Of BaseItem)
    End Class

    Public Class SuperTabControlBox
        Inherits BaseItem
        Public ReadOnly Property CloseBox As New BaseItem
        Public ReadOnly Property MenuBox As New BaseItem
    End Class

    Public Class SuperTabItem
        Inherits BaseItem
        Public Property AttachedControl As Control
        Public Property GlobalItem As Boolean
    End Class

    Public Class SuperTabControlPanel
        Inherits Panel
        Public Property TabItem As SuperTabItem
    End Class

    Public Class SuperTabStripSelectedTabChangedEventArgs
        Inherits EventArgs
    End Class

    ''' <summary>
    ''' Shows the attached panel of the tab at SelectedTabIndex; a strip of tab buttons sits on top
    ''' while TabsVisible is True.
    ''' </summary>
    Public Class SuperTabControl
        Inherits Panel
        Implements ISupportInitialize

        Private ReadOnly strip As New FlowLayoutPanel With {.Dock = DockStyle.Top, .AutoSize = True}
        Private selected As Integer

        Public Event SelectedTabChanged(sender As Object, e As SuperTabStripSelectedTabChangedEventArgs)

        Public ReadOnly Property ControlBox As New SuperTabControlBox
        Public ReadOnly Property Tabs As New List(Of BaseItem)
        ''' <summary>
        ''' ReorderTabsEnabled and both tab fonts are only stored, unlike DotNetBar, where
        ''' ReorderTabsEnabled lets the user drag tabs into a new order.
        ''' </summary>
        Public Property ReorderTabsEnabled As Boolean
        Public Property SelectedTabFont As Font
        Public Property TabFont As Font

        Public Property TabsVisible As Boolean
            Get
                Return strip.Visible
            End Get
            Set(value As Boolean)
                strip.Visible = value
            End Set
        End Property

        Public Property SelectedTabIndex As Integer
            Get
                Return selected
            End Get
            Set(value As Integer)
                Dim changed As Boolean = value <> selected
                selected = value
                ShowSelected()
                If changed Then RaiseEvent SelectedTabChanged(Me, New SuperTabStripSelectedTabChangedEventArgs())
            End Set
        End Property

        Private Sub ShowSelected()
            For i As Integer = 0 To Tabs.Count - 1
                Dim panel As Control = CType(Tabs(i), SuperTabItem).AttachedControl
                If panel IsNot Nothing Then panel.Visible = (i = selected)
            Next
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        ''' <summary>
        ''' Tab buttons are built once here from Tabs, so a tab added after EndInit gets no button,
        ''' while the DotNetBar control shows tabs as they are added.
        ''' </summary>
        Public Sub EndInit() Implements ISupportInitialize.EndInit
            For i As Integer = 0 To Tabs.Count - 1
                Dim index As Integer = i
                Dim tabButton As New Button With {.Text = Tabs(i).Text, .AutoSize = True}
                AddHandler tabButton.Click, Sub() SelectedTabIndex = index
                strip.Controls.Add(tabButton)
            Next
            Controls.Add(strip)
            ShowSelected()
        End Sub
    End Class

    Public Class ButtonX
        Inherits Button
        ''' <summary>
        ''' ColorTable and Style are only stored; the button keeps the system look instead of the
        ''' DotNetBar colour scheme they select.
        ''' </summary>
        Public Property ColorTable As eButtonColor
        Public Property Style As eDotNetBarStyle

        ' Mono draws no caption that does not fit its text area as a whole line (a 24 px button
        ' with a 10 pt font); this face takes the caption centred on the whole button.
        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            ButtonRenderer.DrawButton(e.Graphics, ClientRectangle, Text, Font, TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter, Focused,
                                      If(Not Enabled, VisualStyles.PushButtonState.Disabled, If(Capture, VisualStyles.PushButtonState.Pressed, VisualStyles.PushButtonState.Normal)))
        End Sub
    End Class

    Public Class LabelX
        Inherits Label
        Public ReadOnly Property BackgroundStyle As New ElementStyle
        Public Overrides Property Text As String
            Get
                Return MyBase.Text
            End Get
            Set(value As String)
                ' Tags are stripped rather than rendered, so bold or other markup shows as plain
                ' text, where DotNetBar's LabelX formats it.
                MyBase.Text = Plain(value)
            End Set
        End Property
    End Class

    ''' <summary>Shows a text over a control for a while.</summary>
    Public Class ToastNotification
        ''' <summary>
        ''' position is ignored and the toast is always centred on parent; it is a plain label that
        ''' vanishes at once when timeout milliseconds have passed.
        ''' </summary>
        Public Shared Sub Show(parent As Control, text As String, timeout As Integer, position As eToastPosition)
            Dim toast As New Label With {.Text = Plain(text), .AutoSize = True, .BackColor = Color.Black, .ForeColor = Color.White, .Padding = New Padding(6)}
            parent.Controls.Add(toast)
            toast.Location = New Point(Math.Max(0, (parent.ClientSize.Width - toast.Width) \ 2), Math.Max(0, (parent.ClientSize.Height - toast.Height) \ 2))
            toast.BringToFront()
            Dim closer As New Timer With {.Interval = Math.Max(1, timeout)}
            AddHandler closer.Tick, Sub()
                                        closer.Dispose()
                                        parent.Controls.Remove(toast)
                                        toast.Dispose()
                                    End Sub
            closer.Start()
        End Sub
    End Class

End Namespace

Namespace DevComponents.DotNetBar.Metro.ColorTables
    Public Structure MetroColorGeneratorParameters
        Public CanvasColor As Color
        Public BaseColor As Color
        Public Sub New(canvasColor As Color, baseColor As Color)
            Me.CanvasColor = canvasColor
            Me.BaseColor = baseColor
        End Sub
    End Structure
End Namespace

Namespace DevComponents.DotNetBar.Controls

    Public Class ReflectionLabel
        Inherits LabelX
    End Class

    Public Class TextBoxX
        Inherits TextBox
        Public ReadOnly Property Border As New ElementStyle
        Public Property PreventEnterBeep As Boolean
        ''' <summary>
        ''' WatermarkText is only stored, so an empty box shows nothing, where DotNetBar's TextBoxX
        ''' draws the watermark as a hint.
        ''' </summary>
        Public Property WatermarkText As String
    End Class

    ''' <summary>A progress bar whose Value is kept inside Minimum to Maximum.</summary>
    Public Class ProgressBarX
        Inherits ProgressBar
        Public ReadOnly Property BackgroundStyle As New ElementStyle
        Public Shadows Property Value As Integer
            Get
                Return MyBase.Value
            End Get
            Set(value As Integer)
                MyBase.Value = Math.Min(Maximum, Math.Max(Minimum, value))
            End Set
        End Property
    End Class

    ''' <summary>A text line with an image; Show hides it again after AutoCloseTimeout ms.</summary>
    Public Class WarningBox
        Inherits Panel
        Private ReadOnly picture As New PictureBox With {.Dock = DockStyle.Left, .Width = 24, .SizeMode = PictureBoxSizeMode.CenterImage}
        Private ReadOnly message As New Label With {.Dock = DockStyle.Fill, .TextAlign = ContentAlignment.MiddleLeft}
        Private WithEvents closer As New Timer

        Public Sub New()
            Controls.Add(message)
            Controls.Add(picture)
        End Sub

        ''' <summary>
        ''' Both flags are only stored and no close or options button is drawn, unlike DotNetBar's
        ''' WarningBox.
        ''' </summary>
        Public Property CloseButtonVisible As Boolean
        Public Property OptionsButtonVisible As Boolean
        Public Property AutoCloseTimeout As Integer

        Public Property Image As Image
            Get
                Return picture.Image
            End Get
            Set(value As Image)
                picture.Image = value
            End Set
        End Property

        <Browsable(True)>
        Public Overrides Property Text As String
            Get
                Return message.Text
            End Get
            Set(value As String)
                message.Text = DevComponents.DotNetBar.Plain(value)
            End Set
        End Property

        Public Shadows Sub Show()
            MyBase.Show()
            closer.Stop()
            If AutoCloseTimeout > 0 Then
                closer.Interval = AutoCloseTimeout
                closer.Start()
            End If
        End Sub

        Private Sub closer_Tick(sender As Object, e As EventArgs) Handles closer.Tick
            closer.Stop()
            Hide()
        End Sub
    End Class

    ''' <summary>An on/off switch: a click toggles Value, which shows OnText or OffText.</summary>
    Public Class SwitchButton
        Inherits CheckBox
        Public Event ValueChanged As EventHandler
        Public ReadOnly Property BackgroundStyle As New ElementStyle
        Public Property Style As DevComponents.DotNetBar.eDotNetBarStyle
        Public Property OnBackColor As Color = SystemColors.Control
        Public Property OffBackColor As Color = SystemColors.Control
        Public Property OffTextColor As Color = SystemColors.ControlText
        Private onCaption As String = "ON", offCaption As String = "OFF"

        Public Sub New()
            Appearance = Appearance.Button
            TextAlign = ContentAlignment.MiddleCenter
            ShowValue()
        End Sub

        Public Property Value As Boolean
            Get
                Return Checked
            End Get
            Set(value As Boolean)
                Checked = value
            End Set
        End Property

        Public Property OnText As String
            Get
                Return onCaption
            End Get
            Set(value As String)
                onCaption = value
                ShowValue()
            End Set
        End Property

        Public Property OffText As String
            Get
                Return offCaption
            End Get
            Set(value As String)
                offCaption = value
                ShowValue()
            End Set
        End Property

        Private Sub ShowValue()
            Text = If(Checked, onCaption, offCaption)
            BackColor = If(Checked, OnBackColor, OffBackColor)
            ForeColor = If(Checked, SystemColors.ControlText, OffTextColor)
        End Sub

        Protected Overrides Sub OnCheckedChanged(e As EventArgs)
            MyBase.OnCheckedChanged(e)
            ShowValue()
            RaiseEvent ValueChanged(Me, e)
        End Sub
    End Class

End Namespace

Namespace DevComponents.Editors

    Public Class InputButtonSettings
        Public Property Shortcut As DevComponents.DotNetBar.eShortcut
    End Class

    ''' <summary>A whole-number input whose Value is kept inside MinValue to MaxValue.</summary>
    Public Class IntegerInput
        Inherits NumericUpDown
        Public ReadOnly Property BackgroundStyle As New DevComponents.DotNetBar.ElementStyle
        Public ReadOnly Property ButtonFreeText As New InputButtonSettings
        ''' <summary>
        ''' ShowUpDown is only stored; the NumericUpDown arrows always show, while DotNetBar hides
        ''' them when it is False.
        ''' </summary>
        Public Property ShowUpDown As Boolean

        Public Property MinValue As Integer
            Get
                Return CInt(Minimum)
            End Get
            Set(value As Integer)
                Minimum = value
            End Set
        End Property

        Public Property MaxValue As Integer
            Get
                Return CInt(Maximum)
            End Get
            Set(value As Integer)
                Maximum = value
            End Set
        End Property

        Public Shadows Property Value As Integer
            Get
                Return CInt(MyBase.Value)
            End Get
            Set(value As Integer)
                MyBase.Value = Math.Min(Maximum, Math.Max(Minimum, value))
            End Set
        End Property

        ' Mono leaves ChangingText set when the box writes its own text unchanged, and would then
        ' take the user's next edit for its own; the box is done writing when this returns.
        Protected Overrides Sub UpdateEditText()
            MyBase.UpdateEditText()
            ChangingText = False
        End Sub
    End Class

End Namespace
