' Stand-in for DevExpress WinForms (DevExpress.XtraEditors), which no registry here serves: the
' editors are the plain WinForms controls underneath, with only the members that src/ uses.
Imports DevExpress.Utils

Namespace DevExpress.XtraEditors

    Public Enum SplitCollapsePanel
        None
        Panel1
        Panel2
    End Enum

    Public Class CheckEditProperties
        Inherits InitializablePart

        Private ReadOnly mOwner As CheckEdit

        Friend Sub New(owner As CheckEdit)
            mOwner = owner
        End Sub

        Public Property Caption As String
            Get
                Return mOwner.Text
            End Get
            Set(value As String)
                mOwner.Text = value
            End Set
        End Property

        Public Property AutoWidth As Boolean
            Get
                Return mOwner.AutoSize
            End Get
            Set(value As Boolean)
                mOwner.AutoSize = value
            End Set
        End Property
    End Class

    Public Class CheckEdit
        Inherits CheckBox

        Public ReadOnly Property Properties As CheckEditProperties
        Public Property ToolTip As String

        Public Sub New()
            Properties = New CheckEditProperties(Me)
        End Sub

        ''' <summary>
        ''' This is just the Checked state, and setting it goes through CBool, so a value CBool
        ''' cannot convert throws. DevExpress instead maps EditValue through the ValueChecked,
        ''' ValueUnchecked and ValueGrayed settings.
        ''' </summary>
        Public Property EditValue As Object
            Get
                Return Checked
            End Get
            Set(value As Object)
                Checked = CBool(value)
            End Set
        End Property
    End Class

    Public Class ComboBoxEditProperties
        Inherits InitializablePart

        Private ReadOnly mOwner As ComboBoxEdit

        Friend Sub New(owner As ComboBoxEdit)
            mOwner = owner
        End Sub

        Public ReadOnly Property Items As ComboBox.ObjectCollection
            Get
                Return mOwner.Items
            End Get
        End Property

        Public ReadOnly Property Buttons As New List(Of Controls.EditorButton)
        Public Property TextEditStyle As Controls.TextEditStyles
    End Class

    ''' <summary>A drop-down list whose EditValue is the selected item.</summary>
    Public Class ComboBoxEdit
        Inherits ComboBox

        Public ReadOnly Property Properties As ComboBoxEditProperties

        Public Sub New()
            ' The stub is always a drop-down list, so Properties.TextEditStyle and Buttons are
            ' stored without effect. An EditValue that is not among Items is never shown as text,
            ' as the DevExpress ComboBoxEdit shows it.
            DropDownStyle = ComboBoxStyle.DropDownList
            Properties = New ComboBoxEditProperties(Me)
        End Sub

        Public Property EditValue As Object
            Get
                Return SelectedItem
            End Get
            Set(value As Object)
                SelectedItem = value
            End Set
        End Property
    End Class

    Public Class LabelControl
        Inherits Label
    End Class

    ''' <summary>
    ''' Two panels, side by side or (Horizontal False) Panel1 above Panel2, Panel1 SplitterPosition
    ''' wide or high. A collapsed panel is hidden and the other fills the control, as Panel1 does
    ''' once Panel2 is disposed.
    ''' </summary>
    Public Class SplitContainerControl
        Inherits InitializableControl

        ''' <summary>
        ''' The gap between the panels is a fixed width, and the user cannot drag it, unlike the
        ''' DevExpress control, whose splitter can be dragged to change SplitterPosition.
        ''' </summary>
        Private Const SplitterWidth As Integer = 4
        Private mHorizontal As Boolean = True
        Private mSplitterPosition As Integer
        Private mCollapsePanel As SplitCollapsePanel
        Private mCollapsed As Boolean

        Public ReadOnly Property Panel1 As New Panel
        Public ReadOnly Property Panel2 As New Panel

        Public Sub New()
            Controls.Add(Panel1)
            Controls.Add(Panel2)
        End Sub

        Public Property Horizontal As Boolean
            Get
                Return mHorizontal
            End Get
            Set(value As Boolean)
                mHorizontal = value
                PerformLayout()
            End Set
        End Property

        Public Property SplitterPosition As Integer
            Get
                Return mSplitterPosition
            End Get
            Set(value As Integer)
                mSplitterPosition = value
                PerformLayout()
            End Set
        End Property

        Public Property CollapsePanel As SplitCollapsePanel
            Get
                Return mCollapsePanel
            End Get
            Set(value As SplitCollapsePanel)
                mCollapsePanel = value
                PerformLayout()
            End Set
        End Property

        Public Property Collapsed As Boolean
            Get
                Return mCollapsed
            End Get
            Set(value As Boolean)
                mCollapsed = value
                PerformLayout()
            End Set
        End Property

        Public ReadOnly Property IsPanelCollapsed As Boolean
            Get
                Return mCollapsed AndAlso mCollapsePanel <> SplitCollapsePanel.None
            End Get
        End Property

        Protected Overrides Sub OnLayout(levent As LayoutEventArgs)
            MyBase.OnLayout(levent)
            Dim show1 As Boolean = Not (IsPanelCollapsed AndAlso mCollapsePanel = SplitCollapsePanel.Panel1)
            Dim show2 As Boolean = Not Panel2.IsDisposed AndAlso Not (IsPanelCollapsed AndAlso mCollapsePanel = SplitCollapsePanel.Panel2)
            Panel1.Visible = show1
            If Not Panel2.IsDisposed Then Panel2.Visible = show2
            Dim area As Rectangle = ClientRectangle
            If show1 AndAlso show2 Then
                If mHorizontal Then
                    Panel1.Bounds = New Rectangle(0, 0, mSplitterPosition, area.Height)
                    Panel2.Bounds = New Rectangle(mSplitterPosition + SplitterWidth, 0, Math.Max(0, area.Width - mSplitterPosition - SplitterWidth), area.Height)
                Else
                    Panel1.Bounds = New Rectangle(0, 0, area.Width, mSplitterPosition)
                    Panel2.Bounds = New Rectangle(0, mSplitterPosition + SplitterWidth, area.Width, Math.Max(0, area.Height - mSplitterPosition - SplitterWidth))
                End If
            ElseIf show1 Then
                Panel1.Bounds = area
            ElseIf show2 Then
                Panel2.Bounds = area
            End If
        End Sub
    End Class

End Namespace

Namespace DevExpress.XtraEditors.Controls

    Public Enum ButtonPredefines
        Combo
    End Enum

    Public Enum TextEditStyles
        Standard
        DisableTextEditor
        HideTextEditor
    End Enum

    Public Class EditorButton
        Public ReadOnly Property Kind As ButtonPredefines

        Public Sub New(kind As ButtonPredefines)
            Me.Kind = kind
        End Sub
    End Class

End Namespace
